Imports System.Threading

''' <summary>
''' Interface that represents a TXT file
''' </summary>
Public Interface ITxt

    ''' <summary>
    ''' Uploads a text file to HasteBin.
    ''' </summary>
    ''' <param name="txt">can be a file path or base64 String of the content of the file or a write-mode stream that contains the text</param>
    ''' <param name="TheFileType">select the file type that will be unsent</param>
    ''' <param name="ReportCls">is an object that implements the Iprogress(of Report Status) that represents the method/function that will handle the progress change.</param>
    ''' <param name="token">can be used to cancel the operation in between the its process by using a CancellationTokenSource object</param>
    ''' <returns>A JSON_HasteBin describing the outcome of the post</returns>
    Function HasteBinUpload(txt As Object, TheFileType As TxtClient.HTMLSentType, Optional ReportCls As IProgress(Of ReportStatus) = Nothing, Optional token As CancellationToken = Nothing) As Task(Of JSON.JSON_HasteBin)

    ''' <summary>
    ''' Uploads a text file to Dumpz.org
    ''' </summary>
    ''' <param name="txt">can be a file path or base64 String of the content of the file or a write-mode stream that contains the text</param>
    ''' <param name="TheFileType">select the file type that will be unsent</param>
    ''' <param name="FileName">is the file name that will be sent to the server as file header</param>
    ''' <param name="ReportCls">is an object that implements the Iprogress(of Report Status) that represents the method/function that will handle the progress change.</param>
    ''' <param name="token">can be used to cancel the operation in between the its process by using a CancellationTokenSource object</param>
    ''' <returns>JSON_Dumpz object.</returns>
    Function DumpzUpload(txt As Object, TheFileType As TxtClient.HTMLSentType, FileName As String, Optional ReportCls As IProgress(Of ReportStatus) = Nothing, Optional token As CancellationToken = Nothing) As Task(Of JSON.JSON_Dumpz)

    ''' <summary>
    ''' Uploads a text to the Fedora Project paste service
    ''' </summary>
    ''' <param name="txt">can be a file path or base64 String of the content of the file or a write-mode stream that contains the text</param>
    ''' <param name="TheFileType">select the file type that will be unsent</param>
    ''' <param name="PasswordProtected">the password to protect the content of the txt</param>
    ''' <param name="ReportCls">is an object that implements the Iprogress(of Report Status) that represents the method/function that will handle the progress change.</param>
    ''' <param name="token">can be used to cancel the operation in between the its process by using a CancellationTokenSource object</param>
    ''' <returns>a JSON_PasteFedoraProject object</returns>
    Function FedoraProjectUpload(txt As Object, TheFileType As TxtClient.HTMLSentType, Optional PasswordProtected As String = Nothing, Optional ReportCls As IProgress(Of ReportStatus) = Nothing, Optional token As CancellationToken = Nothing) As Task(Of JSON.JSON_PasteFedoraProject)

    ''' <summary>
    ''' Uploads a text to Paste.ubuntu.com
    ''' </summary>
    ''' <param name="txt">can be a file path or base64 String of the content of the file or a write-mode stream that contains the text</param>
    ''' <param name="TheFileType">select the file type that will be unsent</param>
    ''' <param name="FileName">is the file name that will be sent to the server as file header</param>
    ''' <param name="ExpiresIn">is the period that the string will available</param>
    ''' <param name="ReportCls">is an object that implements the Iprogress(of Report Status) that represents the method/function that will handle the progress change.</param>
    ''' <param name="token">can be used to cancel the operation in between the its process by using a CancellationTokenSource object</param>
    ''' <returns>the url of the uploaded file</returns>
    Function PasteUbuntuUpload(txt As Object, TheFileType As TxtClient.HTMLSentType, FileName As String,
                               Optional ExpiresIn As TxtClient.ExpiresInEnum = TxtClient.ExpiresInEnum.day,
                               Optional ReportCls As IProgress(Of ReportStatus) = Nothing, Optional token As CancellationToken = Nothing) As Task(Of String)

End Interface

''' <summary>
''' Interface that represents a PDF
''' </summary>
Public Interface IPdf

    ''' <summary>
    ''' Creates a pdf file from an url
    ''' </summary>
    ''' <param name="DestinationURL">the url that will a pdf be created form</param>
    ''' <returns>the pdf as a byte array</returns>
    Function PDFaceUpload_UrlToPDF(DestinationURL As String) As Task(Of Byte())

    ''' <summary>
    ''' Creates a PDF file from HTML. DO NOT WORK WITH CSS. Safely ignores Some CSS Transitions
    ''' </summary>
    ''' <param name="HTMLToUp">can be a file path or base64 String of the content of the file or a write-mode stream that contains the html</param>
    ''' <param name="TheFileType">select the file type that will be unsent</param>
    ''' <param name="APIkey">the API key that will be used to connect the this process</param>
    ''' <param name="ReportCls">is an object that implements the Iprogress(of Report Status) that represents the method/function that will handle the progress change.</param>
    ''' <param name="token">can be used to cancel the operation in between the its process by using a CancellationTokenSource object</param>
    ''' <returns>the pdf in stream format</returns>
    Function PDFShiftUploadLocal_HTML2PDF(HTMLToUp As Object, TheFileType As WebpageClient.HTMLSentType, APIkey As String, Optional ReportCls As IProgress(Of ReportStatus) = Nothing, Optional token As CancellationToken = Nothing) As Task(Of IO.Stream)

    ''' <summary>
    ''' Turns a URL into a PDF document. Safely ignores Some CSS Transitions
    ''' </summary>
    ''' <param name="DestinationURL">the url that will the pdf be created form</param>
    ''' <param name="APIkey">the API key that will be used to connect the this process</param>
    ''' <returns>the pdf as a byte array</returns>
    Function PDFShiftUploadRemote_Url2PDF(DestinationURL As String, APIkey As String) As Task(Of Byte())

    ''' <summary>
    ''' Uploads images to Sejda to convert one of several image formats to PDF.
    ''' </summary>
    ''' <param name="IMGfile">can be a list of file paths or base64 Strings of the content of the files or write-mode streams that contain the images</param>
    ''' <param name="TheFileType">select the file type that will be unsent</param>
    ''' <param name="FileName">is the file name that will be sent to the server as file header</param>
    ''' <param name="OutputFileName">is the name that the output file will have</param>
    ''' <param name="ReportCls">is an object that implements the Iprogress(of Report Status) that represents the method/function that will handle the progress change.</param>
    ''' <param name="token">can be used to cancel the operation in between the its process by using a CancellationTokenSource object</param>
    ''' <returns>the URL to the result PDF file</returns>
    Function SejdaUpload_ImgsToPDF(IMGfile As List(Of Object), TheFileType As ImgClient.SentType, FileName As String, OutputFileName As String, Optional ReportCls As IProgress(Of ReportStatus) = Nothing, Optional token As CancellationToken = Nothing) As Task(Of String)

    ''' <summary>
    ''' Uploads a pdf into a pdf file host.
    ''' </summary>
    ''' <param name="PDFfile">can be a file path or base64 String of the content of the file or a write-mode stream that contains the PDF</param>
    ''' <param name="TheFileType">select the file type that will be unsent</param>
    ''' <param name="FileName">is the file name that will be sent to the server as file header</param>
    ''' <param name="ReportCls">is an object that implements the Iprogress(of Report Status) that represents the method/function that will handle the progress change.</param>
    ''' <param name="token">can be used to cancel the operation in between the its process by using a CancellationTokenSource object</param>
    ''' <returns>A JSON_PDFhost object describing the outcome of the post</returns>
    Function PDFHostUpload(PDFfile As Object, TheFileType As PdfClient.PDFSentType, FileName As String, Optional ReportCls As IProgress(Of ReportStatus) = Nothing, Optional token As CancellationToken = Nothing) As Task(Of JSON.JSON_PDFhost)

    ''' <summary>
    ''' Uploads a pdf file to docdroid.
    ''' </summary>
    ''' <param name="PDFfile">can be a file path or base64 String of the content of the file or a write-mode stream that contains the PDF</param>
    ''' <param name="TheFileType">select the file type that will be unsent</param>
    ''' <param name="FileName">is the file name that will be sent to the server as file header</param>
    ''' <param name="ReportCls">is an object that implements the Iprogress(of Report Status) that represents the method/function that will handle the progress change.</param>
    ''' <param name="token">can be used to cancel the operation in between the its process by using a CancellationTokenSource object</param>
    ''' <returns>A JSON_DocDroid object.</returns>
    Function DocDroidUpload(PDFfile As Object, TheFileType As PdfClient.PDFSentType, FileName As String, Optional ReportCls As IProgress(Of ReportStatus) = Nothing, Optional token As CancellationToken = Nothing) As Task(Of JSON.JSON_DocDroid)

    ''' <summary>
    ''' Receives a img collection then creates an url for a pdf from the converted images.
    ''' </summary>
    ''' <param name="IMGfile">can be a list of file paths or base64 Strings of the content of the files or write-mode streams that contain the images</param>
    ''' <param name="TheFileType">select the file type of the IMGfile list</param>
    ''' <param name="FileName">is the output file name (it shouldn't have a file type as ending)</param>
    ''' <param name="ReportCls">is an object that implements the Iprogress(of Report Status) that represents the method/function that will handle the progress change.</param>
    ''' <param name="token">can be used to cancel the operation in between the its process by using a CancellationTokenSource object</param>
    ''' <returns>a url for a pdf</returns>
    Function PDFResizerUpload_ImgsToPDF(IMGfile As List(Of Object), TheFileType As ImgClient.SentType, FileName As String, Optional ReportCls As IProgress(Of ReportStatus) = Nothing, Optional token As CancellationToken = Nothing) As Task(Of String)

    ''' <summary>
    ''' Turns HTML into PDF files.
    ''' </summary>
    ''' <param name="HTMLToUp">can be a file path or base64 String of the content of the file or a write-mode stream that contains the html</param>
    ''' <param name="TheFileType">select the file type that will be unsent</param>
    ''' <param name="APIkey">the API key that will be used to connect the this process</param>
    ''' <param name="ReportCls">is an object that implements the Iprogress(of Report Status) that represents the method/function that will handle the progress change.</param>
    ''' <param name="token">can be used to cancel the operation in between the its process by using a CancellationTokenSource object</param>
    ''' <returns>the pdf in stream format</returns>
    Function html2pdfrocket_HTML2PDF(HTMLToUp As Object, TheFileType As WebpageClient.HTMLSentType, APIkey As String, Optional ReportCls As IProgress(Of ReportStatus) = Nothing, Optional token As CancellationToken = Nothing) As Task(Of IO.Stream)

End Interface
