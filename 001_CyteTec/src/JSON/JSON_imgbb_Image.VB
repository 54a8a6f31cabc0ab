Namespace JSON
Public Class JSON_imgbb_Image

    Public Property filename As String
    Public Property name As String
    Public Property mime As String
    Public Property extension As String
    Public Property url As String
    Public Property size As Integer

End Class
End Namespace
