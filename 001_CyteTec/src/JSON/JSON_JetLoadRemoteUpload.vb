Namespace JSON
    ''' <summary>
    ''' Class for Deserializing a Json String to a Object.
    ''' Name: JSON_JetLoadRemoteUpload
    ''' </summary>
    Public Class JSON_JetLoadRemoteUpload
        'Error
        <Newtonsoft.Json.JsonProperty(NullValueHandling:=Newtonsoft.Json.NullValueHandling.Ignore, PropertyName:="msg")>
        Public Property _ErrorMessage As String
        'URL'
        Public Property Success As Boolean
        ''' <summary>
        ''' Taken from the id key; a null id is skipped.
        ''' </summary>
        <Newtonsoft.Json.JsonProperty(NullValueHandling:=Newtonsoft.Json.NullValueHandling.Ignore, PropertyName:="id")>
        Public Property JobID As String
        ''' <summary>
        ''' A null status fails deserialization, as Integer cannot hold it.
        ''' </summary>
        Public Property status As Integer
    End Class
End Namespace
