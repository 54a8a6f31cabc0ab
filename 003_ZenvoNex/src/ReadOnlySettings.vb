' Keeps shared settings objects in one module: a client, an options record and thumbnail argument
' settings. ApplyProxy copies the options record's proxy fields into a new client. HistoryTable
' and LoggingTable are record shapes keyed by an integer _id.
Imports ZenvoNex.VideoThumbnailer
Imports CyteTec
Module ReadOnlySettings
    ''' <summary>
    ''' Until ApplyProxy runs, this client is built from Nothing rather than from opt's proxy
    ''' fields.
    ''' </summary>
    Public Property IHSDK As New HClient(Nothing)
    Public Property opt As New OptionsTable
    Public Property thumb As New ArgumentSettingsCls

    ''' <summary>
    ''' HClient reads its connection settings only when it is made, so IHSDK is made again from opt's
    ''' proxy fields whenever they are loaded or changed.
    ''' </summary>
    Public Sub ApplyProxy()
        ' The five proxy values are copied unchecked, so Nothing strings and an off SetProxy pass
        ' through as they are.
        IHSDK = New HClient(New ConnectionSettings With {.Proxy = New ProxyConfig With {.SetProxy = opt.SetProxy, .ProxyIP = opt.ProxyIP, .ProxyPort = opt.ProxyPort, .ProxyUsername = opt.ProxyUsername, .ProxyPassword = opt.ProxyPassword}})
    End Sub
End Module

Public Class OptionsTable
    Public Property _id As Integer = 1

    ''' <summary>
    ''' Stays Nothing until assigned, so readers must handle Nothing.
    ''' </summary>
    Public Property ImageServers As Dictionary(Of String, Boolean) = Nothing
    Public Property ActiveHistory As Boolean = False

    Public Property SetProxy As Boolean = False
    Public Property ProxyIP As String = Nothing
    Public Property ProxyPort As String = Nothing
    Public Property ProxyUsername As String = Nothing
    Public Property ProxyPassword As String = Nothing
End Class

Public Class HistoryTable

    Public Property _id As Integer
    Public Property name As String
    Public Property thumbName As String
    Public Property insertDate As Date
    Public Property dimensions As ThumbDimensions
    Public Property size As Integer
    ''' <summary>
    ''' Same type as the module's thumb settings.
    ''' </summary>
    Public Property generateBy As ArgumentSettingsCls

    Public Class ThumbDimensions
        Public Property width As Integer
        Public Property height As Integer
    End Class

End Class

Public Class LoggingTable
    Public Property _id As Integer
    Public Property Task As LoggingEnum
    Public Property Description As String
    Public Property Note As String
    Public Property TaskDate As Date

    ''' <summary>
    ''' Members are numbered from 0 in declared order, so Delete is 0 and Login is 7; reordering
    ''' changes those numbers.
    ''' </summary>
    Public Enum LoggingEnum
        Delete
        Upload
        FileSharingUrl
        UnShare
        Send
        Create
        Unknown
        Login
    End Enum
End Class
