Namespace Cylaza.Sysatro.CAS.Core
    ''' <summary>
    ''' An empty class with no fields, properties or methods to call.
    ''' </summary>
    Public Class SalutationBLL
    End Class
End Namespace
