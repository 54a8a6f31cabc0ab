' Converts web pages or uploaded images to PDF through several external HTTP services. Each
' converter opens its own Base.HttpClient with a fresh Base.HCHandler and sends form or JSON
' content. It turns a non-success status into either Nothing or an exception from
' ExceptionCls.CreateException. The image path runs SejdaCreatePDF, which uploads each image and
' posts a task with the collected ids. It then calls GetDirectUrl, which requests the result page
' through GetResultPage before fetching the task status.
Imports System.Net
Imports System.Net.Http
Imports System.Net.Http.Formatting
Imports System.Net.Http.Headers
Imports Newtonsoft.Json
Imports System.Text
Imports System.Web
Imports CyteTec.JSON
Imports System.Net.NetworkCredential

Partial Public Class PdfClient
    Implements IPdf


    ''' <summary>
    ''' PageToPdf.net apikey: YOUR_API_KEY
    ''' </summary>
    Private Async Function GetPDFConvertByUrlPageToPdfNetApiKey(url As String, apikey As String) As Task(Of Byte())
        ' Form fields for the conversion; the numeric flags 1 and 0 are stored as their string
        ' form because the dictionary holds strings.
        Dim dict As New Dictionary(Of String, String)

        dict.Add("url", url)
        dict.Add("paperSize", "A4")
        dict.Add("orientation", "Portrait")
        dict.Add("loadImages", 1)
        dict.Add("enableJavascript", 1)
        dict.Add("useExternalLinks", 1)
        dict.Add("produceForms", 0)

        Using httpClient As New Base.HttpClient(New Base.HCHandler())
            Using request As New HttpRequestMessage()
                request.RequestUri = New Uri("https://pdf-ace.com/")
                request.Method = HttpMethod.Post
                request.Content = New Net.Http.FormUrlEncodedContent(dict)
                ' ResponseContentRead makes the call complete only after the whole body is
                ' buffered, so the byte read below works on data already received.
                Using response As HttpResponseMessage = Await httpClient.SendAsync(request, HttpCompletionOption.ResponseContentRead).ConfigureAwait(False)
                    ' On a non-success status no value is returned, so the caller receives
                    ' Nothing.
                    If response.IsSuccessStatusCode = True Then
                        Return Await response.Content.ReadAsByteArrayAsync
                    End If
                End Using
            End Using
        End Using

    End Function

    Private Async Function GetPDFConvertByUrlPdfShiftIo(url As String, apikey As String) As Task(Of Byte())
        Dim dict As New Dictionary(Of String, String)

        dict.Add("source", url)
        ' The Boolean False is stored as the string "False" in the string dictionary.
        dict.Add("landscape", False)
        dict.Add("use_print", False)

        Using httpClient As New Base.HttpClient(New Base.HCHandler())

            ' Basic credentials use the API key as user name with an empty password: for a key k
            ' the header carries the Base64 of "k:".
            httpClient.DefaultRequestHeaders.Authorization = New System.Net.Http.Headers.AuthenticationHeaderValue("Basic", System.Convert.ToBase64String(System.Text.Encoding.ASCII.GetBytes($"{apikey}:{""}")))

            Using request As New HttpRequestMessage()
                request.RequestUri = New Uri("https://api.pdfshift.io/v2/convert/")
                request.Method = HttpMethod.Post
                request.Content = New Net.Http.FormUrlEncodedContent(dict)
                Using response As HttpResponseMessage = Await httpClient.SendAsync(request, HttpCompletionOption.ResponseContentRead).ConfigureAwait(False)
                    If response.IsSuccessStatusCode = True Then
                        Return Await response.Content.ReadAsByteArrayAsync
                    End If
                End Using
            End Using

        End Using


        ' Reached only when the status is not a success.
        Return Nothing
    End Function

    ''' <summary>
    ''' Erstellt mit den angegebenen, hochgeladenen Fime ein pdf
    ''' </summary>
    Private Async Function SejdaCreatePDF(files As List(Of Object), fileName As String, sejdaApiKey As String, imgsejdaApikey As String, imghostingsejdaid As String, imgsejdaPassword As String) As Task(Of String)
        ' Ids of the images whose upload reported Success; failed uploads are dropped without
        ' error, so the task may list fewer ids than there are files.
        Dim ImagesFiles As New List(Of String)
        For Each fn In files

            Dim rt = Await SejdaUploadImage(fn, imghostingsejdaid, imgsejdaApikey, imgsejdaPassword, sejdaApiKey)

            If rt.Success = True Then
                ImagesFiles.Add(rt.id)
            End If
        Next

        ' Task description for a jpgToPdf conversion: the output name comes from fileName and the
        ' layout is fixed to A4, zero margin and automatic orientation.
        Dim reqsts As New JSON_ImagsToPDF
        reqsts.files = ImagesFiles
        reqsts.outputFilename = fileName
        reqsts.pageMargin = 0
        reqsts.pageOrientation = "auto"
        reqsts.pageSize = "A4"
        reqsts.type = "jpgToPdf"
        reqsts.userAgent = "ImageHostingSDK"
        reqsts.www = "www4.sejda.com"

        Dim jsondata = JsonConvert.SerializeObject(reqsts)
        Dim content As New StringContent(jsondata, Encoding.UTF8, "application/json")

        Using client As New Base.HttpClient(New Base.HCHandler())
            Using request As New HttpRequestMessage()
                request.RequestUri = New Uri("https://www.sejda.com/api/tasks")
                request.Method = HttpMethod.Post
                request.Content = content
                Using response As HttpResponseMessage = Await client.SendAsync(request, HttpCompletionOption.ResponseContentRead).ConfigureAwait(False)
                    Dim responsejson = Await response.Content.ReadAsStringAsync

                    If response.IsSuccessStatusCode = True Then
                        MsgBox(responsejson)
                        ' The response text is used as the task id after every double quote is
                        ' removed, so a body of "abc" in quotes becomes abc. The status object
                        ' GetDirectUrl returns is discarded, and the raw response is returned.
                        Await GetDirectUrl(responsejson.Replace("""", ""))
                        Return responsejson
                    Else
                        ' Any non-success status raises an exception carrying the status code, so
                        ' no partial result is returned.
                        Throw ExceptionCls.CreateException("ErrorCode: " + response.StatusCode.ToString, response.StatusCode)
                    End If


                End Using
            End Using

        End Using
    End Function

    Private Shared Async Function GetDirectUrl(id As String) As Task(Of JSON_SejdaUploadImageGetID)
        ' The result page is requested first; if that fails, GetResultPage throws and the task
        ' status is never fetched.
        Await GetResultPage(id)

        Using client As New Base.HttpClient(New Base.HCHandler())

            Dim u As New Uri(String.Format("https://www.sejda.com/api/tasks/{0}", id))


            Using response As HttpResponseMessage = Await client.GetAsync(u).ConfigureAwait(False)
                Using responseContent As HttpContent = response.Content
                    Dim responsejson = Await responseContent.ReadAsStringAsync

                    If response.IsSuccessStatusCode = True Then
                        ' Uses the same Base.JSONhandler settings as GetPDFConvertByUrlPdfhostIo.
                        Return JsonConvert.DeserializeObject(Of JSON_SejdaUploadImageGetID)(responsejson, Base.JSONhandler)
                    Else
                        Throw ExceptionCls.CreateException("ErrorCode: " + response.StatusCode.ToString, response.StatusCode)
                    End If
                End Using

            End Using
        End Using
    End Function

    Private Shared Async Function GetResultPage(id As String) As Task(Of JSON_SejdaUploadImageGetID)
        Using client As New Base.HttpClient(New Base.HCHandler())

            Dim u As New Uri(String.Format("https://www.sejda.com/result?id={0}", id))


            Using response As HttpResponseMessage = Await client.GetAsync(u).ConfigureAwait(False)
                ' The body is read, but only the status code decides the outcome; on success the
                ' function completes with Nothing.
                Dim responsejson = Await response.Content.ReadAsStringAsync

                If response.IsSuccessStatusCode = True Then
                Else
                    Throw ExceptionCls.CreateException("ErrorCode: " + response.StatusCode.ToString, response.StatusCode)
                End If

            End Using
        End Using
    End Function

    Private Async Function GetPDFConvertByUrlPdfhostIo(url As String, apikey As String) As Task(Of String)
        Using client As New Base.HttpClient(New Base.HCHandler())
            ' url is appended to the path unchanged, so "abc" gives .../document/abc and the value
            ' must already be a valid path segment.
            Dim u As New Uri("https://pdfhost.io/api/edit/document/" & url)
            Using response As HttpResponseMessage = Await client.GetAsync(u).ConfigureAwait(False)
                Dim responsejson = Await response.Content.ReadAsStringAsync
                If response.IsSuccessStatusCode = True Then
                    Dim jsonresult = JsonConvert.DeserializeObject(Of JSON.JSON_DirectPDFlink)(responsejson, Base.JSONhandler)

                    ' Yields Nothing when the JSON has no reference key.
                    Return jsonresult.reference
                Else
                    Throw ExceptionCls.CreateException("ErrorCode: " + response.StatusCode.ToString, response.StatusCode)
                End If
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Parameterless constructor with no setup; each converter creates its own HTTP client per
    ''' call.
    ''' </summary>
    Public Sub New()

    End Sub

End Class
