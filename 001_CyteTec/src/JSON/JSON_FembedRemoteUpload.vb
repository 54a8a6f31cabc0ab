Namespace JSON
    ''' <summary>
    ''' Class for Deserializing a Json String to a Object.
    ''' Name: JSON_FembedRemoteUpload
    ''' </summary>
    Public Class JSON_FembedRemoteUpload
        Public Property success As Boolean
        ''' <summary>
        ''' Filled from the data key; a null value is skipped, leaving JobIDs Nothing.
        ''' </summary>
        <Newtonsoft.Json.JsonProperty(NullValueHandling:=Newtonsoft.Json.NullValueHandling.Ignore, PropertyName:="data")>
        Public Property JobIDs As List(Of String)
    End Class
End Namespace
