' Data classes that Newtonsoft.Json fills from a transfer service's token, upload-preparation and
' upload-URL responses. The preparation result holds a list of file entries, and each entry nests
' a multipart record with a part count and a chunk size. Properties match JSON keys by name,
' except TransferID and FileID, which both read the key id.
Imports System.Collections.Generic
Imports Newtonsoft.Json

Namespace JSON


    Public Class JSON_WeTransferGetToken
        Public Property success As Boolean
        Public Property token As String
        Public Property message As String
        Public Property UserID As String
    End Class
    Public Class JSON_WeTransferPrepareUpload
        Public Property success As Boolean
        ''' <summary>
        ''' With null handling set to Ignore, a null id is skipped rather than assigned, so
        ''' TransferID stays Nothing.
        ''' </summary>
        <JsonProperty("id", NullValueHandling:=NullValueHandling.Ignore)>
        Public Property TransferID As String
        Public Property state As String
        Public Property message As String
        Public Property url As String
        Public Property files As List(Of JSON_WeTransferPrepareUploadFile)
        ''' <summary>
        ''' If expires_at is absent, it keeps Date's default value.
        ''' </summary>
        Public Property expires_at As Date
    End Class
    Public Class JSON_WeTransferPrepareUploadFile
        <JsonProperty("id", NullValueHandling:=NullValueHandling.Ignore)>
        Public Property FileID As String
        Public Property name As String
        Public Property size As Integer
        Public Property multipart As JSON_WeTransferPrepareUploadMultipart
        Public Property type As String
    End Class
    Public Class JSON_WeTransferPrepareUploadMultipart
        Public Property part_numbers As Integer
        Public Property chunk_size As Integer
    End Class
    Public Class JSON_WeTransferUploadUrl
        Public Property success As Boolean
        Public Property url As String
        Public Property message As String
    End Class
End Namespace
