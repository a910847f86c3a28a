Namespace Cylaza.Mediware.CAS.Domain
    Public Class PatientBLL
        ''' <summary>
        ''' The patient number as numbers are stored: trimmed and upper-case.
        ''' </summary>
        Public Function PatientNumberConvert(number As String) As String
            Return number.Trim().ToUpperInvariant()
        End Function
    End Class
End Namespace
