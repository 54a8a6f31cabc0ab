' Models an upload reply whose data part carries the image details, with a success flag and a
' numeric status beside it. ImgURL reaches from data into image and returns its url, so callers
' get the direct image link in one step.
Namespace JSON
Public Class JSON_imgbb
    ''' <summary>
    ''' 
    ''' imgbb.com
    '''                 'Std_Errors = 0
    '''                 'JSON_Data = ""
    '''                 'JSON_JSON__id = ""
    '''                 'JSON_JSON__title = ""
    '''                 'JSON_JSON__url_viewer = ""
    '''                 'JSON_JSON__url = ""
    '''                 'JSON_JSON__display_url = ""
    '''                 'JSON_JSON__width = ""
    '''                 'JSON_JSON__height = ""
    '''                 'JSON_JSON__size = ""
    '''                 'JSON_JSON__time = ""
    '''                 'JSON_JSON__expiration = ""
    '''                 'JSON_JSON__image__filename = ""
    '''                 'JSON_JSON__image__name = ""
    '''                 'JSON_JSON__image__mime = ""
    '''                 'JSON_JSON__image__extension = ""
    '''                 'JSON_JSON__image__size = ""
    '''                 'JSON_JSON__image__url = ""
    '''                 'JSON_JSON__thumb__filename = ""
    '''                 'JSON_JSON__thumb__name = ""
    '''                 'JSON_JSON__thumb__mime = ""
    '''                 'JSON_JSON__thumb__extension = ""
    '''                 'JSON_JSON__thumb__url = ""
    '''                 'JSON_JSON__medium__filename = ""
    '''                 'JSON_JSON__medium__name = ""
    '''                 'JSON_JSON__medium__mime = ""
    '''                 'JSON_JSON__medium__extension = ""
    '''                 'JSON_JSON__medium__url = ""
    '''                 'JSON_JSON__delete_url = ""
    '''                 'JSON_success = ""
    '''                 'JSON_status = ""
    '''                 
    ''' </summary>
    ''' <remarks></remarks>
    Public Property JSON As Newtonsoft.Json.Linq.JToken

    ''' <summary>
    ''' Filled from the nested data object; the fields read from it are set by JSON_imgbb_Data.
    ''' </summary>
    Property data As JSON_imgbb_Data
    Property success As Boolean
    ''' <summary>
    ''' Read as an Integer, so a status value that is not a number makes deserialization fail.
    ''' </summary>
    Property status As Integer

    ''' <summary>
    ''' Requires both data and data.image to be set; if the reply lacked either object, the read
    ''' throws a NullReferenceException instead of returning Nothing.
    ''' </summary>
    ReadOnly Property ImgURL As String
        Get
            Return data.image.url
        End Get
    End Property

End Class
End Namespace
