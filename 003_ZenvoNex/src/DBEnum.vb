''' <summary>
''' Two-value selector: Save is 0 and Load is 1.
''' </summary>
Public Enum DBEnum As Integer
    Save = 0
    Load = 1
End Enum
