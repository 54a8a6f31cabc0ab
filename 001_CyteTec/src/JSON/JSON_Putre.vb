' Wraps a response whose status string decides Success; only the exact value "success" counts.
Imports Newtonsoft.Json

Namespace JSON
Public Class JSON_Putre

    Public Property JSON As Newtonsoft.Json.Linq.JToken

    Public Property [status] As String

    Public Property data As JSON_PutreData


    Public ReadOnly Property Success As Boolean
        Get
            Return Me.status = "success"
        End Get
    End Property

End Class
End Namespace
