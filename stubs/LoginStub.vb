' Stand-in for the hospital system's sign-in page, which is not part of this project (web.config serves it as ~/Login.aspx).
' It asks for a user name only, signs that user into the session and sends the browser back to ReturnUrl.
Public Class LoginStub
    Implements IHttpHandler, System.Web.SessionState.IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        If String.IsNullOrEmpty(context.Request("UserName")) Then
            context.Response.Write("<form method='get'>User name <input name='UserName' /><input type='hidden' name='ReturnUrl' value='" &
                                   HttpUtility.HtmlAttributeEncode(context.Request("ReturnUrl")) & "' /><input type='submit' value='Sign in' /></form>")
        Else
            context.Session("UserName") = context.Request("UserName")
            context.Response.Redirect(context.Request("ReturnUrl"))
        End If
    End Sub

End Class
