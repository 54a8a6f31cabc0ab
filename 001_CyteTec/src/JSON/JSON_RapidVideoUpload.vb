Namespace JSON
    ''' <summary>
    ''' Class for Deserializing a Json String to a Object.
    ''' Name: JSON_RapidVideoUpload
    ''' </summary>
	Public Class JSON_RapidVideoUpload
		''' <summary>
		''' Nothing when the reply lacks files.
		''' </summary>
		Public Property files As List(Of JSON_RapidVideoUploadFile)
	End Class

	Public Class JSON_RapidVideoUploadFile
		Public Property name As String
		''' <summary>
		''' Integer, so a file over 2,147,483,647 bytes makes deserialization fail.
		''' </summary>
		Public Property size As Integer
		Public Property type As String
		Public Property url As String
		Public Property thumbnailUrl As String
	End Class
End Namespace
