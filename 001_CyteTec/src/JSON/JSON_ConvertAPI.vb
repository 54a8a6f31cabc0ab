' Models a file-conversion response: success flag, raw JSON, conversion time and a list of files
' whose content arrives as Base64 text.
Imports Newtonsoft.Json.Linq

Namespace JSON
Public Class JSON_convertapi_ConvertUploadedFile
    Property Success As Boolean
    Property JSON As JToken
    Property ConversionTime As Integer
    Property Files As List(Of JSON_convertapi_File)
End Class

Public Class JSON_convertapi_File
    Property FileName As String
    Property FileSize As Integer
    Property FileData As String

    ''' <summary>
    ''' Decodes FileData on every read and throws if it is not valid Base64.
    ''' </summary>
    ReadOnly Property FileInBytes As Byte()
        Get
            Return Convert.FromBase64String(Me.FileData)
        End Get
    End Property
    ReadOnly Property FileInStream As IO.Stream
        Get
            Return New IO.MemoryStream(Me.FileInBytes)
        End Get
    End Property
End Class
End Namespace
