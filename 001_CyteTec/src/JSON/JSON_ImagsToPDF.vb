Imports Newtonsoft.Json

Namespace JSON
''' <summary>
''' Property names serialize as written, so renaming one changes the JSON field name.
''' </summary>
Public Class JSON_ImagsToPDF


    Public Property type As String
    Public Property outputFilename As String
    Public Property pageSize As String
    Public Property pageOrientation As String
    Public Property pageMargin As Integer
    Public Property files As List(Of String)

    Public Property userAgent As String
    Public Property cvts As String
    Public Property traceId As String
    Public Property www As String

End Class
End Namespace
