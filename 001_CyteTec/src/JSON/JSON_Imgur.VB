Namespace JSON
Public Class JSON_Imgur
    Public Property status As Integer
    Public Property success As Boolean
    Public Property JSON As Newtonsoft.Json.Linq.JToken
    Public Property data As JSON_Imgur_data

    'Imgur `Credit`, removing this may violate the `Imgur API`
    'There is a limit of 50 uploads per hour, with a total of 1250 uploads per day. Uploads include additions to albums, favoriting and any other actions that cause an upload.    
    Public Property TotalPostRateLimit As Integer
    Public Property RemainingPostRateLimit As Integer 'Remaining For Next 1 Hour
    Private Property _SecToResetPostRateLimit As String
    Public Property SecToResetPostRateLimit As String
        Set(value As String)
            _SecToResetPostRateLimit = value
        End Set
        Get
            SecToResetPostRateLimit = ISisFunctions.Seconds_To_MinHrsDay.SetSeconds(_SecToResetPostRateLimit)
        End Get
    End Property



End Class
End Namespace
