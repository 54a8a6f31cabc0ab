''' <summary>
''' Subclasses RenneLin's FlatTrackBar without adding or overriding any members.
''' </summary>
Public Class FlatTrackBar
    Inherits RenneLin.TrackBar.FlatTrackBar
End Class
