Imports Cylaza.Sysatro.CAS.Domain

Namespace Cylaza.Sysatro.CAS.SqlDataLayer
    ''' <summary>
    ''' Writes queued messages through SqlHelper and holds no state of its own, so each call opens
    ''' and closes its own connection.
    ''' </summary>
    Public Class CommonEmailSmsDAL
        ''' <summary>
        ''' Queues the message for the sender, which picks up the rows whose COMM_FLAG is N.
        ''' </summary>
        Public Sub Insert(dto As CommonSMSEMAILDto)
            ' The thirteen dto values fill @p0 to @p12 in column order and @p13 takes the current
            ' local time as yyyy-MM-dd HH:mm:ss text, so the value order must match the column
            ' list; a property left as Nothing is stored as NULL, and any database error
            ' propagates to the caller.
            SqlHelper.ExecuteNonQuery("INSERT INTO COMMON_EMAIL_SMS (COMM_MHCODE, COMM_MODULE, COMM_FLAG, COMM_SUBJECT, COMM_MESSAGE, COMM_USCODE, COMM_SENDTYPE, COMM_EMAIL, COMM_MOBILE, COMM_SENDTO, COMM_PTNO, COMM_RECIPIENT, COMM_BILLNO, COMM_DATE) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13)",
                dto.Comm_MhCode, dto.Comm_Module, dto.Comm_Flag, dto.Comm_Subject, dto.Comm_Message, dto.Comm_UsCode, dto.Comm_SendType,
                dto.Comm_Email, dto.Comm_Mobile, dto.Comm_SendTo, dto.Comm_PtNo, dto.Comm_Recipient, dto.Comm_BillNo, DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"))
        End Sub
    End Class
End Namespace
