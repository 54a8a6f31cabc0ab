Namespace JSON
    ''' <summary>
    ''' Class for Deserializing a Json String to a Object.
    ''' Name: JSON_WeTransferFinalize
    ''' </summary>
    Public Class JSON_WeTransferFinalize
        Public Property Success As Boolean
        Public Property id As String
        Public Property message As String
        Public Property state As String
        Public Property url As String
        ''' <summary>
        ''' Stays DateTime.MinValue when the key is absent; Json.NET parses an ISO 8601 string here.
        ''' </summary>
        Public Property expires_at As DateTime
        ''' <summary>
        ''' Nothing when the reply has no files key.
        ''' </summary>
        Public Property files As List(Of JSON_WeTransferFinalizeFile)
    End Class

    ''' <summary>
    ''' Class for Deserializing a Json String to a Object.
    ''' Name: JSON_WeTransferFinalizeFile
    ''' </summary>
    Public Class JSON_WeTransferFinalizeFile
        Public Property id As String
        Public Property name As String
        ''' <summary>
        ''' Integer, so a size above 2,147,483,647 bytes makes deserialization fail.
        ''' </summary>
        Public Property size As Integer
        Public Property multipart As JSON_FinalizeMultipart
    End Class

    ''' <summary>
    ''' Class for Deserializing a Json String to a Object.
    ''' Name: JSON_FinalizeMultipart
    ''' </summary>
    Public Class JSON_FinalizeMultipart
        Public Property part_numbers As Integer
        Public Property chunk_size As Integer
    End Class

End Namespace
