Imports Cylaza.Sysatro.CAS.Domain
Imports Cylaza.Sysatro.CAS.SqlDataLayer

Namespace Cylaza.Sysatro.CAS.Core
    Public Class CollectionBLL
        ''' <summary>
        ''' For type PT, the patient with that number at clinic hoCode (columns PT_NO, PTC_PTNAME,
        ''' PTC_MOBILE, PTC_EMAIL); no row when there is none there.
        ''' </summary>
        Public Function GetRecipient(type As String, code As String, hoCode As String) As DataTable
            If type = "PT" Then Return New PatientDAL().GetPatient(code, hoCode)
            Return New DataTable
        End Function

        ''' <summary>
        ''' Stores the message for the sender. Returns True, or the error's text when it could not
        ''' be stored.
        ''' </summary>
        Public Function SendCommonEmailSms(dto As CommonSMSEMAILDto) As Object
            Try
                Dim dal As New CommonEmailSmsDAL()
                dal.Insert(dto)
                Return True
            Catch ex As Exception
                Dim oGenFunction As New GenFunction
                oGenFunction.AddToLogFile("Method : SendCommonEmailSms , Exception: " & ex.Message, ex, "", "")
                Return ex.Message
            End Try
        End Function
    End Class
End Namespace
