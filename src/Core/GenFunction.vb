Namespace Cylaza.Sysatro.CAS.Core

    Public Class GenFunction

        ''' <summary>Sends a request whose session has no signed-in user to the sign-in page, which brings it back; the request ends there.</summary>
        Public Sub CheckSession()
            Dim Context As HttpContext = HttpContext.Current
            If Context.Session("UserName") Is Nothing Then
                Context.Response.Redirect("~/Login.aspx?ReturnUrl=" & HttpUtility.UrlEncode(Context.Request.RawUrl))
            End If
        End Sub

        ''' <summary>Appends the message, the two notes and the exception to App_Data/ErrorLog.txt.</summary>
        Public Sub AddToLogFile(ByVal Message As String, ByVal ex As Exception, ByVal Note1 As String, ByVal Note2 As String)
            IO.File.AppendAllText(HttpContext.Current.Server.MapPath("~/App_Data/ErrorLog.txt"),
                                  DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & Message & " " & Note1 & " " & Note2 & Environment.NewLine & ex.ToString() & Environment.NewLine)
        End Sub

    End Class

End Namespace
