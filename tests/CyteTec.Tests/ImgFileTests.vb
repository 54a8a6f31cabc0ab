Imports System.Threading
Imports CyteTec

''' <summary>
''' ImgClient (C1) and FileClient (C2) through the web stand-in: the links they return serve the
''' bytes sent; failures, progress and cancellation.
''' </summary>
<Collection(StandIn.Collection)>
Public Class ImgFileTests

    ''' <summary>Keeps every report, in order, as it is made.</summary>
    Private Class Reports
        Implements IProgress(Of ReportStatus)
        ''' <summary>
        ''' Progress reports may arrive from other threads, so every Add holds the list's lock; the
        ''' tests read All only after the upload's await has finished.
        ''' </summary>
        Public ReadOnly All As New List(Of ReportStatus)
        Public Sub Report(value As ReportStatus) Implements IProgress(Of ReportStatus).Report
            SyncLock All
                All.Add(value)
            End SyncLock
        End Sub
    End Class

    ''' <summary>
    ''' Builds a solid Width×30 PNG in memory; callers compare it with what a returned link serves,
    ''' so only byte-for-byte equality with the array sent matters.
    ''' </summary>
    Friend Shared Function Png(Optional Width As Integer = 40) As Byte()
        Using b As New Bitmap(Width, 30), ms As New MemoryStream
            Using g = Graphics.FromImage(b)
                g.Clear(Color.SteelBlue)
            End Using
            ' Saving happens after the Graphics block ends, so the cleared pixels are written out
            ' in full.
            b.Save(ms, Imaging.ImageFormat.Png)
            Return ms.ToArray
        End Using
    End Function

    <Fact>
    Public Async Function C1_ImageUploadsToThreeHostsServeTheImage() As Task
        Using s As New StandIn
            Dim img = s.Client.Img, pic = Png()
            Dim path = IO.Path.Combine(s.DataDir, "sheet.png")
            IO.File.WriteAllBytes(path, pic)
            ' Both input kinds are covered: a file path for Imgur and CasImages, and a
            ' MemoryStream for FiveCM.
            Dim results = {
                Await img.ImgurUpload(path, ImgClient.SentType.file, Name:="sheet.png"),
                Await img.FiveCMUpload(New MemoryStream(pic), ImgClient.SentType.memorystream, "sheet.png"),
                Await img.CasImagesUpload(path, ImgClient.SentType.file, "sheet.png")}
            For Each r In results
                Assert.True(r.Success, r.ErrorMassage)
                Assert.Equal(200, r.StatusCode)
                Assert.False(String.IsNullOrEmpty(r.ImageName))
                ' GetBytes downloads through the StandIn proxy, so equality shows each host serves
                ' exactly the bytes that were sent.
                Assert.Equal(pic, s.GetBytes(r.ImageUrl))
            Next
            ' Only Imgur's result is expected to keep the given name; the other hosts just need a
            ' name that is not empty.
            Assert.Equal("sheet.png", results(0).ImageName)
            ' Three distinct links show that each host gave its own address, not one shared one.
            Assert.Equal(3, results.Select(Function(r) r.ImageUrl).Distinct.Count)
        End Using
    End Function

    <Fact>
    Public Async Function C2_TwoFilesUploadToThreeHostsServeTheirBytes() As Task
        Using s As New StandIn
            Dim fc = s.Client.File
            Dim path = IO.Path.Combine(s.DataDir, "notes.txt")
            ' The text is about 1,900 bytes: "first file", a line feed, then 0 to 499 joined by
            ' commas.
            IO.File.WriteAllText(path, "first file" & vbLf & String.Join(",", Enumerable.Range(0, 500)))
            ' i * 7 Mod 256 gives zero bytes and values above 127 (e.g. i = 37 gives 259 Mod 256 =
            ' 3), so any text-only handling of the body would change the bytes downloaded.
            Dim second As Byte() = Enumerable.Range(0, 3000).Select(Function(i) CByte(i * 7 Mod 256)).ToArray
            ' WeTransferUpload needs this token, so it is fetched once, before the loop, and
            ' reused for both files.
            Dim tok = Await fc.WeTransferToken("key", "user-1")
            Assert.True(tok.success, tok.message)
            ' Each anonymous item pairs an input with its kind, name and expected bytes; CObj lets
            ' the path string and the byte array share one Input type.
            For Each f In {New With {.Input = CObj(path), .Kind = FileClient.FileSentType.file, .Name = "notes.txt", .Bytes = IO.File.ReadAllBytes(path)},
                           New With {.Input = CObj(second), .Kind = FileClient.FileSentType.memorystream, .Name = "data.bin", .Bytes = second}}
                Dim results = {
                    Await fc.GoFileIOUpload(f.Input, f.Kind, f.Name),
                    Await fc.SendSpaceUpload(f.Input, f.Kind, f.Name, "key"),
                    Await fc.WeTransferUpload(f.Input, f.Kind, f.Name, "key", tok.token)}
                For Each r In results
                    Assert.True(r.Success, r.ErrorMassage)
                    Assert.Equal(f.Bytes, s.GetBytes(r.FileUrl))
                Next
                ' Only SendSpace's result (index 1) is checked for keeping the given file name.
                Assert.Equal(f.Name, results(1).FileName)
            Next
        End Using
    End Function

    <Fact>
    Public Async Function FailuresComeBackAsUnsuccessfulResults() As Task
        Using s As New StandIn
            Dim fc = s.Client.File
            ' a file that is not there is never sent
            Dim missing = Await fc.FileIOUpload(IO.Path.Combine(s.DataDir, "none.bin"), FileClient.FileSentType.file, "none.bin")
            Assert.False(missing.Success)
            ' StatusCode 0 means no HTTP reply was received, as nothing was sent.
            Assert.Equal(0, missing.StatusCode)
            ' the host answers 404 (it cannot fetch the address): status and answer are kept
            Dim remote = Await fc.TwoGigaUploadRemote("https://nowhere.example/x.bin")
            Assert.False(remote.Success)
            Assert.Equal(404, remote.StatusCode)
            ' ErrorMassage is expected to hold the host's answer text.
            Assert.Contains("cannot fetch", remote.ErrorMassage)
            Dim gone = Await s.Client.Img.NoelShackUploadRemote("https://nowhere.example/x.png")
            Assert.False(gone.Success)
            Assert.Equal(404, gone.StatusCode)
            ' the link checker has no result to give, so it throws
            Await Assert.ThrowsAsync(Of SharingSDKException)(Function() fc.FileSharingChecker("https://nowhere.example/x.bin", FileClient.InputTypeEnum.url, "key"))
            ' while a link the host can reach is reported working
            Dim up = Await fc.FileIOUpload(New Byte() {1, 2, 3}, FileClient.FileSentType.memorystream, "three.bin")
            ' The address just returned by FileIOUpload is one the host can reach, so the checker
            ' is expected to report it as Working.
            Dim check = Await fc.FileSharingChecker(up.FileUrl, FileClient.InputTypeEnum.url, "key")
            Assert.Equal(JSON.JSON_UrlChecker.StatusEnum.Working, check.FileStatus)
            ' a reply whose result is Error is not reported working
            Assert.Equal(JSON.JSON_UrlChecker.StatusEnum.Unknown, Newtonsoft.Json.JsonConvert.DeserializeObject(Of JSON.JSON_UrlChecker)("{""result"":""Error"",""status"":""working""}").FileStatus)
        End Using
    End Function

    <Fact>
    Public Async Function ProgressIsReportedAndTheTokenCancels() As Task
        Using s As New StandIn
            ' New Byte(300000) {} gives 300,001 zero bytes, because the number is the upper bound
            ' and not the length; that is enough for several progress reports.
            Dim rep As New Reports, big = New Byte(300000) {}
            Dim r = Await s.Client.Img.GyazoUpload(big, ImgClient.SentType.memorystream, "big.png", rep)
            Assert.True(r.Success, r.ErrorMassage)
            ' At least one report made during the upload must say "Uploading..." with a byte count
            ' above zero.
            Assert.Contains(rep.All, Function(p) p.TextStatus = "Uploading..." AndAlso CLng(p.BytesTransferred) > 0)
            ' The final report is marked Finished and carries the very result object the call
            ' returned.
            Assert.True(rep.All.Last.Finished)
            Assert.Same(r, rep.All.Last.OperationStatus)
            Using cts As New CancellationTokenSource
                ' The token is cancelled before the call starts, so the upload is expected to
                ' throw OperationCanceledException; Nothing is passed where a progress receiver
                ' would go.
                cts.Cancel()
                Await Assert.ThrowsAnyAsync(Of OperationCanceledException)(Function() s.Client.File.AnonFilesUpload(big, FileClient.FileSentType.memorystream, "big.bin", Nothing, cts.Token))
            End Using
        End Using
    End Function
End Class
