Namespace JSON
''' <summary>
''' Holds a status number and shortcode, and builds a video address by appending the shortcode to a
''' fixed base.
''' </summary>
Public Class JSON_Streamable
    Public Property status As Integer
    Public Property shortcode As String
    Public ReadOnly Property VidUrl As String
        Get
            ' A null or empty shortcode gives Nothing rather than the bare base address.
            Return If(String.IsNullOrEmpty(shortcode), Nothing, "https://streamable.com/" & shortcode)
        End Get
    End Property

End Class
End Namespace
