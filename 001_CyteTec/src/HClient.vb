' Builds the IClient entry point, whose Img, File, Webpage, Txt, Pdf and Video properties each
' hand out a client object. The constructor stores proxy, connection-closing and timeout options,
' with defaults of closing connections and a 60-minute timeout, and also sets process-wide
' networking options.
Imports System.Net
Imports CyteTec.ConnectionBase

Public NotInheritable Class HClient : Implements IClient

    Sub New(Optional Settings As ConnectionSettings = Nothing)
        If Settings Is Nothing Then
            m_proxy = Nothing
            m_CloseConnection = True
            m_TimeOut = TimeSpan.FromMinutes(60)
        Else
            m_proxy = Settings.Proxy
            m_CloseConnection = If(Settings.CloseConnection IsNot Nothing, Settings.CloseConnection, True)
            ' TimeSpan's Nothing is TimeSpan.Zero, so a zero timeout from Settings also falls back
            ' to 60 minutes.
            m_TimeOut = If(Settings.TimeOut = Nothing, TimeSpan.FromMinutes(60), Settings.TimeOut)
        End If
        ' ServicePointManager settings are global, so every construction changes them for all HTTP
        ' calls in the AppDomain.
        ServicePointManager.Expect100Continue = True
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
    End Sub

    ''' <summary>
    ''' Each getter here returns a new instance on every access rather than a cached one.
    ''' </summary>
    Public ReadOnly Property Img As IImg Implements IClient.Img
        Get
            Return New ImgClient
        End Get
    End Property
    Public ReadOnly Property File As IFile Implements IClient.File
        Get
            Return New FileClient
        End Get
    End Property

    Public ReadOnly Property Webpage As IWebpage Implements IClient.Webpage
        Get
            Return New WebpageClient
        End Get
    End Property

    Public ReadOnly Property Txt As ITxt Implements IClient.Txt
        Get
            Return New TxtClient
        End Get
    End Property

    Public ReadOnly Property Pdf As IPdf Implements IClient.Pdf
        Get
            Return New PdfClient
        End Get
    End Property

    Public ReadOnly Property Video As IVideo Implements IClient.Video
        Get
            Return New VideoClient
        End Get
    End Property
End Class
