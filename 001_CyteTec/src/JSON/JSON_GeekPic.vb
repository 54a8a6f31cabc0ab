' Properties bind by name to a JSON object's keys, and the nested thumbs object maps to its own
' class with small and medium strings.
Imports Newtonsoft.Json.Linq
Namespace JSON
Public Class JSON_GeekPic
    Public Property JSON As JToken
    Public Property msg As String
    Public Property success As Boolean
    Public Property status As Integer
    Public Property id As String
    Public Property deletehash As String
    Public Property link As String
    Public Property preview As String
    Public Property thumbs As JSON_GeekPic_Thumbs
End Class
Public Class JSON_GeekPic_Thumbs
    Public Property small As String
    Public Property medium As String
End Class
End Namespace
