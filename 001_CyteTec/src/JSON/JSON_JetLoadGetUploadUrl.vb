Namespace JSON
    ''' <summary>
    ''' Class for Deserializing a Json String to a Object.
    ''' Name: JSON_JetLoadGetUploadUrl
    ''' </summary>
	Public Class JSON_JetLoadGetUploadUrl
		'Error
		<Newtonsoft.Json.JsonProperty(NullValueHandling:=Newtonsoft.Json.NullValueHandling.Ignore, PropertyName:="msg")>
		Public Property _ErrorMessage As String
		'URL'
		Public Property Success As Boolean
		Public Property hostname As String
		Public Property path As String
		Public Property upload_id As JSON_JetLoadUpload_Id
		Public Property status As Integer
		Public ReadOnly Property UploadUrl As String
			Get
				Return hostname + path
			End Get
		End Property
	End Class

	Public Class JSON_JetLoadUpload_Id
		Public Property user_id As String
	End Class
End Namespace
