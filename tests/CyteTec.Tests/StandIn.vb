Imports System.Net
Imports System.Net.Sockets
Imports System.Security.Cryptography.X509Certificates
Imports CyteTec
Imports CyteTec.ConnectionBase

''' <summary>
''' Starts the local web stand-in (stubs/web/standin.py) on a free port with its own data folder,
''' trusts its CA in this process, and stops it on Dispose. Use: Using s As New StandIn ... End Using
''' </summary>
Public NotInheritable Class StandIn
    Implements IDisposable

    Public ReadOnly Property Port As Integer
    Public ReadOnly Property DataDir As String
    Private ReadOnly proc As Process

    Public Shared ReadOnly Property RepoRoot As String
        Get
            Dim d = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            Do Until d Is Nothing OrElse File.Exists(Path.Combine(d.FullName, "ZenvoNex.sln"))
                d = d.Parent
            Loop
            Return d?.FullName
        End Get
    End Property

    Sub New()
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start() : Port = CType(l.LocalEndpoint, IPEndPoint).Port : l.Stop()
        DataDir = Path.Combine(Path.GetTempPath, "standin-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(DataDir)
        Dim psi As New ProcessStartInfo("python3", $"""{Path.Combine(RepoRoot, "stubs", "web", "standin.py")}"" --port {Port}") With {.UseShellExecute = False}
        psi.EnvironmentVariables("STANDIN_DATA") = DataDir
        proc = Process.Start(psi)
        Dim until = Date.Now.AddSeconds(30)
        Do
            Try
                Using c As New TcpClient("127.0.0.1", Port)
                End Using
                Exit Do
            Catch ex As SocketException
                If proc.HasExited OrElse Date.Now > until Then Throw New InvalidOperationException("the web stand-in did not start")
                Threading.Thread.Sleep(100)
            End Try
        Loop
        ServicePointManager.ServerCertificateValidationCallback = AddressOf IssuedByStandIn
    End Sub

    ''' <summary>The proxy setting pointing at this stand-in.</summary>
    Public Function Proxy() As ProxyConfig
        Return New ProxyConfig With {.SetProxy = True, .ProxyIP = "127.0.0.1", .ProxyPort = CStr(Port)}
    End Function

    ''' <summary>An HClient whose connections go through this stand-in.</summary>
    Public Function Client(Optional TimeOut As TimeSpan = Nothing) As HClient
        Return New HClient(New ConnectionSettings With {.Proxy = Proxy(), .TimeOut = TimeOut})
    End Function

    ''' <summary>Downloads a link through the stand-in (what a browser given the link would get).</summary>
    Public Function GetBytes(Url As String) As Byte()
        Using wc As New WebClient With {.Proxy = New WebProxy($"http://127.0.0.1:{Port}")}
            Return wc.DownloadData(Url)
        End Using
    End Function

    Private Function IssuedByStandIn(sender As Object, cert As X509Certificate, chain As X509Chain, errors As Security.SslPolicyErrors) As Boolean
        If errors = Security.SslPolicyErrors.None Then Return True
        Dim caFile = Path.Combine(DataDir, "ca.crt")
        If Not File.Exists(caFile) Then Return False
        Dim ca As New X509Certificate2(caFile)
        Using ch As New X509Chain
            ch.ChainPolicy.RevocationMode = X509RevocationMode.NoCheck
            ch.ChainPolicy.VerificationFlags = X509VerificationFlags.AllowUnknownCertificateAuthority
            ch.ChainPolicy.ExtraStore.Add(ca)
            ch.Build(New X509Certificate2(cert))
            Return ch.ChainElements.Count > 1 AndAlso ch.ChainElements(ch.ChainElements.Count - 1).Certificate.Thumbprint = ca.Thumbprint
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not proc.HasExited Then proc.Kill()
        proc.WaitForExit(5000)
        ServicePointManager.ServerCertificateValidationCallback = Nothing
        Try
            Directory.Delete(DataDir, True)
        Catch ex As IOException
        End Try
    End Sub
End Class
