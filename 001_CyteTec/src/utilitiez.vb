' Fetches remote content over HTTP through HCHandler: a shared function asks for a resource's size
' with a HEAD request, and an instance function downloads a bounded prefix of a resource as UTF-8
' text using a Range request. Each call builds and disposes its own HttpClient.
Imports System.Web
Imports System.Net
Imports System.Net.Http
Imports System.IO
Imports Newtonsoft.Json
Public Class utilitiez

    Shared Async Function GetFileSize(ByVal url As String) As Task(Of Long)
        Using client As HttpClient = New HttpClient(New HCHandler())
            Dim msg As HttpRequestMessage = New HttpRequestMessage()

            msg.Method = New HttpMethod("HEAD")
            msg.RequestUri = New Uri(url)

            Using objR As HttpResponseMessage = Await client.SendAsync(msg, HttpCompletionOption.ResponseHeadersRead).ConfigureAwait(False)
                ' -1 when the server gives no length.
                Return If(objR.Content.Headers.ContentLength, -1)
            End Using
        End Using
    End Function
    Async Function LeerArchivoDeRemoteURL(strUrl As String, Optional intMaxSize As Integer = 10240) As Task(Of String)
        ' These ServicePointManager settings are static, so they apply process-wide, not only to
        ' this request.
        ServicePointManager.Expect100Continue = True
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

        Using client As HttpClient = New HttpClient(New HCHandler())
            ' Range bounds are inclusive, so 0 to intMaxSize asks for intMaxSize+1 bytes, e.g.
            ' 10241 by default, matching the buffer below.
            client.DefaultRequestHeaders.Range = New Headers.RangeHeaderValue(0, intMaxSize)
            Dim oReq As HttpRequestMessage = New HttpRequestMessage()
            oReq.RequestUri = New Uri(strUrl)
            oReq.Method = HttpMethod.Get
            Using objRes As HttpResponseMessage = Await client.SendAsync(oReq, HttpCompletionOption.ResponseHeadersRead).ConfigureAwait(False)
                Dim s As IO.Stream = Await objRes.Content.ReadAsStreamAsync(), Leidos As Integer
                Using s
                    Dim baSalida(0 To intMaxSize) As Byte
                    ' The body may come in several pieces: read until the buffer is full or it ends.
                    Dim n As Integer
                    Do
                        ' If the server ignores Range, the buffer length still caps what is read.
                        n = s.Read(baSalida, Leidos, baSalida.Length - Leidos)
                        Leidos += n
                    Loop While n > 0 AndAlso Leidos < baSalida.Length
                    ' A multi-byte character cut at the buffer end decodes as a replacement
                    ' character.
                    Return System.Text.Encoding.UTF8.GetString(baSalida, 0, Leidos)
                End Using
            End Using
        End Using
    End Function
End Class
