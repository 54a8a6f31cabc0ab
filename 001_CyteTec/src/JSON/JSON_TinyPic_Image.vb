' Six string properties bound by name: a media key, full-size and thumbnail links, and three embed
' codes.
Namespace JSON
Public Class JSON_TinyPic_Image
    Public Property mediakey As String
    Public Property fullsize As String
    Public Property thumbnail As String
    Public Property htmlcode As String
    Public Property forumcode As String
    Public Property emailimcode As String
End Class
End Namespace
