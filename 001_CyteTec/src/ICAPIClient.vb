' Declares a conversion client's upload and convert calls: either upload, of a local input or of a
' remote address, returns the upload reply that ConvertUploadedFile then takes, with its source
' format and optional PDF output.
Imports System.Threading
Public Interface ICAPIClient

    Function UploadLocalFile(ByVal FileToUP As Object, ByVal TheUpType As convertapi.SentType, ByVal Filename As String, Optional ByVal ReportCls As IProgress(Of ReportStatus) = Nothing, Optional ByVal token As CancellationToken = Nothing) As Task(Of JSON.JSON_convertapi_UploadFile)
    Function UploadRemoteFile(ByVal DestinationURL As String, ByVal Filename As String) As Task(Of JSON.JSON_convertapi_UploadFile)
    Function ConvertUploadedFile(ByVal UploadedFileJSON As JSON.JSON_convertapi_UploadFile, ByVal ConvertFrom As String, ByVal ConvertTo As convertapi.PDF_output?) As Task(Of JSON.JSON_convertapi_ConvertUploadedFile)

End Interface
