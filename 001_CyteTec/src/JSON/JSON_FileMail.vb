' Two FileMail responses: JSON_FileMailUploadUrl describes the transfer endpoint, address and UDP
' settings, and JSON_FileMail carries the resulting download url. Both report responsestatus and
' errormessage.
Imports Newtonsoft.Json

Namespace JSON
Public Class JSON_FileMailUploadUrl
    Property transferid As String
    Property transferkey As String
    Property transferurl As String
    Property transferip As String
    Property udpport As Integer
    Property udpthreshold As Integer
    Property responsestatus As String
    Property errormessage As String
End Class

Public Class JSON_FileMail
    Property Success As Boolean
    Property downloadurl As String
    Property responsestatus As String
    Property errormessage As String
End Class
End Namespace
