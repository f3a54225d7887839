Imports System.IO

Public Class GenFunction
    ''' <summary>
    ''' Sends a request without a signed-in user to sign in, with the page to come back to
    ''' </summary>
    Public Sub CheckSession()
        Dim context As HttpContext = HttpContext.Current
        If context.Session("UserName") Is Nothing Then
            context.Response.Redirect("~/Login.aspx?ReturnUrl=" & HttpUtility.UrlEncode(context.Request.RawUrl), True)
        End If
    End Sub

    ''' <summary>
    ''' Appends a line to the site's log file
    ''' </summary>
    Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal source As String, ByVal detail As String)
        Dim line As String = String.Join(" | ", DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"), message, ex.ToString().Replace(vbCr, " ").Replace(vbLf, " "), source, detail)
        File.AppendAllText(HttpContext.Current.Server.MapPath("~/App_Data/ErrorLog.log"), line & Environment.NewLine)
    End Sub
End Class
