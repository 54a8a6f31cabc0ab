Imports Newtonsoft.Json.Linq
Namespace JSON
Public Class JSON_HasteBin
    Public Property JSON As JToken
    Public Property key As String
    Public ReadOnly Property URL As String
        Get
            ' Recomputed from key on every read; key "abc" yields the raw path ending in abc.
            Return String.Format("https://hastebin.com/raw/{0}", key)
        End Get
    End Property
End Class
End Namespace
