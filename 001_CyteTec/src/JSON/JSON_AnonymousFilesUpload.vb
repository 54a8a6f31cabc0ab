' Flat upload result holding a success flag and the stored file's id, name, size and url.
Imports Newtonsoft.Json.Linq

Namespace JSON
Public Class JSON_AnonymousFilesUpload
    Property JSON As JToken
    Property Success As Boolean
    Property id As String
    Property name As String
    Property size As Integer
    Property url As String
End Class
End Namespace
