' File.io upload result with a success flag, the file's key and link, and its expiry.
Imports Newtonsoft.Json.Linq

Namespace JSON
Public Class JSON_FileIO
    Property JSON As JToken
    Property success As Boolean
    Property key As String
    Property link As String
    Property expiry As String
End Class
End Namespace
