''' <summary>
''' Subclasses RenneLin's ExpandCollapsePanel without adding or overriding any members.
''' </summary>
Public Class ExpandCollapsePanel
    Inherits RenneLin.Panel.ExpandCollapsePanel
End Class
