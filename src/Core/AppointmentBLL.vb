Namespace Cylaza.Sysatro.CAS.Core
    ''' <summary>
    ''' Declares no members, so instances carry no state or behavior.
    ''' </summary>
    Public Class AppointmentBLL
    End Class
End Namespace
