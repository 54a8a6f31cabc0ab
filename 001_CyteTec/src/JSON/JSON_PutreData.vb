' Plain read-write properties, one per field of the Putre service's JSON response, with no logic
' of their own.
Namespace JSON
    Public Class JSON_PutreData
#Region "Small Class Of JSON Response From Putre Service"
        Public Property originalName As String
        Public Property name As String
        Public Property extension As String
        Public Property deleteToken As String
        ''' <summary>
        ''' As a 32-bit Integer, size holds values up to 2,147,483,647.
        ''' </summary>
        Public Property size As Integer
        Public Property thumbnailLink As String
        Public Property link As String
        Public Property deleteLink As String
#End Region
    End Class
End Namespace
