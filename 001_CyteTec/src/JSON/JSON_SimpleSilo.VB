Imports Newtonsoft.Json

Namespace JSON
Public Class JSON_SimpleSilo
    Public Property Success As Boolean
    Public Property JSON As Newtonsoft.Json.Linq.JToken
    <JsonProperty("data", NullValueHandling:=NullValueHandling.Ignore)>
    Public Property Result As JSON_SimpleSilo_Data
End Class

Public Class JSON_SimpleSilo_Data
    Public Property type As String
    Public Property id As String
    Public Property URL As String

End Class
End Namespace
