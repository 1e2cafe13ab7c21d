Namespace Cylaza.Sysatro.CAS.Core
    ''' <summary>
    ''' Declares no members; an instance holds no data and offers no operations.
    ''' </summary>
    Public Class DoctorBLL
    End Class
End Namespace
