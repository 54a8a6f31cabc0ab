Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace Button
''' <summary>
''' A glossy button: BackColor fills a rounded face with a white shine over its top half, a 1px
''' InnerBorderColor line runs inside the outer edge, and GlowColor rises from the bottom while
''' the mouse is over it (and, with FadeOnFocus, while it has focus). The glow fades in and out on
''' a timer. Image and text are placed by TextImageRelation, ImageAlign and TextAlign.
''' </summary>
<DefaultEvent("Click")>
Public Class GlassButton
    Inherits Windows.Forms.Button

    Private WithEvents _fadeTimer As New Timer With {.Interval = 30}
    Private _glow As Integer
    Private _hover As Boolean
    Private _pressed As Boolean

    Sub New()
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                 ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.UserPaint, True)
        BackColor = Color.Black
        ForeColor = Color.White
    End Sub

    <Category("Appearance"), DefaultValue(GetType(Color), "141, 189, 255")>
    Public Property GlowColor As Color = Color.FromArgb(141, 189, 255)

    <Category("Appearance"), DefaultValue(GetType(Color), "Black")>
    Public Property InnerBorderColor As Color = Color.Black

    <Category("Appearance"), DefaultValue(False)>
    Public Property FadeOnFocus As Boolean

    ''' <summary>Current glow strength, 0 (none) to 255 (full).</summary>
    <Browsable(False)>
    Public ReadOnly Property GlowOpacity As Integer
        Get
            Return _glow
        End Get
    End Property

    ''' <summary>The glow strength the fade is heading for.</summary>
    Private ReadOnly Property GlowTarget As Integer
        Get
            Return If(Enabled AndAlso (_hover OrElse (FadeOnFocus AndAlso Focused)), 255, 0)
        End Get
    End Property

    Private Sub StartFade()
        _fadeTimer.Enabled = _glow <> GlowTarget
        Invalidate()
    End Sub

    ''' <summary>Each tick moves the glow 51 steps (a fifth of the range) toward its target.</summary>
    Private Sub FadeTimer_Tick(sender As Object, e As EventArgs) Handles _fadeTimer.Tick
        Dim target = GlowTarget
        _glow = If(_glow < target, Math.Min(target, _glow + 51), Math.Max(target, _glow - 51))
        If _glow = target Then _fadeTimer.Stop()
        Invalidate()
    End Sub

    Protected Overrides Sub OnMouseEnter(e As EventArgs)
        _hover = True
        StartFade()
        MyBase.OnMouseEnter(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(e As EventArgs)
        _hover = False
        _pressed = False
        StartFade()
        MyBase.OnMouseLeave(e)
    End Sub

    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then _pressed = True
        Invalidate()
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
        _pressed = False
        Invalidate()
        MyBase.OnMouseUp(e)
    End Sub

    Protected Overrides Sub OnGotFocus(e As EventArgs)
        MyBase.OnGotFocus(e)
        StartFade()
    End Sub

    Protected Overrides Sub OnLostFocus(e As EventArgs)
        MyBase.OnLostFocus(e)
        StartFade()
    End Sub

    Protected Overrides Sub OnEnabledChanged(e As EventArgs)
        MyBase.OnEnabledChanged(e)
        StartFade()
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then _fadeTimer.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Dim g = e.Graphics
        If Parent IsNot Nothing Then g.Clear(Parent.BackColor)
        g.SmoothingMode = SmoothingMode.AntiAlias
        Dim r As New Rectangle(0, 0, Width - 1, Height - 1)
        If r.Width < 4 OrElse r.Height < 4 Then Return
        Dim face = If(Enabled, If(_pressed, ControlPaint.Dark(BackColor, 0.1F), BackColor), SystemColors.Control)

        Using path = RoundRect(r, 4)
            Using b As New SolidBrush(face)
                g.FillPath(b, path)
            End Using
            ' The glow is an ellipse centred on the bottom edge, strongest in the middle.
            If _glow > 0 Then
                Dim clip = g.Clip
                g.SetClip(path, CombineMode.Intersect)
                Using gp As New GraphicsPath()
                    gp.AddEllipse(New Rectangle(-r.Width \ 2, r.Height \ 2, r.Width * 2, r.Height))
                    Using gb As New PathGradientBrush(gp) With {.CenterColor = Color.FromArgb(_glow, GlowColor), .SurroundColors = {Color.FromArgb(0, GlowColor)}}
                        g.FillPath(gb, gp)
                    End Using
                End Using
                g.Clip = clip
            End If
            ' The shine over the top half.
            Dim top As New Rectangle(r.X + 1, r.Y + 1, r.Width - 2, r.Height \ 2)
            If Not _pressed AndAlso top.Height > 1 Then
                Using sp = RoundRect(top, 3), sb As New LinearGradientBrush(top, Color.FromArgb(150, Color.White), Color.FromArgb(40, Color.White), LinearGradientMode.Vertical)
                    g.FillPath(sb, sp)
                End Using
            End If
            Using p As New Pen(ControlPaint.Dark(face, 0.3F))
                g.DrawPath(p, path)
            End Using
        End Using
        Using inner = RoundRect(Rectangle.Inflate(r, -1, -1), 3), p As New Pen(InnerBorderColor)
            g.DrawPath(p, inner)
        End Using

        Dim imageRect As Rectangle, textRect As Rectangle
        LayoutContent(Rectangle.Inflate(ClientRectangle, -4, -2), imageRect, textRect)
        If Image IsNot Nothing Then
            If Enabled Then g.DrawImage(Image, imageRect) Else ControlPaint.DrawImageDisabled(g, Image, imageRect.X, imageRect.Y, face)
        End If
        TextRenderer.DrawText(g, Text, Font, textRect, If(Enabled, ForeColor, SystemColors.GrayText), TextFlags(TextAlign))
        If Focused AndAlso ShowFocusCues Then ControlPaint.DrawFocusRectangle(g, Rectangle.Inflate(r, -3, -3))
    End Sub

    ''' <summary>
    ''' Splits the content area between image and text. Without text (or with Overlay) the image
    ''' is placed by ImageAlign over the whole area; otherwise the image takes its side and the text
    ''' gets the rest.
    ''' </summary>
    Private Sub LayoutContent(area As Rectangle, ByRef imageRect As Rectangle, ByRef textRect As Rectangle)
        textRect = area
        If Image Is Nothing Then Return
        Dim s = Image.Size
        Select Case If(String.IsNullOrEmpty(Text), TextImageRelation.Overlay, TextImageRelation)
            Case TextImageRelation.ImageBeforeText
                imageRect = New Rectangle(area.X, area.Y + (area.Height - s.Height) \ 2, s.Width, s.Height)
                textRect = Rectangle.FromLTRB(imageRect.Right + 2, area.Top, area.Right, area.Bottom)
            Case TextImageRelation.TextBeforeImage
                imageRect = New Rectangle(area.Right - s.Width, area.Y + (area.Height - s.Height) \ 2, s.Width, s.Height)
                textRect = Rectangle.FromLTRB(area.Left, area.Top, imageRect.Left - 2, area.Bottom)
            Case TextImageRelation.ImageAboveText
                imageRect = New Rectangle(area.X + (area.Width - s.Width) \ 2, area.Y, s.Width, s.Height)
                textRect = Rectangle.FromLTRB(area.Left, imageRect.Bottom, area.Right, area.Bottom)
            Case TextImageRelation.TextAboveImage
                imageRect = New Rectangle(area.X + (area.Width - s.Width) \ 2, area.Bottom - s.Height, s.Width, s.Height)
                textRect = Rectangle.FromLTRB(area.Left, area.Top, area.Right, imageRect.Top)
            Case Else
                Dim col = CInt(Math.Log(ImageAlign, 2)) Mod 4, row = CInt(Math.Log(ImageAlign, 2)) \ 4
                imageRect = New Rectangle(area.X + (area.Width - s.Width) * col \ 2, area.Y + (area.Height - s.Height) * row \ 2, s.Width, s.Height)
        End Select
    End Sub

    ''' <summary>
    ''' ContentAlignment values are single bits, three per row with a spare bit (1, 2, 4 top; 16,
    ''' 32, 64 middle; 256, 512, 1024 bottom), so log2 gives row * 4 + column.
    ''' </summary>
    Private Shared Function TextFlags(align As ContentAlignment) As TextFormatFlags
        Dim n = CInt(Math.Log(align, 2))
        Dim flags = TextFormatFlags.WordBreak Or TextFormatFlags.EndEllipsis
        flags = flags Or {TextFormatFlags.Left, TextFormatFlags.HorizontalCenter, TextFormatFlags.Right}(n Mod 4)
        Return flags Or {TextFormatFlags.Top, TextFormatFlags.VerticalCenter, TextFormatFlags.Bottom}(n \ 4)
    End Function

    Private Shared Function RoundRect(r As Rectangle, radius As Integer) As GraphicsPath
        Dim d = radius * 2
        Dim p As New GraphicsPath()
        p.AddArc(r.X, r.Y, d, d, 180, 90)
        p.AddArc(r.Right - d, r.Y, d, d, 270, 90)
        p.AddArc(r.Right - d, r.Bottom - d, d, d, 0, 90)
        p.AddArc(r.X, r.Bottom - d, d, d, 90, 90)
        p.CloseFigure()
        Return p
    End Function

End Class
End Namespace
