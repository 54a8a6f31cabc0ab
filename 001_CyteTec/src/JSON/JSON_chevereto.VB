Namespace JSON
Public Class JSON_chevereto
    Public Property Done As Boolean
    Public Property JSON As Newtonsoft.Json.Linq.JToken
    Public Property status_code As Integer
    Public Property success As JSON_chevereto_Success
    Public Property image As JSON_chevereto_Image
    Public Property status_txt As String
    Public Property [error] As JSON_chevereto_Error

End Class

Public Class Backend_File
    Public Property filename As String
    Public Property name As String
    Public Property mime As String
    Public Property extension As String
    Public Property url As String
    Public Property width As Integer?
    Public Property height As Integer?
End Class
End Namespace
