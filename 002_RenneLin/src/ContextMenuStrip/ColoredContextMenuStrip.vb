' Keeps a context menu strip's renderer in step with three settings: stroke color, rounded edges
' and selection color. Each property setter stores its value and then replaces the Renderer with a
' new MBMenuRendere built from all three current values. The constructor installs a first renderer
' from the fields' default values.
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.Drawing.Design

Namespace ContextMenuStrip

    <ToolboxItem(True)>
    <Description("Display the MenuStrip on Mouse RightClick.")>
    <ToolboxItemFilter("System.Windows.Forms")>
    <Drawing.ToolboxBitmap(GetType(ColoredContextMenuStrip), "MBContextMenuStrip.MBContextMenuStrip.bmp")>
    Public Class ColoredContextMenuStrip
        Inherits Windows.Forms.ContextMenuStrip

        ''' <summary>
        ''' Passed to the renderer as StrokeColor; until it is set it holds the default Color value.
        ''' </summary>
        Private _ThinklessColor As Drawing.Color
        Private _EdgeRound As Boolean
        Private _TrackingColor As Drawing.Color

        Property ThinklessColor As Drawing.Color
            Get
                Return _ThinklessColor
            End Get
            Set(value As Drawing.Color)
                _ThinklessColor = value
                UpdateRenderer()
            End Set
        End Property

        Property EdgeRound As Boolean
            Get
                Return _EdgeRound
            End Get
            Set(value As Boolean)
                _EdgeRound = value
                UpdateRenderer()
            End Set
        End Property

        Property TrackingColor As Drawing.Color
            Get
                Return _TrackingColor
            End Get
            Set(value As Drawing.Color)
                _TrackingColor = value
                UpdateRenderer()
            End Set
        End Property

        Public Sub New()
            InitializeComponent()
        End Sub

        Public Sub InitializeComponent()
            Name = "MBContextMenuStrip"
            Renderer = New MBMenuRendere With {.StrokeColor = ThinklessColor, .RoundedEdges = EdgeRound, .SelectionColor = TrackingColor}
        End Sub

        ''' <summary>
        ''' Builds a new renderer instead of changing the current one, so setting all three
        ''' properties creates three renderers, and the last one carries every value.
        ''' </summary>
        Private Sub UpdateRenderer()
            Renderer = New MBMenuRendere With {.StrokeColor = ThinklessColor, .RoundedEdges = EdgeRound, .SelectionColor = TrackingColor}
        End Sub
    End Class
End Namespace
