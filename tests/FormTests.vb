''' <summary>
''' The forms are used as a caller uses them, on one UI thread: xunit runs the tests of one class
''' one after another.
''' </summary>
Public Class FormTests
    Implements IDisposable

    Private ReadOnly Server As New HttpListener()
    ''' <summary>
    ''' The trailing slash is required because HttpListener prefixes must end in "/". Each test gets
    ''' a new class instance from xunit, so each gets its own listener and port.
    ''' </summary>
    Private ReadOnly Url As String = "http://127.0.0.1:" & FreePort() & "/"

    Public Sub New()
        Server.Prefixes.Add(Url)
        Server.Start()
        ' GetContext blocks, so the serving loop runs on a pool thread while the test thread pumps
        ' the forms.
        Task.Run(AddressOf Serve)
    End Sub

    Private Shared Function FreePort() As Integer
        ' Binding port 0 lets the OS choose a free port. The probe is stopped at once so the port
        ' can be bound again, or left unused for the refused-connection case.
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        FreePort = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
    End Function

    Private Sub Serve()
        While Server.IsListening
            Dim context = Server.GetContext()
            Dim body = "<html><body><a href=""one.html"">1</a><p><a href=""two.html"">2</a></p></body></html>"
            ' Only "/page" gets the two-link body. Any other path, such as "/missing", gets 404
            ' with "Not found". The second link sits inside a p, so a tag search must descend
            ' below direct children.
            If context.Request.Url.AbsolutePath <> "/page" Then
                context.Response.StatusCode = 404
                body = "Not found"
            End If
            Dim bytes = Text.Encoding.UTF8.GetBytes(body)
            context.Response.OutputStream.Write(bytes, 0, bytes.Length)
            context.Response.Close()
        End While
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Server.Close()
    End Sub

    Private Shared Sub Pump(done As Func(Of Boolean))
        ' DoEvents lets the form handle work marshalled from the load thread. After 20 seconds of
        ' 10 ms sleeps (about 2000 rounds) the loop gives up, and the next assertion fails instead
        ' of the test hanging.
        Dim limit = Date.Now.AddSeconds(20)
        While Not done() AndAlso Date.Now < limit
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    Private Shared Function Find(form As Form, name As String) As Control
        ' The search is recursive through child controls, and indexing (0) throws if no control
        ' has that name.
        Return form.Controls.Find(name, True)(0)
    End Function

    <Fact>
    Public Sub PageLoadedRaisesDocumentCompletedWithItsLinks()
        Dim document As HtmlAgilityPack.HtmlDocument = Nothing
        Using form As New FormWebServicesBrowser(Url & "page")
            AddHandler form.DocumentCompleted, Sub(sender, e) document = e.Document
            form.Show()
            Pump(Function() document IsNot Nothing)
            ' The hrefs are expected in document order.
            Assert.Equal({"one.html", "two.html"}, GetElementsByTagName(document.DocumentNode, "a").Select(Function(a) a.GetAttributeValue("href", "")))
            Assert.True(Find(form, "WebBrowser1").Visible)
            Assert.False(Find(form, "lblLoading").Visible)
        End Using
    End Sub

    <Theory>
    <InlineData("missing", "Error 404")>
    <InlineData(Nothing, "Error ConnectFailure")>
    Public Sub FailedLoadShowsTheErrorAndHidesTheBrowser(path As String, message As String)
        ' Nothing listens on a fresh free port, so the connection is refused.
        Using form As New FormWebServicesBrowser(If(path Is Nothing, "http://127.0.0.1:" & FreePort() & "/", Url & path))
            form.Show()
            Pump(Function() Find(form, "lblError").Text <> "")
            Assert.Equal(message, Find(form, "lblError").Text)
            Assert.True(Find(form, "lblError").Visible)
            Assert.False(Find(form, "WebBrowser1").Visible)
        End Using
    End Sub

    <Fact>
    Public Sub EmptyUrlShowsOnlyItsError()
        ' The assertions follow Show with no Pump, so the error must already be shown by the time
        ' Show returns.
        Using form As New FormWebServicesBrowser()
            form.Show()
            Assert.Equal("No URL!", Find(form, "lblError").Text)
            Assert.True(Find(form, "lblError").Visible)
            Assert.False(Find(form, "lblLoading").Visible)
            Assert.False(Find(form, "WebBrowser1").Visible)
        End Using
    End Sub

    <Theory>
    <InlineData("OK_Button", DialogResult.OK)>
    <InlineData("Cancel_Button", DialogResult.Cancel)>
    Public Sub GeneratePageButtonsReturnTheirResult(button As String, result As DialogResult)
        Using form As New FormGeneratePage()
            form.Show()
            CType(Find(form, button), Button).PerformClick()
            Assert.Equal(result, form.DialogResult)
            Assert.False(form.Visible)
        End Using
    End Sub
End Class
