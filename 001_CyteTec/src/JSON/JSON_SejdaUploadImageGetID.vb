Imports Newtonsoft.Json

Namespace JSON
Public Class JSON_SejdaUploadImageGetID

    ''' <summary>
    ''' A reply without a success field leaves this False.
    ''' </summary>
    Public Property Success As Boolean

    Public Property id As String

End Class
End Namespace
