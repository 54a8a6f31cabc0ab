Namespace JSON
    ''' <summary>
    ''' Class for Deserializing a Json String to a Object.
    ''' Name: JSON_MixDropResponse(Of TResult)
    ''' </summary>
    Public Class JSON_MixDropResponse(Of TResult)
        Public Property Success As Boolean
        ''' <summary>
        ''' TResult sets the shape of result; Nothing when the key is absent.
        ''' </summary>
        Public Property result As TResult
    End Class
End Namespace
