' Models a file host's upload response for Newtonsoft.Json deserialization. The nested data object
' carries the file id and filename, which DirectUrl joins into a download address, while message
' is read into _ErrorMessage.
Imports Newtonsoft.Json

Namespace JSON
Public Class JSON_DocDroid

    Public Property Success As Boolean

    ''' <summary>
    ''' The JSON key "message" maps here; a null value is skipped, so the property stays Nothing.
    ''' </summary>
    <JsonProperty("message", NullValueHandling:=NullValueHandling.Ignore)>
    Public Property _ErrorMessage As String
    Public Property JSON As Newtonsoft.Json.Linq.JToken

    Public Property data As JSON_DocDroid_Data

#Region "Public ReadOnly Properties"
    ''' <summary>
    ''' Reads data without a null check, so it throws NullReferenceException whenever data is
    ''' Nothing.
    ''' </summary>
    Public ReadOnly Property DirectUrl As String
        Get
            Return String.Format("https://www.docdroid.net/file/download/{0}/{1}", Me.data.id, Me.data.filename)
        End Get
    End Property

#End Region


End Class

Public Class JSON_DocDroid_Data
    Public Property id As String
    Public Property filename As String
    Public Property links As List(Of JSON_DocDroid_Link)
End Class

Public Class JSON_DocDroid_User
    Public Property id As Integer
End Class

Public Class JSON_DocDroid_Link
    Public Property rel As String
    Public Property uri As String
    Public Property type As String
End Class

End Namespace
