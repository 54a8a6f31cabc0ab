Imports System.IO
Imports System.Drawing
Imports System.Threading
Imports Newtonsoft.Json
Imports CyteTec.StrExt
Imports System.Net.Http.Handlers
Imports System.Net.Http
Imports System.Runtime
Imports System.Net.Http.Formatting
Imports System.Web

Partial Public Class WebpageClient
    Implements IWebpage

    ''' <summary>
    ''' TheFileType Set If you use file, filestream,memorystream, string html, string byte array src or base64 and if inputtype is string src or based64, You MUST set your images, css as css/style.css, jpg/bg.jpg .....
    ''' </summary>
    ''' <param name="HTMLToUp">The html to upload: (Full path of you html file on your computer, memorystream, string byte array, or html string). If you will use html string you must include css and image content inside your string as "data:image/png;base64". For memorystream and byte array, the html folder MUST be included inside</param>
    ''' <param name="TheFileType">Set If you use file, filestream,memorystream, string html, string byte array src or base64 and if inputtype is string src or based64, You MUST set your images, css as css/style.css, jpg/bg.jpg</param>
    ''' <param name="ReportCls">For progress</param>
    ''' <returns>Simplesilo link</returns>
    ''' <remarks></remarks>
    Public Async Function SimpleSiloUpload(ByVal HTMLToUp As Object, ByVal TheFileType As HTMLSentType, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_SimpleSilo) Implements IWebpage.SimpleSiloUpload
        If ReportCls IsNot Nothing Then ReportCls.Report(New ReportStatus(, "Uploading Photo..."))
        ' This random temp name is kept only when ReadByteTo yields bytes.
        Dim zipfilepath = IO.Path.GetTempPath & IO.Path.GetRandomFileName & IO.Path.GetRandomFileName.Replace(".", "") & ".zip"

        Dim TheToUp As Byte() = Await ReadByteTo(HTMLToUp, TheFileType)
        If TheToUp Is Nothing OrElse TheToUp.LongLength = 0 Then

            ' Only a string input is retried: it is passed to ZipCoreFromFolderAsync and the zip
            ' it returns is read back. A null or empty path returns Nothing.
            If TypeOf HTMLToUp Is String Then

                zipfilepath = Await ZipCoreFromFolderAsync(CStr(HTMLToUp), IO.Path.GetTempPath & IO.Path.GetFileName(CStr(HTMLToUp)) & ".zip", ReportCls)
                If String.IsNullOrEmpty(zipfilepath) Then Return Nothing
                TheToUp = Await ReadByteTo(zipfilepath, ImgClient.SentType.file)

            Else
                Return Nothing
            End If
        Else
            IO.File.WriteAllBytes(zipfilepath, TheToUp)
        End If

        Dim UploadForm As MultipartFormDataContent = New MultipartFormDataContent

        Dim ZipContent As ByteArrayContent = New ByteArrayContent(TheToUp)
        ' The field is named file here, and filetype zip is sent beside it; the HTML5 upload uses
        ' files and sends no type field.
        UploadForm.Add(ZipContent, "file", IO.Path.GetFileName(zipfilepath))
        UploadForm.Add(New StringContent("zip"), "filetype")

        Dim Handler = New Base.HCHandler
        Dim ProgressHandler = New ProgressMessageHandler(Handler)

        ' Progress covers the request body only; the handler checks ReportCls on each event
        ' because it is optional.
        AddHandler ProgressHandler.HttpSendProgress, Sub(ByVal sender As Object, ByVal e As HttpProgressEventArgs)
                                                         If ReportCls IsNot Nothing Then ReportCls.Report(New ReportStatus(e.ProgressPercentage, e.BytesTransferred, e.TotalBytes, "Uploading..."))
                                                     End Sub

        Dim Result As String
        Try
            ' PostAsync throws when token is cancelled but not on an error status, so the body is
            ' parsed either way.
            Using Client = New HttpClient(ProgressHandler), Response As HttpResponseMessage = Await Client.PostAsync("http://api.simplesilo.com/upload", UploadForm, token)
                Result = Await Response.Content.ReadAsStringAsync
            End Using
        Finally
            If File.Exists(zipfilepath) Then File.Delete(zipfilepath)
        End Try

        Dim SimpleSilo As New JSON.JSON_SimpleSilo
        ' An empty body deserializes to Nothing, while malformed JSON throws instead of returning
        ' Nothing.
        SimpleSilo = JsonConvert.DeserializeObject(Of JSON.JSON_SimpleSilo)(Result)
        If SimpleSilo Is Nothing Then Return Nothing

        ' The whole service answer is returned, not a link, so callers read the URL from
        ' JSON_SimpleSilo.
        Return SimpleSilo
    End Function
End Class
