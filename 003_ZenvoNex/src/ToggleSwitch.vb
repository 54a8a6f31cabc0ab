''' <summary>
''' Adds nothing of its own; exposes the theme library's toggle switch in this namespace.
''' </summary>
Public Class ToggleSwitch
    Inherits RenneLin.Toggle.ToggleSwitch
End Class
