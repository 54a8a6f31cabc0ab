' Draws a progress control as a rounded border over a cleared background, then a hatch-filled
' rounded bar whose width follows Value. Each public setter stores its backing value and calls
' Invalidate, so any change leads to a repaint through OnPaint. OnPaint builds both shapes with
' RoundRect, and the border's rectangle comes from FullRectangle. Nothing is checked when a value
' is set; OnPaint limits Value to MaximumValue and skips the fill when nothing lies above
' MinimumValue.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Namespace ProgressBar
''' <summary>
''' Rounded, bordered bar whose width is filled with a hatch in proportion to Value within
''' MinimumValue to MaximumValue.
''' </summary>
Public Class RoundFlatProgressBar : Inherits Control

#Region " Vars "
    ''' <summary>
    ''' Picks which corners RoundRect curves; OnPaint only ever uses the default, All.
    ''' </summary>
    Public Enum RoundingStyle As Byte
        All
        Top
        Bottom
        Left
        Right
        TopRight
        BottomRight
    End Enum

    ''' <summary>
    ''' Backing stores for the public properties below; these initial values are what the control
    ''' shows before anything is assigned.
    ''' </summary>
    Private Property _ProgressColor As Color = Color.DarkGreen
    Private Property _ProgressBackgroundColor As Color = Color.FromArgb(239, 247, 229)
    Private Property _Value As Integer = 0
    Private Property _MinimumValue As Integer = 0
    Private Property _MaximumValue As Integer = 100
    Private _BoardColor As Color = Color.FromArgb(208, 213, 217)
    Private _BackgroundColor As Color = Color.FromArgb(255, 255, 255)
#End Region

#Region " Properties "
    ''' <summary>
    ''' Like every setter in this region, this one calls Invalidate so the next paint picks up the
    ''' new value.
    ''' </summary>
    <Category("Base"),
    DefaultValue("Color.DarkGreen")>
    Public Property ProgressColor As Color
        Get
            Return _ProgressColor
        End Get
        Set(value As Color)
            _ProgressColor = value
            Invalidate()
        End Set
    End Property

    <Category("Base"),
    DefaultValue("Color.Green")>
    Public Property ProgressBackgroundColor As Color
        Get
            Return _ProgressBackgroundColor
        End Get
        Set(value As Color)
            _ProgressBackgroundColor = value
            Invalidate()
        End Set
    End Property

    <DefaultValue(0), Category("Base")>
    Public Property Value() As Integer
        Get
            Return _Value
        End Get
        Set(value As Integer)
            ' Stored as given, even below MinimumValue or above MaximumValue; OnPaint copes with
            ' both cases rather than this setter.
            _Value = value
            Invalidate()
        End Set
    End Property

    <Category("Base"),
    DefaultValue(0)>
    Public Property MinimumValue() As Integer
        Get
            Return _MinimumValue
        End Get
        Set(value As Integer)
            ' Not compared with MaximumValue; when MaximumValue is at or below MinimumValue,
            ' OnPaint draws no fill.
            _MinimumValue = value
            Invalidate()
        End Set
    End Property

    <DefaultValue(100), Category("Base")>
    Public Property MaximumValue() As Integer
        Get
            Return _MaximumValue
        End Get
        Set(value As Integer)
            _MaximumValue = value
            Invalidate()
        End Set
    End Property

    <DefaultValue("Color.Gray"),
    Category("Base")>
    Public Property BoardColor As Color
        Get
            Return _BoardColor
        End Get
        Set(value As Color)
            _BoardColor = value
            Invalidate()
        End Set
    End Property

    <DefaultValue("Color.Gray"),
    Category("Base")>
    Public Property BackgroundColor As Color
        Get
            Return _BackgroundColor
        End Get
        Set(value As Color)
            _BackgroundColor = value
            Invalidate()
        End Set
    End Property
#End Region

#Region " Constructor "
    Public Sub New()
        ' AllPaintingInWmPaint with double buffering paints in a single off-screen pass, avoiding
        ' flicker from a separate erase step.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.DoubleBuffer, True)
        ' ResizeRedraw repaints the whole control on resize, so the fill width is recomputed from
        ' the new Width.
        SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
        DoubleBuffered = True
    End Sub
#End Region

#Region " Paint "
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)

        With e.Graphics
            ' High-quality smoothing antialiases the corner arcs of both the border and the fill.
            .SmoothingMode = SmoothingMode.HighQuality
            .TextRenderingHint = TextRenderingHint.ClearTypeGridFit
        End With

        MyBase.OnPaint(e)

        With e.Graphics
            ' The whole surface is wiped to BackgroundColor, not BackColor, before anything is
            ' drawn.
            .Clear(BackgroundColor)
            ' Subtracting one pixel keeps the pen's right and bottom strokes inside the client
            ' area; a rounding of 6 gives 12-pixel corner arcs.
            Using P As New Pen(BoardColor), Outline As GraphicsPath = RoundRect(FullRectangle(Size, True), 6)
                .DrawPath(P, Outline)
            End Using

#Region " Draw Filling "
            ' The fill stops at MaximumValue. With nothing to fill (Value at or below
            ' MinimumValue, or an empty range), only the background and the border are drawn.
            Dim Filled As Integer = Math.Min(Value, MaximumValue)
            ' Filled never exceeds MaximumValue, so whenever MaximumValue is at or below
            ' MinimumValue this exits first, and the division below never sees a zero divisor.
            If Filled <= MinimumValue Then Exit Sub
            ' VB "/" divides as Double, so the ratio is not truncated. For example, Value 40,
            ' range 0 to 100 and Width 200 give 0.4 * 200 - 1 = 79 pixels.
            Using FillingBrush As New HatchBrush(HatchStyle.LightUpwardDiagonal, ProgressColor, ProgressBackgroundColor), Filling As GraphicsPath = RoundRect(
                          New Rectangle(0, 0,
                          CInt((((Filled - MinimumValue) / (MaximumValue - MinimumValue)) * Width) - 1),
                          Height - 1), 6)
                ' At a full value the width is Width - 1, e.g. 199 for Width 200, which matches
                ' the border drawn above.
                .FillPath(FillingBrush, Filling)
            End Using
#End Region

        End With

    End Sub
#End Region

#Region " RoundRectangle Method "
    ''' <summary>
    ''' Builds a closed path of corner arcs with diameter 2 * Rounding; GraphicsPath joins
    ''' consecutive segments with straight lines, and CloseAllFigures links the last point back to
    ''' the first.
    ''' </summary>
    Public Function RoundRect(ByVal Rect As Rectangle,
                              ByVal Rounding As Integer,
                              Optional ByVal Style As RoundingStyle = RoundingStyle.All) As Drawing2D.GraphicsPath
        Dim GraphPath As New Drawing2D.GraphicsPath
        Dim RoundingSize As Integer = Rounding * 2
        GraphPath.StartFigure()
        ' A zero rounding gives a plain rectangle and ignores Style.
        If Rounding = 0 Then
            GraphPath.AddRectangle(Rect)
            GraphPath.CloseAllFigures()
            Return GraphPath
        End If
        Select Case Style
            Case RoundingStyle.All
                ' GDI+ angles run clockwise from the positive x axis, so these four arcs trace
                ' top-left, top-right, bottom-right and bottom-left in clockwise order.
                GraphPath.AddArc(New Rectangle(Rect.X, Rect.Y, RoundingSize, RoundingSize), -180, 90)
                GraphPath.AddArc(New Rectangle((Rect.Width - RoundingSize) + Rect.X, Rect.Y, RoundingSize, RoundingSize), -90, 90)
                GraphPath.AddArc(New Rectangle((Rect.Width - RoundingSize) + Rect.X, (Rect.Height - RoundingSize) + Rect.Y, RoundingSize, RoundingSize), 0, 90)
                GraphPath.AddArc(New Rectangle(Rect.X, (Rect.Height - RoundingSize) + Rect.Y, RoundingSize, RoundingSize), 90, 90)
            Case RoundingStyle.Top
                GraphPath.AddArc(New Rectangle(Rect.X, Rect.Y, RoundingSize, RoundingSize), -180, 90)
                GraphPath.AddArc(New Rectangle((Rect.Width - RoundingSize) + Rect.X, Rect.Y, RoundingSize, RoundingSize), -90, 90)
                ' The square bottom edge runs right to left, and closing the figure draws the left
                ' side back up to the first arc.
                GraphPath.AddLine(New Point(Rect.X + Rect.Width, Rect.Y + Rect.Height), New Point(Rect.X, Rect.Y + Rect.Height))
            Case RoundingStyle.Bottom
                GraphPath.AddLine(New Point(Rect.X, Rect.Y), New Point(Rect.X + Rect.Width, Rect.Y))
                GraphPath.AddArc(New Rectangle((Rect.Width - RoundingSize) + Rect.X, (Rect.Height - RoundingSize) + Rect.Y, RoundingSize, RoundingSize), 0, 90)
                GraphPath.AddArc(New Rectangle(Rect.X, (Rect.Height - RoundingSize) + Rect.Y, RoundingSize, RoundingSize), 90, 90)
            Case RoundingStyle.Left
                GraphPath.AddArc(New Rectangle(Rect.X, Rect.Y, RoundingSize, RoundingSize), -180, 90)
                ' The right side is a straight line, so both right corners stay square.
                GraphPath.AddLine(New Point(Rect.X + Rect.Width, Rect.Y), New Point(Rect.X + Rect.Width, Rect.Y + Rect.Height))
                GraphPath.AddArc(New Rectangle(Rect.X, (Rect.Height - RoundingSize) + Rect.Y, RoundingSize, RoundingSize), 90, 90)
            Case RoundingStyle.Right
                GraphPath.AddLine(New Point(Rect.X, Rect.Y + Rect.Height), New Point(Rect.X, Rect.Y))
                GraphPath.AddArc(New Rectangle((Rect.Width - RoundingSize) + Rect.X, Rect.Y, RoundingSize, RoundingSize), -90, 90)
                GraphPath.AddArc(New Rectangle((Rect.Width - RoundingSize) + Rect.X, (Rect.Height - RoundingSize) + Rect.Y, RoundingSize, RoundingSize), 0, 90)
            Case RoundingStyle.TopRight
                ' Each one-pixel line pins a square corner exactly at the rectangle's corner
                ' point, so the joining lines meet there instead of cutting across.
                GraphPath.AddLine(New Point(Rect.X, Rect.Y + 1), New Point(Rect.X, Rect.Y))
                GraphPath.AddArc(New Rectangle((Rect.Width - RoundingSize) + Rect.X, Rect.Y, RoundingSize, RoundingSize), -90, 90)
                GraphPath.AddLine(New Point(Rect.X + Rect.Width, Rect.Y + Rect.Height - 1), New Point(Rect.X + Rect.Width, Rect.Y + Rect.Height))
                GraphPath.AddLine(New Point(Rect.X + 1, Rect.Y + Rect.Height), New Point(Rect.X, Rect.Y + Rect.Height))
            Case RoundingStyle.BottomRight
                GraphPath.AddLine(New Point(Rect.X, Rect.Y + 1), New Point(Rect.X, Rect.Y))
                ' Same one-pixel trick as TopRight, but the top-right corner is square and only
                ' the bottom-right one is rounded.
                GraphPath.AddLine(New Point(Rect.X + Rect.Width - 1, Rect.Y), New Point(Rect.X + Rect.Width, Rect.Y))
                GraphPath.AddArc(New Rectangle((Rect.Width - RoundingSize) + Rect.X, (Rect.Height - RoundingSize) + Rect.Y, RoundingSize, RoundingSize), 0, 90)
                GraphPath.AddLine(New Point(Rect.X + 1, Rect.Y + Rect.Height), New Point(Rect.X, Rect.Y + Rect.Height))
        End Select
        GraphPath.CloseAllFigures()
        Return GraphPath
    End Function

    ''' <summary>
    ''' With Subtract, the size shrinks by one pixel each way; e.g. a Size of 200 by 20 gives
    ''' Rectangle(0, 0, 199, 19).
    ''' </summary>
    Public Function FullRectangle(ByVal S As Size, ByVal Subtract As Boolean) As Rectangle
        If Subtract Then Return New Rectangle(0, 0, S.Width - 1, S.Height - 1)
        Return New Rectangle(0, 0, S.Width, S.Height)
    End Function
#End Region

End Class
End Namespace
