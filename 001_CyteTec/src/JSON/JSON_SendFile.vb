' SendFile upload result with the server id, download page url, direct link, file name and id.
Imports Newtonsoft.Json

Namespace JSON
Public Class JSON_SendFile
    Property Success As Boolean
    Property ServerID As Integer
    Property DownloadFileUrl As String
    Property DirectFileLink As String
    Property FileName As String
    Property FileID As String
End Class
End Namespace
