' A radio-button-style control that draws its own ring, caption and check mark. Clicking it clears
' every sibling of the same class under the same parent and then selects it, so a click leaves
' only the clicked one selected. Setting Checked from code only stores the value and repaints.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing.Design
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.Design

Namespace CheckBox
Public Class ascRadioBox
    Inherits Control

    ''' <summary>
    ''' Raised only by a click that newly selects this control; setting Checked directly never
    ''' raises it.
    ''' </summary>
    Public Event CheckedChanged(sender As Object)

    Private _checked As Boolean
    Public Property Checked As Boolean
        Get
            Return _checked
        End Get
        Set(ByVal value As Boolean)
            _checked = value
            Invalidate()
        End Set
    End Property

    Private _CheckboxBoardColor As Color = Color.FromArgb(30, 140, 240)
    <DefaultValue("Color.Gray"), Category("Base")> Public Property CheckboxBoardColor() As Color
        Get
            Return _CheckboxBoardColor
        End Get
        Set(ByVal value As Color)
            _CheckboxBoardColor = value
            Invalidate()
        End Set
    End Property

    Private _CheckColor As Color = Color.FromArgb(120, 180, 255)
    <DefaultValue("Color.Gray"), Category("Base")> Public Property CheckColor() As Color
        Get
            Return _CheckColor
        End Get
        Set(ByVal value As Color)
            _CheckColor = value
            Invalidate()
        End Set
    End Property

    Public Sub New()

        ' UserPaint with double buffering lets OnPaint draw everything without flicker, and
        ' ResizeRedraw repaints after any size change.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.SupportsTransparentBackColor, True)

        Size = New Size(120, 17)
        Font = New Font("Arial", 9)

    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        With e.Graphics
            .SmoothingMode = SmoothingMode.HighQuality
            ' Parent must be set before the first paint, because the background is cleared to the
            ' parent's colour.
            .Clear(Parent.BackColor)

            ' The height is forced back to 17 on every paint, so the ring is always 14 by 14 at
            ' (1,1) and the text always starts at x = 20.
            Height = 17

            Dim checkBox As New Rectangle(1, 1, Height - 3, Height - 3)
            Using BoardPen As New Pen(CheckboxBoardColor, 2)
                .DrawEllipse(BoardPen, checkBox)
            End Using

            ' This centres the text on the midline at 8; for example, a measured text height of 14
            ' gives 8 - 7 = 1.
            Dim textPosition As Integer = (((Height - 1) / 2) - (.MeasureString(Text, Font).Height / 2))
            Using TextBrush As New SolidBrush(ForeColor)
                .DrawString(Text, Font, TextBrush, New Point((Height - 1) + 4, textPosition))
            End Using

            If _checked Then
                Using CheckFont As New Font("Marlett", 17), CheckBrush As New SolidBrush(CheckColor)
                    .DrawString("a", CheckFont, CheckBrush, New Point(-3, -5))
                End Using
            End If
        End With
    End Sub
    Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        If Enabled Then
            Dim wasChecked As Boolean = _checked
            ' The loop also clears this control itself, because it is one of its parent's
            ' controls.
            For Each _ctl As Control In Parent.Controls
                If TypeOf _ctl Is ascRadioBox Then
                    CType(_ctl, ascRadioBox).Checked = False
                End If
            Next _ctl
            ' The loop has just cleared Checked, so this always sets it to True.
            _checked = Not Checked
            ' Only a click that selects this button changes the selection.
            If Not wasChecked Then RaiseEvent CheckedChanged(Me)
        End If
        Call Invalidate()
    End Sub
End Class
End Namespace
