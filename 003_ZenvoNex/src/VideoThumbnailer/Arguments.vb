' Holds the settings for building a grid of video screenshots, with inline defaults for the parts
' of the video to skip, the time between shots, the grid size, the output size and quality, the
' detection modes, text placement, colours and paths. The nested TimeStyle and InfoStyle classes
' group the font and colour settings for the time text and the info text. Reading TimeFontFilePath
' copies the chosen font into the application's VideoThumbnailerLib/Fonts folder.
Imports ZenvoNex.VideoThumbnailer
Imports CyteTec.Enumerations
Imports System.IO
Namespace VideoThumbnailer
Public Class Arguments
    Public Property AspectRatio As String
    Public Property IgnoreThisSecondsFromTheBeginning As Int32 = 0
    Public Property IgnoreThisSecondsFromTheEnd As Int32 = 0
    Public Property TimeBetweenEachShot As Int32 = 120
    Public Property ShotHeight As Int32
    Public Property OutputWidth As Int32 = 1024
    Public Property Columns As Int32 = 3
    Public Property Rows As Int32 = 20
    Public Property MarginSpace As Int32 = 0
    Public Property OutputQuality As Int32 = 80
    Public Property BlurDetection As BlurDetectionEnum = BlurDetectionEnum.None
    Public Property BlankScreenDetection As BlankScreenDetectionEnum = BlankScreenDetectionEnum.None
    Public Property TimeTextLocation As TextLocationEnum = TextLocationEnum.LowerRight
    Public Property InfoTextLocation As TextLocationEnum = TextLocationEnum.UpperLeft
    Public Property SaveUsedScreenShots As Boolean = False
    Public Property SaveUsedInfo As Boolean = False
    Public Property InfoTimeApplyEffects As Boolean = False
    Public Property BackgroundColor As Color = Color.FromArgb(0, 0, 0)
    Public Property FontFilePath As String
    Public Property LogoText As String = "VideoThumbnailer"
    Public Property NoInfoText As Boolean = False
    Public Property NoTimeText As Boolean = False
    Public Property InputVideoPath As String
    Public Property OutputFilenamePrefix As String = "_s"
    Public Property OutputImageExtensions As OutputImageExtensionsEnum = OutputImageExtensionsEnum.jpg
    Public Property OutputDir As String
    ''' <summary>
    ''' Time and Info have no initializer, so they stay Nothing until the caller assigns a TimeStyle
    ''' and an InfoStyle.
    ''' </summary>
    Public Property Time As TimeStyle
    Public Property Info As InfoStyle
    Public Class TimeStyle
        Private Property _TimeFontFilePath As String
        Public Property TimeFontFilePath As String
            Get
                ' An unset or empty path falls back to the Roboto_Regular.ttf path below without
                ' copying anything.
                If Not String.IsNullOrEmpty(_TimeFontFilePath) Then
                    ' Hyphens in the file name become underscores, so "Open-Sans.ttf" is copied as
                    ' "Open_Sans.ttf". The copy overwrites any file of that name and is repeated
                    ' on every read.
                    Dim fontCopy = Path.Combine(Application.StartupPath, "VideoThumbnailerLib", "Fonts", Path.GetFileName(_TimeFontFilePath).Replace("-", "_"))
                    File.Copy(_TimeFontFilePath, fontCopy, True)
                    ' This relative path must use the same renamed file name as the copy above, or
                    ' it would point at a file that was never written.
                    Return "./VideoThumbnailerLib/Fonts/" & Path.GetFileName(_TimeFontFilePath).Replace("-", "_")
                Else
                    Return "./VideoThumbnailerLib/Fonts/Roboto_Regular.ttf"
                End If
            End Get
            Set(value As String)
                _TimeFontFilePath = value
            End Set
        End Property
        Public Property TimeForeColor As Color = Color.FromArgb(255, 0, 0)
        Public Property TimeShadowColor As Color = Color.FromArgb(0, 255, 0)
        Public Property TimeFontSize As Int32 = 10
    End Class
    Public Class InfoStyle
        Public Property InfoForeColor As Color = Color.FromArgb(255, 255, 0)
        Public Property InfoFontSize As Int32 = 12
    End Class
End Class
End Namespace
