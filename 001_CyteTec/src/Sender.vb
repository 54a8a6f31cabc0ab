Imports System.Net.Http
Imports System.Net.Http.Handlers
Imports System.Net.Http.Headers
Imports System.Threading
Imports System.Web
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

''' <summary>
''' How the clients send: through Base.HttpClient and Base.HCHandler, so the proxy, time-out and
''' connection settings apply, with the upload progress going to ReportCls. A reply with an error
''' status throws a SharingSDKException carrying the status code (unless FailedThrows is False).
''' </summary>
Friend Module Sender

    Friend Async Function SendAsync(request As HttpRequestMessage, Optional ReportCls As IProgress(Of ReportStatus) = Nothing, Optional token As CancellationToken = Nothing, Optional FollowRedirect As Boolean = True, Optional FailedThrows As Boolean = True) As Task(Of HttpResponseMessage)
        Dim hc As New Base.HCHandler With {.AllowAutoRedirect = FollowRedirect}
        Dim ph As New ProgressMessageHandler(hc)
        AddHandler ph.HttpSendProgress, Sub(sender As Object, e As HttpProgressEventArgs)
                                            If ReportCls IsNot Nothing Then ReportCls.Report(New ReportStatus(e.ProgressPercentage, e.BytesTransferred, e.TotalBytes, "Uploading..."))
                                        End Sub
        Using client As New Base.HttpClient(ph)
            Dim response As HttpResponseMessage = Await client.SendAsync(request, HttpCompletionOption.ResponseContentRead, token).ConfigureAwait(False)
            If FailedThrows AndAlso CInt(response.StatusCode) >= 400 Then Throw ExceptionCls.CreateException("ErrorCode: " + response.StatusCode.ToString, response.StatusCode)
            Return response
        End Using
    End Function

    ''' <summary>
    ''' Sends and reads the reply into T.
    ''' </summary>
    Friend Async Function ReadJsonAsync(Of T)(request As HttpRequestMessage, Optional ReportCls As IProgress(Of ReportStatus) = Nothing, Optional token As CancellationToken = Nothing) As Task(Of T)
        Using response As HttpResponseMessage = Await SendAsync(request, ReportCls, token).ConfigureAwait(False)
            Return ParseReply(Of T)(Await response.Content.ReadAsStringAsync)
        End Using
    End Function

    ''' <summary>
    ''' Reads a reply with Base.JSONhandler; a class with a JSON property keeps the whole reply there.
    ''' </summary>
    Friend Function ParseReply(Of T)(reply As String) As T
        Dim result As T = JsonConvert.DeserializeObject(Of T)(reply, Base.JSONhandler)
        Dim whole = GetType(T).GetProperty("JSON")
        If result IsNot Nothing AndAlso whole IsNot Nothing AndAlso whole.PropertyType Is GetType(JToken) Then whole.SetValue(result, JToken.Parse(reply))
        Return result
    End Function

    ''' <summary>
    ''' The upload the image and file clients' members go through (their own Upload reads the input
    ''' first). Posts Bytes as the form part Field, named FileName, with Fields beside it to Url;
    ''' without Bytes only the Fields are posted (remote uploads: the host fetches the address), and
    ''' without either Url is fetched (GET). Headers go on the request; token cancels. The reply is
    ''' read as T (String: the text as it stands, else XML or JSON) and Read turns it into R, the
    ''' client's JSON_Image or JSON_File; Original keeps T. A failed status, an unreadable reply or
    ''' no link gives Success False with the status and the host's answer. Both result classes have
    ''' Success, StatusCode, ErrorMassage and Original: Result reaches them late bound.
    ''' </summary>
    Friend Async Function Upload(Of T, R As New)(Url As String, Bytes As Byte(), FileName As String, Field As String, Read As Func(Of T, R), ReportCls As IProgress(Of ReportStatus), token As CancellationToken, Fields As Dictionary(Of String, String), Headers As Dictionary(Of String, String)) As Task(Of R)
        Dim form As New MultipartFormDataContent
        If Fields IsNot Nothing Then
            For Each f In Fields.Where(Function(x) x.Value IsNot Nothing)
                form.Add(New StringContent(f.Value), f.Key)
            Next
        End If
        If Bytes IsNot Nothing Then
            Dim part As New ByteArrayContent(Bytes)
            part.Headers.ContentType = New MediaTypeHeaderValue(MimeMapping.GetMimeMapping(FileName))
            form.Add(part, Field, FileName)
        End If

        Dim Result As Object = New R
        Using request As New HttpRequestMessage(If(Bytes Is Nothing AndAlso Fields Is Nothing, HttpMethod.Get, HttpMethod.Post), Url)
            If request.Method = HttpMethod.Post Then request.Content = form
            If Headers IsNot Nothing Then
                For Each h In Headers
                    request.Headers.TryAddWithoutValidation(h.Key, h.Value)
                Next
            End If
            Using response As HttpResponseMessage = Await SendAsync(request, ReportCls, token, FailedThrows:=False).ConfigureAwait(False)
                Dim Reply As String = Await response.Content.ReadAsStringAsync
                If response.IsSuccessStatusCode Then
                    Try
                        Dim Original As T = If(GetType(T) Is GetType(String), CObj(Reply), If(Reply.TrimStart.StartsWith("<"), New Xml.Serialization.XmlSerializer(GetType(T)).Deserialize(New IO.StringReader(Reply)), JsonConvert.DeserializeObject(Of T)(Reply, Base.JSONhandler)))
                        If Original IsNot Nothing Then Result = Read(Original) : Result.Original = Original
                    Catch ex As Exception When TypeOf ex Is JsonException OrElse TypeOf ex Is InvalidOperationException
                        Result.ErrorMassage = ex.Message & " " & Reply
                    End Try
                End If
                Result.StatusCode = CInt(response.StatusCode)
                If Not Result.Success AndAlso String.IsNullOrEmpty(Result.ErrorMassage) Then Result.ErrorMassage = If(String.IsNullOrWhiteSpace(Reply), response.ReasonPhrase, Reply)
            End Using
        End Using
        If ReportCls IsNot Nothing Then ReportCls.Report(New ReportStatus(100, If(Result.Success, "Uploaded", "Failed")) With {.Finished = True, .OperationStatus = Result})
        Return Result
    End Function

    ''' <summary>
    ''' Name, value, name, value... as the form fields (or headers) Upload sends.
    ''' </summary>
    Friend Function Fields(ParamArray NameValue As String()) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        For i = 0 To NameValue.Length - 2 Step 2
            d(NameValue(i)) = NameValue(i + 1)
        Next
        Return d
    End Function

    Friend Function Post(Url As String, Content As HttpContent) As HttpRequestMessage
        Return New HttpRequestMessage(HttpMethod.Post, Url) With {.Content = Content}
    End Function

    ''' <summary>
    ''' A form with the bytes as file part Field named FileName, plus the given text fields.
    ''' </summary>
    Friend Function FileForm(Bytes As Byte(), Field As String, FileName As String, ParamArray Fields As String()) As MultipartFormDataContent
        Dim form As New MultipartFormDataContent
        form.Add(New ByteArrayContent(Bytes), Field, FileName)
        For i = 0 To Fields.Length - 2 Step 2
            form.Add(New StringContent(Fields(i + 1)), Fields(i))
        Next
        Return form
    End Function
End Module
