Imports System.Threading
Imports System.Text.RegularExpressions
Imports System.Web
Imports CyteTec.StrExt

''' <summary>
''' The IImg members: each names its host's upload address, the form field the image goes in and
''' how the host's reply (read with its class in JSON/) gives the link; Upload does the rest.
''' </summary>
Partial Public Class ImgClient
    Implements IImg

    ''' <summary>
    ''' The one upload every member goes through: reads Img as TheFileType says (ReadByteTo), then
    ''' Sender.Upload posts it (named FileName, else image.png) and reads the reply into a JSON_Image.
    ''' </summary>
    Private Async Function Upload(Of T)(ByVal Url As String, ByVal Img As Object, ByVal TheFileType As SentType, ByVal FileName As String, ByVal Field As String, ByVal Read As Func(Of T, JSON.JSON_Image), ByVal ReportCls As IProgress(Of ReportStatus), ByVal token As CancellationToken, Optional ByVal Fields As Dictionary(Of String, String) = Nothing, Optional ByVal Headers As Dictionary(Of String, String) = Nothing) As Task(Of JSON.JSON_Image)
        ' The status is reported before reading. Remote members that pass ReportCls, such as
        ' PostImagesUploadRemote, still get this message although no photo is read.
        If ReportCls IsNot Nothing Then ReportCls.Report(New ReportStatus(, "Verifying Photo..."))
        ' ReadByteTo reads Img as TheFileType names it. The remote members pass Nothing for both,
        ' and whatever comes back for them is sent on unchanged.
        Dim TheToUp As Byte() = Await ReadByteTo(Img, TheFileType)
        ' Only a given image that yields no bytes stops here, with ErrorMassage set and Success
        ' left False. A Nothing Img goes through, which is how the remote and TinyPic sign-in
        ' calls send only form fields.
        If Img IsNot Nothing AndAlso TheToUp Is Nothing Then Return New JSON.JSON_Image With {.ErrorMassage = "Nothing to upload: the image could not be read as " & TheFileType.ToString}
        ' An empty or Nothing FileName becomes image.png for the file part. Fields and Headers are
        ' passed on as given, and Read turns the reply of type T into a JSON_Image.
        Return Await Sender.Upload(Url, TheToUp, If(String.IsNullOrEmpty(FileName), "image.png", FileName), Field, Read, ReportCls, token, Fields, Headers)
    End Function

    ''' <summary>
    ''' The result of a reply: successful when the host says so and gave a link; ImageName falls
    ''' back to the link's last part.
    ''' </summary>
    Private Shared Function Got(ByVal Success As Boolean, ByVal ImageUrl As String, Optional ByVal ImageName As String = Nothing) As JSON.JSON_Image
        ' Success needs both the host's flag and a non-empty ImageUrl, so a reply that claims
        ' success without a link is still a failure.
        Dim ok = Success AndAlso Not String.IsNullOrEmpty(ImageUrl)
        Return New JSON.JSON_Image With {.Success = ok, .ImageUrl = ImageUrl, .ImageName = If(ImageName, If(ok, HttpUtility.UrlDecode(ImageUrl.Substring(ImageUrl.LastIndexOf("/"c) + 1)), Nothing))}
    End Function

    ''' <summary>
    ''' Hosts without a JSON reply answer a page (or the bare link): the first absolute address in it.
    ''' </summary>
    Private Shared Function Scraped(ByVal Page As String) As JSON.JSON_Image
        ' The first http or https address wins, ending before whitespace, a quote, an apostrophe,
        ' < or >. The order of addresses in the page therefore decides the link.
        Dim m = Regex.Match(Page, "https?://[^\s""'<>]+")
        ' Entities such as &amp; in the matched address are decoded. With no match the result
        ' fails with no link and no name.
        Return Got(m.Success, If(m.Success, HttpUtility.HtmlDecode(m.Value), Nothing))
    End Function

    ''' <summary>
    ''' postimages.org
    ''' </summary>
    Public Function PostImagesUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.PostImagesUpload
        ' DirectImageUrl is preferred, and url is used only when it is Nothing.
        Return Upload(Of JSON.JSON_postimages)("https://postimages.org/json/rr", Img, TheFileType, FileName, "file", Function(r) Got(r.Success, If(r.DirectImageUrl, r.url)), ReportCls, token)
    End Function

    ''' <summary>
    ''' Only the url form field is sent, for the host to fetch. The token is passed as Nothing,
    ''' which gives CancellationToken.None, so this call cannot be cancelled. ReportCls still
    ''' receives the Verifying message.
    ''' </summary>
    Public Function PostImagesUploadRemote(ByVal ImgUrl As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.PostImagesUploadRemote
        Return Upload(Of JSON.JSON_postimages)("https://postimages.org/json/url", Nothing, Nothing, Nothing, Nothing, Function(r) Got(r.Success, If(r.DirectImageUrl, r.url)), ReportCls, Nothing, Fields("url", ImgUrl))
    End Function

    ''' <summary>
    ''' ifotki.info: the reply page holds the link
    ''' </summary>
    Public Function IfotkiUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.IfotkiUpload
        ' The image goes in the file field and the reply page is scraped.
        Return Upload(Of String)("https://ifotki.info/upload/", Img, TheFileType, FileName, "file", AddressOf Scraped, ReportCls, token)
    End Function

    ''' <summary>
    ''' picimage.org
    ''' </summary>
    Public Function PicImageUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.PicImageUpload
        ' Field file; Scraped takes the first absolute address in the reply.
        Return Upload(Of String)("https://picimage.org/upload", Img, TheFileType, FileName, "file", AddressOf Scraped, ReportCls, token)
    End Function

    ''' <summary>
    ''' picplus.ru
    ''' </summary>
    Public Function PicPlusUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.PicPlusUpload
        ' Field file; the reply is read as text, not as a JSON class.
        Return Upload(Of String)("https://picplus.ru/upload.php", Img, TheFileType, FileName, "file", AddressOf Scraped, ReportCls, token)
    End Function

    ''' <summary>
    ''' imageban.ru
    ''' </summary>
    Public Function ImageBanUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.ImageBanUpload
        ' The field is image. The link and name come from the first entry in files, and an empty
        ' or missing list gives a failed result.
        Return Upload(Of JSON.JSON_ImageBan)("https://api.imageban.ru/v1", Img, TheFileType, FileName, "image", Function(r) Got(r.Success, r.files?.FirstOrDefault()?.link, r.files?.FirstOrDefault()?.name), ReportCls, token)
    End Function

    ''' <summary>
    ''' safe.fiery.me
    ''' </summary>
    Public Function SafeFieryMeUploadLocal(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.SafeFieryMeUploadLocal
        ' The field is files[]. The first returned file gives the url and name.
        Return Upload(Of JSON.JSON_SafeFieryMe)("https://safe.fiery.me/api/upload", Img, TheFileType, FileName, "files[]", Function(r) Got(r.success, r.files?.FirstOrDefault()?.url, r.files?.FirstOrDefault()?.name), ReportCls, token)
    End Function

    ''' <summary>
    ''' One request per address; stops at the first that fails and returns the last result.
    ''' </summary>
    Public Async Function SafeFieryMeUploadRemote(ByVal Url As List(Of String)) As Task(Of JSON.JSON_Image) Implements IImg.SafeFieryMeUploadRemote
        ' Result stays Nothing when Url is empty, so the caller can get Nothing rather than a
        ' failed result.
        Dim Result As JSON.JSON_Image = Nothing
        ' Each address is its own request in list order, sent in the urls field with no file,
        ' reporter or token. A Nothing list throws NullReferenceException at For Each.
        For Each ImgUrl In Url
            Result = Await Upload(Of JSON.JSON_SafeFieryMe)("https://safe.fiery.me/api/upload/url", Nothing, Nothing, Nothing, Nothing, Function(r) Got(r.success, r.files?.FirstOrDefault()?.url, r.files?.FirstOrDefault()?.name), Nothing, Nothing, Fields("urls", ImgUrl))
            ' With three addresses where the second fails, two requests go out and the failed
            ' second result is returned. The first success is lost and the third address is never
            ' tried.
            If Not Result.Success Then Exit For
        Next
        ' When every request succeeds, only the last address's result comes back; earlier links
        ' are not kept.
        Return Result
    End Function

    ''' <summary>
    ''' vgy.me
    ''' </summary>
    Public Function VGYUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal UserKey As String = Nothing, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.VGYUpload
        ' UserKey goes as the userkey form field beside the file, and the host's filename names
        ' the result.
        Return Upload(Of JSON.JSON_VGY)("https://vgy.me/upload", Img, TheFileType, FileName, "file", Function(r) Got(r.Success, r.DirectImageUrl, r.filename), ReportCls, token, Fields("userkey", UserKey))
    End Function

    ''' <summary>
    ''' funkyimg.com
    ''' </summary>
    Public Function FunkyImgUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.FunkyImgUpload
        ' The form field is images, and the fileapi=1 query is part of the upload address.
        Return Upload(Of JSON.JSON_funkyimg)("https://funkyimg.com/upload/?fileapi=1", Img, TheFileType, FileName, "images", Function(r) Got(r.success, r.URL, r.filename), ReportCls, token)
    End Function

    ''' <summary>
    ''' imgsafe.org
    ''' </summary>
    Public Function ImgSafeUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.ImgSafeUpload
        ' The host's original_name names the result, and DirectImageUrl is the link.
        Return Upload(Of JSON.JSON_ImgSafe)("https://imgsafe.org/upload", Img, TheFileType, FileName, "file", Function(r) Got(r.Success, r.DirectImageUrl, r.original_name), ReportCls, token)
    End Function

    ''' <summary>
    ''' framapic.org (Lutim)
    ''' </summary>
    Public Function FramaPicUploadLocal(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.FramaPicUploadLocal
        ' format=json is sent as a form field with the file, and the name is read from msg when
        ' msg is present.
        Return Upload(Of JSON.JSON_FramaPic)("https://framapic.org/", Img, TheFileType, FileName, "file", Function(r) Got(r.success, r.Url, r.msg?.filename), ReportCls, token, Fields("format", "json"))
    End Function

    ''' <summary>
    ''' The address to fetch goes in the lutim-file-url field with format=json. No reporter or token
    ''' is passed, so this call cannot be cancelled.
    ''' </summary>
    Public Function FramaPicUploadRemote(ByVal Url As String) As Task(Of JSON.JSON_Image) Implements IImg.FramaPicUploadRemote
        Return Upload(Of JSON.JSON_FramaPic)("https://framapic.org/url", Nothing, Nothing, Nothing, Nothing, Function(r) Got(r.success, r.Url, r.msg?.filename), Nothing, Nothing, Fields("lutim-file-url", Url, "format", "json"))
    End Function

    ''' <summary>
    ''' api.imgbb.com
    ''' </summary>
    Public Function ImgBBUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, ByVal APIkey As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.ImgBBUpload
        ' APIkey is appended to the query unescaped, and the link and name come from data.image.
        Return Upload(Of JSON.JSON_imgbb)("https://api.imgbb.com/1/upload?key=" & APIkey, Img, TheFileType, FileName, "image", Function(r) Got(r.success, r.data?.image?.url, r.data?.image?.filename), ReportCls, token)
    End Function

    ''' <summary>
    ''' picijo.com
    ''' </summary>
    Public Function PicIjoUpload(ByVal Img As Object, ByVal TheImgType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.PicIjoUpload
        ' Field file; the first absolute address in the reply becomes the link.
        Return Upload(Of String)("https://picijo.com/upload", Img, TheImgType, FileName, "file", AddressOf Scraped, ReportCls, token)
    End Function

    ''' <summary>
    ''' pasteboard.co: the link is read only on success, since url rewrites it to the cdn address
    ''' </summary>
    Public Function PasteBoardUpload(ByVal Img As Object, ByVal TheImgType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.PasteBoardUpload
        ' r.url is read only when Success is True; otherwise Nothing is passed, and the result
        ' fails without the rewritten address.
        Return Upload(Of JSON.JSON_pasteboard)("https://pasteboard.co/upload", Img, TheImgType, FileName, "file", Function(r) Got(r.Success, If(r.Success, r.url, Nothing), r.fileName), ReportCls, token)
    End Function

    ''' <summary>
    ''' api.imgur.com: the image goes up under Name, with the Client-ID header
    ''' </summary>
    Public Function ImgurUpload(ByVal Img As Object, ByVal TheImgType As ImgClient.SentType, Optional ByVal ClientID As String = "YOUR_IMGUR_CLIENT_ID", Optional ByVal Album As String = Nothing, Optional ByVal Name As String = Nothing, Optional ByVal Title As String = Nothing, Optional ByVal Description As String = Nothing, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.ImgurUpload
        ' Name serves both as the file part's name, becoming image.png when Nothing, and as the
        ' name form field. Album, title and description go as fields. The Authorization header is
        ' Client-ID followed by ClientID.
        Return Upload(Of JSON.JSON_Imgur)("https://api.imgur.com/3/image", Img, TheImgType, Name, "image", Function(r) Got(r.success, r.data?.link, r.data?.name), ReportCls, token, Fields("album", Album, "name", Name, "title", Title, "description", Description), Fields("Authorization", "Client-ID " & ClientID))
    End Function

    ''' <summary>
    ''' The server name is the enum member with dots for underscores (freeimage_host: freeimage.host).
    ''' </summary>
    Public Function CheveretoUpload(ByVal Img As Object, ByVal TheImgType As ImgClient.SentType, ByVal FileName As String, ByVal Chevereto_Servers As ImgClient.CheveretoServersEnum, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.CheveretoUpload
        Return Upload(Of JSON.JSON_chevereto)($"https://{Chevereto_Servers.ToString.Replace("_", ".")}/api/1/upload", Img, TheImgType, FileName, "source", Function(r) Got(r.status_code = 200, r.image?.url), ReportCls, token, Fields("format", "json"))
    End Function

    ''' <summary>
    ''' The reply text is the Shuk; Nothing when the login fails.
    ''' </summary>
    Public Async Function TinyPicGetShuk(ByVal Username As String, ByVal Password As String) As Task(Of String) Implements IImg.TinyPicGetShuk
        ' Email and password go as form fields with no file. The Read function builds its own
        ' result instead of using Got, so Success is just whether the trimmed reply text is
        ' non-empty.
        Dim Result = Await Upload(Of String)("https://api.tinypic.com/userauth.php", Nothing, Nothing, Nothing, Nothing, Function(s) New JSON.JSON_Image With {.Success = s.Trim <> ""}, Nothing, Nothing, Fields("email", Username, "password", Password))
        ' The Shuk is the reply text itself, read back through Original and trimmed; an empty
        ' reply gives Nothing.
        Return If(Result.Success, CStr(Result.Original).Trim, Nothing)
    End Function

    ''' <summary>
    ''' This uses the same endpoint and uploadfile field as the anonymous upload, plus the shuk form
    ''' field from TinyPicGetShuk. mediakey names the result.
    ''' </summary>
    Public Function TinyPicUploadToAccount(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, ByVal Shuk As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.TinyPicUploadToAccount
        Return Upload(Of JSON.JSON_TinyPic_Image)("https://api.tinypic.com/api.php?action=upload", Img, TheFileType, FileName, "uploadfile", Function(r) Got(True, r.fullsize, r.mediakey), ReportCls, token, Fields("shuk", Shuk))
    End Function

    ''' <summary>
    ''' No shuk is sent, so success needs only a non-empty fullsize link.
    ''' </summary>
    Public Function TinyPicUploadAnonymous(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.TinyPicUploadAnonymous
        Return Upload(Of JSON.JSON_TinyPic_Image)("https://api.tinypic.com/api.php?action=upload", Img, TheFileType, FileName, "uploadfile", Function(r) Got(True, r.fullsize, r.mediakey), ReportCls, token)
    End Function

    ''' <summary>
    ''' geekpic.net
    ''' </summary>
    Public Function GeekPicUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.GeekPicUpload
        ' The image goes in the image field, and the host's id is used as the image name.
        Return Upload(Of JSON.JSON_GeekPic)("https://geekpic.net/client.php", Img, TheFileType, FileName, "image", Function(r) Got(r.success, r.link, r.id), ReportCls, token)
    End Function

    ''' <summary>
    ''' 5cm.ru: the link is built from server, name and extension
    ''' </summary>
    Public Function FiveCMUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.FiveCMUpload
        ' The address is plain http. DirectUrl is read only on success, and otherwise Nothing is
        ' passed.
        Return Upload(Of JSON.JSON_FiveCM)("http://5cm.ru/upload.php", Img, TheFileType, FileName, "file", Function(r) Got(r.success, If(r.success, r.DirectUrl, Nothing)), ReportCls, token)
    End Function

    ''' <summary>
    ''' picabox.ru
    ''' </summary>
    Public Function PicABoxUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.PicABoxUpload
        ' The link is the DirectUrl in texts of the first loaded picture; any missing level gives
        ' Nothing and so failure.
        Return Upload(Of JSON.JSON_PicABox)("https://picabox.ru/upload", Img, TheFileType, FileName, "file", Function(r) Got(r.success, r.loaded_pics?.FirstOrDefault()?.texts?.DirectUrl), ReportCls, token)
    End Function

    ''' <summary>
    ''' prntscr.com: the link comes in the data key
    ''' </summary>
    Public Function PrntScrUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.PrntScrUpload
        ' The Base64 member of the reply is taken as the link, and the field is image.
        Return Upload(Of JSON.JSON_PrntScr)("https://prntscr.com/upload.php", Img, TheFileType, FileName, "image", Function(r) Got(r.Success, r.Base64), ReportCls, token)
    End Function

    ''' <summary>
    ''' savephoto.ru
    ''' </summary>
    Public Function SavePhotoUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.SavePhotoUpload
        ' The link is DirectUrl, and the name falls back to the link's last part.
        Return Upload(Of JSON.JSON_SavePhoto)("https://savephoto.ru/upload", Img, TheFileType, FileName, "file", Function(r) Got(r.Success, r.DirectUrl), ReportCls, token)
    End Function

    ''' <summary>
    ''' put.re
    ''' </summary>
    Public Function PutreUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.PutreUpload
        ' The link and original name come from data, and a missing data fails the result.
        Return Upload(Of JSON.JSON_Putre)("https://api.put.re/upload", Img, TheFileType, FileName, "file", Function(r) Got(r.Success, r.data?.link, r.data?.originalName), ReportCls, token)
    End Function

    ''' <summary>
    ''' jupload.ru
    ''' </summary>
    Public Function JuploadUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.JuploadUpload
        ' Field file; the reply page is scraped for its first address.
        Return Upload(Of String)("https://jupload.ru/upload", Img, TheFileType, FileName, "file", AddressOf Scraped, ReportCls, token)
    End Function

    ''' <summary>
    ''' noelshack.com: no erreurs means success
    ''' </summary>
    Public Function NoelShackUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.NoelShackUpload
        ' Success is erreurs being Nothing or empty. The image goes in the fichier field, and nom
        ' names the result.
        Return Upload(Of JSON.JSON_NoelShack)("https://www.noelshack.com/api.php", Img, TheFileType, FileName, "fichier", Function(r) Got(String.IsNullOrEmpty(r.erreurs), r.url, r.nom), ReportCls, token)
    End Function

    ''' <summary>
    ''' The remote variant reads the reply the same way, but sends only the url form field, with no
    ''' reporter or token.
    ''' </summary>
    Public Function NoelShackUploadRemote(ByVal Url As String) As Task(Of JSON.JSON_Image) Implements IImg.NoelShackUploadRemote
        Return Upload(Of JSON.JSON_NoelShack)("https://www.noelshack.com/api-url.php", Nothing, Nothing, Nothing, Nothing, Function(r) Got(String.IsNullOrEmpty(r.erreurs), r.url, r.nom), Nothing, Nothing, Fields("url", Url))
    End Function

    ''' <summary>
    ''' casimages.com
    ''' </summary>
    Public Function CasImagesUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.CasImagesUpload
        ' The field is Filedata, and the reply page is scraped.
        Return Upload(Of String)("https://www.casimages.com/upload_ano_multi.php", Img, TheFileType, FileName, "Filedata", AddressOf Scraped, ReportCls, token)
    End Function

    ''' <summary>
    ''' zupimages.net
    ''' </summary>
    Public Function ZupImagesUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.ZupImagesUpload
        ' The field is files, and the reply page is scraped.
        Return Upload(Of String)("https://www.zupimages.net/up.php", Img, TheFileType, FileName, "files", AddressOf Scraped, ReportCls, token)
    End Function

    ''' <summary>
    ''' gameru.net
    ''' </summary>
    Public Function GameRuUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.GameRuUpload
        ' Field file; the first absolute address in the reply is the link.
        Return Upload(Of String)("https://i.gameru.net/upload", Img, TheFileType, FileName, "file", AddressOf Scraped, ReportCls, token)
    End Function

    ''' <summary>
    ''' upload.gyazo.com
    ''' </summary>
    Public Function GyazoUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.GyazoUpload
        ' The image goes in the imagedata field. No status is read, so a non-empty url alone is
        ' success, and image_id names the result.
        Return Upload(Of JSON.JSON_Gyazo)("https://upload.gyazo.com/api/upload", Img, TheFileType, FileName, "imagedata", Function(r) Got(True, r.url, r.image_id), ReportCls, token)
    End Function

    ''' <summary>
    ''' savepice.ru: the page is the site root plus redirect_path
    ''' </summary>
    Public Function SavePiceUploadRemote(ByVal Url As String) As Task(Of JSON.JSON_Image) Implements IImg.SavePiceUploadRemote
        ' Success is error being False. ImagePage becomes the link, which per the summary is a
        ' page address rather than the image file.
        Return Upload(Of JSON.JSON_SavePice)("https://savepice.ru/upload/url", Nothing, Nothing, Nothing, Nothing, Function(r) Got(Not r.error, r.ImagePage), Nothing, Nothing, Fields("url", Url))
    End Function

    ''' <summary>
    ''' resmim.net
    ''' </summary>
    Public Function ResmimUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.ResmimUpload
        ' Field file; the reply is scraped for its first address.
        Return Upload(Of String)("https://resmim.net/upload", Img, TheFileType, FileName, "file", AddressOf Scraped, ReportCls, token)
    End Function

    ''' <summary>
    ''' The address goes in the url form field. ReportCls is passed, so it gets the Verifying
    ''' message, but there is no cancellation token.
    ''' </summary>
    Public Function ResmimRemoteUpload(ByVal ImgURL As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.ResmimRemoteUpload
        Return Upload(Of String)("https://resmim.net/upload/url", Nothing, Nothing, Nothing, Nothing, AddressOf Scraped, ReportCls, Nothing, Fields("url", ImgURL))
    End Function

    ''' <summary>
    ''' Only the url form field is sent, and the reply page is scraped; the call cannot be
    ''' cancelled.
    ''' </summary>
    Public Function ImggmiRemoteUpload(ByVal ImgUrl As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.ImggmiRemoteUpload
        Return Upload(Of String)("https://imggmi.com/upload/url", Nothing, Nothing, Nothing, Nothing, AddressOf Scraped, ReportCls, Nothing, Fields("url", ImgUrl))
    End Function

    ''' <summary>
    ''' imggmi.com
    ''' </summary>
    Public Function ImggmiUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.ImggmiUpload
        ' Field file; the first absolute address in the reply becomes the link.
        Return Upload(Of String)("https://imggmi.com/upload", Img, TheFileType, FileName, "file", AddressOf Scraped, ReportCls, token)
    End Function

    ''' <summary>
    ''' indiansupport.com
    ''' </summary>
    Public Function IndianSupportUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.IndianSupportUpload
        ' Field file, scraped reply.
        Return Upload(Of String)("https://img.indiansupport.com/upload", Img, TheFileType, FileName, "file", AddressOf Scraped, ReportCls, token)
    End Function

    ''' <summary>
    ''' subefotos.com
    ''' </summary>
    Public Function SubefotosUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.SubefotosUpload
        ' Field file; Scraped reads the reply text.
        Return Upload(Of String)("https://subefotos.com/upload", Img, TheFileType, FileName, "file", AddressOf Scraped, ReportCls, token)
    End Function

    ''' <summary>
    ''' techpowerup.com
    ''' </summary>
    Public Function TechPowerUpUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.TechPowerUpUpload
        ' Field file; the first address in the reply is the link.
        Return Upload(Of String)("https://www.techpowerup.com/img/upload.php", Img, TheFileType, FileName, "file", AddressOf Scraped, ReportCls, token)
    End Function

    ''' <summary>
    ''' The address goes in the url field of remote.php, and the reply is scraped; no token is
    ''' passed.
    ''' </summary>
    Public Function TechPowerUpUploadRemote(ByVal ImgUrl As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.TechPowerUpUploadRemote
        Return Upload(Of String)("https://www.techpowerup.com/img/remote.php", Nothing, Nothing, Nothing, Nothing, AddressOf Scraped, ReportCls, Nothing, Fields("url", ImgUrl))
    End Function

    ''' <summary>
    ''' upload.vaa.red
    ''' </summary>
    Public Function UploadVaaRedUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.UploadVaaRedUpload
        ' Field file; the reply page is scraped.
        Return Upload(Of String)("https://upload.vaa.red/upload", Img, TheFileType, FileName, "file", AddressOf Scraped, ReportCls, token)
    End Function

    ''' <summary>
    ''' imgaa.com
    ''' </summary>
    Public Function ImgaaUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image) Implements IImg.ImgaaUpload
        ' No status is read: a non-empty imageurl alone means success, and filename names the
        ' result.
        Return Upload(Of JSON.JSON_Imgaa)("https://imgaa.com/upload.php", Img, TheFileType, FileName, "file", Function(r) Got(True, r.imageurl, r.filename), ReportCls, token)
    End Function

End Class
