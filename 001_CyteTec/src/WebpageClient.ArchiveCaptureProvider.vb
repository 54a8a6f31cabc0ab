' Two web services are called for a page address. One asks the Wayback Machine to save the page
' and returns the snapshot address. The other posts a GraphQL query for a live screenshot and
' returns the parsed reply. Each call builds its own client and disposes it together with the
' response. A status outside the accepted ones becomes an exception.
Imports CyteTec.Exceptions
Imports Newtonsoft.Json
Partial Public Class WebpageClient : Implements IWebpage
    Public Async Function WaybackArchive(PageUrl As String) As Task(Of String) Implements IWebpage.WaybackArchive
        Dim hc As New Base.HCHandler
        ' Redirects are turned off so that a 302 reply stays visible here and its Location header
        ' can be read instead of being followed.
        hc.AllowAutoRedirect = False
        Dim ph As New Net.Http.Handlers.ProgressMessageHandler(hc)
        Using client As Base.HttpClient = New Base.HttpClient(ph)
            Dim request As New Uri($"https://web.archive.org/save/{PageUrl}")
            Using res As Net.Http.HttpResponseMessage = Await client.GetAsync(request).ConfigureAwait(False)
                ' A save may answer directly with 200 or with a 302 pointing at the snapshot, and
                ' both count as success.
                If res.StatusCode = Net.HttpStatusCode.OK OrElse res.StatusCode = Net.HttpStatusCode.Found Then
                    ' Content-Location carries only a path, so the archive host is prefixed to
                    ' form an absolute address; a redirect without it gives the address in Location.
                    If res.Content.Headers.ContentLocation Is Nothing Then Return New Uri(New Uri("https://web.archive.org"), res.Headers.Location).ToString()
                    Return $"https://web.archive.org{res.Content.Headers.ContentLocation.ToString()}"
                Else
                    Throw ExceptionCls.CreateException(res.StatusCode, res.StatusCode)
                End If
            End Using
        End Using
    End Function
    Public Async Function FullPageScreenCapture(PageUrl As String) As Task(Of JSON.JSON_fullpagescreencapture) Implements IWebpage.FullPageScreenCapture
            ' The page address is placed between the quotes of the address argument in the query
            ' text.
            Dim qltext As String = "{Property{liveScreenshot(address: """ & PageUrl & """){width height hash}}}"
            Dim query As New JSONGraphQLquery(Of String)(qltext)
            Dim body As String = JsonConvert.SerializeObject(query)
            Dim Content As New Net.Http.StringContent(body, Text.Encoding.UTF8, "application/json")
            Using hc As New Base.HttpClient(New Base.HCHandler)
                Dim request As New Net.Http.HttpRequestMessage
                request.RequestUri = New Uri("https://api.hexometer.com/v2/ql")
                request.Method = Net.Http.HttpMethod.Post
                request.Content = Content
                Using response As Net.Http.HttpResponseMessage = Await hc.SendAsync(request, Net.Http.HttpCompletionOption.ResponseContentRead).ConfigureAwait(False)
                    ' The body is read before the status check but is used only in the success
                    ' branch.
                    Dim res As String = Await response.Content.ReadAsStringAsync()
                    If response.StatusCode = Net.HttpStatusCode.OK Then
                        Dim scr As JSON.JSON_fullpagescreencapture = JsonConvert.DeserializeObject(Of JSON.JSON_fullpagescreencapture)(res, Base.JSONhandler)
                        ' Size is set by a further awaited call on the image value, so the result
                        ' returns only after that call completes.
                        scr.data.Property.liveScreenshot.Size = Await utilitiez.GetFileSize(scr.data.Property.liveScreenshot.Image)
                        Return scr
                    Else
                        ' Unlike the archive method, this failure passes the reason phrase rather
                        ' than the status code as the first argument.
                        Throw ExceptionCls.CreateException(response.ReasonPhrase, response.StatusCode)
                    End If
                End Using
            End Using

    End Function
End Class
