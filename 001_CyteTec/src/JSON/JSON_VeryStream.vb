' Models a host's replies as one generic envelope, JSON_VeryStreamResponse(Of TResult), which
' holds a success flag, a status code, a message and a typed result. Each concrete class only
' fixes TResult for one step: getting an upload url, uploading a file, or starting a remote
' upload. These subclasses add no members, so callers can deserialize into a non-generic class
' name.
Namespace JSON
Public Class JSON_VeryStreamGetUploadUrl
    Inherits JSON_VeryStreamResponse(Of JSON_VeryStreamGetUploadUrlResult)
End Class
Public Class JSON_VeryStreamResponse(Of TResult)
    Public Property Success As Boolean
    Public Property status As Integer

    <Newtonsoft.Json.JsonProperty("msg", NullValueHandling:=Newtonsoft.Json.NullValueHandling.Ignore)>
    Public Property _ErrorMessage As String
    Public Property result As TResult
End Class

Public Class JSON_VeryStreamGetUploadUrlResult
    Public Property url As String
    Public Property valid_until As String
End Class

Public Class JSON_VeryStreamUpload
    Inherits JSON_VeryStreamResponse(Of JSON_VeryStreamUploadResult)
End Class

Public Class JSON_VeryStreamUploadResult
    Public Property name As String
    Public Property size As String
    Public Property sha1 As String
    Public Property content_type As String
    Public Property id As String
    Public Property url As String

End Class

Public Class JSON_VeryStreamRemoteUpload
    Inherits JSON_VeryStreamResponse(Of JSON_VeryStreamRemoteUploadResult)
End Class

Public Class JSON_VeryStreamRemoteUploadResult
    ''' <summary>
    ''' The reply's "id" key fills JobID; a null id leaves it Nothing.
    ''' </summary>
    <Newtonsoft.Json.JsonProperty("id", NullValueHandling:=Newtonsoft.Json.NullValueHandling.Ignore)>
    Public Property JobID As String
    Public Property folderid As String
End Class
End Namespace
