Imports System.Threading
Imports System.Text.RegularExpressions
Imports System.Web
Imports CyteTec.StrExt

''' <summary>
''' The IFile members: each names its host's upload address, the form field the file goes in and
''' how the host's reply (read with its class in JSON/) gives the link; Upload does the rest. Hosts
''' that first hand out where (or with what key) to upload take two calls of Upload.
''' </summary>
Partial Public Class FileClient
    Implements IFile

    ''' <summary>
    ''' The one upload every member goes through: reads TheFile as TheFileType says (ReadByteTo), then
    ''' Sender.Upload posts it (named FileName, else file.bin) and reads the reply into a JSON_File.
    ''' </summary>
    Private Async Function Upload(Of T)(ByVal Url As String, ByVal TheFile As Object, ByVal TheFileType As FileSentType, ByVal FileName As String, ByVal Field As String, ByVal Read As Func(Of T, JSON.JSON_File), ByVal ReportCls As IProgress(Of ReportStatus), ByVal token As CancellationToken, Optional ByVal Fields As Dictionary(Of String, String) = Nothing, Optional ByVal Headers As Dictionary(Of String, String) = Nothing) As Task(Of JSON.JSON_File)
        ' The status is reported before any reading, so a caller sees it even when ReadByteTo then
        ' fails. The first steps of the two-call hosts pass ReportCls as Nothing, so they report
        ' nothing.
        If ReportCls IsNot Nothing Then ReportCls.Report(New ReportStatus(, "Verifying File..."))
        ' ReadByteTo picks how to read TheFile from TheFileType: file, memorystream, string or
        ' url. The fields-only calls pass Nothing for both, and whatever ReadByteTo returns for
        ' them is passed on unchanged below.
        Dim TheToUp As Byte() = Await ReadByteTo(TheFile, TheFileType)
        ' Only a given file that yields no bytes stops here, with ErrorMassage set and Success
        ' left False. A Nothing TheFile goes on. That lets FileSharingChecker, TwoGigaUploadRemote
        ' and the first steps of the two-call hosts send only a query or form fields.
        If TheFile IsNot Nothing AndAlso TheToUp Is Nothing Then Return New JSON.JSON_File With {.ErrorMassage = "Nothing to upload: the file could not be read as " & TheFileType.ToString}
        ' An empty or Nothing FileName becomes file.bin, so the file part always has a name.
        ' Fields and Headers pass through untouched, and Read maps the host's reply of type T into
        ' the common JSON_File.
        Return Await Sender.Upload(Url, TheToUp, If(String.IsNullOrEmpty(FileName), "file.bin", FileName), Field, Read, ReportCls, token, Fields, Headers)
    End Function

    ''' <summary>
    ''' The result of a reply: successful when the host says so and gave a link; FileName falls
    ''' back to the link's last part.
    ''' </summary>
    Private Shared Function Got(ByVal Success As Boolean, ByVal FileUrl As String, Optional ByVal FileName As String = Nothing) As JSON.JSON_File
        ' A link is required for success. Success True with an empty FileUrl still gives ok False,
        ' so each caller's later Success check also guards against a missing link or upload
        ' address.
        Dim ok = Success AndAlso Not String.IsNullOrEmpty(FileUrl)
        Return New JSON.JSON_File With {.Success = ok, .FileUrl = FileUrl, .FileName = If(FileName, If(ok, HttpUtility.UrlDecode(FileUrl.Substring(FileUrl.LastIndexOf("/"c) + 1)), Nothing))}
    End Function

    ''' <summary>
    ''' Hosts without a JSON reply answer a page (or the bare link): the first absolute address in it.
    ''' </summary>
    Private Shared Function Scraped(ByVal Page As String) As JSON.JSON_File
        Dim m = Regex.Match(Page, "https?://[^\s""'<>]+")
        ' HtmlDecode turns entities such as &amp; inside the matched address back into plain
        ' characters. With no match the result is failed and carries no name.
        Return Got(m.Success, If(m.Success, HttpUtility.HtmlDecode(m.Value), Nothing))
    End Function

    ''' <summary>
    ''' urlchecker.xyz: asks whether the link (or the links in a text) still works; a failed call throws.
    ''' </summary>
    Public Async Function FileSharingChecker(ByVal InputUrl As String, ByVal InputType As FileClient.InputTypeEnum, ByVal APIKey As String) As Task(Of JSON.JSON_UrlChecker) Implements IFile.FileSharingChecker
        ' All input rides in the query string. APIKey is escaped after Nothing becomes empty, and
        ' InputType contributes its member name, url or text. InputUrl is escaped as it is, so
        ' Nothing there makes Uri.EscapeDataString throw ArgumentNullException. No progress
        ' reporter and no cancellation token are passed, so the call cannot be cancelled.
        Dim Result = Await Upload(Of JSON.JSON_UrlChecker)($"https://urlchecker.xyz/api/v1/?apikey={Uri.EscapeDataString(If(APIKey, ""))}&type={InputType}&link={Uri.EscapeDataString(InputUrl)}", Nothing, Nothing, Nothing, Nothing, Function(r) Got(r.result = JSON.JSON_UrlChecker.ResultEnum.Success, r.link), Nothing, Nothing)
        ' Failure here means a missing reply object, not a False Success. A reply whose result is
        ' not Success is still returned to the caller. Only a call with no Original becomes an
        ' exception, built from the error message and status code.
        If Result.Original Is Nothing Then Throw ExceptionCls.CreateException(Result.ErrorMassage, Result.StatusCode)
        Return Result.Original
    End Function

    ''' <summary>
    ''' uppit.com: the reply page holds the link
    ''' </summary>
    Public Function UppItUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File) Implements IFile.UppItUpload
        ' Upload(Of String) hands Scraped the raw reply text, and the file goes in the file_0 form
        ' field.
        Return Upload(Of String)("https://uppit.com/cgi-bin/upload.cgi", TheFile, TheFileType, FileName, "file_0", AddressOf Scraped, ReportCls, token)
    End Function

    ''' <summary>
    ''' zippyshare.com
    ''' </summary>
    Public Function ZippyShareUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File) Implements IFile.ZippyShareUpload
        ' The host's own r.Name is passed to Got, so a name is derived from the link only when the
        ' reply lacks one.
        Return Upload(Of JSON.JSON_ZippyShare)("https://www.zippyshare.com/upload", TheFile, TheFileType, FileName, "file", Function(r) Got(r.Success, r.Url, r.Name), ReportCls, token)
    End Function

    ''' <summary>
    ''' gofile.io: the link is the download page of the code
    ''' </summary>
    Public Function GoFileIOUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File) Implements IFile.GoFileIOUpload
        ' DirectFileUrl is preferred over DownloadFileUrl, and neither is read unless the reply
        ' reports success. The caller's FileName names the result, so a Nothing FileName falls
        ' back to the link's last part.
        Return Upload(Of JSON.JSON_GoFileIO)("https://store1.gofile.io/uploadFile", TheFile, TheFileType, FileName, "file", Function(r) Got(r.Success, If(r.Success, If(r.DirectFileUrl, r.DownloadFileUrl), Nothing), FileName), ReportCls, token)
    End Function

    ''' <summary>
    ''' rghost.net: the upload host and its token first, then the file
    ''' </summary>
    Public Async Function RGHostUpload(ByVal Img As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, ByVal APIKey As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File) Implements IFile.RGHostUpload
        ' The first call sends no file. APIKey is appended unescaped, and success needs only a
        ' non-empty upload_host. That value is used as a bare host name in the second address.
        Dim Key = Await Upload(Of JSON.JSON_RGHostUploadKey)("https://rghost.net/multiple/upload_host?apikey=" & APIKey, Nothing, Nothing, Nothing, Nothing, Function(k) Got(True, k.upload_host), Nothing, token)
        ' A failed first step is itself the result, so the file is neither read nor sent.
        If Not Key.Success Then Return Key
        Return Await Upload(Of JSON.JSON_RGHost)($"https://{Key.FileUrl}/files", Img, TheFileType, FileName, "file", Function(r) Got(r.Success, r.Url), ReportCls, token, Fields("authenticity_token", CType(Key.Original, JSON.JSON_RGHostUploadKey).authenticity_token))
    End Function

    ''' <summary>
    ''' send-file.co
    ''' </summary>
    Public Function SendFileUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File) Implements IFile.SendFileUpload
        ' DirectFileLink wins over DownloadFileUrl when present, and the host's FileName names the
        ' result.
        Return Upload(Of JSON.JSON_SendFile)("https://send-file.co/upload", TheFile, TheFileType, FileName, "file", Function(r) Got(r.Success, If(r.DirectFileLink, r.DownloadFileUrl), r.FileName), ReportCls, token)
    End Function

    ''' <summary>
    ''' 2giga.link fetches RemoteUrl itself
    ''' </summary>
    Public Function TwoGigaUploadRemote(ByVal RemoteUrl As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File) Implements IFile.TwoGigaUploadRemote
        ' No file is read: RemoteUrl goes in the url form field for the host to fetch. In the
        ' reply, DirectUrl is preferred over url.
        Return Upload(Of JSON.JSON_TwoGiga)("https://2giga.link/upload/remote", Nothing, Nothing, Nothing, Nothing, Function(r) Got(r.Success, If(r.DirectUrl, r.url)), ReportCls, token, Fields("url", RemoteUrl))
    End Function

    ''' <summary>
    ''' 2giga.link
    ''' </summary>
    Public Function TwoGigaUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File) Implements IFile.TwoGigaUpload
        ' The reply is read the same way as in TwoGigaUploadRemote, but here the caller's file
        ' goes in the file field.
        Return Upload(Of JSON.JSON_TwoGiga)("https://2giga.link/upload", TheFile, TheFileType, FileName, "file", Function(r) Got(r.Success, If(r.DirectUrl, r.url)), ReportCls, token)
    End Function

    ''' <summary>
    ''' hostr.co, signed in with the account (basic authentication)
    ''' </summary>
    Public Function HostrUpload(ByVal Img As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, ByVal YourEmail As String, ByVal YourPass As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File) Implements IFile.HostrUpload
        ' The credentials go in the Headers slot, with Fields left Nothing. The Authorization
        ' header is Basic plus the Base64 of the UTF-8 text email:password, so user:pw gives
        ' dXNlcjpwdw==. Success is read from a non-Nothing id rather than from a status field.
        Return Upload(Of JSON.JSON_Hostr)("https://api.hostr.co/file", Img, TheFileType, FileName, "file", Function(r) Got(r.id IsNot Nothing, If(r.id IsNot Nothing, r.DirectImageUrl, Nothing), r.name), ReportCls, token, Nothing, Fields("Authorization", "Basic " & Convert.ToBase64String(Text.Encoding.UTF8.GetBytes(YourEmail & ":" & YourPass))))
    End Function

    ''' <summary>
    ''' filebin.net: the link is the one marked "file"
    ''' </summary>
    Public Function FileBinUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File) Implements IFile.FileBinUpload
        ' Success rests only on the links list holding an entry whose rel is file, with a
        ' non-empty href. A missing list or entry gives Nothing through the ?. chain, and so a
        ' failed result.
        Return Upload(Of JSON.JSON_FileBin)("https://filebin.net/", TheFile, TheFileType, FileName, "file", Function(r) Got(True, r.links?.FirstOrDefault(Function(l) l.rel = "file")?.href, r.filename), ReportCls, token)
    End Function

    ''' <summary>
    ''' filedropper.com
    ''' </summary>
    Public Function FileDropperUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File) Implements IFile.FileDropperUpload
        ' Despite the xml=true query, the reply is handed to Scraped as plain text, which takes
        ' the first absolute address in it.
        Return Upload(Of String)("https://www.filedropper.com/index.php?xml=true", TheFile, TheFileType, FileName, "file", AddressOf Scraped, ReportCls, token)
    End Function

    ''' <summary>
    ''' anonfiles.com
    ''' </summary>
    Public Function AnonFilesUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File) Implements IFile.AnonFilesUpload
        ' Each ?. step yields Nothing when its level is missing from the reply. Got then reports
        ' failure, and the name comes only from metadata when present.
        Return Upload(Of JSON.JSON_AnonFiles)("https://api.anonfiles.com/upload", TheFile, TheFileType, FileName, "file", Function(r) Got(r.Success, r.data?.file?.url?.full, r.data?.file?.metadata?.name), ReportCls, token)
    End Function

    ''' <summary>
    ''' file.io
    ''' </summary>
    Public Function FileIOUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File) Implements IFile.FileIOUpload
        ' success and link are read straight from the reply; no name is passed, so on success it
        ' is taken from the link's last part.
        Return Upload(Of JSON.JSON_FileIO)("https://file.io/", TheFile, TheFileType, FileName, "file", Function(r) Got(r.success, r.link), ReportCls, token)
    End Function

    ''' <summary>
    ''' anonymousfiles.io
    ''' </summary>
    Public Function AnonymousFilesUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File) Implements IFile.AnonymousFilesUpload
        ' No status field is consulted: a non-empty url alone makes the upload successful.
        Return Upload(Of JSON.JSON_AnonymousFilesUpload)("https://api.anonymousfiles.io/", TheFile, TheFileType, FileName, "file", Function(r) Got(True, r.url, r.name), ReportCls, token)
    End Function

    ''' <summary>
    ''' upload.ee
    ''' </summary>
    Public Function UploadEEUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File) Implements IFile.UploadEEUpload
        ' The file goes in the upfile_0 field and the reply page goes to Scraped for the first
        ' address.
        Return Upload(Of String)("https://www.upload.ee/cgi-bin/ubr_upload.pl", TheFile, TheFileType, FileName, "upfile_0", AddressOf Scraped, ReportCls, token)
    End Function

    ''' <summary>
    ''' sendspace.com answers XML (upload_done)
    ''' </summary>
    Public Function SendSpaceUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, ByVal APIKey As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File) Implements IFile.SendSpaceUpload
        ' api_key travels as a form field beside the userfile part. The reply class is
        ' upload_done, and success is status equal to ok together with a non-empty download_url.
        Return Upload(Of JSON.upload_done)("https://api.sendspace.com/upload", TheFile, TheFileType, FileName, "userfile", Function(r) Got(r.status = "ok", r.download_url, r.file_name), ReportCls, token, Fields("api_key", APIKey))
    End Function

    ''' <summary>
    ''' fileconvoy.com
    ''' </summary>
    Public Function FileConvoyUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File) Implements IFile.FileConvoyUpload
        ' Same form shape as upload.ee, field upfile_0 with a scraped reply page.
        Return Upload(Of String)("https://www.fileconvoy.com/upload.php", TheFile, TheFileType, FileName, "upfile_0", AddressOf Scraped, ReportCls, token)
    End Function

    ''' <summary>
    ''' filemail.com: a transfer first, then the file to its address
    ''' </summary>
    Public Async Function FileMailUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File) Implements IFile.FileMailUpload
        ' The first call asks for a transfer and sends only the filename field. Success needs a
        ' non-empty transferurl, which becomes the address the file is posted to.
        Dim Transfer = Await Upload(Of JSON.JSON_FileMailUploadUrl)("https://www.filemail.com/api/transfer/initialize", Nothing, Nothing, Nothing, Nothing, Function(t) Got(True, t.transferurl), Nothing, token, Fields("filename", FileName))
        If Not Transfer.Success Then Return Transfer
        ' The transfer's id and key are kept from the first reply, because the second request must
        ' carry both.
        Dim Initialized As JSON.JSON_FileMailUploadUrl = Transfer.Original
        ' The file goes to the transfer url itself, with transferid and transferkey as form
        ' fields. Success is responsestatus equal to ok plus a non-empty downloadurl.
        Return Await Upload(Of JSON.JSON_FileMail)(Transfer.FileUrl, TheFile, TheFileType, FileName, "file", Function(r) Got(r.responsestatus = "ok", r.downloadurl), ReportCls, token, Fields("transferid", Initialized.transferid, "transferkey", Initialized.transferkey))
    End Function

    ''' <summary>
    ''' dev.wetransfer.com: the token WeTransferUpload takes as UToken
    ''' </summary>
    Public Async Function WeTransferToken(ByVal APIKey As String, Optional ByVal UserRandomID As String = Nothing) As Task(Of JSON.JSON_WeTransferGetToken) Implements IFile.WeTransferToken
        ' UserRandomID goes as the user_identifier form field and APIKey as the x-api-key header.
        ' No file, progress reporter or cancellation token is passed.
        Dim Result = Await Upload(Of JSON.JSON_WeTransferGetToken)("https://dev.wetransfer.com/v2/authorize", Nothing, Nothing, Nothing, Nothing, Function(r) Got(r.success, r.token), Nothing, Nothing, Fields("user_identifier", UserRandomID), Fields("x-api-key", APIKey))
        ' With no reply object, a new token object carrying ErrorMassage as its message is
        ' returned. The caller therefore gets an object rather than Nothing.
        Dim Token As JSON.JSON_WeTransferGetToken = If(Result.Original, New JSON.JSON_WeTransferGetToken With {.message = Result.ErrorMassage})
        ' UserID is set to the given UserRandomID in both cases, Nothing included.
        Token.UserID = UserRandomID
        Return Token
    End Function

    ''' <summary>
    ''' A transfer for the file first (with the token from WeTransferToken), then the file into it.
    ''' </summary>
    Public Async Function WeTransferUpload(ByVal FileToUpload As Object, ByVal UploadType As FileClient.FileSentType, ByVal FileName As String, ByVal APIKey As String, ByVal UToken As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File) Implements IFile.WeTransferUpload
        ' One header dictionary, holding the API key and Bearer UToken, is shared by both requests
        ' below.
        Dim Headers = Fields("x-api-key", APIKey, "Authorization", "Bearer " & UToken)
        ' Got is given the first file's FileID in place of a link, so Transfer.FileUrl holds that
        ' id and Success needs it non-empty. FileName is sent as both the message and the name
        ' field.
        Dim Transfer = Await Upload(Of JSON.JSON_WeTransferPrepareUpload)("https://dev.wetransfer.com/v2/transfers", Nothing, Nothing, Nothing, Nothing, Function(t) Got(t.success, t.files?.FirstOrDefault()?.FileID), Nothing, token, Fields("message", FileName, "name", FileName), Headers)
        If Not Transfer.Success Then Return Transfer
        Dim Prepared As JSON.JSON_WeTransferPrepareUpload = Transfer.Original
        ' The upload address is built from Prepared.TransferID and the file id held in
        ' Transfer.FileUrl. Success only needs a non-empty url in the finalize reply, and the
        ' first listed file gives the name.
        Return Await Upload(Of JSON.JSON_WeTransferFinalize)($"https://dev.wetransfer.com/v2/transfers/{Prepared.TransferID}/files/{Transfer.FileUrl}/upload", FileToUpload, UploadType, FileName, "file", Function(r) Got(True, r.url, r.files?.FirstOrDefault()?.name), ReportCls, token, Nothing, Headers)
    End Function

    ''' <summary>
    ''' swisstransfer.com
    ''' </summary>
    Public Function SwissTransferUpload(ByVal FileToUpload As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File) Implements IFile.SwissTransferUpload
        ' The reply is not read as a class; Scraped takes the first absolute address in its text.
        Return Upload(Of String)("https://www.swisstransfer.com/api/upload", FileToUpload, TheFileType, FileName, "file", AddressOf Scraped, ReportCls, token)
    End Function

    ''' <summary>
    ''' 1fichier.com: an upload server first, then the file to it
    ''' </summary>
    Public Async Function OneFichierUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File) Implements IFile.OneFichierUpload
        ' Success needs only a non-empty url, which the second address uses as its host name.
        Dim Server = Await Upload(Of JSON.JSON_OneFichierUploadUrl)("https://api.1fichier.com/v1/upload/get_upload_server.cgi", Nothing, Nothing, Nothing, Nothing, Function(s) Got(True, s.url), Nothing, token)
        If Not Server.Success Then Return Server
        ' The id from the first reply goes in the query and the file in the file[] field, and the
        ' reply page is scraped for the link.
        Return Await Upload(Of String)($"https://{Server.FileUrl}/upload.cgi?id={CType(Server.Original, JSON.JSON_OneFichierUploadUrl).id}", TheFile, TheFileType, FileName, "file[]", AddressOf Scraped, ReportCls, token)
    End Function

    ''' <summary>
    ''' datafilehost.com
    ''' </summary>
    Public Function DataFileHostUpload(ByVal FileToUpload As Object, ByVal UploadType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File) Implements IFile.DataFileHostUpload
        ' The field is upfile here, without the _0 suffix of the other cgi forms.
        Return Upload(Of String)("https://www.datafilehost.com/upload.php", FileToUpload, UploadType, FileName, "upfile", AddressOf Scraped, ReportCls, token)
    End Function

    ''' <summary>
    ''' sendit.cloud: the link is the site plus the file code
    ''' </summary>
    Public Function SendItUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File) Implements IFile.SendItUpload
        ' The link is always the site root plus file_code, which is non-empty even when file_code
        ' is Nothing. Success therefore rests on file_status being OK alone.
        Return Upload(Of JSON.JSON_SendIt)("https://sendit.cloud/cgi-bin/upload.cgi", TheFile, TheFileType, FileName, "file_0", Function(r) Got(r.file_status = "OK", "https://sendit.cloud/" & r.file_code), ReportCls, token)
    End Function

    ''' <summary>
    ''' racaty.net
    ''' </summary>
    Public Function RacatyUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File) Implements IFile.RacatyUpload
        ' Same upload.cgi form as uppit.com, with field file_0 and a scraped reply.
        Return Upload(Of String)("https://racaty.net/cgi-bin/upload.cgi", TheFile, TheFileType, FileName, "file_0", AddressOf Scraped, ReportCls, token)
    End Function

    ''' <summary>
    ''' filecargo.com
    ''' </summary>
    Public Function FileCargoUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File) Implements IFile.FileCargoUpload
        ' Same upload.cgi form with field file_0; the first address in the reply becomes the link.
        Return Upload(Of String)("https://filecargo.com/cgi-bin/upload.cgi", TheFile, TheFileType, FileName, "file_0", AddressOf Scraped, ReportCls, token)
    End Function

    ''' <summary>
    ''' uptobox.com: an upload link first, then the file to it
    ''' </summary>
    Public Async Function UptoboxUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File) Implements IFile.UptoboxUpload
        ' statusCode 0 counts as success, and the upload link is read from data; a missing data
        ' gives Nothing and a failed result.
        Dim Link = Await Upload(Of JSON.JSON_GetUploadUrl)("https://uptobox.com/api/upload", Nothing, Nothing, Nothing, Nothing, Function(l) Got(l.statusCode = 0, l.data?.uploadLink), Nothing, token)
        If Not Link.Success Then Return Link
        ' A protocol-relative link such as //host/upload gets https: in front of it. The file goes
        ' in the files field, and the first listed file gives both the link and the name.
        Return Await Upload(Of JSON.JSON_UptoboxUpload)(If(Link.FileUrl.StartsWith("//"), "https:" & Link.FileUrl, Link.FileUrl), TheFile, TheFileType, FileName, "files", Function(r) Got(True, r.files?.FirstOrDefault()?.url, r.files?.FirstOrDefault()?.name), ReportCls, token)
    End Function

    ''' <summary>
    ''' solidfiles.com
    ''' </summary>
    Public Function SolidFilesUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File) Implements IFile.SolidFilesUpload
        ' The reply page is scraped, so any absolute address it holds first becomes the link.
        Return Upload(Of String)("https://www.solidfiles.com/upload/process/0/", TheFile, TheFileType, FileName, "file", AddressOf Scraped, ReportCls, token)
    End Function

    ''' <summary>
    ''' filetransfer.io: an upload address and token first, then the file to it
    ''' </summary>
    Public Async Function FileTransferUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File) Implements IFile.FileTransferUpload
        ' The first reply gives success, an uploadUrl used as the next address, and an uploadToken
        ' kept for the second request.
        Dim Place = Await Upload(Of JSON.JSON_FileTransfer)("https://filetransfer.io/api/upload-url", Nothing, Nothing, Nothing, Nothing, Function(p) Got(p.success, p.uploadUrl), Nothing, token)
        If Not Place.Success Then Return Place
        ' The file is posted to uploadUrl with the token form field, and the reply is scraped for
        ' its first address.
        Return Await Upload(Of String)(Place.FileUrl, TheFile, TheFileType, FileName, "file", AddressOf Scraped, ReportCls, token, Fields("token", CType(Place.Original, JSON.JSON_FileTransfer).uploadToken))
    End Function

    ''' <summary>
    ''' yourfilelink.com
    ''' </summary>
    Public Function YourFileLinkUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File) Implements IFile.YourFileLinkUpload
        ' Field file, scraped reply.
        Return Upload(Of String)("https://yourfilelink.com/upload", TheFile, TheFileType, FileName, "file", AddressOf Scraped, ReportCls, token)
    End Function

    ''' <summary>
    ''' easyupload.io
    ''' </summary>
    Public Function EasyUploadUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File) Implements IFile.EasyUploadUpload
        ' Field file; the reply text goes to Scraped.
        Return Upload(Of String)("https://easyupload.io/action/upload", TheFile, TheFileType, FileName, "file", AddressOf Scraped, ReportCls, token)
    End Function

    ''' <summary>
    ''' wikisend.com
    ''' </summary>
    Public Function WikiSendUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File) Implements IFile.WikiSendUpload
        ' Field file; the first absolute address in the reply page is the link.
        Return Upload(Of String)("https://wikisend.com/upload", TheFile, TheFileType, FileName, "file", AddressOf Scraped, ReportCls, token)
    End Function

End Class
