' Stand-in for the outside library GithubAppUpdate, which cannot be had. Written from its caller
' (ZenvoNex's _About): reads the GitHub releases API (https://api.github.com/repos/{auth}/{app}/
' releases) over HTTP with the default handler, so http_proxy/https_proxy point it at a local
' stand-in, and downloads a named release asset with progress and cancellation.
Imports System.IO
Imports System.Net.Http
Imports Newtonsoft.Json.Linq

''' <summary>The HTTP side the updater reads the feed and the assets through.</summary>
Public Interface IClient
    Function GetAsync(url As String, token As CancellationToken) As Task(Of HttpResponseMessage)
End Interface

Public Class GAUClient
    Implements IClient

    Private Shared ReadOnly Http As New HttpClient With {.Timeout = TimeSpan.FromMinutes(30)}

    Public Function GetAsync(url As String, token As CancellationToken) As Task(Of HttpResponseMessage) Implements IClient.GetAsync
        Dim req As New HttpRequestMessage(HttpMethod.Get, url)
        ' The API refuses requests without a User-Agent.
        req.Headers.UserAgent.ParseAdd("GithubAppUpdate/1.0")
        req.Headers.Accept.ParseAdd("application/vnd.github+json")
        Return Http.SendAsync(req, HttpCompletionOption.ResponseHeadersRead, token)
    End Function
End Class

Public Class DownloadReleaseOptions
    Public Property auth As String
    Public Property app As String
    Public Property AssetName As String
End Class

Public Class ReportStatus
    Public Property ProgressPercentage As Double
    Public Property BytesReceived As Long
    Public Property TotalBytes As Long
End Class

Namespace JSON
    Public Class JSON_GetLatest
        Public Property tag_name As String
        Public Property name As String
        Public Property assets As New JSON_Assets
    End Class

    Public Class JSON_Assets
        Public Property Items As New List(Of JSON_Asset)
    End Class

    Public Class JSON_Asset
        Public Property name As String
        Public Property size As Long
        Public Property browser_download_url As String
    End Class
End Namespace

Public Module Updater
    Public Property ApiBase As String = "https://api.github.com"

    Private Function ReleasesUrl(auth As String, app As String) As String
        Return $"{ApiBase}/repos/{Uri.EscapeDataString(auth)}/{Uri.EscapeDataString(app)}/releases"
    End Function

    Private Async Function ReadJson(url As String, client As IClient, token As CancellationToken) As Task(Of JToken)
        Using resp = Await client.GetAsync(url, token).ConfigureAwait(False)
            If Not resp.IsSuccessStatusCode Then Return Nothing
            Return JToken.Parse(Await resp.Content.ReadAsStringAsync().ConfigureAwait(False))
        End Using
    End Function

    Private Function ToRelease(o As JToken) As JSON.JSON_GetLatest
        Dim r As New JSON.JSON_GetLatest
        If o Is Nothing OrElse o.Type <> JTokenType.Object Then Return r
        r.tag_name = CStr(o("tag_name"))
        r.name = CStr(o("name"))
        If o("assets") IsNot Nothing Then
            For Each a In o("assets")
                r.assets.Items.Add(a.ToObject(Of JSON.JSON_Asset)())
            Next
        End If
        Return r
    End Function

    ''' <summary>How many releases the repository has; 0 when the feed cannot be read.</summary>
    Public Async Function GetNumberOfReleases(auth As String, app As String) As Task(Of Integer)
        Try
            Dim arr = Await ReadJson(ReleasesUrl(auth, app), New GAUClient, CancellationToken.None).ConfigureAwait(False)
            Return If(arr IsNot Nothing AndAlso arr.Type = JTokenType.Array, arr.Count, 0)
        Catch ex As HttpRequestException
            Return 0
        End Try
    End Function

    ''' <summary>The newest release; an empty one (tag_name Nothing) when there is none or the feed
    ''' cannot be read.</summary>
    Public Async Function GetLatestRelease(auth As String, app As String) As Task(Of JSON.JSON_GetLatest)
        Try
            Return ToRelease(Await ReadJson(ReleasesUrl(auth, app) & "/latest", New GAUClient, CancellationToken.None).ConfigureAwait(False))
        Catch ex As HttpRequestException
            Return New JSON.JSON_GetLatest
        End Try
    End Function

    ''' <summary>
    ''' Downloads options.AssetName of the latest release into the "Updates" folder beside the
    ''' running program, reporting progress. Returns the file's path, or Nothing when the release has
    ''' no such asset or the token cancels (the partial file is removed).
    ''' </summary>
    Public Async Function UpdateMeBuddy(options As DownloadReleaseOptions, client As IClient, progress As IProgress(Of ReportStatus), token As CancellationToken) As Task(Of String)
        If client Is Nothing Then client = New GAUClient
        Dim target As String = Nothing
        Try
            Dim rel = ToRelease(Await ReadJson(ReleasesUrl(options.auth, options.app) & "/latest", client, token).ConfigureAwait(False))
            Dim asset = rel.assets.Items.Find(Function(x) x.name = options.AssetName)
            If asset Is Nothing Then Return Nothing

            Dim folder = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Updates")
            Directory.CreateDirectory(folder)
            target = Path.Combine(folder, Path.GetFileName(asset.name))

            Using resp = Await client.GetAsync(asset.browser_download_url, token).ConfigureAwait(False)
                resp.EnsureSuccessStatusCode()
                Dim total = If(resp.Content.Headers.ContentLength, asset.size)
                Dim received As Long = 0
                progress?.Report(New ReportStatus With {.TotalBytes = total})
                Using src = Await resp.Content.ReadAsStreamAsync().ConfigureAwait(False),
                      dst As New FileStream(target, FileMode.Create, FileAccess.Write)
                    Dim buf(81919) As Byte
                    Do
                        Dim n = Await src.ReadAsync(buf, 0, buf.Length, token).ConfigureAwait(False)
                        If n = 0 Then Exit Do
                        Await dst.WriteAsync(buf, 0, n, token).ConfigureAwait(False)
                        received += n
                        progress?.Report(New ReportStatus With {.BytesReceived = received, .TotalBytes = total,
                                         .ProgressPercentage = If(total > 0, Math.Min(100, received * 100.0 / total), 0)})
                    Loop
                End Using
                progress?.Report(New ReportStatus With {.BytesReceived = received, .TotalBytes = total, .ProgressPercentage = 100})
            End Using
            Return target
        Catch ex As OperationCanceledException
            If target IsNot Nothing AndAlso File.Exists(target) Then File.Delete(target)
            Return Nothing
        End Try
    End Function
End Module
