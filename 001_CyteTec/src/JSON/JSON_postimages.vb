' Models an upload reply in which Success comes from comparing status with OK, and url is stored
' as received but URL-decoded each time it is read.
Imports System.Web

Namespace JSON
Public Class JSON_postimages
    ''' <summary>
    ''' 
    '''   
    '''       'Result = ""
    '''       'Std_Errors = 0
    '''       'JSON_Result = ""
    '''       'JSON_Status = ""
    '''       'JSON_DirectImageURL = ""
    '''       '_0ToYou = ""
    '''       'JSON_JSON = ""
    '''       
    '''
    ''' 
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Result As String
    Public Property [error] As String
    Public Property JSON As Newtonsoft.Json.Linq.JToken
    Property status As String
    Property DirectImageUrl As String
    ''' <summary>
    ''' Private, so the serializer does not fill it directly; values arrive through the url setter.
    ''' </summary>
    Private Property _url As String
    ''' <summary>
    ''' Auto Decode When Get.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property url As String
        Get
            ' Decoding runs on every read, so a stored value containing %2F comes back with a
            ' slash, while _url keeps the encoded text.
            Return HttpUtility.UrlDecode(_url)
        End Get
        Set(value As String)
            _url = value
        End Set
    End Property
    ReadOnly Property Success As Boolean
        Get
            ' A status of Nothing does not equal OK, so a reply without a status yields False.
            Return If(status = "OK", True, False)
        End Get
    End Property
End Class
End Namespace
