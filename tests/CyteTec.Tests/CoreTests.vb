Imports System.Net
Imports System.Net.Sockets
Imports CyteTec
Imports CyteTec.ConnectionBase

<Collection(StandIn.Collection)>
Public Class CoreTests

    <Fact>
    Public Async Function ReadByteTo_ReadsEachInputKind() As Task
        Dim page = "<p>héllo</p>"
        Dim bytes = Text.Encoding.UTF8.GetBytes(page)
        Dim path = IO.Path.GetTempFileName
        IO.File.WriteAllBytes(path, bytes)
        Try
            Assert.Equal(bytes, Await StrExt.ReadByteTo(path, WebpageClient.HTMLSentType.file))
            Assert.Null(Await StrExt.ReadByteTo(path & ".missing", ImgClient.SentType.file))
            Assert.Equal(bytes, Await StrExt.ReadByteTo(New MemoryStream(bytes), TxtClient.HTMLSentType.memorystream))
            Using fs = IO.File.OpenRead(path)
                Assert.Equal(bytes, Await StrExt.ReadByteTo(fs, PdfClient.PDFSentType.memorystream))
            End Using
            Assert.Equal(bytes, Await StrExt.ReadByteTo(page, TxtClient.HTMLSentType.string))
            Assert.Equal(bytes, Await StrExt.ReadByteTo("data:text/html;base64," & Convert.ToBase64String(bytes), ImgClient.SentType.string))
            Assert.Same(bytes, Await StrExt.ReadByteTo(bytes, FileClient.FileSentType.file))
        Finally
            IO.File.Delete(path)
        End Try
    End Function

    <Fact>
    Public Async Function ErrorStatus_ThrowsSharingSDKException() As Task
        Using s As New StandIn
            ' The stand-in cannot fetch the address sent as the source, so it answers 404.
            Dim ex = Await Assert.ThrowsAsync(Of SharingSDKException)(Function() s.Client.Pdf.PDFShiftUploadLocal_HTML2PDF("https://example.com/", WebpageClient.HTMLSentType.string, "key"))
            Assert.Contains("NotFound", ex.Message)
        End Using
    End Function

    <Fact>
    Public Async Function C7_TimeOutEndsASilentConnection_ProxyCarriesTheUpload() As Task
        Dim silent As New TcpListener(IPAddress.Loopback, 0)
        silent.Start()
        Try
            Dim proxy As New ProxyConfig With {.SetProxy = True, .ProxyIP = "127.0.0.1", .ProxyPort = CType(silent.LocalEndpoint, IPEndPoint).Port}
            Dim hc As New HClient(New ConnectionSettings With {.Proxy = proxy, .TimeOut = TimeSpan.FromSeconds(1)})
            Dim watch = Stopwatch.StartNew
            Await Assert.ThrowsAnyAsync(Of OperationCanceledException)(Function() hc.Txt.HasteBinUpload("x", TxtClient.HTMLSentType.string))
            Assert.InRange(watch.Elapsed.TotalSeconds, 0.5, 20)
        Finally
            silent.Stop()
        End Try
        ' Default settings (no time-out given) through the stand-in: the read goes through the proxy too.
        Using s As New StandIn
            Dim hc = s.Client()
            Dim paste = Await hc.Txt.HasteBinUpload("through the proxy", TxtClient.HTMLSentType.string)
            Assert.Equal("through the proxy", Text.Encoding.UTF8.GetString(Await StrExt.ReadByteTo(paste.URL, TxtClient.HTMLSentType.url)))
        End Using
    End Function
End Class
