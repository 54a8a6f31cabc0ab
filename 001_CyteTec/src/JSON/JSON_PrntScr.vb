' Binds status and the data key, which is stored as Base64; Success is true only when status is
' exactly "success".
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Namespace JSON
Public Class JSON_PrntScr
    Public Property JSON As JToken
    Public Property status As String
    <JsonProperty("data", NullValueHandling:=NullValueHandling.Ignore)>
    Public Property Base64 As String
    Public ReadOnly Property Success As Boolean
        Get
            Return status = "success"
        End Get
    End Property
End Class
End Namespace
