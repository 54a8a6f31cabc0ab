Imports System.Net.Http
Imports System.Threading
Imports CyteTec.JSON
Imports CyteTec.StrExt

Partial Public Class PdfClient
    Implements IPdf

    ''' <summary>
    ''' Tells ReadByteTo how to read the input object given to the upload methods.
    ''' </summary>
    Public Enum PDFSentType
        ''' <summary>
        ''' The four members have the same names and order as ImgClient.SentType, and ReadInput
        ''' takes any [Enum], so either enum can choose how an input is read.
        ''' </summary>
        file
        memorystream
        [string]
        url
    End Enum

    Public Async Function PDFaceUpload_UrlToPDF(DestinationURL As String) As Task(Of Byte()) Implements IPdf.PDFaceUpload_UrlToPDF
        ' Nothing is passed as the second argument, so this call sends no key of its own.
        Return Await GetPDFConvertByUrlPageToPdfNetApiKey(DestinationURL, Nothing)
    End Function

    Public Async Function PDFShiftUploadRemote_Url2PDF(DestinationURL As String, APIkey As String) As Task(Of Byte()) Implements IPdf.PDFShiftUploadRemote_Url2PDF
        Return Await GetPDFConvertByUrlPdfShiftIo(DestinationURL, APIkey)
    End Function

    ''' <summary>
    ''' PDFShift takes the html itself as source.
    ''' </summary>
    Public Async Function PDFShiftUploadLocal_HTML2PDF(HTMLToUp As Object, TheFileType As WebpageClient.HTMLSentType, APIkey As String, Optional ReportCls As IProgress(Of ReportStatus) = Nothing, Optional token As CancellationToken = Nothing) As Task(Of IO.Stream) Implements IPdf.PDFShiftUploadLocal_HTML2PDF
        ' PDFShift gets the HTML as a form field named source, not as an uploaded file.
        Dim dict As New Dictionary(Of String, String)
        ' The input bytes are decoded as UTF-8 text before they go into the form, which
        ' URL-encodes the whole HTML as one field value.
        dict.Add("source", Text.Encoding.UTF8.GetString(Await ReadInput(HTMLToUp, TheFileType)))
        Dim request = Sender.Post("https://api.pdfshift.io/v2/convert/", New FormUrlEncodedContent(dict))
        ' Basic authentication with the key as user name and an empty password: a key "abc"
        ' becomes the Base64 of "abc:", which is "YWJjOg==".
        request.Headers.Authorization = New Headers.AuthenticationHeaderValue("Basic", Convert.ToBase64String(Text.Encoding.ASCII.GetBytes($"{APIkey}:")))
        ' ReadPdf sends the request and copies the whole reply body into memory.
        Return Await ReadPdf(request, ReportCls, token)
    End Function

    Public Async Function html2pdfrocket_HTML2PDF(HTMLToUp As Object, TheFileType As WebpageClient.HTMLSentType, APIkey As String, Optional ReportCls As IProgress(Of ReportStatus) = Nothing, Optional token As CancellationToken = Nothing) As Task(Of IO.Stream) Implements IPdf.html2pdfrocket_HTML2PDF
        Dim dict As New Dictionary(Of String, String)
        ' Here the key goes in the form body rather than in a header.
        dict.Add("apikey", APIkey)
        dict.Add("value", Text.Encoding.UTF8.GetString(Await ReadInput(HTMLToUp, TheFileType)))
        Return Await ReadPdf(Sender.Post("https://api.html2pdfrocket.com/pdf", New FormUrlEncodedContent(dict)), ReportCls, token)
    End Function

    ''' <summary>
    ''' The inputs are read first; SejdaCreatePDF uploads them one by one and sends the task.
    ''' </summary>
    Public Async Function SejdaUpload_ImgsToPDF(IMGfile As List(Of Object), TheFileType As ImgClient.SentType, FileName As String, OutputFileName As String, Optional ReportCls As IProgress(Of ReportStatus) = Nothing, Optional token As CancellationToken = Nothing) As Task(Of String) Implements IPdf.SejdaUpload_ImgsToPDF
        Dim files As New List(Of Object)
        ' Inputs are read in list order, and an input that gives no bytes throws here, before
        ' anything is uploaded.
        For Each img In IMGfile
            files.Add(Await ReadInput(img, TheFileType))
        Next
        ' Progress is reported once, after every input has been read.
        If ReportCls IsNot Nothing Then ReportCls.Report(New ReportStatus(, "Uploading..."))
        ' The byte arrays read above, not the caller's objects, are handed on.
        Return Await SejdaCreatePDF(files, OutputFileName, Nothing, Nothing, Nothing, Nothing)
    End Function

    Private Async Function SejdaUploadImage(file As Object, imghostingsejdaid As String, imgsejdaApikey As String, imgsejdaPassword As String, sejdaApiKey As String) As Task(Of JSON_SejdaUploadImage)
        ' The file is always read as a memorystream and sent under the fixed name image.jpg,
        ' whatever the caller's input was.
        Dim form = FileForm(Await ReadByteTo(file, ImgClient.SentType.memorystream), "file", "image.jpg")
        Return Await ReadJsonAsync(Of JSON_SejdaUploadImage)(Sender.Post("https://www.sejda.com/api/files/upload", form))
    End Function

    ''' <summary>
    ''' The reply's edit link ends with the document id, whose lookup gives the direct link.
    ''' </summary>
    Public Async Function PDFHostUpload(PDFfile As Object, TheFileType As PDFSentType, FileName As String, Optional ReportCls As IProgress(Of ReportStatus) = Nothing, Optional token As CancellationToken = Nothing) As Task(Of JSON_PDFhost) Implements IPdf.PDFHostUpload
        Dim form = FileForm(Await ReadInput(PDFfile, TheFileType), "file", FileName)
        Dim host = Await ReadJsonAsync(Of JSON_PDFhost)(Sender.Post("https://pdfhost.io/api/upload", form), ReportCls, token)
        host.DirectUrl = Await GetPDFConvertByUrlPdfhostIo(host.edit_link.TrimEnd("/"c).Split("/"c).Last, Nothing)
        ' Success is set only after the lookup returns without throwing.
        host.Success = True
        Return host
    End Function

    Public Async Function DocDroidUpload(PDFfile As Object, TheFileType As PDFSentType, FileName As String, Optional ReportCls As IProgress(Of ReportStatus) = Nothing, Optional token As CancellationToken = Nothing) As Task(Of JSON_DocDroid) Implements IPdf.DocDroidUpload
        Dim form = FileForm(Await ReadInput(PDFfile, TheFileType), "file", FileName)
        Dim droid = Await ReadJsonAsync(Of JSON_DocDroid)(Sender.Post("https://www.docdroid.net/api/document", form), ReportCls, token)
        ' Success depends only on whether the reply carried a data part.
        droid.Success = droid.data IsNot Nothing
        Return droid
    End Function

    ''' <summary>
    ''' All images go in one form; FileName names the PDF made of them.
    ''' </summary>
    Public Async Function PDFResizerUpload_ImgsToPDF(IMGfile As List(Of Object), TheFileType As ImgClient.SentType, FileName As String, Optional ReportCls As IProgress(Of ReportStatus) = Nothing, Optional token As CancellationToken = Nothing) As Task(Of String) Implements IPdf.PDFResizerUpload_ImgsToPDF
        Dim form As New MultipartFormDataContent
        ' Every image shares the field name files[], so the server gets them as one array in list
        ' order, named image0.jpg, image1.jpg and so on.
        For i = 0 To IMGfile.Count - 1
            form.Add(New ByteArrayContent(Await ReadInput(IMGfile(i), TheFileType)), "files[]", $"image{i}.jpg")
        Next
        ' The filename field comes after all the images.
        form.Add(New StringContent(FileName), "filename")
        Dim reply = Await ReadJsonAsync(Of JSON_UrlReply)(Sender.Post("https://pdfresizer.com/images-to-pdf", form), ReportCls, token)
        ' Only the link is returned; the rest of the reply is dropped.
        Return reply.url
    End Function

    ''' <summary>
    ''' The input as bytes; an input that gives none throws.
    ''' </summary>
    Private Shared Async Function ReadInput(input As Object, TheFileType As [Enum]) As Task(Of Byte())
        ' The [Enum] parameter lets PDFSentType, ImgClient.SentType and WebpageClient.HTMLSentType
        ' values all be passed through.
        Dim bytes As Byte() = Await ReadByteTo(input, TheFileType)
        ' Turning Nothing into an exception with code "0" means callers can use the result without
        ' a null check.
        If bytes Is Nothing Then Throw ExceptionCls.CreateException("Nothing to send", "0")
        Return bytes
    End Function

    Private Shared Async Function ReadPdf(request As HttpRequestMessage, ReportCls As IProgress(Of ReportStatus), token As CancellationToken) As Task(Of IO.Stream)
        ' The Using block disposes the response once its content has been copied.
        Using response As HttpResponseMessage = Await SendAsync(request, ReportCls, token)
            ' The returned MemoryStream holds its own copy of the bytes at position zero, so it
            ' stays readable after the response is gone.
            Return New IO.MemoryStream(Await response.Content.ReadAsByteArrayAsync)
        End Using
    End Function
End Class
