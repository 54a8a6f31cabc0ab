' Declares HTMLSentType, which HostHtml5Upload and SimpleSiloUpload take to say how their HTML
' input is given.
Imports System.IO
Imports Newtonsoft.Json
Imports CyteTec.StrExt
Imports System.Net.Http.Handlers
Imports System.Net.Http
Imports System.Runtime
Imports System.Net.Http.Formatting
Partial Public Class WebpageClient
    Implements IWebpage

    Public Enum HTMLSentType
        file
        memorystream
        [string]
        url
    End Enum
End Class
