' Typed models for an AnonFiles upload response. Newtonsoft.Json fills JSON_AnonFiles, whose
' data.file chain leads to the url object and to metadata, which holds size. JSON_AnonFilesError
' matches the shape of a response that carries an error object.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Namespace JSON
Public Class JSON_AnonFiles
    Property JSON As JToken
    ''' <summary>
    ''' The JSON key status is read into Success. With NullValueHandling.Ignore, a null status
    ''' leaves Success at its default of False.
    ''' </summary>
    <JsonPropertyAttribute("status", NullValueHandling:=NullValueHandling.Ignore)>
    Property Success As Boolean


    Property data As JSON_AnonFilesData
End Class
Public Class JSON_AnonFilesData
    Property file As JSON_AnonFilesFile
End Class

Public Class JSON_AnonFilesFile
    Property url As JSON_AnonFilesUrl
    Property metadata As JSON_AnonFilesMetadata
End Class

Public Class JSON_AnonFilesUrl
    Property full As String
    ''' <summary>
    ''' Mapped from the JSON key short, because Short is a reserved word in Visual Basic.
    ''' </summary>
    <JsonProperty("short")>
    Property _short As String

End Class

Public Class JSON_AnonFilesMetadata
    Property id As String
    Property name As String
    Property size As JSON_AnonFilesSize
End Class
Public Class JSON_AnonFilesSize
    Property bytes As Integer
    Property readable As String
End Class

Public Class JSON_AnonFilesError
    Property status As Boolean
    Property [error] As JSON_AnonFilesErrorError
End Class

Public Class JSON_AnonFilesErrorError
    Property message As String
    Property type As String
    Property code As Integer
End Class
End Namespace
