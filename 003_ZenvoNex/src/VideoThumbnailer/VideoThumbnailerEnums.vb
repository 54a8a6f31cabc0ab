' Integer-valued option sets for video thumbnailing; in each enum every member has an explicit
' value.
Namespace VideoThumbnailer
Public Enum BlankScreenDetectionEnum As Integer
    None = 0
    High = 10
    Medium = 50
    Low = 99
End Enum

Public Enum BlurDetectionEnum As Integer
    None = 0
    High = 8
    Medium = 6
    Low = 4
End Enum

Public Enum OutputImageExtensionsEnum As Integer
    jpg = 0
    jpeg = 1
    png = 2
    bmp = 3
End Enum

''' <summary>
''' Values don't follow reading order: the lower corners are 1 and 2, and the upper corners are 3
''' and 4.
''' </summary>
Public Enum TextLocationEnum As Integer
    UpperLeft = 4
    UpperRight = 3
    LowerLeft = 1
    LowerRight = 2
End Enum
End Namespace
