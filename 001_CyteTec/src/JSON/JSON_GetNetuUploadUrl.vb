' Holds the JSON reply shapes for a video host's upload steps: fetching upload-server details, the
' upload itself, processing and remote upload. Each class is plain properties whose names match
' the reply keys, so a deserializer fills them by name. Unknown keys are dropped and missing ones
' stay Nothing.
Namespace JSON
Public Class JSON_GetNetuUploadUrl
    ''' <summary>
    ''' The brackets escape the VB keyword Error, so the property can still map to the JSON key
    ''' "error".
    ''' </summary>
    Public Property [error] As String
    Public Property upload_server As String
    Public Property hash As String
    ''' <summary>
    ''' Typed as Integer, so the reply must hold a number that fits in 32 bits or deserialization
    ''' fails.
    ''' </summary>
    Public Property time_hash As Integer
    Public Property userid As String
    Public Property key_hash As String

End Class

Public Class JSON_NetuUploadProcess
    Public Property success As String
    Public Property file_name As String
End Class

Public Class JSON_NetuUpload
    Public Property [error] As String
    Public Property vid As String
    Public Property videokey As String
    Public Property video_link As String
    Public Property embed_code As String
    Public Property embed_code_non_secured As String
    Public Property embed_code_shorten As String
End Class

Public Class JSON_NetuRemoteUpload
    Public Property [error] As String
    ''' <summary>
    ''' Here vid is a nested object with id and embed_key, while JSON_NetuUpload types vid as a
    ''' plain string.
    ''' </summary>
    Public Property vid As JSON_NetuRemoteUploadVid
    Public Property video_link As String
    Public Property embed_code As String
    Public Property embed_code_non_secured As String
    Public Property embed_code_shorten As String
End Class

Public Class JSON_NetuRemoteUploadVid
    Public Property id As String
    Public Property embed_key As String
End Class

End Namespace
