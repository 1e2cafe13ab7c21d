Namespace Cylaza.Sysatro.CAS.Core
    ''' <summary>
    ''' Contains no members, so creating one gives an object without behavior.
    ''' </summary>
    Public Class ScheduleBLL
    End Class
End Namespace
