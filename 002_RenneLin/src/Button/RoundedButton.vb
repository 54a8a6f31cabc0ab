' A flat button replacement that paints its own rounded, color-coded face instead of the standard
' Windows button look. The mouse handlers record in a shared State field whether the pointer is
' away, over the control or holding the left button, and each one calls Invalidate. OnPaint reads
' that field to pick one of three fill colors. It builds the outline through RoundRect, draws fill
' and border onto an off-screen bitmap and copies the bitmap to the screen in one call. Changing
' any color or the corner radius also invalidates, so the next paint shows the new value.
Option Explicit On
Option Infer Off

Imports System
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Windows.Forms

Namespace Button
Public Class RoundedButton
    Inherits System.Windows.Forms.Button

#Region " MouseStates "

    ''' <summary>
    ''' Written by the four mouse overrides and read only by OnPaint; each writer invalidates right
    ''' after, so the face is repainted in the new state.
    ''' </summary>
    Private State As MouseState
    Friend Enum MouseState As Byte
        None = 0
        Hover = 1
        Down = 2
    End Enum

#End Region

#Region " Control "

    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)

        ' Only the left button switches to the pressed look; other buttons still invalidate, which
        ' repaints the current state unchanged.
        If e.Button = Windows.Forms.MouseButtons.Left Then State = MouseState.Down

        Invalidate()

        ' When disabled, the base mouse-down handling is skipped, but a State change made above
        ' still shows on the next paint.
        If Enabled Then MyBase.OnMouseDown(e)

    End Sub

    Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
        ' Releasing returns to Hover wherever the pointer is; only OnMouseLeave resets the state
        ' to None.
        State = MouseState.Hover
        Invalidate()
        MyBase.OnMouseUp(e)
    End Sub

    Protected Overrides Sub OnMouseEnter(e As EventArgs)
        State = MouseState.Hover
        Invalidate()
        MyBase.OnMouseEnter(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(e As EventArgs)
        State = MouseState.None
        Invalidate()
        MyBase.OnMouseLeave(e)
    End Sub

#End Region

#Region " Declarations "

    ''' <summary>
    ''' Half the side of each corner arc; RoundRect doubles it, so the default 8 gives 16-pixel
    ''' corner squares.
    ''' </summary>
    Private _BorderRoundCornerRadius As Integer = 8
    Private _BorderColor As Color = Color.FromArgb(21, 205, 114)
    Private _BackgroungColor As Color = Color.FromArgb(255, 255, 255)
    Private _HoverBackgroungColor As Color = Color.FromArgb(120, 183, 230)
    Private _DownBackgroungColor As Color = Color.FromArgb(124, 133, 142)

    <Browsable(False)>
    Overloads Property FlatAppearance As FlatButtonAppearance
        Get
            Return MyBase.FlatAppearance

        End Get
        Set(value As FlatButtonAppearance)
            FlatAppearance.MouseDownBackColor = Color.Transparent
            FlatAppearance.MouseOverBackColor = Color.Transparent
        End Set

    End Property

    <DefaultValue(8), Category("Border")>
    Public Property BorderRoundCornerRadius As Integer
        Get
            Return _BorderRoundCornerRadius
        End Get
        Set
            ' Values below 1 are silently ignored and the previous radius stays, so OnPaint never
            ' reaches RoundRect's square-corner branch.
            If Value < 1 Then Exit Property
            _BorderRoundCornerRadius = Value
            Invalidate()
        End Set
    End Property

    <Category("Border"), DefaultValue("Color.Green")>
    Public Property BorderColor As Color
        Get
            Return _BorderColor
        End Get
        Set(value As Color)
            _BorderColor = value
            Invalidate()
        End Set
    End Property

    <Category("Base"), DefaultValue("Color.Green")>
    Public Property BackgroungColor As Color
        Get
            Return _BackgroungColor
        End Get
        Set(value As Color)
            _BackgroungColor = value
            Invalidate()
        End Set
    End Property

    <Category("Base"), DefaultValue("Color.Green")>
    Public Property HoverBackgroungColor As Color
        Get
            Return _HoverBackgroungColor
        End Get
        Set(value As Color)
            _HoverBackgroungColor = value
            Invalidate()
        End Set
    End Property

    <Category("Base"), DefaultValue("Color.Green")>
    Public Property DownBackgroungColor As Color
        Get
            Return _DownBackgroungColor
        End Get
        Set(value As Color)
            _DownBackgroungColor = value
            Invalidate()
        End Set
    End Property

#End Region

    ''' <summary>
    ''' The style flags make painting double-buffered and repeated on every resize, and allow a
    ''' transparent BackColor so the area outside the rounded path shows the parent behind it.
    ''' </summary>
    Sub New()

        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        SetStyle(ControlStyles.ResizeRedraw, True)
        SetStyle(ControlStyles.Selectable, True)
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        SetStyle(ControlStyles.UserMouse, True)

        ' Flat style with a zero border and transparent hover and pressed colors stops the base
        ' class from drawing its own frame or state colors, leaving those visuals to OnPaint.
        FlatStyle = FlatStyle.Flat
        FlatAppearance.BorderSize = 0
        FlatAppearance.MouseOverBackColor = Color.Transparent
        FlatAppearance.MouseDownBackColor = Color.Transparent
        State = MouseState.None
        BackColor = Color.Transparent

    End Sub

#Region " Draw Control "

    Protected Overrides Sub OnPaint(e As PaintEventArgs)

        MyBase.OnPaint(e)

        ' Drawing goes into a bitmap the size of the control that is cleared to transparent, so
        ' the corners cut off by the rounded path stay see-through when the bitmap is copied onto
        ' e.Graphics.
        Dim B As New Bitmap(Width, Height) : Dim G As Graphics = Graphics.FromImage(B)
        Dim B_Rect As New Rectangle(0, 0, Width - 1, Height - 1)
        G.Clear(Color.Transparent)
        G.SmoothingMode = SmoothingMode.HighQuality

        Select Case State

            Case MouseState.None
                ' The fill rectangle is inset by one pixel: for a 100 by 30 button it is (1, 1,
                ' 97, 28). This matches the border rectangle below, since B_Rect.Height - 1 equals
                ' Height - 2.
                Using BackBrush As New SolidBrush(BackgroungColor), BackPath As GraphicsPath = RoundRect(New Rectangle(1, 1, Width - 3, B_Rect.Height - 1), BorderRoundCornerRadius)
                    G.FillPath(BackBrush, BackPath)
                End Using

            Case MouseState.Hover
                Using BackBrush As New SolidBrush(HoverBackgroungColor), BackPath As GraphicsPath = RoundRect(New Rectangle(1, 1, Width - 3, B_Rect.Height - 1), BorderRoundCornerRadius)
                    G.FillPath(BackBrush, BackPath)
                End Using

            Case MouseState.Down
                Using BackBrush As New SolidBrush(DownBackgroungColor), BackPath As GraphicsPath = RoundRect(New Rectangle(1, 1, Width - 3, B_Rect.Height - 1), BorderRoundCornerRadius)
                    G.FillPath(BackBrush, BackPath)
                End Using

        End Select

        ' The border is drawn after the fill, so the one-pixel outline sits on top of the colored
        ' face.
        Using BorderPen As New Pen(BorderColor), BorderPath As GraphicsPath = RoundRect(New Rectangle(1, 1, Width - 3, Height - 2), BorderRoundCornerRadius)
            G.DrawPath(BorderPen, BorderPath)
        End Using

        ' The finished bitmap is drawn at the origin after the base paint, so it covers what the
        ' base class drew except where the bitmap stays transparent.
        e.Graphics.DrawImage(B, 0, 0)
        G.Dispose() : B.Dispose()

    End Sub

    ''' <summary>
    ''' Selects which corners RoundRect rounds; every call in OnPaint uses the default All.
    ''' </summary>
    Enum RoundingStyle As Byte
        All = 0
        Top = 1
        Bottom = 2
        Left = 3
        Right = 4
        TopRight = 5
        BottomRight = 6
    End Enum

    ''' <summary>
    ''' Builds a closed path from quarter-circle arcs of diameter Rounding * 2 placed in the corners
    ''' of Rect. CloseAllFigures joins consecutive arcs and lines with straight edges. The caller
    ''' gets an outline ready for FillPath or DrawPath and disposes it.
    ''' </summary>
    Private Function RoundRect(Rect As Rectangle, Rounding As Integer, Optional Style As RoundingStyle = RoundingStyle.All) As GraphicsPath

        Dim GraphPath As New GraphicsPath
        Dim RoundingSize As Integer = Rounding * 2

        GraphPath.StartFigure()

        ' A zero radius short-circuits to a plain rectangle.
        If (Rounding = 0) Then
            GraphPath.AddRectangle(Rect)
            GraphPath.CloseAllFigures()

            Return GraphPath
        End If

        Select Case Style
            Case RoundingStyle.All
                ' The arcs go clockwise from the top-left corner, with start angles -180, -90, 0
                ' and 90, each sweeping 90 degrees. For Rect (1, 1, 97, 28) and Rounding 8, the
                ' corner squares are 16 by 16. They sit at x 1 or 97 - 16 + 1 = 82, and at y 1 or
                ' 28 - 16 + 1 = 13.
                GraphPath.AddArc(New Rectangle(Rect.X, Rect.Y, RoundingSize, RoundingSize), -180, 90)
                GraphPath.AddArc(New Rectangle(Rect.Width - RoundingSize + Rect.X, Rect.Y, RoundingSize, RoundingSize), -90, 90)
                GraphPath.AddArc(New Rectangle(Rect.Width - RoundingSize + Rect.X, Rect.Height - RoundingSize + Rect.Y, RoundingSize, RoundingSize), 0, 90)
                GraphPath.AddArc(New Rectangle(Rect.X, Rect.Height - RoundingSize + Rect.Y, RoundingSize, RoundingSize), 90, 90)

            Case RoundingStyle.Top
                GraphPath.AddArc(New Rectangle(Rect.X, Rect.Y, RoundingSize, RoundingSize), -180, 90)
                GraphPath.AddArc(New Rectangle(Rect.Width - RoundingSize + Rect.X, Rect.Y, RoundingSize, RoundingSize), -90, 90)
                ' Only the top two corners are arcs; this line runs along the bottom edge from
                ' right to left, and closing the figure supplies the straight sides.
                GraphPath.AddLine(New Point(Rect.X + Rect.Width, Rect.Y + Rect.Height), New Point(Rect.X, Rect.Y + Rect.Height))

            Case RoundingStyle.Bottom
                GraphPath.AddLine(New Point(Rect.X, Rect.Y), New Point(Rect.X + Rect.Width, Rect.Y))
                GraphPath.AddArc(New Rectangle(Rect.Width - RoundingSize + Rect.X, Rect.Height - RoundingSize + Rect.Y, RoundingSize, RoundingSize), 0, 90)
                GraphPath.AddArc(New Rectangle(Rect.X, Rect.Height - RoundingSize + Rect.Y, RoundingSize, RoundingSize), 90, 90)

            Case RoundingStyle.Left
                GraphPath.AddArc(New Rectangle(Rect.X, Rect.Y, RoundingSize, RoundingSize), -180, 90)

                GraphPath.AddLine(New Point(Rect.X + Rect.Width, Rect.Y), New Point(Rect.X + Rect.Width, Rect.Y + Rect.Height))

                GraphPath.AddArc(New Rectangle(Rect.X, Rect.Height - RoundingSize + Rect.Y, RoundingSize, RoundingSize), 90, 90)

            Case RoundingStyle.Right
                GraphPath.AddLine(New Point(Rect.X, Rect.Y + Rect.Height), New Point(Rect.X, Rect.Y))

                GraphPath.AddArc(New Rectangle(Rect.Width - RoundingSize + Rect.X, Rect.Y, RoundingSize, RoundingSize), -90, 90)
                GraphPath.AddArc(New Rectangle(Rect.Width - RoundingSize + Rect.X, Rect.Height - RoundingSize + Rect.Y, RoundingSize, RoundingSize), 0, 90)

            Case RoundingStyle.TopRight
                ' For the single-corner styles, short one-pixel lines pin each square corner, so
                ' the closed figure passes through it instead of cutting the corner diagonally.
                GraphPath.AddLine(New Point(Rect.X, Rect.Y + 1), New Point(Rect.X, Rect.Y))
                GraphPath.AddArc(New Rectangle(Rect.Width - RoundingSize + Rect.X, Rect.Y, RoundingSize, RoundingSize), -90, 90)
                GraphPath.AddLine(New Point(Rect.X + Rect.Width, Rect.Y + Rect.Height - 1), New Point(Rect.X + Rect.Width, Rect.Y + Rect.Height))
                GraphPath.AddLine(New Point(Rect.X + 1, Rect.Y + Rect.Height), New Point(Rect.X, Rect.Y + Rect.Height))

            Case RoundingStyle.BottomRight
                GraphPath.AddLine(New Point(Rect.X, Rect.Y + 1), New Point(Rect.X, Rect.Y))
                GraphPath.AddLine(New Point(Rect.X + Rect.Width - 1, Rect.Y), New Point(Rect.X + Rect.Width, Rect.Y))
                GraphPath.AddArc(New Rectangle(Rect.Width - RoundingSize + Rect.X, Rect.Height - RoundingSize + Rect.Y, RoundingSize, RoundingSize), 0, 90)
                GraphPath.AddLine(New Point(Rect.X + 1, Rect.Y + Rect.Height), New Point(Rect.X, Rect.Y + Rect.Height))

        End Select

        GraphPath.CloseAllFigures()

        Return GraphPath

    End Function

#End Region

End Class
End Namespace
