Imports System.ComponentModel

Namespace TextBox
''' <summary>
''' TextBox that draws WaterMarkText in WaterMarkColor over its client area while it holds no
''' text. The text box paints itself, so the watermark is drawn right after each WM_PAINT.
''' </summary>
Public Class TextboxWaterMaker : Inherits Global.System.Windows.Forms.TextBox

    Private Const WM_PAINT As Integer = &HF

#Region " Properties "
    Private _WaterMarkText As String = "Water Mark"
    <Category("Base"), DefaultValue("Water Mark")>
    Public Property WaterMarkText As String
        Get
            Return _WaterMarkText
        End Get
        Set(value As String)
            _WaterMarkText = value
            Invalidate()
        End Set
    End Property

    Private _WaterMarkColor As Color = Color.Gray
    <Category("Base"), DefaultValue("Color.Gray")>
    Public Property WaterMarkColor As Color
        Get
            Return _WaterMarkColor
        End Get
        Set(value As Color)
            _WaterMarkColor = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' True while the box is empty, which is when the watermark is drawn.
    ''' </summary>
    Private ReadOnly Property ShowsWaterMark As Boolean
        Get
            Return TextLength = 0 AndAlso Not String.IsNullOrEmpty(WaterMarkText)
        End Get
    End Property
#End Region

#Region " Paint "
    Protected Overrides Sub WndProc(ByRef m As Message)
        MyBase.WndProc(m)
        If m.Msg = WM_PAINT AndAlso ShowsWaterMark Then
            Using G As Graphics = CreateGraphics()
                DrawWaterMark(G)
            End Using
        End If
    End Sub

    Private Sub DrawWaterMark(G As Graphics)
        ' Multiline text wraps within the box; a single line is centred vertically.
        Dim Flags As TextFormatFlags = TextFormatFlags.NoPadding Or
            If(Multiline, TextFormatFlags.WordBreak, TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine)
        TextRenderer.DrawText(G, WaterMarkText, Font, New Rectangle(1, 1, ClientSize.Width - 2, ClientSize.Height - 2), WaterMarkColor, BackColor, Flags)
    End Sub

    ''' <summary>
    ''' The watermark appears or goes as soon as the text becomes empty or not, and follows the
    ''' font and size.
    ''' </summary>
    Protected Overrides Sub OnTextChanged(e As EventArgs)
        MyBase.OnTextChanged(e)
        Invalidate()
    End Sub

    Protected Overrides Sub OnFontChanged(e As EventArgs)
        MyBase.OnFontChanged(e)
        Invalidate()
    End Sub

    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)
        Invalidate()
    End Sub
#End Region

End Class
End Namespace
