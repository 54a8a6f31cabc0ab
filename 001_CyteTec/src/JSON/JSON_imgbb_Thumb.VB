Namespace JSON
Public Class JSON_imgbb_Thumb
    Public Property filename As String
    Public Property name As String
    Public Property mime As String
    Public Property extension As String
    Public Property url As String
    Public Property size As String

End Class
End Namespace
