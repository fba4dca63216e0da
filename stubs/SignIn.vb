' Stand-in for the hospital system's sign-in service, which is not rebuilt here: it takes any user
' id, with no password, puts it in the session and sends the browser back to ReturnUrl.
Imports System.Web

Public Class SignIn
    Implements IHttpHandler, System.Web.SessionState.IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        If context.Request("UserId") <> "" Then
            context.Session("UserId") = context.Request("UserId")
            context.Response.Redirect(context.Request("ReturnUrl"))
        Else
            context.Response.Write("<form>User id: <input name='UserId'> <input type='hidden' name='ReturnUrl' value='" & HttpUtility.HtmlAttributeEncode(context.Request("ReturnUrl")) & "'><input type='submit' value='Sign in'></form>")
        End If
    End Sub

End Class
