''' <summary>
''' Eleven empty subclasses, each of the like-named control in the RenneLin library, adding no
''' members of their own.
''' </summary>
Public Class GroupBoxWithTitle
    Inherits RenneLin.GroupBox.GroupBoxWithTitle

End Class

Public Class ColoredContextMenuStrip
    Inherits RenneLin.ContextMenuStrip.ColoredContextMenuStrip

End Class

''' <summary>
''' Draws WaterMarkText in WaterMarkColor after each WM_PAINT while the box holds no text.
''' </summary>
Public Class TextboxWaterMaker
    Inherits RenneLin.TextBox.TextboxWaterMaker

End Class

Public Class DragControl
    Inherits RenneLin.Components.DragControl

End Class

Public Class ProgressIndicator
    Inherits RenneLin.Indicator.ProgressIndicator

End Class

Public Class RoundedTextbox
    Inherits RenneLin.TextBox.RoundedTextbox

End Class

Public Class RoundFlatCheckbox
    Inherits RenneLin.CheckBox.RoundFlatCheckbox

End Class

Public Class TextboxButton
    Inherits RenneLin.TextBox.TextboxButton

End Class

''' <summary>
''' A click on its middle grip hides ControlToHide and the next click shows it again, animated step
''' by step when UseAnimations is set.
''' </summary>
Public Class AnimatorSplitter
    Inherits RenneLin.Splitter.AnimatorSplitter

End Class

Public Class GlassButton
    Inherits RenneLin.Button.GlassButton

End Class

Public Class GoogleMDProgressBar
    Inherits RenneLin.ProgressBar.GoogleMDProgressBar

End Class
