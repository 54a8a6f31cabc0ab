' Holds a status reply carrying a string bit and a success flag.
Namespace JSON
Public Class JSON_CheckImageStatus
    Public Property bit As String
    Public Property success As Boolean
End Class
End Namespace
