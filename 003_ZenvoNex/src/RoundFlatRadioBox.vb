''' <summary>
''' Subclasses RenneLin's RoundFlatRadiobox without adding or overriding any members.
''' </summary>
Public Class RoundFlatRadiobox
    Inherits RenneLin.RadioBox.RoundFlatRadiobox
End Class
