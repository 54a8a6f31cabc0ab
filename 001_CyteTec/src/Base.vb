' Shared HTTP settings live in this module: timeout, connection-close flag, JSON serializer
' settings and proxy configuration. The HCHandler and HttpClient subclasses read these values only
' when they are constructed, so the settings must be assigned before any client is created.
' HCHandler applies the proxy when it is enabled. HttpClient wraps either that handler or a
' progress handler and adds a fixed user agent, the connection-close header and the timeout.
' ProxyConfig and ReportStatus are plain data holders.
Imports System.Runtime.CompilerServices
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Net
Imports CyteTec.JSON

Module Base
    Public Property m_TimeOut As TimeSpan
    Public Property m_CloseConnection As Boolean
    Public Property JSONhandler As JsonSerializerSettings
    Public Property m_proxy As ProxyConfig
        Set(value As ProxyConfig)
            _proxy = value
        End Set
        Get
            ' When no proxy has been assigned, a fresh default ProxyConfig with SetProxy False is
            ' returned, so callers never see Nothing. Edits made to that returned default are not
            ' kept.
            If _proxy Is Nothing Then
                Return New ProxyConfig
            Else
                Return _proxy
            End If
        End Get
    End Property

    Private _proxy As ProxyConfig

    ''' <summary>
    ''' Module constructor: these settings make deserialization skip JSON members the target class
    ''' lacks and skip null values.
    ''' </summary>
    Sub New()
        Dim _JSONhandler As New JsonSerializerSettings
        With _JSONhandler
            .MissingMemberHandling = MissingMemberHandling.Ignore
            .NullValueHandling = NullValueHandling.Ignore
        End With

        Base.JSONhandler = _JSONhandler
    End Sub

    Public Class HCHandler
        Inherits HttpClientHandler

        Public Sub New()
            If m_proxy.SetProxy = True Then
                MaxRequestContentBufferSize = 1048576
                Proxy = New WebProxy(String.Format("http://{0}:{1}", m_proxy.ProxyIP, m_proxy.ProxyPort), True,
                                     Nothing, New NetworkCredential(m_proxy.ProxyUsername, m_proxy.ProxyPassword))
                UseProxy = m_proxy.SetProxy
            End If
        End Sub
    End Class

    Public Class HttpClient
        Inherits Net.Http.HttpClient

        Public Sub New(ByVal HCHandler As HCHandler)
            MyBase.New(HCHandler)
            DefaultRequestHeaders.UserAgent.ParseAdd("ImageHostingSDK")
            DefaultRequestHeaders.ConnectionClose = m_CloseConnection
            ' The timeout is copied here once, so changing m_TimeOut later has no effect on
            ' clients that already exist.
            Timeout = m_TimeOut
        End Sub

        Public Sub New(ByVal progressHandler As System.Net.Http.Handlers.ProgressMessageHandler)
            MyBase.New(progressHandler)
            DefaultRequestHeaders.UserAgent.ParseAdd("ImageHostingSDK")
            DefaultRequestHeaders.ConnectionClose = m_CloseConnection
            Timeout = m_TimeOut
        End Sub
    End Class
End Module

Public Class ProxyConfig
    Public Property SetProxy As Boolean
    Public Property ProxyIP As String
    Public Property ProxyPort As String
    Public Property ProxyUsername As String
    Public Property ProxyPassword As String
End Class

Public Class ReportStatus
    Public Property ProgressPercentage As String
    Public Property BytesTransferred As String
    Public Property TotalBytes As String
    Public Property TextStatus As String
    Public Property Finished As Boolean
    Public Property OperationStatus As Object

    ''' <summary>
    ''' The Object argument is converted implicitly into the String property.
    ''' </summary>
    Sub New(Optional ProgressPercentage As Object = Nothing, Optional TextStatus As String = Nothing)
        Me.ProgressPercentage = ProgressPercentage
        Me.TextStatus = TextStatus
    End Sub

    Sub New(ProgressPercentage As Object, BytesTransferred As Object, TotalBytes As Object, TextStatus As String)
        ' Chains to the first constructor for percentage and text, then sets the byte counts.
        Me.New(ProgressPercentage, TextStatus)
        Me.BytesTransferred = BytesTransferred
        Me.TotalBytes = TotalBytes
    End Sub
End Class
