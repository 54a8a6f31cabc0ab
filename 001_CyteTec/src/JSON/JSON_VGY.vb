' Maps an upload reply onto properties, with Success worked out from the error flag instead of
' read from the reply. The messages and image keys are renamed through attributes onto
' ErrorMassage and DirectImageUrl, and null values for either are skipped during deserialization.
Imports CyteTec.PrireLor
Imports Newtonsoft.Json

Namespace JSON
''' <summary>
''' 
''' VGY.me JSON
'''             'Std_Errors = 0
'''             'JSON_callback = ""
'''             'JSON_Result = ""
'''             'JSON_Size = ""
'''             'JSON_Filename = ""
'''             'JSON_Ext = ""
'''             'JSON_URL = ""
'''             'JSON_ImageURL = ""
'''             '_0ToYou = ""
'''             'JSON_JSON = ""
'''             
''' </summary>
''' <remarks></remarks>
Public Class JSON_VGY
    Public Property JSON As Newtonsoft.Json.Linq.JToken
    ''' <summary>
    ''' 是否上传成功
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property Success As Boolean
        Get
            ' A missing error key leaves [error] at its default False, so such a reply still reads
            ' as a success.
            Return If([error], False, True)
        End Get
    End Property
    Property [error] As Boolean
    ''' <summary>
    ''' Typed Object, so any JSON shape the messages key carries can be stored; callers must check
    ''' its runtime type.
    ''' </summary>
    <JsonProperty("messages", NullValueHandling:=NullValueHandling.Ignore)>
    Public Property ErrorMassage As Object
    Property size As Integer
    Property filename As String
    Property ext As String
    Property url As String
    <JsonProperty("image", NullValueHandling:=NullValueHandling.Ignore)>
    Public Property DirectImageUrl As String
    Property delete As String
End Class

End Namespace
