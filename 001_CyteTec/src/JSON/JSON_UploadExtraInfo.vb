' Models an upload reply holding a success flag and a list of files, each with a name, size and
' URL.
Imports CyteTec.PrireLor
Imports Newtonsoft.Json

Namespace JSON
Public Class JSON_SafeFieryMe
    Public Property JSON As Newtonsoft.Json.Linq.JToken
    Public Property success As Boolean
    Public Property files As List(Of JSONSafeFieryMeFile)

End Class
Public Class JSONSafeFieryMeFile
    Public Property name As String
    Public Property size As String
    Public Property url As String
End Class

End Namespace
