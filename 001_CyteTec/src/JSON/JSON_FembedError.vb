Namespace JSON
    ''' <summary>
    ''' Class for Deserializing a Json String to a Object.
    ''' Name: JSON_FembedError
    ''' </summary>
	Public Class JSON_FembedError
		'Error
		<Newtonsoft.Json.JsonProperty(NullValueHandling:=Newtonsoft.Json.NullValueHandling.Ignore, PropertyName:="data")>
		Public Property _ErrorMessage As String
		''' <summary>
		''' Ignore makes a null code leave 0 instead of failing to convert into Integer.
		''' </summary>
		<Newtonsoft.Json.JsonProperty(NullValueHandling:=Newtonsoft.Json.NullValueHandling.Ignore, PropertyName:="code")>
		Public Property _ErrorCode As Integer
		Public Property success As Boolean
	End Class
End Namespace
