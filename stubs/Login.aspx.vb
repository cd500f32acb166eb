' Stand-in for the main program's sign-in, which is not part of this project. It serves one page at
' ~/stubs/Login.aspx (web.config maps it, as it maps the marking page): it asks for a user code and a
' hospital code, refuses an empty one, keeps both in the session as "UserCode" and "HoCode", and goes
' back to the page it came from (ReturnUrl), or else to the marking page. It checks no password.
Public Class LoginStub
    Implements IHttpHandler, System.Web.SessionState.IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim message As String = ""
        If context.Request.HttpMethod = "POST" Then
            Dim userCode As String = Trim(context.Request.Form("UserCode"))
            Dim hoCode As String = Trim(context.Request.Form("HoCode"))
            If userCode = "" OrElse hoCode = "" Then
                message = "Enter a user code and a hospital code."
            Else
                context.Session("UserCode") = userCode
                context.Session("HoCode") = hoCode
                Dim returnUrl As String = context.Request.QueryString("ReturnUrl")
                If returnUrl Is Nothing OrElse Not returnUrl.StartsWith("/") OrElse returnUrl.StartsWith("//") Then returnUrl = "~/FAInterface/IPMarking.aspx"
                context.Response.Redirect(returnUrl, False)
                Return
            End If
        End If
        context.Response.ContentType = "text/html"
        context.Response.Write("<!DOCTYPE html><html><head><title>Sign in</title></head><body><form method=""post"">" &
                               "<p style=""color:red"">" & message & "</p>" &
                               "<p><label>User code <input type=""text"" name=""UserCode"" /></label></p>" &
                               "<p><label>Hospital code <input type=""text"" name=""HoCode"" /></label></p>" &
                               "<p><input type=""submit"" value=""Sign in"" /></p></form></body></html>")
    End Sub

End Class
