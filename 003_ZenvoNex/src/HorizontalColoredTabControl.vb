''' <summary>
''' Subclasses RenneLin's HorizontalColoredTabControl without adding or overriding any members.
''' </summary>
Public Class HorizontalColoredTabControl
    Inherits RenneLin.TabControl.HorizontalColoredTabControl
End Class
