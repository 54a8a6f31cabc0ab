Namespace JSON
Public Class JSON_Imgur_data
    Public Property [error] As JSON_Imgur_Error
    Public Property request As String
    Public Property method As String
    Public Property id As String
    Public Property title As Object
    Public Property description As Object
    Public Property datetime As Integer
    Public Property type As String
    Public Property animated As Boolean
    Public Property width As Integer
    Public Property height As Integer
    Private Property _size As String
    Public Property size As String
        Set(value As String)
            _size = value
        End Set
        Get
            size = ISisFunctions.Bytes_To_KbMbGb.SetBytes(_size)
        End Get
    End Property

    Public Property views As Integer
    Public Property bandwidth As Integer
    Public Property vote As Object
    Public Property favorite As Boolean
    Public Property nsfw As Object
    Public Property section As Object
    Public Property account_url As Object
    Public Property account_id As Integer
    Public Property is_ad As Boolean
    Public Property in_most_viral As Boolean
    Public Property has_sound As Boolean
    Public Property tags As List(Of Object)
    Public Property ad_type As Integer
    Public Property ad_url As String
    Public Property in_gallery As Boolean
    Public Property deletehash As String
    Public Property name As String
    Public Property link As String
End Class

Public Class JSON_Imgur_Error
    Public Property code As Integer
    Public Property message As String
    Public Property type As String
    Public Property exception As Object
End Class
End Namespace
