' Plain result holder with a name, URL and success flag.
Namespace JSON
Public Class JSON_ZippyShare
    Public Property Name As String
    Public Property Url As String
    Public Property Success As Boolean
End Class
End Namespace
