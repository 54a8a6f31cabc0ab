' Mirrors the other generic envelope: JSON_VidCloudResponse(Of TResult) carries success, status,
' an optional "msg" text and a typed result, and each empty subclass fixes TResult for one step.
' Getting an upload url, uploading and starting a remote upload each have their own result class.
Namespace JSON
Public Class JSON_VidCloudGetUploadUrl
    Inherits JSON_VidCloudResponse(Of JSON_VidCloudGetUploadUrlResult)
End Class

Public Class JSON_VidCloudResponse(Of TResult)
    Public Property Success As Boolean
    Public Property status As Integer

    <Newtonsoft.Json.JsonProperty("msg", NullValueHandling:=Newtonsoft.Json.NullValueHandling.Ignore)>
    Public Property _ErrorMessage As String
    Public Property result As TResult
End Class

Public Class JSON_VidCloudGetUploadUrlResult
    ''' <summary>
    ''' The upload url sits one level deeper than in the other envelope, so callers read
    ''' result.data.url, not result.url.
    ''' </summary>
    Public Property data As JSON_VidCloudGetUploadUrlData
End Class
Public Class JSON_VidCloudGetUploadUrlData
    Public Property url As String
    Public Property valid_until As String
End Class

Public Class JSON_VidCloudUpload
    Inherits JSON_VidCloudResponse(Of JSON_VidCloudUploadResult)
End Class

Public Class JSON_VidCloudUploadResult

    Public Property name As String

    ''' <summary>
    ''' Spelled folder_id here but folderid in the remote-upload result, and each must match its own
    ''' reply key.
    ''' </summary>
    Public Property folder_id As String

    Public Property md5 As String

    Public Property size As String
    Public Property content_type As String
    Public Property link As String
    Public Property linkextid As String
End Class

Public Class JSON_VidCloudRemoteUpload
    Inherits JSON_VidCloudResponse(Of JSON_VidCloudRemoteUploadResult)
End Class

Public Class JSON_VidCloudRemoteUploadResult

    ''' <summary>
    ''' The reply's "id" key fills JobID, and a JSON null leaves it Nothing.
    ''' </summary>
    <Newtonsoft.Json.JsonProperty("id", NullValueHandling:=Newtonsoft.Json.NullValueHandling.Ignore)>
    Public Property JobID As String
    Public Property folderid As String

End Class
End Namespace
