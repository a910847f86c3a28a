Namespace Cylaza.Mediware.CAS.Domain
    Public Class BillingBLL
        ''' <summary>
        ''' The billing settings of the hospital: MHC_DIGITALBILL is "Y" where it issues digital
        ''' bills, else "N".
        ''' </summary>
        Public Function GetAssameBillType(hoCode As Object) As DataTable
            Return GetDataTable("SELECT mhc_digitalbill AS ""MHC_DIGITALBILL"" FROM mst_hospital WHERE mhc_code = @hocode", "hocode", Convert.ToString(hoCode))
        End Function
    End Class
End Namespace
