''' <summary>
''' Serves the site with start.sh on a free loopback port while the tests run, then ends the whole
''' process tree.
''' </summary>
Public Class SiteFixture
    Implements IDisposable

    Public ReadOnly Root As String = AppContext.BaseDirectory
    Public ReadOnly Client As HttpClient
    Private ReadOnly server As Process

    Public Sub New()
        Do Until File.Exists(Path.Combine(Root, "start.sh"))
            Root = Path.GetDirectoryName(Root)
        Loop
        Dim listener As New Sockets.TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        server = Process.Start("bash", {Path.Combine(Root, "start.sh"), port.ToString()})
        Client = New HttpClient With {.BaseAddress = New Uri($"http://127.0.0.1:{port}/HelloWorld/")}
        For attempt As Integer = 1 To 120
            Try
                If Client.GetAsync("Default.aspx").Result.IsSuccessStatusCode Then Return
            Catch ex As AggregateException
            End Try
            Threading.Thread.Sleep(500)
        Next
        Dispose()
        Throw New TimeoutException("The site did not answer on port " & port)
    End Sub

    ''' <summary>
    ''' Opens the page, then posts its form back, as a browser does, with value typed in
    ''' DataValueBox and the RunHelloWorld button pressed.
    ''' </summary>
    Public Function PostBack(page As String, value As String) As HttpResponseMessage
        Dim html As String = Client.GetStringAsync(page).Result
        Dim fields As New Dictionary(Of String, String)
        For Each field As Match In Regex.Matches(html, "<input type=""(?:hidden|submit)"" name=""([^""]+)""[^>]*? value=""([^""]*)""")
            fields(field.Groups(1).Value) = field.Groups(2).Value
        Next
        fields(Regex.Match(html, "name=""([^""]+DataValueBox)""").Groups(1).Value) = value
        Return Client.PostAsync(page, New FormUrlEncodedContent(fields)).Result
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Kill(True)
        server.WaitForExit()
    End Sub
End Class
