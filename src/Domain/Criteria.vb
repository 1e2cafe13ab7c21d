Namespace Cylaza.Sysatro.CAS.Domain
    ''' <summary>
    ''' Has no members; an instance carries no values for any query.
    ''' </summary>
    Public Class Criteria
    End Class
End Namespace
