' Holds an upload reply whose property names match the JSON keys callback, filename, jid, success
' and URL, plus a JSON token that no attribute maps.
Namespace JSON
Public Class JSON_funkyimg
    ''' <summary>
    ''' 
    ''' Funkyimg API
    '''                     'Std_Errors = 0
    '''                     'JSON_callback = ""
    '''                     'JSON_filename = ""
    '''                     'JSON_jid = ""
    '''                     'JSON_success = ""
    '''                     'JSON_URL = ""
    '''                     
    ''' </summary>
    ''' <remarks></remarks>
    Public Property JSON As Newtonsoft.Json.Linq.JToken
    Property callback As String
    Property filename As String
    Property jid As String
    ''' <summary>
    ''' Stays False when the reply has no success key.
    ''' </summary>
    Property success As Boolean
    Property URL As String
End Class
End Namespace
