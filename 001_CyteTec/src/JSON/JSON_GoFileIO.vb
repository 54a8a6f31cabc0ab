' Holds an upload response read by Newtonsoft.Json. Success is derived from status, and
' DownloadFileUrl inserts data.code into a query string.
Imports Newtonsoft.Json

Namespace JSON
Public Class JSON_GoFileIO
    Public Property JSON As Newtonsoft.Json.Linq.JToken

    Public Property status As String
    Public Property data As JSON_GoFileIOData

#Region "ReadOnly Properties"
    Public ReadOnly Property DownloadFileUrl As String
        Get
            Return String.Format("https://gofile.io/?c={0}", Me.data.code)
        End Get
    End Property

    ''' <summary>
    ''' Settable and not derived from any response field in this class.
    ''' </summary>
    Public Property DirectFileUrl As String

    Public ReadOnly Property Success As Boolean
        Get
            ' A Nothing status compares as an empty string and gives False.
            Return Me.status = "ok"
        End Get
    End Property

#End Region

End Class

Public Class JSON_GoFileIOData
    Public Property code As String
    Public Property removalCode As String
End Class

End Namespace
