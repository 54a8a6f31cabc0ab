' Stand-in for ISisFunctions.Seconds_To_MinHrsDay of the outside library ISisFunctions, written from
' its one caller: CyteTec's JSON_Imgur (SecToResetPostRateLimit shows the seconds left as text).

Public Class Seconds_To_MinHrsDay
    ''' <summary>
    ''' Seconds as text to days, hours, minutes and seconds, e.g. "3725" gives "1 Hrs 2 Min 5 Sec";
    ''' text that is no number comes back as it is.
    ''' </summary>
    Public Shared Function SetSeconds(Seconds As String) As String
        Dim n As Double
        If Not Double.TryParse(Seconds, n) Then Return Seconds
        Dim t = TimeSpan.FromSeconds(n)
        Dim parts As New List(Of String)
        If t.Days > 0 Then parts.Add($"{t.Days} Day")
        If t.Hours > 0 Then parts.Add($"{t.Hours} Hrs")
        If t.Minutes > 0 Then parts.Add($"{t.Minutes} Min")
        If t.Seconds > 0 OrElse parts.Count = 0 Then parts.Add($"{t.Seconds} Sec")
        Return String.Join(" ", parts)
    End Function
End Class
