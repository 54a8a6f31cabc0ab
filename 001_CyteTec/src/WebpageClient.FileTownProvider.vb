Imports System.Threading
Imports CyteTec.StrExt

Partial Public Class WebpageClient
    Implements IWebpage

    ''' <summary>
    ''' Upload to FileTown; a file keeps its name, other inputs go as page.html.
    ''' </summary>
    ''' <returns>the url of the file</returns>
    Public Async Function FileTownUpload(ByVal TheHTMLPath As Object, ByVal TheFileType As HTMLSentType, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of String) Implements IWebpage.FileTownUpload
        If ReportCls IsNot Nothing Then ReportCls.Report(New ReportStatus(, "Reading page..."))
        Dim TheToUp As Byte() = Await ReadByteTo(TheHTMLPath, TheFileType)
        If TheToUp Is Nothing Then Return Nothing
        Dim name = If(TheFileType = HTMLSentType.file, IO.Path.GetFileName(CStr(TheHTMLPath)), "page.html")
        Dim reply = Await ReadJsonAsync(Of JSON.JSON_UrlReply)(Sender.Post("https://filetown.net/api/upload", FileForm(TheToUp, "file", name)), ReportCls, token)
        Return reply.url
    End Function
End Class
