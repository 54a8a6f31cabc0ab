Namespace JSON
Public Class JSON_pasteboard
    Public Property Success As Boolean
    Public Property JSON As Newtonsoft.Json.Linq.JToken
    Private Property _url As String
    Public Property url As String
        Set(value As String)
            _url = value
        End Set
        Get
            url = _url.Replace("https://pasteboard.co/", "https://cdn.pbrd.co/images/")
        End Get
    End Property
    Public Property fileName As String

End Class
End Namespace
