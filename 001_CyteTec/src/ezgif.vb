' Drives a remote video service by posting form fields and scraping the returned HTML with regular
' expressions. RemoteVideoUload submits a video URL and builds a temporary URL from a scraped
' token. VideoCutter takes such a URL, posts start and end times, and scrapes the cut file link
' and size. Both report send progress through an optional IProgress and honour a cancellation
' token.
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Net.Http.Formatting
Imports System.Net.Http
Imports System.Net
Imports System.Net.Http.Handlers
Imports Newtonsoft.Json
Imports System.Threading
Public Class ezgif
    Public Shared Async Function RemoteVideoUload(VideoURL As String, Optional ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_ezgifUploadVideo)
        ' HttpSendProgress only fires because the client is built on this wrapping handler.
        Dim ProgressHandler As New ProgressMessageHandler(New Base.HCHandler)
        Using Client As New HttpClient(ProgressHandler) With {
            .Timeout = TimeSpan.FromMinutes(60)
        }
            Dim UploadResult As String = Nothing, Multicontent As New MultipartFormDataContent
            AddHandler ProgressHandler.HttpSendProgress,
                Sub(sender As Object, e As HttpProgressEventArgs)
                    If Not ReportCls Is Nothing Then
                        ' When the total size is unknown, 0 is reported instead of null.
                        ReportCls.Report(New ReportStatus With {.ProgressPercentage = e.ProgressPercentage, .BytesTransferred = e.BytesTransferred, .TotalBytes = If(e.TotalBytes IsNot Nothing, e.TotalBytes, 0), .TextStatus = "Uploading..."})
                    End If
                End Sub
            ' Only the video's address is posted, so send progress covers just this small form.
            Multicontent.Add(New StringContent("url"), "new-image")
            Multicontent.Add(New StringContent(VideoURL), "new-image-url")
            Using response As HttpResponseMessage = Await Client.PostAsync("https://s4.ezgif.com/video-to-webm", Multicontent, token)
                UploadResult = Await response.Content.ReadAsStringAsync
                AddHandler ProgressHandler.HttpSendProgress, Nothing
            End Using
            Dim results As JSON.JSON_ezgifUploadVideo = New JSON.JSON_ezgifUploadVideo
            ' The token is the text between the first "&file=" and the last ""> on one line; with
            ' no match it is empty and the URL ends in a bare slash.
            results.Token = Between(UploadResult, "&file=", """>")
            results.UploadedVideoUrl = $"https://s4.ezgif.com/tmp/{results.Token}"
            Return results
        End Using
    End Function
    Public Shared Async Function VideoCutter(UploadedVideoUrl As String,
                                        StartTimeInSeconds As Integer,
                                        EndTimeInSeconds As Integer,
                                        TaskToken As String,
                                        Optional ReportCls As IProgress(Of ReportStatus) = Nothing,
                                        Optional _proxi As ProxyConfig = Nothing,
                                        Optional ByVal token As CancellationToken = Nothing
                                        ) As Task(Of JSON.JSON_ezgifVideoCutter)
        ' A proxy is set only when a config is given. Credentials are attached only when both
        ' username and password are non-empty.
        Dim _Proxy As WebProxy = If(_proxi IsNot Nothing, New WebProxy With {.Address = New Uri($"http://{If(_proxi.ProxyIP, "")}:{If(_proxi.ProxyPort, "")}"), .BypassProxyOnLocal = False, .UseDefaultCredentials = False, .Credentials = If(Not String.IsNullOrEmpty(_proxi.ProxyUsername) AndAlso Not String.IsNullOrEmpty(_proxi.ProxyPassword), New NetworkCredential(_proxi.ProxyUsername, _proxi.ProxyPassword), Nothing)}, Nothing)

        '# Send cut request
        Dim ProgressHandler As New ProgressMessageHandler(New HttpClientHandler With {.Proxy = _Proxy, .CookieContainer = New Net.CookieContainer, .UseCookies = True, .PreAuthenticate = True})
        Using Client As New HttpClient(ProgressHandler) With {.Timeout = TimeSpan.FromMinutes(60)}
            Dim UploadUrl As String = Nothing, UploadResult As String = Nothing, Multicontent As New MultipartFormDataContent
            AddHandler ProgressHandler.HttpSendProgress,
                Sub(sender As Object, e As HttpProgressEventArgs)
                    If Not ReportCls Is Nothing Then
                        ReportCls.Report(New ReportStatus With {.ProgressPercentage = e.ProgressPercentage, .BytesTransferred = e.BytesTransferred, .TotalBytes = If(e.TotalBytes IsNot Nothing, e.TotalBytes, 0), .TextStatus = "Uploading..."})
                    End If
                End Sub
            Multicontent.Add(New StringContent(StartTimeInSeconds), "new-start")
            Multicontent.Add(New StringContent(EndTimeInSeconds), "new-end")
            ' Keeps the text between the first hyphen and the next dot, e.g. "tmp/abc-xyz.mp4"
            ' gives "xyz"; input without that shape is sent unchanged.
            Multicontent.Add(New StringContent(Regex.Replace(UploadedVideoUrl, "^[^-]+-([^.]+).+$", "$1")), "file")
            Using response As HttpResponseMessage = Await Client.PostAsync($"https://s4.ezgif.com/video-cut?url=" & UploadedVideoUrl, Multicontent, token)
                UploadResult = Await response.Content.ReadAsStringAsync
                AddHandler ProgressHandler.HttpSendProgress, Nothing
            End Using
            ' Uses the second match, so the page needs at least two matching spans or FinalBetween
            ' throws.
            UploadUrl = FinalBetween(UploadResult, "files/[0-9]{4}/", ".[a-zA-Z0-9]{2,}")
            ' Size is empty when its marker is absent.
            Return New JSON.JSON_ezgifVideoCutter With {.ConvertedVideoUrl = $"https://s4.ezgif.com/files/{UploadUrl}", .Size = Between(UploadResult, " Size: <b>", "</b>")}
        End Using
    End Function

    ''' <summary>
    ''' The markers are inserted as regex text, so metacharacters in them act as pattern syntax. The
    ''' greedy group runs to the last right marker on the same line, and no match yields an empty
    ''' string.
    ''' </summary>
    Private Shared Function Between(source As String, leftString As String, rightString As String) As String
        Return Regex.Match(source, $"{leftString}(.*){rightString}").Groups(1).Value
    End Function
    ''' <summary>
    ''' Same pattern as Between, but returns the capture of the second match and throws when fewer
    ''' than two matches exist.
    ''' </summary>
    Private Shared Function FinalBetween(source As String, leftString As String, rightString As String) As String
        Dim allmat As MatchCollection = Regex.Matches(source, $"{leftString}(.*){rightString}")
        Return allmat(1).Groups(1).Value
    End Function
End Class
