' Maps a reply that carries an uploaded file's code and status text.
Namespace JSON
Public Class JSON_SendIt
    Public Property file_code As String
    Public Property file_status As String
End Class
End Namespace
