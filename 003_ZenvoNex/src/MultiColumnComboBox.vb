''' <summary>
''' Adds nothing of its own; exposes the theme library's combo box in this namespace.
''' </summary>
Public Class MultiColumnComboBox
    Inherits RenneLin.ComboBox.MultiColumnComboBox
End Class
