Imports System.Net
Imports System.Net.Sockets
Imports CyteTec
Imports CyteTec.ConnectionBase

<Collection(StandIn.Collection)>
Public Class CoreTests

    <Fact>
    Public Async Function ReadByteTo_ReadsEachInputKind() As Task
        ' The é makes this 12-character page 13 bytes in UTF-8, so matching the bytes exactly
        ' shows the string was encoded as UTF-8 rather than one byte per character.
        Dim page = "<p>héllo</p>"
        Dim bytes = Text.Encoding.UTF8.GetBytes(page)
        Dim path = IO.Path.GetTempFileName
        IO.File.WriteAllBytes(path, bytes)
        Try
            ' Each call pairs an input with a kind from a different client's enum (WebpageClient,
            ' ImgClient, TxtClient, PdfClient, FileClient), and every one is expected to give back
            ' the same bytes, so the kind's enum type must not change how the input is read.
            Assert.Equal(bytes, Await StrExt.ReadByteTo(path, WebpageClient.HTMLSentType.file))
            ' A path that does not exist is expected to give Nothing rather than throw.
            Assert.Null(Await StrExt.ReadByteTo(path & ".missing", ImgClient.SentType.file))
            Assert.Equal(bytes, Await StrExt.ReadByteTo(New MemoryStream(bytes), TxtClient.HTMLSentType.memorystream))
            Using fs = IO.File.OpenRead(path)
                ' A FileStream is passed with the memorystream kind, so any readable stream is
                ' expected to be read to its end, not only a MemoryStream.
                Assert.Equal(bytes, Await StrExt.ReadByteTo(fs, PdfClient.PDFSentType.memorystream))
            End Using
            Assert.Equal(bytes, Await StrExt.ReadByteTo(page, TxtClient.HTMLSentType.string))
            ' A base64 data URL is expected to come back decoded to the page's bytes, not as the
            ' literal text of the URL.
            Assert.Equal(bytes, Await StrExt.ReadByteTo("data:text/html;base64," & Convert.ToBase64String(bytes), ImgClient.SentType.string))
            ' Assert.Same requires the very array passed in to be returned, even though the kind
            ' given is file.
            Assert.Same(bytes, Await StrExt.ReadByteTo(bytes, FileClient.FileSentType.file))
        Finally
            ' The temporary file is deleted even when an assertion above fails.
            IO.File.Delete(path)
        End Try
    End Function

    <Fact>
    Public Async Function ErrorStatus_ThrowsSharingSDKException() As Task
        Using s As New StandIn
            ' The stand-in cannot fetch the address sent as the source, so it answers 404.
            Dim ex = Await Assert.ThrowsAsync(Of SharingSDKException)(Function() s.Client.Pdf.PDFShiftUploadLocal_HTML2PDF("https://example.com/", WebpageClient.HTMLSentType.string, "key"))
            ' The exception message is expected to carry the HTTP status name, here NotFound for a
            ' 404.
            Assert.Contains("NotFound", ex.Message)
        End Using
    End Function

    <Fact>
    Public Async Function Utilitiez_ReadABodySentInPiecesAndASizeNotGiven() As Task
        ' A server that answers HEAD with no length and GET with its body in two pieces.
        Dim server As New TcpListener(IPAddress.Loopback, 0)
        ' Port 0 lets the system choose a free port, which is read back from LocalEndpoint to
        ' build the URL.
        server.Start()
        Dim serving = Task.Run(Sub()
                                   ' Exactly two connections are served, in order: the HEAD from
                                   ' GetFileSize and then the GET from LeerArchivoDeRemoteURL, so
                                   ' the two calls below must stay in that order.
                                   For i = 1 To 2
                                       Using c = server.AcceptTcpClient(), st = c.GetStream(), r As New StreamReader(st)
                                           Dim head = r.ReadLine()
                                           ' The request headers are read up to the blank line
                                           ' that ends them before any reply is written.
                                           Do Until r.ReadLine() = ""
                                           Loop
                                           Dim w = Sub(t As String)
                                                       Dim b = Text.Encoding.ASCII.GetBytes(t)
                                                       st.Write(b, 0, b.Length)
                                                       st.Flush()
                                                   End Sub
                                           ' The HEAD reply carries no Content-Length, which is
                                           ' why GetFileSize is expected to return -1.
                                           If head.StartsWith("HEAD") Then w("HTTP/1.1 200 OK" & vbCrLf & "Connection: close" & vbCrLf & vbCrLf) : Continue For
                                           ' Content-Length 12 counts "first " (6) plus "second"
                                           ' (6); the 300 ms pause makes the body reach the client
                                           ' in two reads, so a reader that stopped after one read
                                           ' would get only "first ".
                                           w("HTTP/1.1 200 OK" & vbCrLf & "Content-Length: 12" & vbCrLf & "Connection: close" & vbCrLf & vbCrLf & "first ")
                                           Threading.Thread.Sleep(300)
                                           w("second")
                                       End Using
                                   Next
                               End Sub)
        Try
            ' HClient's settings are process-wide: this one, with no proxy, is what utilitiez connects with.
            Dim hc As New HClient(New ConnectionSettings With {.TimeOut = TimeSpan.FromSeconds(20)})
            Dim url = $"http://127.0.0.1:{CType(server.LocalEndpoint, IPEndPoint).Port}/page"
            Assert.Equal(-1, Await utilitiez.GetFileSize(url))
            Assert.Equal("first second", Await New utilitiez().LeerArchivoDeRemoteURL(url))
            ' Awaiting the serving task rethrows anything that failed inside it.
            Await serving
        Finally
            server.Stop()
        End Try
    End Function

    <Fact>
    Public Async Function C7_TimeOutEndsASilentConnection_ProxyCarriesTheUpload() As Task
        ' This listener accepts connections but never reads or answers, so a request sent to it
        ' waits until the client's time-out ends it.
        Dim silent As New TcpListener(IPAddress.Loopback, 0)
        silent.Start()
        Try
            Dim proxy As New ProxyConfig With {.SetProxy = True, .ProxyIP = "127.0.0.1", .ProxyPort = CType(silent.LocalEndpoint, IPEndPoint).Port}
            Dim hc As New HClient(New ConnectionSettings With {.Proxy = proxy, .TimeOut = TimeSpan.FromSeconds(1)})
            Dim watch = Stopwatch.StartNew
            ' With a 1 s time-out the upload through the silent proxy is expected to end in
            ' OperationCanceledException or a subclass of it.
            Await Assert.ThrowsAnyAsync(Of OperationCanceledException)(Function() hc.Txt.HasteBinUpload("x", TxtClient.HTMLSentType.string))
            ' The 0.5 s floor shows the request really waited for the time-out instead of failing
            ' at once; the 20 s ceiling leaves slack for a slow machine.
            Assert.InRange(watch.Elapsed.TotalSeconds, 0.5, 20)
        Finally
            silent.Stop()
        End Try
        ' Default settings (no time-out given) through the stand-in: the read goes through the proxy too.
        Using s As New StandIn
            ' Client() leaves TimeOut at Nothing, which for a TimeSpan is TimeSpan.Zero, and the
            ' upload is still expected to succeed.
            Dim hc = s.Client()
            Dim paste = Await hc.Txt.HasteBinUpload("through the proxy", TxtClient.HTMLSentType.string)
            ' The round trip compares the UTF-8 bytes read from the paste's URL with the text that
            ' was uploaded.
            Assert.Equal("through the proxy", Text.Encoding.UTF8.GetString(Await StrExt.ReadByteTo(paste.URL, TxtClient.HTMLSentType.url)))
        End Using
    End Function
End Class
