Namespace Cylaza.Sysatro.CAS.Domain
    ''' <summary>
    ''' One outgoing email or SMS, as the page fills it and CollectionBLL stores it.
    ''' </summary>
    Public Class CommonSMSEMAILDto
        Public Property Comm_MhCode As String
        Public Property Comm_Module As String
        Public Property Comm_Flag As String
        Public Property Comm_Subject As String
        Public Property Comm_Message As String
        Public Property Comm_UsCode As String
        Public Property Comm_SendType As String
        Public Property Comm_Email As String
        Public Property Comm_Mobile As String
        Public Property Comm_SendTo As String
        Public Property Comm_PtNo As String
        Public Property Comm_Recipient As String
        Public Property Comm_BillNo As String
    End Class
End Namespace
