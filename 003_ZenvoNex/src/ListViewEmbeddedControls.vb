''' <summary>
''' Subclasses RenneLin's ListViewEmbeddedControls without adding or overriding any members.
''' </summary>
Public Class ListViewEmbeddedControls
    Inherits RenneLin.ListView.ListViewEmbeddedControls
End Class
