Imports Newtonsoft.Json

Namespace JSON
    ''' <summary>
    ''' Chevereto API reply parts: success, image (with its image, thumb and medium files) and error.
    ''' </summary>
    Public Class JSON_chevereto_Success
        Public Property message As String
        Public Property code As Integer
    End Class

    Public Class JSON_chevereto_Image
        Public Property name As String
        Public Property filename As String
        Public Property extension As String
        Public Property size As Long
        Public Property width As Integer
        Public Property height As Integer
        Public Property url As String
        Public Property url_viewer As String
        Public Property display_url As String
        Public Property image As Backend_File
        Public Property thumb As Backend_File
        Public Property medium As Backend_File
    End Class

    Public Class JSON_chevereto_Error
        Public Property message As String
        Public Property code As Integer
        Public Property context As String
    End Class

    ''' <summary>
    ''' html5.cloudapp.net: result.url is the hosted page without its scheme.
    ''' </summary>
    Public Class JSON_html5CloudApp
        Public Property result As JSON_html5CloudApp_Result
    End Class

    Public Class JSON_html5CloudApp_Result
        Public Property url As String
    End Class

    ''' <summary>
    ''' hexometer's liveScreenshot answer: {"data":{"Property":{"liveScreenshot":{width, height, hash}}}}.
    ''' </summary>
    Public Class JSON_fullpagescreencapture
        Public Property data As JSON_fullpagescreencapture_Data
    End Class

    Public Class JSON_fullpagescreencapture_Data
        Public Property [Property] As JSON_fullpagescreencapture_Property
    End Class

    Public Class JSON_fullpagescreencapture_Property
        Public Property liveScreenshot As JSON_fullpagescreencapture_Screenshot
    End Class

    Public Class JSON_fullpagescreencapture_Screenshot
        Public Property width As Integer
        Public Property height As Integer
        Public Property hash As String
        ''' <summary>
        ''' Not in the reply; FullPageScreenCapture looks it up from Image (-1 when the host gives no length).
        ''' </summary>
        Public Property Size As Long
        Public ReadOnly Property Image As String
            Get
                Return String.Format("https://fullpagescreencapture.com/screen/{0}.jpg", hash)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' FileTown and PDFResizer answer the link of what was sent as url.
    ''' </summary>
    Public Class JSON_UrlReply
        Public Property url As String
    End Class
End Namespace

''' <summary>
''' A GraphQL request body: {"query": ...}.
''' </summary>
Public Class JSONGraphQLquery(Of T)
    Public Property query As T
    Sub New(query As T)
        Me.query = query
    End Sub
End Class
