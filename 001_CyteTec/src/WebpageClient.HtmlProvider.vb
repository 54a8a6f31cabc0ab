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
    ''' Upload to Html5.CloudApp.net (with this only you can upload images to 10Mb)
    ''' </summary>
    ''' <param name="HTMLToUp">The html to upload: (Full path of you html file on your computer, memorystream, string byte array, or html string). If you will use html string you must include css and image content inside your string as "data:image/png;base64"</param>
    ''' <param name="TheFileType">Set If you use file, filestream,memorystream, string html, string byte array src or base64 and if inputtype is string src or based64, You MUST set your images, css as css/style.css, jpg/bg.jpg .....</param>
    ''' <param name="ReportCls">For progress</param>
    ''' <returns>html5.cloudapp.net link</returns>
    ''' <remarks></remarks>
    Public Async Function HostHtml5Upload(ByVal HTMLToUp As Object, ByVal TheFileType As HTMLSentType, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of String) Implements IWebpage.HostHtml5Upload

        If ReportCls IsNot Nothing Then ReportCls.Report(New ReportStatus(, "Verifying Photo..."))
        ' Two random names are joined, the second without its dot, e.g. "k3f9a2bq.xyz" +
        ' "p0r7mn2t1ab" + ".zip"; the folder branch below replaces this path.
        Dim zipfilepath = IO.Path.GetTempPath & IO.Path.GetRandomFileName & IO.Path.GetRandomFileName.Replace(".", "") & ".zip"
        Dim TheToUp As Byte() = Await ReadByteTo(HTMLToUp, TheFileType)
        ' When ReadByteTo gives no bytes, only a string input gets a second try through zipping;
        ' any other input returns Nothing.
        If TheToUp Is Nothing OrElse TheToUp.LongLength = 0 Then

            If TypeOf HTMLToUp Is String Then

                ' The zip goes to the temp folder, named after the input's last path part, e.g.
                ' C:\site gives %TEMP%\site.zip; the returned path replaces the random one.
                zipfilepath = Await ZipCoreFromFolderAsync(CStr(HTMLToUp), IO.Path.GetTempPath & IO.Path.GetFileName(CStr(HTMLToUp)) & ".zip", ReportCls)
                If String.IsNullOrEmpty(zipfilepath) Then Return Nothing
                TheToUp = Await ReadByteTo(zipfilepath, ImgClient.SentType.file)

            Else
                Return Nothing
            End If
        Else
            ' The upload sends TheToUp from memory; this file supplies the multipart file name and
            ' is deleted at the end.
            IO.File.WriteAllBytes(zipfilepath, TheToUp)
        End If


        Dim UploadForm As MultipartFormDataContent = New MultipartFormDataContent

        Dim ZipContent As ByteArrayContent = New ByteArrayContent(TheToUp)
        UploadForm.Add(ZipContent, "files", IO.Path.GetFileName(zipfilepath))

        Dim Handler = New Base.HCHandler
        Dim ProgressHandler = New ProgressMessageHandler(Handler)

        AddHandler ProgressHandler.HttpSendProgress, Sub(ByVal sender As Object, ByVal e As HttpProgressEventArgs)
                                                         If ReportCls IsNot Nothing Then ReportCls.Report(New ReportStatus(e.ProgressPercentage, e.BytesTransferred, e.TotalBytes, "Uploading..."))
                                                     End Sub

        Dim Result As String
        Try
            Using Client = New HttpClient(ProgressHandler), Response As HttpResponseMessage = Await Client.PostAsync("http://html5.cloudapp.net", UploadForm, token)
                Result = Await Response.Content.ReadAsStringAsync
            End Using
        Finally
            If File.Exists(zipfilepath) Then File.Delete(zipfilepath)
        End Try

        Dim Html5 As New JSON.JSON_html5CloudApp
        Html5 = JsonConvert.DeserializeObject(Of JSON.JSON_html5CloudApp)(Result)
        If Html5 Is Nothing Then Return Nothing

        Return "http://" & Html5.result.url

    End Function

End Class
