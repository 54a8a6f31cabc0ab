Imports System.IO
Imports System.IO.Compression
Imports System.Net.Http

''' <summary>
''' Helpers the clients share to read their input and pack folders.
''' </summary>
Public Module StrExt

    ''' <summary>
    ''' Reads the input as bytes, as the sent type tells: file (path), memorystream (any stream or
    ''' byte array), string (text, or base64 after a "data:...;base64," head) or url (downloaded
    ''' through the client's proxy). Any of the clients' sent type enums can be given.
    ''' Returns Nothing when the file is missing.
    ''' </summary>
    Public Async Function ReadByteTo(input As Object, sentType As [Enum]) As Task(Of Byte())
        If input Is Nothing Then Return Nothing
        If TypeOf input Is Byte() Then Return input
        Select Case sentType.ToString
            Case "file"
                If Not File.Exists(CStr(input)) Then Return Nothing
                Using fs As New FileStream(CStr(input), FileMode.Open, FileAccess.Read, FileShare.Read, 4096, True), ms As New MemoryStream
                    Await fs.CopyToAsync(ms)
                    Return ms.ToArray
                End Using
            Case "memorystream"
                If TypeOf input Is MemoryStream Then Return DirectCast(input, MemoryStream).ToArray
                Using ms As New MemoryStream
                    Await DirectCast(input, Stream).CopyToAsync(ms)
                    Return ms.ToArray
                End Using
            Case "url"
                Using hc As New Base.HttpClient(New Base.HCHandler)
                    Return Await hc.GetByteArrayAsync(CStr(input)).ConfigureAwait(False)
                End Using
            Case Else
                Dim txt As String = CStr(input)
                If txt.StartsWith("data:") AndAlso txt.Contains(";base64,") Then Return Convert.FromBase64String(txt.Substring(txt.IndexOf(";base64,") + 8))
                Return Text.Encoding.UTF8.GetBytes(txt)
        End Select
    End Function

    ''' <summary>
    ''' Zips the folder to ZipPath (replacing it) and returns ZipPath; Nothing when the folder is missing.
    ''' </summary>
    Public Async Function ZipCoreFromFolderAsync(Folder As String, ZipPath As String, Optional ReportCls As IProgress(Of ReportStatus) = Nothing) As Task(Of String)
        If String.IsNullOrEmpty(Folder) OrElse Not Directory.Exists(Folder) Then Return Nothing
        If ReportCls IsNot Nothing Then ReportCls.Report(New ReportStatus(, "Zipping..."))
        If File.Exists(ZipPath) Then File.Delete(ZipPath)
        Await Task.Run(Sub() ZipFile.CreateFromDirectory(Folder, ZipPath))
        Return ZipPath
    End Function
End Module
