' Holds a raw JToken and a base URL; reading url returns the stored base with "/text/" appended.
Imports Newtonsoft.Json.Linq
Namespace JSON
Public Class JSON_Dumpz
    Public Property JSON As JToken
    Private Property _url As String
    Public Property url As String
        Get
            ' An unset base yields just "/text/", because & treats Nothing as an empty string.
            Return _url & "/text/"
        End Get
        Set(value As String)
            _url = value
        End Set
    End Property
End Class
End Namespace
