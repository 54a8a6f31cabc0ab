' Declares the image-upload contract, with one method per image host, and every upload method
' yields a Task of JSON.JSON_Image. Local upload methods share one shape: the image as Object, an
' ImgClient.SentType saying how that object should be read, a file name, then an optional
' IProgress(Of ReportStatus) and an optional CancellationToken. Methods named Remote take a URL
' string instead, or a list of them for SafeFieryMeUploadRemote, and none of them accepts a token;
' some also take no progress reporter. A few hosts add credentials, such as an API key, a user
' key, a client ID or an account string.
Imports System.Threading
Imports Newtonsoft.Json
Imports CyteTec.StrExt
Imports System.Net.Http.Handlers
Imports System.Net.Http
Imports System.Runtime
Imports System.Net.Http.Formatting
Imports System.Web


''' <summary>
''' Callers await the returned task, and because all upload methods return the same JSON.JSON_Image
''' type, results can be handled the same way whichever host was used.
''' </summary>
Public Interface IImg

    ''' <summary>
    ''' ReportCls and token default to Nothing; for the CancellationToken structure, Nothing gives
    ''' its default value, which is never cancelled, so leaving it out means this argument cannot
    ''' cancel the upload.
    ''' </summary>
    Function PostImagesUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image)
    ''' <summary>
    ''' Takes only an image URL and an optional reporter, with no file name, SentType or token, so
    ''' the caller cannot cancel this call through an argument.
    ''' </summary>
    Function PostImagesUploadRemote(ByVal ImgUrl As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing) As Task(Of JSON.JSON_Image)
    Function IfotkiUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image)
    Function PicImageUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image)
    Function PicPlusUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image)
    Function ImageBanUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image)
    Function SafeFieryMeUploadLocal(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image)
    ''' <summary>
    ''' Accepts a list of URLs but still returns a single JSON_Image task, and takes neither a
    ''' progress reporter nor a token.
    ''' </summary>
    Function SafeFieryMeUploadRemote(ByVal Url As List(Of String)) As Task(Of JSON.JSON_Image)
    ''' <summary>
    ''' UserKey is optional and comes before ReportCls, so a caller passing a reporter by position
    ''' must first supply or skip UserKey; named arguments avoid that shift.
    ''' </summary>
    Function VGYUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal UserKey As String = Nothing, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image)
    Function FunkyImgUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image)
    Function ImgSafeUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image)
    Function FramaPicUploadLocal(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image)
    ''' <summary>
    ''' Remote form that takes one URL string, with no reporter or token.
    ''' </summary>
    Function FramaPicUploadRemote(ByVal Url As String) As Task(Of JSON.JSON_Image)
    ''' <summary>
    ''' APIkey is required here, unlike the optional keys elsewhere in this interface, and it sits
    ''' before the optional arguments.
    ''' </summary>
    Function ImgBBUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, ByVal APIkey As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image)
    ''' <summary>
    ''' The type argument is named TheImgType here and in the next three declarations, but it has
    ''' the same ImgClient.SentType type as TheFileType elsewhere.
    ''' </summary>
    Function PicIjoUpload(ByVal Img As Object, ByVal TheImgType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image)
    Function PasteBoardUpload(ByVal Img As Object, ByVal TheImgType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image)
    ''' <summary>
    ''' Has no FileName parameter; ClientID defaults to the literal shown when omitted, and Album,
    ''' Name, Title and Description default to Nothing. With this many optional parameters, named
    ''' arguments keep ReportCls and token in the right slots.
    ''' </summary>
    Function ImgurUpload(ByVal Img As Object, ByVal TheImgType As ImgClient.SentType, Optional ByVal ClientID As String = "YOUR_IMGUR_CLIENT_ID", Optional ByVal Album As String = Nothing, Optional ByVal Name As String = Nothing, Optional ByVal Title As String = Nothing, Optional ByVal Description As String = Nothing, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image)
    ''' <summary>
    ''' Chevereto_Servers is a required ImgClient.CheveretoServersEnum value that chooses which
    ''' server in that enum receives the image.
    ''' </summary>
    Function CheveretoUpload(ByVal Img As Object, ByVal TheImgType As ImgClient.SentType, ByVal FileName As String, ByVal Chevereto_Servers As ImgClient.CheveretoServersEnum, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image)
    ''' <summary>
    ''' The only member that returns Task(Of String) rather than a JSON_Image; it takes a user name
    ''' and a password and no reporter or token.
    ''' </summary>
    Function TinyPicGetShuk(ByVal Username As String, ByVal Password As String) As Task(Of String)
    ''' <summary>
    ''' Needs a Shuk string in addition to the usual upload arguments; TinyPicGetShuk is the only
    ''' member here that turns account credentials into a String.
    ''' </summary>
    Function TinyPicUploadToAccount(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, ByVal Shuk As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image)
    ''' <summary>
    ''' Takes the same arguments as the account upload, minus Shuk.
    ''' </summary>
    Function TinyPicUploadAnonymous(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image)
    Function GeekPicUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image)
    Function FiveCMUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image)
    Function PicABoxUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image)
    Function PrntScrUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image)
    Function SavePhotoUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image)
    Function PutreUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image)
    Function JuploadUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image)
    Function NoelShackUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image)
    ''' <summary>
    ''' URL-only counterpart of NoelShackUpload, without a reporter or token.
    ''' </summary>
    Function NoelShackUploadRemote(ByVal Url As String) As Task(Of JSON.JSON_Image)
    ''' <summary>
    ''' FileName has no explicit ByVal here and in the next few declarations; VB passes parameters
    ''' ByVal by default, so it is passed the same way as in the others.
    ''' </summary>
    Function CasImagesUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image)
    Function ZupImagesUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image)
    Function GameRuUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image)
    Function GyazoUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image)
    ''' <summary>
    ''' Takes only a URL, with no reporter or token.
    ''' </summary>
    Function SavePiceUploadRemote(ByVal Url As String) As Task(Of JSON.JSON_Image)
    Function ResmimUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image)
    ''' <summary>
    ''' Remote variant of ResmimUpload; it accepts a reporter but no token.
    ''' </summary>
    Function ResmimRemoteUpload(ByVal ImgURL As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing) As Task(Of JSON.JSON_Image)
    ''' <summary>
    ''' Declared before its local counterpart ImggmiUpload; the order of interface members has no
    ''' effect on implementation or call order.
    ''' </summary>
    Function ImggmiRemoteUpload(ByVal ImgUrl As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing) As Task(Of JSON.JSON_Image)
    Function ImggmiUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image)

    Function IndianSupportUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image)
    Function SubefotosUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image)
    Function TechPowerUpUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image)
    ''' <summary>
    ''' Remote variant of TechPowerUpUpload, with an optional reporter and no token.
    ''' </summary>
    Function TechPowerUpUploadRemote(ByVal ImgUrl As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing) As Task(Of JSON.JSON_Image)
    Function UploadVaaRedUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image)
    ''' <summary>
    ''' Follows the common local-upload shape, with the optional reporter and token last.
    ''' </summary>
    Function ImgaaUpload(ByVal Img As Object, ByVal TheFileType As ImgClient.SentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_Image)

End Interface
