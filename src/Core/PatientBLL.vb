Namespace Cylaza.Sysatro.CAS.Core
    Public Class PatientBLL
        ''' <summary>
        ''' Turns a short patient number into the stored form: the letters kept and the digits
        ''' zero-padded to six ("AB12" gives "AB000012"). A number without digits, or with six or
        ''' more, comes back as it is.
        ''' </summary>
        Public Function PatientNumberConvert(ptno As String) As String
            Dim parts As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(ptno, "^(\D*)(\d{1,5})$")
            If Not parts.Success Then Return ptno
            Return parts.Groups(1).Value & parts.Groups(2).Value.PadLeft(6, "0"c)
        End Function
    End Class
End Namespace
