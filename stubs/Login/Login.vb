''' <summary>
''' Stand-in for the sign-in page of the larger program, at ~/Login.aspx. Given a user name, it signs
''' that user into the session under the name that GenFunction.CheckSession reads, checks no password,
''' and goes back to the page in ReturnUrl. Without one, it asks for it.
''' </summary>
Public Class Login
    Implements IHttpHandler, SessionState.IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim userName As String = context.Request("UserName")
        If String.IsNullOrEmpty(userName) Then
            context.Response.Write("<!DOCTYPE html><html><head><title>Sign in</title></head><body><form method='get'>" &
                "<input type='hidden' name='ReturnUrl' value='" & HttpUtility.HtmlAttributeEncode(context.Request("ReturnUrl")) & "'/>" &
                "User name: <input name='UserName'/> <input type='submit' value='Sign in'/></form></body></html>")
        Else
            context.Session("UserName") = userName
            context.Response.Redirect(context.Request("ReturnUrl"))
        End If
    End Sub
End Class
