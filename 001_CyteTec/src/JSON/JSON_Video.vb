Namespace JSON
    ''' <summary>
    ''' Class for Deserializing a Json String to a Object.
    ''' Name: JSON_Video
    ''' </summary>
    Public Class JSON_Video
        Public Property Success As Boolean
        Public Property StatusCode As Integer
        Public Property ErrorMassage As String
        ''' <summary>
        ''' Typed Object, so Json.NET stores a JSON object or array here as a JObject or JArray.
        ''' </summary>
        Public Property Original As Object
        Public Property VideoUrl As String
        Public Property VideoName As String
    End Class
End Namespace
