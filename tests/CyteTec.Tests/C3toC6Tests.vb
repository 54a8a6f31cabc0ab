Imports CyteTec

''' <summary>
''' One test per CyteTec job, each through HClient and the web stand-in: the returned link serves
''' what was sent (or what the host made of it).
''' </summary>
<Collection(StandIn.Collection)>
Public Class C3toC6Tests

    <Fact>
    Public Async Function C3_TextPaste() As Task
        ' Each test builds its own StandIn in Using, so it is disposed even when an assertion
        ' throws.
        Using s As New StandIn
            Dim txt = s.Client.Txt
            Dim haste = Await txt.HasteBinUpload("pasted text", TxtClient.HTMLSentType.string)
            Assert.Equal("pasted text", Text.Encoding.UTF8.GetString(s.GetBytes(haste.URL)))
            ' PasteUbuntuUpload returns the link itself as a string, unlike HasteBin's result
            ' object; only the served text is checked, not the name or expiry.
            Dim ubuntu = Await txt.PasteUbuntuUpload("ubuntu text", TxtClient.HTMLSentType.string, "me", TxtClient.ExpiresInEnum.week)
            Assert.Equal("ubuntu text", Text.Encoding.UTF8.GetString(s.GetBytes(ubuntu)))
            ' With a password the result must be flagged protected; without the third argument it
            ' must not.
            Assert.True((Await txt.FedoraProjectUpload("locked", TxtClient.HTMLSentType.string, "pw")).is_password_protected)
            Assert.False((Await txt.FedoraProjectUpload("open", TxtClient.HTMLSentType.string)).is_password_protected)
        End Using
    End Function

    <Fact>
    Public Async Function C4_UrlToPdf() As Task
        Using s As New StandIn
            Dim hc = s.Client
            ' The HTML is hosted first so that PDFaceUpload_UrlToPDF has a link to convert; the
            ' PDF bytes are read as ASCII so the header and the page text can be matched as
            ' strings.
            Dim page = Await hc.Webpage.FileTownUpload("<html><body><p>Invoice 42</p></body></html>", WebpageClient.HTMLSentType.string)
            Dim pdf = Await hc.Pdf.PDFaceUpload_UrlToPDF(page)
            Dim body = Text.Encoding.ASCII.GetString(pdf)
            Assert.StartsWith("%PDF", body)
            Assert.Contains("Invoice 42", body)
        End Using
    End Function

    <Fact>
    Public Async Function C4_SejdaImagesToPdf() As Task
        ' SejdaCreatePDF shows the task's reply in a MsgBox: it is closed here once shown. The call must
        ' then finish; the wait is bounded so that a call left waiting fails instead of hanging.
        Using s As New StandIn, sent As New Threading.CancellationTokenSource
            ' Polls every 100 ms, takes the first visible open form as the box, and sets its
            ' DialogResult on the form's own thread through BeginInvoke, which closes a modal
            ' form; it stops after one box.
            Task.Run(Sub()
                         Do Until sent.IsCancellationRequested
                             Dim box = Application.OpenForms.OfType(Of Form).FirstOrDefault(Function(f) f.Visible)
                             If box IsNot Nothing Then box.BeginInvoke(Sub() box.DialogResult = DialogResult.OK) : Return
                             Threading.Thread.Sleep(100)
                         Loop
                     End Sub)
            Try
                ' Started without Await so that WhenAny can race it against a 60000 ms delay;
                ' Assert.Same passes only when sejda is the task that finished.
                Dim sejda = s.Client.Pdf.SejdaUpload_ImgsToPDF(Pictures(), ImgClient.SentType.memorystream, "in", "out.pdf")
                Assert.Same(sejda, Await Task.WhenAny(sejda, Task.Delay(60000)))
                AssertPictures(s.GetBytes(Await sejda))
            Finally
                ' Stops the watcher even when no box appeared or an assertion failed.
                sent.Cancel()
            End Try
        End Using
    End Function

    <Fact>
    Public Async Function C4_PdfResizerImagesToPdf() As Task
        Using s As New StandIn
            AssertPictures(s.GetBytes(Await s.Client.Pdf.PDFResizerUpload_ImgsToPDF(Pictures(), ImgClient.SentType.memorystream, "out.pdf")))
        End Using
    End Function

    Private Shared Function Pictures() As List(Of Object)
        ' Png(20) then Png(30); AssertPictures later looks for /Width 20 before /Width 30.
        Return New List(Of Object) From {ImgFileTests.Png(20), ImgFileTests.Png(30)}
    End Function

    ''' <summary>The PDF has one page per picture, in the order sent.</summary>
    Private Shared Sub AssertPictures(pdf As Byte())
        Dim body = Text.Encoding.ASCII.GetString(pdf)
        Assert.StartsWith("%PDF", body)
        ' The trailing space keeps "/Count 20" from matching a two-page count.
        Assert.Contains("/Count 2 ", body)
        ' Requires the 20-wide image at index 1 or later and no later than the 30-wide one, so
        ' order is checked; a missing entry gives IndexOf -1, which fails the range.
        Assert.InRange(body.IndexOf("/Width 20 "), 1, body.IndexOf("/Width 30 "))
    End Sub

    <Fact>
    Public Async Function C4_PdfHostServesUpload() As Task
        Using s As New StandIn
            ' A fresh Guid inside a minimal PDF shell means only this upload's bytes can pass the
            ' comparison.
            Dim pdf = Text.Encoding.ASCII.GetBytes("%PDF-1.4" & vbLf & Guid.NewGuid.ToString & vbLf & "%%EOF" & vbLf)
            Dim host = Await s.Client.Pdf.PDFHostUpload(pdf, PdfClient.PDFSentType.memorystream, "doc.pdf")
            Assert.Equal(pdf, s.GetBytes(host.DirectUrl))
        End Using
    End Function

    <Fact>
    Public Async Function C4_Html2PdfRocket() As Task
        Using s As New StandIn
            Dim pdf = Await s.Client.Pdf.html2pdfrocket_HTML2PDF("<p>Rocket 7</p>", WebpageClient.HTMLSentType.string, "key")
            ' The pattern anchors %PDF at the start, and [\s\S]* crosses line breaks to reach the
            ' text as a parenthesised PDF string.
            Assert.Matches("^%PDF[\s\S]*\(Rocket 7\)", New StreamReader(pdf, Text.Encoding.ASCII).ReadToEnd)
        End Using
    End Function

    <Fact>
    Public Async Function C4_PdfShiftLocalHtml() As Task
        Using s As New StandIn
            Dim html = Path.Combine(s.DataDir, "page.html")
            File.WriteAllText(html, "<html><body><p>Shift 8</p><a href=""https://example.com/"">out</a></body></html>")
            Dim pdf = Await s.Client.Pdf.PDFShiftUploadLocal_HTML2PDF(html, WebpageClient.HTMLSentType.file, "key")
            Assert.Matches("^%PDF[\s\S]*\(Shift 8\)", New StreamReader(pdf, Text.Encoding.ASCII).ReadToEnd)
        End Using
    End Function

    <Fact>
    Public Async Function C5_HostArchivePage() As Task
        ' A unique temp folder with one index.html gives SimpleSiloUpload a folder to zip; Finally
        ' deletes it recursively after the StandIn is disposed.
        Dim folder = Path.Combine(Path.GetTempPath, "site" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        File.WriteAllText(Path.Combine(folder, "index.html"), "<p>site</p>")
        Try
            Using s As New StandIn
                Dim web = s.Client.Webpage
                Dim html = "<html><p>hosted</p></html>"
                Dim link = Await web.HostHtml5Upload(html, WebpageClient.HTMLSentType.string)
                Assert.Equal(html, Text.Encoding.UTF8.GetString(s.GetBytes(link)))
                ' A folder is zipped first.
                Dim silo = Await web.SimpleSiloUpload(folder, WebpageClient.HTMLSentType.file)
                Dim zip = Text.Encoding.ASCII.GetString(s.GetBytes(silo.Result.URL))
                ' A zip begins with "PK" and stores its entry names as plain text, so Contains
                ' finds index.html.
                Assert.StartsWith("PK", zip)
                Assert.Contains("index.html", zip)
                Dim archived = Await web.WaybackArchive(link)
                Assert.StartsWith("https://web.archive.org/", archived)
                Assert.Equal(html, Text.Encoding.UTF8.GetString(s.GetBytes(archived)))
                ' The capture's link serves a PNG of the reported size.
                Dim shot = (Await web.FullPageScreenCapture(link)).data.Property.liveScreenshot
                Dim png = s.GetBytes(shot.Image)
                ' After the first signature byte, bytes 1 to 3 of a PNG spell "PNG".
                Assert.Equal("PNG", Text.Encoding.ASCII.GetString(png, 1, 3))
                Assert.Equal(png.Length, shot.Size)
            End Using
        Finally
            Directory.Delete(folder, True)
        End Try
    End Function

    <Fact>
    Public Async Function C6_EzgifCutsVideo() As Task
        Dim video = Path.GetTempFileName & ".mp4"
        ' ffmpeg's lavfi testsrc writes a 4-second, 64x48, 10 fps clip, so ffmpeg and ffprobe must
        ' be on the PATH.
        Process.Start(New ProcessStartInfo("ffmpeg", $"-v error -y -f lavfi -i testsrc=duration=4:size=64x48:rate=10 ""{video}""") With {.UseShellExecute = False}).WaitForExit()
        Try
            Using s As New StandIn
                Dim hc = s.Client
                Dim sent = Await hc.Webpage.FileTownUpload(video, WebpageClient.HTMLSentType.file)
                Dim up = Await ezgif.RemoteVideoUload(sent)
                Assert.Equal(File.ReadAllBytes(video), s.GetBytes(up.UploadedVideoUrl))
                ' Asks for the span from 1 to 3, about 2 seconds, hence the 1.5 to 2.5 range
                ' below; the token from the upload goes with the cut.
                Dim cut = Await ezgif.VideoCutter(up.UploadedVideoUrl, 1, 3, up.Token, _proxi:=s.Proxy)
                Dim cutFile = video & ".cut.mp4"
                File.WriteAllBytes(cutFile, s.GetBytes(cut.ConvertedVideoUrl))
                Dim probe = Process.Start(New ProcessStartInfo("ffprobe", $"-v error -show_entries format=duration -of csv=p=0 ""{cutFile}""") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                ' csv with p=0 prints the bare duration, parsed with the invariant culture so a
                ' comma-decimal locale does not break it.
                Dim seconds = Double.Parse(probe.StandardOutput.ReadToEnd.Trim, Globalization.CultureInfo.InvariantCulture)
                Assert.InRange(seconds, 1.5, 2.5)
                ' The file length is compared as text through ToString.
                Assert.Equal(New FileInfo(cutFile).Length.ToString, cut.Size)
                File.Delete(cutFile)
            End Using
        Finally
            File.Delete(video)
        End Try
    End Function
End Class
