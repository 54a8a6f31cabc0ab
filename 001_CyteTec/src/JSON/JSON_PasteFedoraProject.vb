Imports Newtonsoft.Json.Linq
Namespace JSON
Public Class JSON_PasteFedoraProject
    Public Property JSON As JToken
    Public Property attachments As List(Of Object)
    Public Property contents As String
    Public Property expiry_time As Integer
    Public Property is_active As Boolean
    Public Property is_password_protected As Boolean
    Public Property language As String
    Public Property paste_id_repr As String
    Public Property post_time As Integer
    Public Property title As String
    Public Property views As Integer
    ''' <summary>
    ''' The url key binds here, and is written from here, so a round trip keeps it as the reply
    ''' gave it; url adds "/raw" when there is one.
    ''' </summary>
    <Newtonsoft.Json.JsonProperty("url")>
    Private Property _url As String
    <Newtonsoft.Json.JsonIgnore>
    Public Property url As String
        Get
            Return If(_url Is Nothing, Nothing, _url & "/raw")
        End Get
        Set(value As String)
            _url = value
        End Set
    End Property
End Class
End Namespace
