' A hand-painted check control that draws a circular marker with its caption beside it and flips
' its checked state on each mouse press. Painting reads the Checked flag and the two color
' properties, while the mouse handler toggles the flag, raises CheckedChanged and repaints.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace CheckBox
Public Class ascCheckBox
    Inherits Control

    Sub New()
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.ResizeRedraw, True)
        SetStyle(ControlStyles.UserPaint, True)
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Size = New Size(120, 17)
        Font = New Font("Arial", 9)
    End Sub

    ''' <summary>
    ''' Raised only from OnMouseDown; setting Checked in code repaints but does not raise it.
    ''' </summary>
    Public Event CheckedChanged(ByVal sender As Object)
    Private _checked As Boolean

    Property Checked As Boolean
        Set(ByVal value As Boolean)
            _checked = value
            Invalidate()
        End Set
        Get
            Return _checked
        End Get
    End Property

    Private _CheckboxBoardColor As Color = Color.FromArgb(30, 140, 240)
    <Category("Base"), DefaultValue("Color.Gray")>
    Public Property CheckboxBoardColor As Color
        Get
            Return _CheckboxBoardColor
        End Get
        Set
            _CheckboxBoardColor = Value
            Invalidate()
        End Set
    End Property

    Private _CheckColor As Color = Color.FromArgb(120, 180, 255)
    <Category("Base"), DefaultValue("Color.Gray")>
    Public Property CheckColor As Color
        Get
            Return _CheckColor
        End Get
        Set
            _CheckColor = Value
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)

        Dim G As Graphics = e.Graphics
        G.SmoothingMode = SmoothingMode.HighQuality

        ' Height is forced to 17 on every paint, so the marker circle is always 14 by 14 at (1, 1)
        ' and the caption starts at x = 20.
        Height = 17
        'Draw Checkbox
        Dim rect As New Rectangle(1, 1, Height - 3, Height - 3)
        Using BoardPen As New Pen(CheckboxBoardColor, 2.0F)
            G.DrawEllipse(BoardPen, rect)
        End Using

        'Draw Text
        Dim StrPoint As Integer = CInt((((Height - 1) / 2) - (G.MeasureString(Text, Font).Height / 2)))
        Using TextBrush As New SolidBrush(ForeColor)
            G.DrawString(Text, Font, TextBrush, New Point(Height - 1 + 4, StrPoint))
        End Using

        If _checked Then
            'Draw Checkmark
            Using CheckFont As New Font("Marlett", 17), CheckBrush As New SolidBrush(CheckColor)
                ' The fixed offset (-3, -5) relies on the 17-pixel height set above to line the
                ' glyph up with the circle.
                G.DrawString("a", CheckFont, CheckBrush, New Point(-3, -5))
            End Using
        End If
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)
        ' Any mouse button toggles the state, and the event fires on every press, before the
        ' repaint request.
        If _checked Then
            _checked = False
        Else
            _checked = True
        End If
        RaiseEvent CheckedChanged(Me)
        Invalidate()
    End Sub
End Class
End Namespace
