' Describes a hosted file's metadata as deserialized by Newtonsoft.Json, plus a nested object of
' resized-image links. DirectImageUrl builds a file address from id and name.
Imports Newtonsoft.Json

Namespace JSON
Public Class JSON_Hostr

    Public Property JSON As Newtonsoft.Json.Linq.JToken
    Public Property added As DateTime
    Public Property readableAdded As String
    Public Property downloads As String
    Public Property href As String
    Public Property id As String
    Public Property name As String
    ''' <summary>
    ''' Integer caps at about 2 GB; a larger JSON number fails deserialization.
    ''' </summary>
    Public Property size As Integer
    Public Property readableSize As String
    Public Property type As String
    Public Property trashed As Boolean
    Public Property status As String
    Public Property height As Integer
    Public Property width As Integer
    Public Property direct As JSON_HostrDirect

#Region "Public ReadOnly Properties"
    Public ReadOnly Property DirectImageUrl As String
        Get
            ' id and name are inserted unescaped, so a name like "a b.png" keeps its space in the
            ' URL.
            Return String.Format("https://hostr.co/file/{0}/{1}", Me.id, Me.name)
        End Get
    End Property

#End Region


End Class


Public Class JSON_HostrDirect
    ''' <summary>
    ''' These JSON keys begin with a digit, which VB identifiers cannot, hence the explicit mapping.
    ''' </summary>
    <JsonProperty("150x", NullValueHandling:=NullValueHandling.Ignore)>
    Public Property Size150 As String

    <JsonProperty("970x", NullValueHandling:=NullValueHandling.Ignore)>
    Public Property Size970 As String
End Class
End Namespace
