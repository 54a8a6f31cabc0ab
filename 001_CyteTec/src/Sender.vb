Imports System.Net.Http
Imports System.Net.Http.Handlers
Imports System.Threading
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

''' <summary>
''' How the clients send: through Base.HttpClient and Base.HCHandler, so the proxy, time-out and
''' connection settings apply, with the upload progress going to ReportCls. A reply with an error
''' status throws a SharingSDKException carrying the status code.
''' </summary>
Friend Module Sender

    Friend Async Function SendAsync(request As HttpRequestMessage, Optional ReportCls As IProgress(Of ReportStatus) = Nothing, Optional token As CancellationToken = Nothing, Optional FollowRedirect As Boolean = True) As Task(Of HttpResponseMessage)
        Dim hc As New Base.HCHandler With {.AllowAutoRedirect = FollowRedirect}
        Dim ph As New ProgressMessageHandler(hc)
        AddHandler ph.HttpSendProgress, Sub(sender As Object, e As HttpProgressEventArgs)
                                            If ReportCls IsNot Nothing Then ReportCls.Report(New ReportStatus(e.ProgressPercentage, e.BytesTransferred, e.TotalBytes, "Uploading..."))
                                        End Sub
        Using client As New Base.HttpClient(ph)
            Dim response As HttpResponseMessage = Await client.SendAsync(request, HttpCompletionOption.ResponseContentRead, token).ConfigureAwait(False)
            If CInt(response.StatusCode) >= 400 Then Throw ExceptionCls.CreateException("ErrorCode: " + response.StatusCode.ToString, response.StatusCode)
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
