' Describes a MixDrop file-upload reply: the generic wrapper supplies Success, and its result maps
' the JSON key fileref to FileID, from which VideoUrl builds the file's link.
Namespace JSON
    ''' <summary>
    ''' Class for Deserializing a Json String to a Object.
    ''' Name: JSON_MixDropUpload
    ''' </summary>
    Public Class JSON_MixDropUpload
        Inherits JSON_MixDropResponse(Of JSON_UploadResult)
    End Class

	Public Class JSON_UploadResult
		<Newtonsoft.Json.JsonProperty(NullValueHandling:=Newtonsoft.Json.NullValueHandling.Ignore, PropertyName:="fileref")>
		Public Property FileID As String
		<Newtonsoft.Json.JsonProperty(NullValueHandling:=Newtonsoft.Json.NullValueHandling.Ignore, PropertyName:="msg")>
		Public Property _ErrorMessage As String
		Public ReadOnly Property VideoUrl As String
			Get
				' A missing FileID yields Nothing, not a link with an empty id.
				If FileID IsNot Nothing Then
					Return $"https://mixdrop.co/f/{FileID}"
				End If
				Return Nothing
			End Get
		End Property
	End Class
End Namespace
