''' <summary>
''' Settings HClient reads once, in its constructor, for every later connection.
''' </summary>
Public Module ConnectionBase
    Public Class ConnectionSettings
        ''' <summary>
        ''' Nothing (or SetProxy False) connects directly.
        ''' </summary>
        Public Property Proxy As ProxyConfig
        ''' <summary>
        ''' Nothing means connections are closed.
        ''' </summary>
        Public Property CloseConnection As Boolean?
        ''' <summary>
        ''' Zero means 60 minutes.
        ''' </summary>
        Public Property TimeOut As TimeSpan
    End Class
End Module
