Imports System.IO
Imports System.Net.Sockets

''' <summary>Starts the site with the README's start command on a free loopback port, and stops it after.</summary>
Public Class SiteFixture
    Implements IDisposable

    ''' <summary>
    ''' Ends in /Insurance/, so Open appends page names directly.
    ''' </summary>
    Public ReadOnly BaseUrl As String
    Private ReadOnly _site As Process

    Public Sub New()
        Dim root As String = AppDomain.CurrentDomain.BaseDirectory
        ' Walks up from the test output folder to the folder that holds start.sh. The trailing
        ' slash is trimmed because GetDirectoryName would otherwise return the same folder.
        Do Until File.Exists(Path.Combine(root, "start.sh"))
            root = Path.GetDirectoryName(root.TrimEnd("/"c))
        Loop
        ' Port 0 lets the OS choose a free port. The listener is stopped so the site can bind that
        ' port.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        BaseUrl = "http://127.0.0.1:" & port & "/Insurance/"
        Dim start As New ProcessStartInfo("bash", "start.sh") With {.WorkingDirectory = root, .UseShellExecute = False}
        start.EnvironmentVariables("PORT") = port.ToString()
        _site = Process.Start(start)
        ' Polls every 500 ms for up to 60 seconds. Open returns status 0 while nothing is
        ' listening, and the constructor returns after the deadline whether or not the site
        ' answered.
        Dim until As DateTime = DateTime.Now.AddSeconds(60)
        Do
            Threading.Thread.Sleep(500)
            If Open("ApprovedRequests.aspx", New CookieContainer).Status = 200 Then Exit Do
        Loop While DateTime.Now < until
    End Sub

    ''' <summary>Requests the page (a POST when form is given), keeping cookies in jar and not following redirects.</summary>
    Public Function Open(ByVal page As String, ByVal jar As CookieContainer, Optional ByVal form As String = Nothing) As (Status As Integer, Body As String, Location As String)
        Dim request As HttpWebRequest = CType(WebRequest.Create(BaseUrl & page), HttpWebRequest)
        request.AllowAutoRedirect = False
        request.CookieContainer = jar
        If form IsNot Nothing Then
            request.Method = "POST"
            request.ContentType = "application/x-www-form-urlencoded"
            ' Disposing the writer closes the request stream, which must happen before
            ' GetResponse.
            Using writer As New StreamWriter(request.GetRequestStream())
                writer.Write(form)
            End Using
        End If
        Dim response As HttpWebResponse
        Try
            response = CType(request.GetResponse(), HttpWebResponse)
        Catch ex As WebException When ex.Response IsNot Nothing
            response = CType(ex.Response, HttpWebResponse)
        Catch ex As WebException
            Return (0, "", Nothing)
        End Try
        Using reader As New StreamReader(response.GetResponseStream())
            Return (CInt(response.StatusCode), reader.ReadToEnd(), response.Headers("Location"))
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Sends SIGTERM to the bash process started above, then waits up to ten seconds for it to
        ' exit.
        Process.Start("kill", "-TERM " & _site.Id).WaitForExit()
        _site.WaitForExit(10000)
    End Sub
End Class
