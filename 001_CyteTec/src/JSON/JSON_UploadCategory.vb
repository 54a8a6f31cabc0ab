' Data shapes for an upload-URL response: a success flag, status code, optional message and a
' nested data object with the upload link, server id and maximum upload size.
Namespace JSON
Public Class JSON_GetUploadUrl
    Public Property JSON As Newtonsoft.Json.Linq.JToken
    Public Property Success As Boolean
    ''' <summary>
    ''' The JSON key "message" maps to _ErrorMessage, and a null message is ignored rather than
    ''' assigned.
    ''' </summary>
    <Newtonsoft.Json.JsonPropertyAttribute("message", NullValueHandling:=Newtonsoft.Json.NullValueHandling.Ignore)>
    Public Property _ErrorMessage As String
    Public Property statusCode As Integer

    Public Property data As JSON_UptoboxGetUploadUrlData
End Class

Public Class JSON_UptoboxGetUploadUrlData
    Public Property uploadLink As String
    Public Property serverId As String
    Public Property maxUpload As String
End Class
End Namespace
