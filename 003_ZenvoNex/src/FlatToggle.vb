''' <summary>
''' Subclasses RenneLin's FlatRoundedToggle without adding or overriding any members.
''' </summary>
Public Class FlatToggle
    Inherits RenneLin.Toggle.FlatRoundedToggle
End Class
