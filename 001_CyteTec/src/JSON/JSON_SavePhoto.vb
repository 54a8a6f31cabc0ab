' A plain holder for a direct URL and a success flag.
Namespace JSON
Public Class JSON_SavePhoto
    Public Property DirectUrl As String
    Public Property Success As Boolean
End Class
End Namespace
