Imports System.Threading

''' <summary>
''' Interface that represents a web page
''' </summary>
Public Interface IWebpage

    ''' <summary>
    ''' Hosts a copy of a page of this html file.
    ''' </summary>
    ''' <param name="HTMLToUp">can be a file path or base64 String of the content of the file or a write-mode stream that contains the html</param>
    ''' <param name="TheFileType">select the file type that will be unsent</param>
    ''' <param name="ReportCls">is an object that implements the Iprogress(of Report Status) that represents the method/function that will handle the progress change.</param>
    ''' <param name="token">can be used to cancel the operation in between the its process by using a CancellationTokenSource object</param>
    ''' <returns>an url of the hosted HTML</returns>
    Function HostHtml5Upload(HTMLToUp As Object, TheFileType As WebpageClient.HTMLSentType, Optional ReportCls As IProgress(Of ReportStatus) = Nothing, Optional token As CancellationToken = Nothing) As Task(Of String)

    ''' <summary>
    ''' Hosts an HTML to SimpleSilo.
    ''' </summary>
    ''' <param name="HTMLToUp">can be a file path or base64 String of the content of the file or a write-mode stream that contains the html</param>
    ''' <param name="TheFileType">select the file type that will be unsent</param>
    ''' <param name="ReportCls">is an object that implements the Iprogress(of Report Status) that represents the method/function that will handle the progress change.</param>
    ''' <param name="token">can be used to cancel the operation in between the its process by using a CancellationTokenSource object</param>
    ''' <returns>a JSON_SimpleSilo object</returns>
    Function SimpleSiloUpload(HTMLToUp As Object, TheFileType As WebpageClient.HTMLSentType, Optional ReportCls As IProgress(Of ReportStatus) = Nothing, Optional token As CancellationToken = Nothing) As Task(Of JSON.JSON_SimpleSilo)

    ''' <summary>
    ''' Uploads the html to FileTown.
    ''' </summary>
    ''' <param name="TheHTMLPath">can be a file path or base64 String of the content of the file or a write-mode stream that contains the html</param>
    ''' <param name="TheFileType">select the file type that will be unsent</param>
    ''' <param name="ReportCls">is an object that implements the Iprogress(of Report Status) that represents the method/function that will handle the progress change.</param>
    ''' <param name="token">can be used to cancel the operation in between the its process by using a CancellationTokenSource object</param>
    ''' <returns>the url of the file </returns>
    Function FileTownUpload(TheHTMLPath As Object, TheFileType As WebpageClient.HTMLSentType, Optional ReportCls As IProgress(Of ReportStatus) = Nothing, Optional token As CancellationToken = Nothing) As Task(Of String)

    ''' <summary>
    ''' Hosts a copy of this webPage to The Wayback Archive.
    ''' </summary>
    ''' <param name="PageUrl">is the url of the page that will be archived</param>
    ''' <returns>The url of the webpage in the Wayback Archive</returns>
    Function WaybackArchive(PageUrl As String) As Task(Of String)

    ''' <summary>
    ''' Takes a screen capture of a page.
    ''' </summary>
    ''' <param name="PageUrl">The web page to capture</param>
    ''' <returns>a JSON_fullpagescreencapture object</returns>
    Function FullPageScreenCapture(PageUrl As String) As Task(Of JSON.JSON_fullpagescreencapture)

End Interface
