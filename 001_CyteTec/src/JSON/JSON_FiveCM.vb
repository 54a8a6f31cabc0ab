Imports Newtonsoft.Json.Linq
Namespace JSON
Public Class JSON_FiveCM
    Public Property success As Boolean
    Public Property JSON As JToken
    Public Property server As String
    Public Property name As String
    Public Property extension As String
    ''' <summary>
    ''' Null properties format as empty text rather than throwing.
    ''' </summary>
    Public ReadOnly Property DirectUrl As String
        Get
            ' Recomputed on each read, with server as the subdomain and name plus extension as the
            ' file under the i path; server "s1", name "pic", extension "png" gives host s1 and
            ' path i/pic.png.
            Return String.Format("http://{0}.5cm.ru/i/{1}.{2}", server, name, extension)
        End Get
    End Property
End Class
End Namespace
