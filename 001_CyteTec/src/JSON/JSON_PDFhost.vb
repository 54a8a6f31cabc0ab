' Properties bind by name to a JSON object's keys, and the raw token can be kept in JSON.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Namespace JSON
Public Class JSON_PDFhost
    Public Property Success As Boolean
    Public Property JSON As JToken
    Public Property DirectUrl As String
    ''' <summary>
    ''' The key "public" is a VB keyword, so it binds to IsPublic; a null value is skipped, leaving
    ''' False.
    ''' </summary>
    <JsonProperty("public", NullValueHandling:=NullValueHandling.Ignore)>
    Public Property IsPublic As Boolean
    Public Property title As String
    Public Property file_path As String
    Public Property view_link As String
    Public Property edit_link As String
    Public Property uploader_ip As String
End Class
End Namespace
