' Maps a reply holding url and id; the "message" key fills ErrorMassage, typed Object so any JSON
' shape fits.
Namespace JSON
Public Class JSON_OneFichierUploadUrl
    Public Property url As String
    Public Property id As String

    <Newtonsoft.Json.JsonProperty("message", NullValueHandling:=Newtonsoft.Json.NullValueHandling.Ignore)>
    Public Property ErrorMassage As Object
End Class
End Namespace
