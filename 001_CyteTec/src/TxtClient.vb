Imports System.Net.Http
Imports System.Threading
Imports CyteTec.StrExt

''' <summary>
''' Each upload reads its input into bytes through ReadText and then posts them with the Sender
''' helpers; the reply is parsed as JSON, except for paste.ubuntu.com, whose paste address is taken
''' from the redirect.
''' </summary>
Public Class TxtClient
    Implements ITxt

    ''' <summary>
    ''' Tells ReadByteTo how to read the input object given to the upload methods.
    ''' </summary>
    Public Enum HTMLSentType
        ''' <summary>
        ''' ReadByteTo picks a branch by the member's name from ToString, so these names must stay
        ''' file, memorystream, string and url; string is bracketed only because it is a keyword.
        ''' </summary>
        file
        memorystream
        [string]
        url
    End Enum

    ''' <summary>
    ''' How long paste.ubuntu.com keeps a paste.
    ''' </summary>
    Public Enum ExpiresInEnum
        ''' <summary>
        ''' The member's name goes out as the expiration form field through ToString, so the names
        ''' are the values the service receives.
        ''' </summary>
        day
        week
        month
        year
    End Enum

    Public Async Function HasteBinUpload(txt As Object, TheFileType As HTMLSentType, Optional ReportCls As IProgress(Of ReportStatus) = Nothing, Optional token As CancellationToken = Nothing) As Task(Of JSON.JSON_HasteBin) Implements ITxt.HasteBinUpload
        ' The bytes are sent as the raw request body with no content type set.
        Dim content As New ByteArrayContent(Await ReadText(txt, TheFileType, ReportCls))
        ' ReadJsonAsync throws on any status of 400 or more, so a JSON reply is only read from a
        ' successful post.
        Return Await ReadJsonAsync(Of JSON.JSON_HasteBin)(Post("https://hastebin.com/documents", content), ReportCls, token)
    End Function

    Public Async Function DumpzUpload(txt As Object, TheFileType As HTMLSentType, FileName As String, Optional ReportCls As IProgress(Of ReportStatus) = Nothing, Optional token As CancellationToken = Nothing) As Task(Of JSON.JSON_Dumpz) Implements ITxt.DumpzUpload
        ' The trailing pair adds a form field named lexer with the value text beside the file
        ' part.
        Dim form = FileForm(Await ReadText(txt, TheFileType, ReportCls), "file", FileName, "lexer", "text")
        Return Await ReadJsonAsync(Of JSON.JSON_Dumpz)(Post("https://dumpz.org/api/dump", form), ReportCls, token)
    End Function

    Public Async Function FedoraProjectUpload(txt As Object, TheFileType As HTMLSentType, Optional PasswordProtected As String = Nothing, Optional ReportCls As IProgress(Of ReportStatus) = Nothing, Optional token As CancellationToken = Nothing) As Task(Of JSON.JSON_PasteFedoraProject) Implements ITxt.FedoraProjectUpload
        Dim dict As New Dictionary(Of String, String)
        ' The bytes are decoded as UTF-8 whatever the input was, so a file in another encoding can
        ' come out garbled.
        dict.Add("contents", Text.Encoding.UTF8.GetString(Await ReadText(txt, TheFileType, ReportCls)))
        If Not String.IsNullOrEmpty(PasswordProtected) Then dict.Add("password", PasswordProtected)
        Return Await ReadJsonAsync(Of JSON.JSON_PasteFedoraProject)(Post("https://paste.fedoraproject.org/api/paste/submit", New FormUrlEncodedContent(dict)), ReportCls, token)
    End Function

    ''' <summary>
    ''' paste.ubuntu.com answers the new paste's address as a redirect.
    ''' </summary>
    Public Async Function PasteUbuntuUpload(txt As Object, TheFileType As HTMLSentType, FileName As String, Optional ExpiresIn As ExpiresInEnum = ExpiresInEnum.day, Optional ReportCls As IProgress(Of ReportStatus) = Nothing, Optional token As CancellationToken = Nothing) As Task(Of String) Implements ITxt.PasteUbuntuUpload
        Dim dict As New Dictionary(Of String, String)
        dict.Add("poster", FileName)
        dict.Add("syntax", "text")
        dict.Add("expiration", ExpiresIn.ToString)
        dict.Add("content", Text.Encoding.UTF8.GetString(Await ReadText(txt, TheFileType, ReportCls)))
        ' The positional False is FollowRedirect, so the redirect comes back as the response;
        ' FailedThrows stays True, and a 3xx status is under 400, so it passes.
        Using response As HttpResponseMessage = Await SendAsync(Post("https://paste.ubuntu.com/", New FormUrlEncodedContent(dict)), ReportCls, token, False)
            Return New Uri(New Uri("https://paste.ubuntu.com/"), response.Headers.Location).ToString
        End Using
    End Function

    ''' <summary>
    ''' The text as bytes; an input that gives none throws.
    ''' </summary>
    Private Shared Async Function ReadText(txt As Object, TheFileType As HTMLSentType, ReportCls As IProgress(Of ReportStatus)) As Task(Of Byte())
        If ReportCls IsNot Nothing Then ReportCls.Report(New ReportStatus(, "Reading text..."))
        Dim bytes As Byte() = Await ReadByteTo(txt, TheFileType)
        ' ReadByteTo gives Nothing for a null input or a missing file, so those cases stop here
        ' with the code "0" instead of posting an empty paste.
        If bytes Is Nothing Then Throw ExceptionCls.CreateException("Nothing to paste", "0")
        Return bytes
    End Function
End Class
