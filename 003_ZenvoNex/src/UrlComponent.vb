''' <summary>
''' Shows a file name and a file URL in two boxes. Each public property reads its box's Text; its
''' setter writes a private copy and also sets the box. Clicking the URL box's button copies the
''' current URL text to the clipboard.
''' </summary>
Public Class UrlComponent

    Public Property TheFileName As String
        Get
            Return T_filename.Text
        End Get
        Set(value As String)
            _TheFileName = value
            T_filename.Text = value
        End Set
    End Property

    Private Property _TheFileName As String

    Public Property TheFileUrl As String
        Get
            Return T_fileurl.Text
        End Get
        Set(value As String)
            _TheFileUrl = value
            T_fileurl.Text = value
        End Set
    End Property

    Private Property _TheFileUrl As String


    Private Sub T_fileurl_BTNButtonClicked(sender As Object, e As EventArgs) Handles T_fileurl.BTNButtonClicked
        Clipboard.SetText(T_fileurl.Text)
    End Sub
End Class
