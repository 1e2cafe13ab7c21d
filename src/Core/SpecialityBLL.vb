Namespace Cylaza.Sysatro.CAS.Core
    ''' <summary>
    ''' Defines nothing beyond the type itself: no fields, properties or methods.
    ''' </summary>
    Public Class SpecialityBLL
    End Class
End Namespace
