Namespace JSON
    ''' <summary>
    ''' Class for Deserializing a Json String to a Object.
    ''' Name: JSON_FembedGetUploadUrl
    ''' </summary>
	Public Class JSON_FembedGetUploadUrl
		Public Property success As Boolean
		Public Property data As JSON_FembedGetUploadUrl_Data
	End Class

	Public Class JSON_FembedGetUploadUrl_Data
		Public Property url As String
		Public Property token As String
		Public ReadOnly Property Base64Token As String
			Get
				' Throws when token is Nothing; token "ab" gives "YWI=". Recomputed on every read.
				Return Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(token))
			End Get
		End Property
	End Class
End Namespace
