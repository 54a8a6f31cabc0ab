Imports System.ComponentModel
Imports System.Drawing.Design

Namespace VideoThumbnailer
''' <summary>
''' The settings FormatArguments turns into the thumbnailer's command line. MainForm's property grid
''' edits one instance in place; LiteDB keeps it under _id (1 for the saved settings, the next free
''' id for a preset).
''' </summary>
Public Class ArgumentSettingsCls
    ''' <summary>
    ''' Browsable(False) keeps this and the next four properties out of the property grid, so only
    ''' code sets them; a new instance starts with _id 1, the saved settings' slot, until another id
    ''' is assigned.
    ''' </summary>
    <Browsable(False)>
    Public Property _id As Integer = 1
    ''' <summary>
    ''' No initializer, so it stays Nothing until code gives it a value.
    ''' </summary>
    <Browsable(False)>
    Public Property _presentName As String
    ''' <summary>
    ''' Set from MainForm's input and output fields, not from the grid.
    ''' </summary>
    <Browsable(False)>
    Public Property InputVideoPath As String
    <Browsable(False)>
    Public Property OutputDir As String
    <Browsable(False)>
    Public Property UseOutput As Boolean = False

    ''' <summary>
    ''' Category groups these properties under "Layout" in the property grid, and Description is the
    ''' help text shown for the selected one; the later groups work the same way.
    ''' </summary>
    <Category("Layout"), Description("Number of columns.")>
    Public Property Columns As Int32 = 3
    <Category("Layout"), Description("Number of rows; above 0 it overrides the time between each shot.")>
    Public Property Rows As Int32 = 20
    <Category("Layout"), Description("Width of the whole sheet in pixels.")>
    Public Property OutputWidth As Int32 = 1024
    ''' <summary>
    ''' The only layout value without an initializer, so it starts at 0.
    ''' </summary>
    <Category("Layout"), Description("Minimum height of each shot; fewer columns are used to keep it.")>
    Public Property ShotHeight As Int32
    <Category("Layout"), Description("Space between the shots in pixels.")>
    Public Property MarginSpace As Int32 = 0
    ''' <summary>
    ''' FromArgb with three arguments gives an opaque colour, so the default is solid black.
    ''' </summary>
    <Category("Layout"), Description("Background colour of the sheet.")>
    Public Property BackgroundColor As Color = Color.FromArgb(0, 0, 0)

    ''' <summary>
    ''' Held as whole seconds in an Int32, so a fraction of a second cannot be set here.
    ''' </summary>
    <Category("Shots"), Description("Seconds between each shot.")>
    Public Property TimeBetweenEachShot As Int32 = 120
    <Category("Shots"), Description("Seconds left out at the beginning.")>
    Public Property IgnoreSecondsFromBeginning As Int32 = 0
    <Category("Shots"), Description("Seconds left out at the end.")>
    Public Property IgnoreSecondsFromEnd As Int32 = 0
    <Category("Shots"), Description("Skip shots that are mostly blank.")>
    Public Property BlankScreenDetection As BlankScreenDetectionEnum = BlankScreenDetectionEnum.None
    <Category("Shots"), Description("Skip blurred shots.")>
    Public Property BlurDetection As BlurDetectionEnum = BlurDetectionEnum.None
    <Category("Shots"), Description("Also save each shot as its own image.")>
    Public Property SaveUsedShots As Boolean = False

    <Category("Media info"), Description("Do not write the media info text.")>
    Public Property NoInfoText As Boolean = False
    <Category("Media info"), Description("Where the media info text goes.")>
    Public Property InfoTextLocation As TextLocationEnum = TextLocationEnum.UpperLeft
    ''' <summary>
    ''' Opaque yellow by default.
    ''' </summary>
    <Category("Media info"), Description("Colour of the media info text.")>
    Public Property MediaInfoForeColor As Color = Color.FromArgb(255, 255, 0)
    <Category("Media info"), Description("Font size of the media info text.")>
    Public Property MediaInfoFontSize As Int32 = 12
    ''' <summary>
    ''' The Editor attribute makes the grid edit this value through Customs.CustomFileBrowser
    ''' instead of as plain text; the default path is relative, so wherever a file API opens it, it
    ''' resolves against the current working directory.
    ''' </summary>
    <Category("Media info"), Description("Font file (.ttf) of the media info text."), Editor(GetType(Customs.CustomFileBrowser), GetType(UITypeEditor))>
    Public Property MediaInfoFontFilePath As String = "./VideoThumbnailerLib/Fonts/Roboto_Regular.ttf"
    <Category("Media info"), Description("Also save the media info text to a file.")>
    Public Property SaveUsedInfo As Boolean = False
    <Category("Media info"), Description("Title written above the shots.")>
    Public Property LogoText As String = "VideoThumbnailer"

    <Category("Timing"), Description("Do not write the time on each shot.")>
    Public Property TimmingNoTimeText As Boolean = False
    <Category("Timing"), Description("Where the time goes on each shot.")>
    Public Property TimmingTextLocation As TextLocationEnum = TextLocationEnum.LowerRight
    <Category("Timing"), Description("Use the font, colours and size below for the time.")>
    Public Property TimmingApplyEffects As Boolean = False
    ''' <summary>
    ''' A setting of its own, with the same editor and default font file as the media info text, so
    ''' changing one leaves the other as it was.
    ''' </summary>
    <Category("Timing"), Description("Font file (.ttf) of the time."), Editor(GetType(Customs.CustomFileBrowser), GetType(UITypeEditor))>
    Public Property TimmingFontFilePath As String = "./VideoThumbnailerLib/Fonts/Roboto_Regular.ttf"
    ''' <summary>
    ''' Defaults to opaque red, and the shadow below to opaque green.
    ''' </summary>
    <Category("Timing"), Description("Colour of the time.")>
    Public Property TimmingForeColor As Color = Color.FromArgb(255, 0, 0)
    <Category("Timing"), Description("Shadow colour of the time.")>
    Public Property TimmingShadowColor As Color = Color.FromArgb(0, 255, 0)
    <Category("Timing"), Description("Font size of the time.")>
    Public Property TimmingFontSize As Int32 = 10

    <Category("Output"), Description("Text added after the video's name for the sheet's file name.")>
    Public Property OutputFilenamePrefix As String = "_s"
    <Category("Output"), Description("Image type of the sheet.")>
    Public Property OutputImageExtension As OutputImageExtensionsEnum = OutputImageExtensionsEnum.jpg
    ''' <summary>
    ''' Stored as given: the setter does not hold it to 0 to 100.
    ''' </summary>
    <Category("Output"), Description("JPEG quality, 0 to 100.")>
    Public Property OutputQuality As Int32 = 80
End Class
End Namespace
