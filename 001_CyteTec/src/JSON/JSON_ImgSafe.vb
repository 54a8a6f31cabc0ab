' Shapes an image-upload reply for Newtonsoft.Json: the ok key fills Success and image_url fills
' DirectImageUrl, while the other properties keep their JSON key names. The JSON property carries
' no attribute, so it is filled only by a matching key or by code that sets it.
Imports Newtonsoft.Json
Namespace JSON
Public Class JSON_ImgSafe
    ''' <summary>
    ''' 
    ''' IMGSAFE API
    ''' 
    '''               'Std_Errors = 0
    '''               'JSON_response = ""
    '''               'JSON_status = ""
    '''               'JSON_statusText = ""
    '''               'JSON_data__image = ""
    '''               'JSON_data__thumb = ""
    '''               'JSON_data__width = ""
    '''               'JSON_data__height = ""
    '''               'JSON_data__time = ""
    '''               
    ''' </summary>
    ''' <remarks></remarks>
    Public Property JSON As Newtonsoft.Json.Linq.JToken
    ''' <summary>
    ''' 是否上传成功
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <JsonProperty("ok", NullValueHandling:=NullValueHandling.Ignore)>
    Public Property Success As Boolean
    Property original_name As String
    Property url As String
    ''' <summary>
    ''' A null image_url is skipped, so DirectImageUrl keeps whatever value it held before, Nothing
    ''' by default.
    ''' </summary>
    <JsonProperty("image_url", NullValueHandling:=NullValueHandling.Ignore)>
    Public Property DirectImageUrl As String
    Property image_url_thumb As String
End Class
End Namespace
