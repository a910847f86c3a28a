Imports Cylaza.Mediware.CAS.Domain
Imports Xunit

''' <summary>The rules that the search rests on, in the domain classes against the sample data.</summary>
Public Class RuleTests
    Private Shared Function VisitNumbers(visits As DataTable) As String()
        Return visits.Rows.Cast(Of DataRow)().Select(Function(row) row("VSC_SLNO").ToString()).ToArray()
    End Function

    <Fact>
    Public Sub VisitRangeIncludesBothEndDaysAndOnlyThatHospital()
        Dim registration As New RegistrationBLL()
        ' V0003 is late on the last day; V0001 and V0004 fall on the days beside the range.
        Assert.Equal({"V0002", "V0003"}, VisitNumbers(registration.GetPatientVisitDetail("P1001", "03/11/2026", "04/11/2026", "H01")))
        Assert.Equal({"V0005"}, VisitNumbers(registration.GetPatientVisitDetail("P1001", "02/11/2026", "05/11/2026", "H02")))
    End Sub

    <Fact>
    Public Sub PatientNumberIsTrimmedAndUpperCase()
        Assert.Equal("P1001", New PatientBLL().PatientNumberConvert("  p1001 "))
    End Sub

    <Fact>
    Public Sub ConvertToDateLeavesTheValueWhenTheTextDoesNotParse()
        Dim genFunction As New GenFunction()
        Dim value As DateTime = New DateTime(2026, 1, 1)
        genFunction.ConvertToDate("04/11/2026", value, "dd/MM/yyyy")
        Assert.Equal(New DateTime(2026, 11, 4), value)
        genFunction.ConvertToDate("2026-11-05", value, "dd/MM/yyyy")
        Assert.Equal(New DateTime(2026, 11, 4), value)
    End Sub

    <Fact>
    Public Sub DigitalBillSettingOfEachHospital()
        Dim billing As New BillingBLL()
        Assert.Equal("Y", billing.GetAssameBillType("H01").Rows(0)("MHC_DIGITALBILL"))
        Assert.Equal("N", billing.GetAssameBillType("H02").Rows(0)("MHC_DIGITALBILL"))
    End Sub
End Class
