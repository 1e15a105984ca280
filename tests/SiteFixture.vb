''' <summary>Serves the site through start.sh (nginx and fastcgi-mono-server4) on a free loopback port, from a web root
''' of its own that links src/'s bin, EMR and web.config and whose database holds src/App_Data/Sample.sql.</summary>
Public Class SiteFixture
    Implements IDisposable

    Public ReadOnly Root As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Public ReadOnly BaseUrl As String
    Private ReadOnly Site As Process

    Public Sub New()
        Dim Repo As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(Repo, "start.sh"))
            Repo = Path.GetDirectoryName(Repo.TrimEnd("/"c))
        Loop
        Directory.CreateDirectory(Root)
        Run("ln", "-s " & String.Join(" ", {"bin", "EMR", "web.config"}.Select(Function(Name) Path.Combine(Repo, "src", Name))) & " " & Root)
        Dim Listener As New Sockets.TcpListener(IPAddress.Loopback, 0)
        Listener.Start()
        Dim Port As Integer = CType(Listener.LocalEndpoint, IPEndPoint).Port
        Listener.Stop()
        BaseUrl = "http://127.0.0.1:" & Port
        Dim Info As New ProcessStartInfo("bash", Path.Combine(Repo, "start.sh")) With {.UseShellExecute = False}
        Info.EnvironmentVariables("WEB_ROOT") = Root
        Info.EnvironmentVariables("PORT") = Port.ToString()
        Info.EnvironmentVariables("NO_BUILD") = "1"
        Site = Process.Start(Info)
        For Attempt = 1 To 120
            Try
                Fetch(New CookieContainer, "/Login.aspx").Close()
                Exit For
            Catch ex As WebException When Attempt < 120
                Threading.Thread.Sleep(500)
            End Try
        Next
        Sql(".read '" & Path.Combine(Repo, "src", "App_Data", "Sample.sql") & "'")
    End Sub

    Private Sub Run(ByVal Program As String, ByVal Arguments As String)
        Using P As Process = Process.Start(New ProcessStartInfo(Program, Arguments) With {.UseShellExecute = False})
            P.WaitForExit()
            Assert.Equal(0, P.ExitCode)
        End Using
    End Sub

    ''' <summary>Runs SQL (or a sqlite3 dot command) on the site's database.</summary>
    Public Sub Sql(ByVal Statement As String)
        Run("sqlite3", Path.Combine(Root, "App_Data", "EMR.db") & " """ & Statement & """")
    End Sub

    ''' <summary>A GET that keeps the session's cookie in Cookies and follows no redirect.</summary>
    Public Function Fetch(ByVal Cookies As CookieContainer, ByVal Url As String, Optional ByVal ContentType As String = Nothing) As HttpWebResponse
        Dim Request As HttpWebRequest = WebRequest.Create(BaseUrl & Url)
        Request.CookieContainer = Cookies
        Request.AllowAutoRedirect = False
        Request.ContentType = ContentType
        Return Request.GetResponse()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Run("kill", Site.Id.ToString())
        Site.WaitForExit(10000)
        Run("rm", "-rf " & Root)
    End Sub

End Class
