''' <summary>
''' The site in its host, started by start.sh on a free loopback port in a folder of its own, with a fresh
''' database that it seeds. It is stopped at the end.
''' </summary>
Public Class Site
    Implements IDisposable

    Public ReadOnly Root As String = IO.Directory.CreateTempSubdirectory("clonepermissions").FullName
    Public ReadOnly Address As String
    Private ReadOnly host As Process

    Public Sub New()
        Dim listener As New Sockets.TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        Address = "http://127.0.0.1:" & port
        host = Process.Start("bash", {IO.Path.Combine(AppContext.BaseDirectory, "../../../../start.sh"), port.ToString(), Root})
        Dim deadline = Date.Now.AddMinutes(5)
        Using client As New HttpClient
            Do Until TryGet(client, Address & "/signin.aspx")
                If Date.Now > deadline OrElse host.HasExited Then Throw New TimeoutException("The site did not start.")
                Threading.Thread.Sleep(500)
            Loop
        End Using
        Sql("INSERT INTO SiteLocations VALUES (1, 'London'), (2, 'Berlin');
             INSERT INTO SecurityGroups VALUES (1, 'Admins', 0, 0, NULL), (2, 'Helpdesk', 0, 1, 'CORP'), (3, 'Auditors', 1, 0, NULL);
             INSERT INTO SecurityAdminRoles VALUES ('admin', 'PS Security Groups'), ('bob', 'PS Password Lists');
             INSERT INTO SecurityGroupPermissions VALUES (10, 1, 0, 'View'), (11, 1, 0, 'Modify'), (11, 2, 1, 'View'), (12, 2, 1, 'Admin');")
    End Sub

    Private Shared Function TryGet(client As HttpClient, url As String) As Boolean
        Try
            Return client.GetAsync(url).Result.IsSuccessStatusCode
        Catch ex As AggregateException
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs SQL against the site's database and returns what sqlite3 prints: a line a row, columns split by |.
    ''' </summary>
    Public Function Sql(text As String) As String
        Dim info As New ProcessStartInfo("sqlite3", IO.Path.Combine(Root, "App_Data", "security.db")) With {
            .RedirectStandardInput = True, .RedirectStandardOutput = True}
        Using sqlite = Process.Start(info)
            sqlite.StandardInput.Write(text)
            sqlite.StandardInput.Close()
            Dim output = sqlite.StandardOutput.ReadToEnd()
            sqlite.WaitForExit()
            Return output
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' start.sh stops nginx and fastcgi-mono-server4 when it is terminated.
        Process.Start("kill", host.Id.ToString()).WaitForExit()
        host.WaitForExit()
        IO.Directory.Delete(Root, True)
    End Sub
End Class

''' <summary>
''' Uses the page as a browser does: it keeps the session cookie and posts the page's hidden fields back.
''' </summary>
Public Class Browser
    Private Const PagePath = "/admin/securitygroups/clonepermissions.aspx"
    Private ReadOnly client As HttpClient
    Public Response As HttpResponseMessage
    Public Html As String

    ''' <summary>
    ''' A browser, signed in through the sign-in stand-in when a user is given.
    ''' </summary>
    Public Sub New(address As String, Optional userID As String = Nothing)
        client = New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False}) With {.BaseAddress = New Uri(address)}
        If userID IsNot Nothing Then Send(New HttpRequestMessage(HttpMethod.Get, "/signin.aspx?ReturnUrl=/&UserID=" & userID))
    End Sub

    Public Sub Open()
        Send(New HttpRequestMessage(HttpMethod.Get, PagePath))
    End Sub

    ''' <summary>
    ''' Posts the page back to eventTarget, with the fields given as name, value, name, value...
    ''' </summary>
    Public Sub Post(eventTarget As String, ParamArray fields() As String)
        Dim form = Regex.Matches(Html, "<input type=""hidden"" name=""([^""]*)"" id=""[^""]*"" value=""([^""]*)""").
            ToDictionary(Function(m) m.Groups(1).Value, Function(m) WebUtility.HtmlDecode(m.Groups(2).Value))
        form("__EVENTTARGET") = eventTarget
        For i = 0 To fields.Length - 1 Step 2
            form(fields(i)) = fields(i + 1)
        Next
        Send(New HttpRequestMessage(HttpMethod.Post, PagePath) With {.Content = New FormUrlEncodedContent(form)})
    End Sub

    Private Sub Send(request As HttpRequestMessage)
        Response = client.Send(request)
        Html = Response.Content.ReadAsStringAsync().Result
    End Sub

    Public ReadOnly Property Location As String
        Get
            Return Response.Headers.Location?.OriginalString
        End Get
    End Property

    ''' <summary>
    ''' The text that a list box shows for each of its items, or the Sites box for each of its options.
    ''' </summary>
    Public Function Items(listBox As String) As String()
        Dim pattern = If(listBox = "Sites", "<option[^>]*>\s*([^<]*?)\s*</option>", "name=""" & listBox & """ value=""\d+""[^>]*><img [^>]*> ([^<]*)")
        Return Regex.Matches(Html, pattern).Select(Function(m) WebUtility.HtmlDecode(m.Groups(1).Value)).ToArray()
    End Function
End Class
