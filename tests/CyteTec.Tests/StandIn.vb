Imports System.Net
Imports System.Net.Sockets
Imports CyteTec
Imports CyteTec.ConnectionBase

''' <summary>
''' Starts the local web stand-in (stubs/web/standin.py) on a free port, with its CA (kept in its
''' default data folder) trusted through stubs/web/trust-ca.sh once per run, and stops it on Dispose.
''' Use: Using s As New StandIn ... End Using. Tests using it set HClient's process-wide settings:
''' mark their classes &lt;Collection(StandIn.Collection)&gt;.
''' </summary>
Public NotInheritable Class StandIn
    Implements IDisposable

    Public Const Collection = "StandIn"
    Public ReadOnly Property Port As Integer
    ''' <summary>A scratch folder for the test's files, removed on Dispose.</summary>
    Public ReadOnly Property DataDir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath, "standin-test-" & Guid.NewGuid.ToString("N"))).FullName
    Private ReadOnly proc As Process
    Private Shared trusted As Boolean
    ''' <summary>What the stand-in logged (one line per request).</summary>
    Public ReadOnly Log As New Text.StringBuilder

    Public Shared ReadOnly Property RepoRoot As String
        Get
            Dim d = New DirectoryInfo(Path.GetDirectoryName(GetType(StandIn).Assembly.Location))
            Do Until d Is Nothing OrElse File.Exists(Path.Combine(d.FullName, "ZenvoNex.sln"))
                d = d.Parent
            Loop
            Return d?.FullName
        End Get
    End Property

    ''' <param name="Releases">The release feed's folder (STANDIN_RELEASES), when the test needs one.</param>
    Sub New(Optional Releases As String = Nothing)
        Dim web = Path.Combine(RepoRoot, "stubs", "web")
        If Not trusted Then
            Process.Start(New ProcessStartInfo("sh", Quote(Path.Combine(web, "trust-ca.sh"))) With {.UseShellExecute = False}).WaitForExit()
            trusted = True
        End If
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start() : Port = CType(l.LocalEndpoint, IPEndPoint).Port : l.Stop()
        Dim psi As New ProcessStartInfo("python3", Quote(Path.Combine(web, "standin.py")) & " --port " & Port) With {.UseShellExecute = False, .RedirectStandardError = True}
        If Releases IsNot Nothing Then psi.EnvironmentVariables("STANDIN_RELEASES") = Releases
        proc = Process.Start(psi)
        AddHandler proc.ErrorDataReceived, Sub(s, e)
                                               SyncLock Log
                                                   Log.AppendLine(e.Data)
                                               End SyncLock
                                           End Sub
        proc.BeginErrorReadLine()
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
    End Sub

    Private Shared Function Quote(s As String) As String
        Return """" & s & """"
    End Function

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

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not proc.HasExited Then proc.Kill()
        proc.WaitForExit(5000)
        Directory.Delete(DataDir, True)
    End Sub
End Class
