' Gives a set of the theme library's controls a same-named class in the root namespace, each of
' which only inherits the library control and behaves exactly as it does. FlatComboBox is the one
' exception, since it adds a plain Integer Value.
Imports RenneLin

Public Class RoundedNumericUpDown
    Inherits RenneLin.NumericUpDown.RoundedNumericUpDown
End Class

Public Class AnimatorFlashingButton
    Inherits RenneLin.Button.AnimatorFlashingButton

End Class

Public Class ColoredListBox
    Inherits RenneLin.ListBox.ColoredListBox

End Class

Public Class FlatComboBox
    Inherits RenneLin.ComboBox.FlatComboBox

    ''' <summary>
    ''' An auto-property holding whatever a caller stores; nothing in this class ties it to the
    ''' combo box's items or selection, so it stays 0 until set.
    ''' </summary>
    Public Property Value As Integer

End Class

Public Class RoundedPanelColoredBorder
    Inherits RenneLin.Panel.RoundedPanelColoredBorder

End Class

Public Class FlashingButton
    Inherits RenneLin.Button.FlashingButton

End Class

Public Class ColoredTrackbar
    Inherits RenneLin.TrackBar.ColoredTrackbar

End Class

Public Class VistaTreeView
    Inherits RenneLin.TreeView.VistaTreeView

End Class

Public Class FlatColoredTabControl
    Inherits RenneLin.TabControl.FlatColoredTabControl

End Class

Public Class RoundedColoredGroupBox
    Inherits RenneLin.GroupBox.RoundedColoredGroupBox

End Class

Public Class SlimProgressPar
    Inherits RenneLin.ProgressBar.SlimProgressPar

End Class

Public Class TransparentIndicator
    Inherits RenneLin.Indicator.TransparentIndicator

End Class

Public Class LinesCombobox
    Inherits RenneLin.ComboBox.LinesCombobox

End Class

Public Class ToggleSwitch
    Inherits RenneLin.Toggle.ToggleSwitch
End Class

Public Class MultiColumnComboBox
    Inherits RenneLin.ComboBox.MultiColumnComboBox
End Class
