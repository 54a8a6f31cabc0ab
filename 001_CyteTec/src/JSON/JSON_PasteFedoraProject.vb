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
    ''' Private, so Json.NET leaves it alone by default; the url key binds through the public
    ''' setter.
    ''' </summary>
    Private Property _url As String
    Public Property url As String
        Get
            ' Reading url and writing it back appends "/raw" a second time.
            Return _url & "/raw"
        End Get
        Set(value As String)
            _url = value
        End Set
    End Property
End Class
End Namespace
