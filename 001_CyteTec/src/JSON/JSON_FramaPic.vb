Namespace JSON
''' <summary>
''' Holds an upload response as both the raw JSON token and typed fields, and derives a picture
''' address from the typed ones.
''' </summary>
Public Class JSON_FramaPic
    ''' <summary>
    ''' 
    '''           'Std_Errors = 0
    '''           'JSON_msg__short = ""
    '''           'JSON_msg__real_short = ""
    '''           'JSON_msg__thumb = ""
    '''           'JSON_msg__extension = ""
    '''           'JSON_msg__name = ""
    '''           'JSON_msg__token = ""
    '''           'JSON_msg__created_at = ""
    '''           'JSON_msg__url = ""
    '''           'JSON_msg__del_at_view = ""
    '''           'JSON_msg__expire = ""
    '''           'JSON_success = ""
    '''           
    ''' </summary>
    ''' <remarks></remarks>
    Public Property JSON As Newtonsoft.Json.Linq.JToken
    ''' <summary>
    ''' Url reads ID and ext from here, so msg must be set whenever success is true.
    ''' </summary>
    Property msg As JSON_FramaPic_Msg
    Property success As Boolean

    ReadOnly Property Url As String
        Get
            ' Returns Nothing on failure; otherwise joins ID and ext with a dot, e.g. ID "abc",
            ' ext "png" gives ".../abc.png".
            Return If(success, String.Format("https://framapic.org/{0}.{1}", msg.ID, msg.ext), Nothing)
        End Get
    End Property
End Class
End Namespace
