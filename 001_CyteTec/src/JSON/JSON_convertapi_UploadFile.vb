' Upload result from convertapi: stored file id, name, extension and raw JSON.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Namespace JSON
Public Class JSON_convertapi_UploadFile

    Public Property JSON As JToken

    Public Property FileId As String
    Public Property FileName As String
    Public Property FileExt As String


End Class

End Namespace
