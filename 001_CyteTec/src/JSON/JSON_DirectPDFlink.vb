Namespace JSON
''' <summary>
''' Only the reference key is read; Json.NET ignores other reply keys by default.
''' </summary>
Public Class JSON_DirectPDFlink
    Public Property reference As String
End Class
End Namespace
