Imports System.Web.UI

Namespace Cylaza.Sysatro.CAS.Core
    Public Class GenFunction
        ''' <summary>
        ''' Sends a browser with no signed-in user to the sign-in page, which brings it back here.
        ''' The redirect ends the request.
        ''' </summary>
        Public Sub CheckSession()
            Dim context As HttpContext = HttpContext.Current
            If context.Session("UserCode") Is Nothing Then
                context.Response.Redirect("~/Login.aspx?ReturnUrl=" & HttpUtility.UrlEncode(context.Request.RawUrl), True)
            End If
        End Sub

        ''' <summary>
        ''' Registers the script on the page, in $(document).ready when addDocumentReady is True.
        ''' </summary>
        Public Sub RunScript(page As Page, script As String, addDocumentReady As Boolean)
            If addDocumentReady Then script = "$(document).ready(function() {   " & script & "});"
            ScriptManager.RegisterClientScriptBlock(page, page.GetType(), Guid.NewGuid().ToString(), script, True)
        End Sub

        ''' <summary>
        ''' Appends a dated entry with the message and the exception to App_Data/ErrorLog.txt.
        ''' </summary>
        Public Sub AddToLogFile(message As String, ex As Exception, detail1 As String, detail2 As String)
            Dim entry As String = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & message & " " & detail1 & " " & detail2 & vbCrLf & ex.ToString() & vbCrLf
            System.IO.File.AppendAllText(System.IO.Path.Combine(HttpRuntime.AppDomainAppPath, "App_Data", "ErrorLog.txt"), entry)
        End Sub
    End Class
End Namespace
