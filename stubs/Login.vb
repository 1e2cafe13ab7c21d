' Sign-in stand-in: a plain replacement for the larger program's sign-in, which this project does
' not rebuild. No passwords and no user table: it puts UserCode, UserName and HoCode from its
' query string into the session and sends the browser back to ReturnUrl.
Public Class LoginStub
    Implements IHttpHandler, System.Web.SessionState.IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim request As HttpRequest = context.Request
        If String.IsNullOrEmpty(request("UserCode")) Then
            context.Response.ContentType = "text/html"
            context.Response.Write("<!DOCTYPE html><html><head><title>Sign in</title></head><body><form method=""get"">" &
                "<input name=""UserCode"" placeholder=""User code"" /> <input name=""UserName"" placeholder=""User name"" /> " &
                "<input name=""HoCode"" placeholder=""Clinic code"" /> <input type=""hidden"" name=""ReturnUrl"" value=""" &
                HttpUtility.HtmlAttributeEncode(request("ReturnUrl")) & """ /> <button type=""submit"">Sign in</button></form></body></html>")
            Return
        End If
        For Each key As String In {"UserCode", "UserName", "HoCode"}
            context.Session(key) = request(key)
        Next
        context.Response.Redirect(If(String.IsNullOrEmpty(request("ReturnUrl")), "~/Collection/CommonEmailSMS.aspx", request("ReturnUrl")), False)
    End Sub
End Class
