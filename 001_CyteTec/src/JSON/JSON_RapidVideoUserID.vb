' Describes a user-info reply: the generic wrapper's result is fixed to a record of user id,
' email, registration date and premium flag, while the wrapper holds success, status and the msg
' text.
Namespace JSON
    ''' <summary>
    ''' Class for Deserializing a Json String to a Object.
    ''' Name: JSON_RapidVideoUserID
    ''' </summary>
	Public Class JSON_RapidVideoUserID
		Inherits JSON_RapidVideoUserIDResponse(Of JSON_RapidVideoUserIDResult)
	End Class

	Public Class JSON_RapidVideoUserIDResponse(Of TResult)
		Public Property Success As Boolean
		Public Property status As Integer
		<Newtonsoft.Json.JsonProperty(NullValueHandling:=Newtonsoft.Json.NullValueHandling.Ignore, PropertyName:="msg")>
		Public Property _ErrorMessage As String
		Public Property result As TResult
	End Class

	Public Class JSON_RapidVideoUserIDResult
		Public Property user_id As String
		Public Property user_email As String
		Public Property user_regdate As String
		''' <summary>
		''' Kept as text and not converted to Boolean.
		''' </summary>
		Public Property premium_active As String
	End Class
End Namespace
