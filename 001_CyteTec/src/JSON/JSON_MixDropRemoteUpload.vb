' Describes a MixDrop remote-upload reply: the generic response wrapper supplies Success, and its
' result carries the job id, any error message and a file reference that VideoUrl turns into a
' link.
Namespace JSON
    ''' <summary>
    ''' Class for Deserializing a Json String to a Object.
    ''' Name: JSON_MixDropRemoteUpload
    ''' </summary>
    Public Class JSON_MixDropRemoteUpload
        Inherits JSON_MixDropResponse(Of JSON_MixDropRemoteUploadResult)
    End Class

    Public Class JSON_MixDropRemoteUploadResult
        <Newtonsoft.Json.JsonProperty(NullValueHandling:=Newtonsoft.Json.NullValueHandling.Ignore, PropertyName:="msg")>
        Public Property _ErrorMessage As String
        <Newtonsoft.Json.JsonProperty(NullValueHandling:=Newtonsoft.Json.NullValueHandling.Ignore, PropertyName:="id")>
        Public Property JobID As String
        Public Property fileref As String
        Public ReadOnly Property VideoUrl As String
            Get
                If fileref IsNot Nothing Then
                    Return $"https://mixdrop.co/f/{fileref}"
                End If
                Return Nothing
            End Get
        End Property
    End Class
End Namespace
