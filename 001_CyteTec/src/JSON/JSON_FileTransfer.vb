Imports Newtonsoft.Json

Namespace JSON
    ''' <summary>
    ''' Class for Deserializing a Json String to a Object.
    ''' Name: JSON_FileTransfer
    ''' </summary>
    Public Class JSON_FileTransfer
        Public Property uploadUrl As String
        Public Property uploadToken As String
        ''' <summary>
        ''' Long holds byte limits beyond the 2,147,483,647 an Integer allows.
        ''' </summary>
        Public Property maxBytes As Long
        Public Property success As Boolean
    End Class
End Namespace
