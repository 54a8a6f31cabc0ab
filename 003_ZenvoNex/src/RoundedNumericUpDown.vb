Imports RenneLin

''' <summary>
''' Adds nothing of its own; exposes the theme library's numeric box in this namespace.
''' </summary>
Public Class RoundedNumericUpDown
    Inherits RenneLin.NumericUpDown.RoundedNumericUpDown
End Class
