' FileBin upload result, with the bin and filename identifying the stored file alongside its size,
' mime type and creation values.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Namespace JSON
Public Class JSON_FileBin
    Property Success As Boolean
    Property JSON As JToken
    Property filename As String
    Property bin As String
    Property bytes As Integer
    Property mime As String
    Property created As String
    ''' <summary>
    ''' Each entry pairs a relation name (rel) with its href.
    ''' </summary>
    Property links As List(Of JSON_FileBinLink)
    Property datetime As DateTime
End Class

Public Class JSON_FileBinLink
    Property rel As String
    Property href As String
End Class
End Namespace
