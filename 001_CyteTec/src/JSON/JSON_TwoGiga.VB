Namespace JSON
Public Class JSON_TwoGiga
    Public Property url As String
    Public Property DirectUrl As String
    Public Property Success As Boolean
End Class
End Namespace
