' Maps a remote upload reply; the "msg" and "id" keys fill _ErrorMessage and JobID, and a JSON
' null leaves either one Nothing.
Namespace JSON
Public Class JSON_RapidVideoRemoteUpload


    <Newtonsoft.Json.JsonProperty("msg", NullValueHandling:=Newtonsoft.Json.NullValueHandling.Ignore)>
    Public Property _ErrorMessage As String
    Public Property Success As Boolean

    <Newtonsoft.Json.JsonProperty("id", NullValueHandling:=Newtonsoft.Json.NullValueHandling.Ignore)>
    Public Property JobID As String
    Public Property status As String
End Class
End Namespace
