Imports System.Threading
''' <summary>
''' File upload operations. Local uploads take the file as Object with a FileClient.FileSentType
''' describing it, plus FileName, and return JSON.JSON_File.
''' </summary>
Public Interface IFile

    ''' <summary>
    ''' Takes a URL with a FileClient.InputTypeEnum and an APIKey, and returns JSON.JSON_UrlChecker
    ''' rather than an upload result.
    ''' </summary>
    Function FileSharingChecker(ByVal InputUrl As String, ByVal InputType As FileClient.InputTypeEnum, ByVal APIKey As String) As Task(Of JSON.JSON_UrlChecker)
    ''' <summary>
    ''' ReportCls and token are optional and come last, so a call with only the file, its
    ''' FileSentType and a name compiles. In VB, Nothing for the CancellationToken structure is its
    ''' default value, the same as CancellationToken.None, which never signals cancellation.
    ''' </summary>
    Function UppItUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File)
    ''' <summary>
    ''' To pass a token without a progress reporter, either write Nothing in the ReportCls position
    ''' or use a named argument such as token:=cts.Token. Both optional parameters are of different
    ''' types, so they cannot be swapped positionally.
    ''' </summary>
    Function ZippyShareUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File)
    ''' <summary>
    ''' Because TheFile is typed Object, the compiler accepts any argument here. Keeping it
    ''' consistent with TheFileType is a rule the caller must follow, since the signature alone does
    ''' not enforce it.
    ''' </summary>
    Function GoFileIOUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File)
    ''' <summary>
    ''' APIKey is required and sits before the optional parameters. The first parameter is named Img
    ''' but is typed with FileSentType like the other uploads.
    ''' </summary>
    Function RGHostUpload(ByVal Img As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, ByVal APIKey As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File)
    ''' <summary>
    ''' This has the same parameter and return types as the upload above, so it can be held in one
    ''' delegate of type Func(Of Object, FileClient.FileSentType, String, IProgress(Of
    ''' ReportStatus), CancellationToken, Task(Of JSON.JSON_File)). Delegate calls drop the optional
    ''' defaults, though, so all five arguments must then be supplied.
    ''' </summary>
    Function SendFileUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File)
    ''' <summary>
    ''' This is the only remote method here with both ReportCls and token.
    ''' </summary>
    Function TwoGigaUploadRemote(ByVal RemoteUrl As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File)
    ''' <summary>
    ''' This is the local counterpart of TwoGigaUploadRemote. It takes file data rather than a URL
    ''' but returns the same JSON.JSON_File, so callers can handle both results with one code path.
    ''' </summary>
    Function TwoGigaUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File)
    ''' <summary>
    ''' Takes the account email and password as required parameters ahead of the optional ones.
    ''' </summary>
    Function HostrUpload(ByVal Img As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, ByVal YourEmail As String, ByVal YourPass As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File)
    ''' <summary>
    ''' The JSON.JSON_File result is only available once the returned Task completes, so callers
    ''' await it. Reading Task.Result instead blocks the calling thread until the upload finishes.
    ''' </summary>
    Function FileBinUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File)
    ''' <summary>
    ''' This has the same five-parameter shape as the other plain uploads. Swapping the target
    ''' service in calling code only means changing the member name.
    ''' </summary>
    Function FileDropperUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File)
    ''' <summary>
    ''' This is a separate member from AnonymousFilesUpload below despite the similar name. Calling
    ''' one through IFile never dispatches to the other.
    ''' </summary>
    Function AnonFilesUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File)
    ''' <summary>
    ''' With no API key or credentials in its signature, this member takes everything it needs from
    ''' the file, type, name and the two optional arguments.
    ''' </summary>
    Function FileIOUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File)
    ''' <summary>
    ''' This is distinct from AnonFilesUpload above. An implementing class must supply a body for
    ''' each of the two separately.
    ''' </summary>
    Function AnonymousFilesUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File)
    ''' <summary>
    ''' This shares the standard upload signature, so a helper written against the delegate shape
    ''' described above can call it unchanged.
    ''' </summary>
    Function UploadEEUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File)
    ''' <summary>
    ''' APIKey is required, as with RGHost.
    ''' </summary>
    Function SendSpaceUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, ByVal APIKey As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File)
    ''' <summary>
    ''' A cancelled token only affects the call if the implementation observes it. Passing the
    ''' default token leaves the call uncancellable from the caller's side.
    ''' </summary>
    Function FileConvoyUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File)
    ''' <summary>
    ''' ReportCls is typed as the IProgress(Of ReportStatus) interface, so callers may pass a
    ''' Progress(Of ReportStatus) or any other implementation of it.
    ''' </summary>
    Function FileMailUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File)
    ''' <summary>
    ''' Gets the token that WeTransferUpload takes as UToken, so it must run first. UserRandomID is
    ''' optional, and the upload also needs an APIKey.
    ''' </summary>
    Function WeTransferToken(ByVal APIKey As String, Optional ByVal UserRandomID As String = Nothing) As Task(Of JSON.JSON_WeTransferGetToken)
    ''' <summary>
    ''' The parameter names differ here (FileToUpload, UploadType), but the types and order match
    ''' the other uploads, so positional calls line up.
    ''' </summary>
    Function WeTransferUpload(ByVal FileToUpload As Object, ByVal UploadType As FileClient.FileSentType, ByVal FileName As String, ByVal APIKey As String, ByVal UToken As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File)
    ''' <summary>
    ''' The first parameter is named FileToUpload while the second keeps TheFileType. A
    ''' named-argument call must therefore use FileToUpload:= here rather than TheFile:=.
    ''' </summary>
    Function SwissTransferUpload(ByVal FileToUpload As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File)
    ''' <summary>
    ''' This is the same shape as the other plain uploads: the file as Object, its FileSentType, a
    ''' file name, then the optional progress reporter and token.
    ''' </summary>
    Function OneFichierUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File)
    ''' <summary>
    ''' Both the first two parameter names differ from most uploads (FileToUpload, UploadType).
    ''' Calls that use named arguments written for TheFile or TheFileType will not compile against
    ''' this member.
    ''' </summary>
    Function DataFileHostUpload(ByVal FileToUpload As Object, ByVal UploadType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File)
    ''' <summary>
    ''' Twenty-five members of IFile, this one included, share exactly this parameter list and
    ''' return type.
    ''' </summary>
    Function SendItUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File)
    Function RacatyUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File)
    ''' <summary>
    ''' The file name is passed separately from TheFile, so the name sent can differ from any name
    ''' the file object itself carries.
    ''' </summary>
    Function FileCargoUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File)
    Function UptoboxUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File)
    ''' <summary>
    ''' As with every upload returning JSON.JSON_File, callers read the outcome from that object
    ''' rather than from a service-specific type.
    ''' </summary>
    Function SolidFilesUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File)
    Function FileTransferUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File)
    ''' <summary>
    ''' This takes no extra authentication parameters, unlike RGHostUpload, HostrUpload,
    ''' SendSpaceUpload and WeTransferUpload.
    ''' </summary>
    Function YourFileLinkUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File)
    Function EasyUploadUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File)
    ''' <summary>
    ''' Any class implementing IFile must provide all of its members. Because VB matches optional
    ''' parameters when binding Implements, each implementation must also declare ReportCls and
    ''' token as Optional with default Nothing.
    ''' </summary>
    Function WikiSendUpload(ByVal TheFile As Object, ByVal TheFileType As FileClient.FileSentType, ByVal FileName As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_File)

End Interface
