' Implements a WinForms toggle switch that flips a Boolean on each click and paints a rounded
' track with a gradient knob, on the left half when checked and on the right half when not. The
' Checked setter and every appearance property call Invalidate, so any change leads to a repaint
' through OnPaint. OnPaint draws into an off-screen bitmap and copies it to the screen in one
' call. RoundRect builds the rounded outlines for the outer track, the inner groove and the knob.
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Namespace Toggle
''' <summary>
''' DefaultEvent makes CheckedChanged the event the designer wires up when the control is
''' double-clicked.
''' </summary>
<DefaultEvent("CheckedChanged")> Public Class FlatRoundedToggle : Inherits Control

    Private _check As Boolean
    Event CheckedChanged(ByVal sender As Object)
    Property Checked() As Boolean
        Get
            Return _check
        End Get
        Set(ByVal value As Boolean)
            ' There is no equality check, so CheckedChanged is raised on every assignment,
            ' including one that sets the value it already has.
            _check = value
            RaiseEvent CheckedChanged(Me)
            Invalidate()
        End Set
    End Property

    Sub New()
        MyBase.New()
        ' UserPaint hands all drawing to OnPaint, and ResizeRedraw repaints on resize so the
        ' half-width knob follows the new width. SupportsTransparentBackColor must be on before
        ' the Transparent BackColor below is set, or that assignment is rejected.
        SetStyle(ControlStyles.UserPaint Or
       ControlStyles.ResizeRedraw Or
       ControlStyles.SupportsTransparentBackColor, True)

        DoubleBuffered = True
        BackColor = Color.Transparent
        ' All the drawing offsets are tuned for this default of 80 by 25 pixels.
        Size = New Size(80, 25)
    End Sub

    Protected Overrides Sub OnClick(ByVal e As EventArgs)
        ' The base Click handlers run before the state flips, so they still see the old Checked
        ' value, and CheckedChanged fires after them.
        MyBase.OnClick(e)
        If Checked = False Then
            Checked = True
        Else
            Checked = False
        End If
    End Sub

    'settings section
    Dim _ButtonUpColor As Color = Color.FromArgb(21, 205, 114)
    <Category("ToggleButton")>
    <DefaultValue("Color.Gray")>
    Property ButtonUpColor() As Color
        Get
            Return _ButtonUpColor
        End Get
        Set(ByVal value As Color)
            _ButtonUpColor = value
            Invalidate()
        End Set
    End Property
    Dim _ButtonDownColor As Color = Color.FromArgb(255, 61, 0)
    <Category("ToggleButton")>
    <DefaultValue("Color.Gray")>
    Property ButtonDownColor() As Color
        Get
            Return _ButtonDownColor
        End Get
        Set(ByVal value As Color)
            _ButtonDownColor = value
            Invalidate()
        End Set
    End Property
    Dim _ToggleOutColor As Color = Color.FromArgb(220, 50, 47)
    <Category("Toggle")>
    <DefaultValue("Color.Gray")>
    Property ToggleOutColor() As Color
        Get
            Return _ToggleOutColor
        End Get
        Set(ByVal value As Color)
            _ToggleOutColor = value
            Invalidate()
        End Set
    End Property
    Dim _ToggleInColor As Color = Color.FromArgb(220, 50, 47)
    <Category("Toggle")>
    <DefaultValue("Color.Gray")>
    Property ToggleInColor() As Color
        Get
            Return _ToggleInColor
        End Get
        Set(ByVal value As Color)
            _ToggleInColor = value
            Invalidate()
        End Set
    End Property
    Dim _InBoardColor As Color = Color.FromArgb(220, 50, 47)
    <Category("Toggle")>
    <DefaultValue("Color.Gray")>
    Property InBoardColor() As Color
        Get
            Return _InBoardColor
        End Get
        Set(ByVal value As Color)
            _InBoardColor = value
            Invalidate()
        End Set
    End Property
    Dim _OutBoardColor As Color = Color.FromArgb(220, 50, 47)
    <Category("Toggle")>
    <DefaultValue("Color.Gray")>
    Property OutBoardColor() As Color
        Get
            Return _OutBoardColor
        End Get
        Set(ByVal value As Color)
            _OutBoardColor = value
            Invalidate()
        End Set
    End Property
    Dim _ONTextFont As Font = New Font("Segoe UI", 11, FontStyle.Bold)
    <Category("Toggle")>
    <DefaultValue("Color.Gray")>
    Property ONTextFont() As Font
        Get
            Return _ONTextFont
        End Get
        Set(ByVal value As Font)
            _ONTextFont = value
            Invalidate()
        End Set
    End Property
    Dim _OFFTextFont As Font = New Font("Segoe UI", 11, FontStyle.Bold)
    <Category("Toggle")>
    <DefaultValue("Color.Gray")>
    Property OFFTextFont() As Font
        Get
            Return _OFFTextFont
        End Get
        Set(ByVal value As Font)
            _OFFTextFont = value
            Invalidate()
        End Set
    End Property
    Dim _ONText As String = "ON"
    <Category("Toggle")>
    <DefaultValue("ON")>
    Property ONText() As String
        Get
            Return _ONText
        End Get
        Set(ByVal value As String)
            _ONText = value
            Invalidate()
        End Set
    End Property
    Dim _OFFText As String = "OFF"
    <Category("Toggle")>
    <DefaultValue("OFF")>
    Property OFFText() As String
        Get
            Return _OFFText
        End Get
        Set(ByVal value As String)
            _OFFText = value
            Invalidate()
        End Set
    End Property
    Dim _ONTextForeColor As Color = Color.FromArgb(220, 50, 47)
    <Category("Toggle")>
    <DefaultValue("Color.Gray")>
    Property ONTextForeColor() As Color
        Get
            Return _ONTextForeColor
        End Get
        Set(ByVal value As Color)
            _ONTextForeColor = value
            Invalidate()
        End Set
    End Property
    Dim _OFFTextForeColor As Color = Color.FromArgb(220, 50, 47)
    <Category("Toggle")>
    <DefaultValue("Color.Gray")>
    Property OFFTextForeColor() As Color
        Get
            Return _OFFTextForeColor
        End Get
        Set(ByVal value As Color)
            _OFFTextForeColor = value
            Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' This radius is used only for the outer track. The groove and the knob use the fixed radii 3
    ''' and 7 in OnPaint.
    ''' </summary>
    Dim _ToggleRoundedCorners As Integer = 3
    <Category("Toggle")>
    <DefaultValue(3)>
    Property ToggleRoundedCorners() As Integer
        Get
            Return _ToggleRoundedCorners
        End Get
        Set(ByVal value As Integer)
            _ToggleRoundedCorners = value
            Invalidate()
        End Set
    End Property
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)


        Dim b As New Bitmap(Me.Width, Me.Height)
        Dim g As Graphics = Graphics.FromImage(b)
        ' The rectangle is one pixel smaller than the control so the outline pen stays inside the
        ' bitmap. For 80x25 it is (0,0,79,24).
        Dim Gradient As Rectangle = New Rectangle(0, 0, Width - 1, Height - 1)
        ' The groove is inset by 7 pixels on the top and left and by 8 on the right and bottom.
        ' For 80x25 it is (7,7,65,10).
        Dim button As Rectangle = New Rectangle(7, 7, Width - 15, Height - 15)
        ' The 90 degree angle makes a vertical gradient from ButtonUpColor at the top to
        ' ButtonDownColor at the bottom. It spans the whole control and only fills the knob.
        Dim Button_Gradient As New LinearGradientBrush(Gradient, ButtonUpColor, ButtonDownColor, 90.0F)

        MyBase.OnPaint(e)

        ' With a Transparent BackColor the bitmap starts fully transparent, so the parent's
        ' background stays visible around the rounded corners.
        g.Clear(BackColor)

        g.SmoothingMode = SmoothingMode.HighQuality
        g.InterpolationMode = InterpolationMode.HighQualityBicubic

        Using OutPath As GraphicsPath = RoundRect(Gradient, ToggleRoundedCorners), OutBrush As New SolidBrush(ToggleOutColor), OutPen As New Pen(OutBoardColor)
            ' Filling first and outlining second keeps the border on top of the fill.
            g.FillPath(OutBrush, OutPath)
            g.DrawPath(OutPen, OutPath)
        End Using

        Using InPath As GraphicsPath = RoundRect(button, 3), InBrush As New SolidBrush(ToggleInColor), InPen As New Pen(InBoardColor)
            g.FillPath(InBrush, InPath)
            g.DrawPath(InPen, InPath)
        End Using
        If Checked = True Then
            ' In VB, / gives a Double, which becomes an Integer for Rectangle by rounding half to
            ' even. For 80x25 the knob is (3,3,37,18) and the text box is (2,2,39,20). For width
            ' 81 the knob width is 37.5, which rounds to 38.
            Using Knob As GraphicsPath = RoundRect(New Rectangle(3, 3, (Width / 2) - 3, Height - 7), 7), TextBrush As New SolidBrush(ONTextForeColor), SF As New StringFormat With {
            .Alignment = StringAlignment.Center,
            .LineAlignment = StringAlignment.Center
            }
                g.FillPath(Button_Gradient, Knob)
                g.DrawString(ONText, ONTextFont, TextBrush, New Rectangle(2, 2, (Width / 2) - 1, Height - 5), SF)
            End Using
        Else
            ' The knob starts three pixels left of the centre. For 80x25 it is (37,3,37,18), and
            ' the text box is (38,2,39,20).
            Using Knob As GraphicsPath = RoundRect(New Rectangle(Width / 2 - 3, 3, (Width / 2) - 3, Height - 7), 7), TextBrush As New SolidBrush(OFFTextForeColor), SF As New StringFormat With {
               .Alignment = StringAlignment.Center,
               .LineAlignment = StringAlignment.Center
               }
                g.FillPath(Button_Gradient, Knob)
                g.DrawString(OFFText, OFFTextFont, TextBrush, New Rectangle(Width / 2 - 2, 2, (Width / 2) - 1, Height - 5), SF)
            End Using
        End If

        ' Copying the finished bitmap in one call keeps partly drawn frames from showing.
        e.Graphics.DrawImage(b, New Point(0, 0))

        Button_Gradient.Dispose()
        g.Dispose()
        b.Dispose()

    End Sub
    ''' <summary>
    ''' Adds four quarter arcs of diameter 2*curve clockwise from the top-left. AddArc links
    ''' consecutive arcs with straight edges, and the final line closes the left side. For
    ''' (0,0,79,24) with curve 3, the arcs sit at (0,0), (73,0), (73,18) and (0,18), each 6x6. A
    ''' curve larger than half the height makes the arcs overlap.
    ''' </summary>
    Function RoundRect(ByVal rectangle As Rectangle, ByVal curve As Integer) As GraphicsPath
        Dim r = rectangle
        Dim d = curve * 2
        Dim gp As New GraphicsPath
        gp.AddArc(New Rectangle(r.X, r.Y, d, d), -180, 90)
        gp.AddArc(New Rectangle(r.Width - d + r.X, r.Y, d, d), -90, 90)
        gp.AddArc(New Rectangle(r.Width - d + r.X, r.Height - d + r.Y, d, d), 0, 90)
        gp.AddArc(New Rectangle(r.X, r.Height - d + r.Y, d, d), 90, 90)
        gp.AddLine(New Point(r.X, r.Height - d + r.Y), New Point(r.X, curve + r.Y))
        Return gp
    End Function
    ''' <summary>
    ''' Builds the same path as the Rectangle overload, from separate coordinates.
    ''' </summary>
    Function RoundRect(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal curve As Integer) As GraphicsPath
        Dim r = New Rectangle(x, y, width, height)
        Dim d As Integer = curve * 2
        Dim gp As GraphicsPath = New GraphicsPath
        gp.AddArc(New Rectangle(r.X, r.Y, d, d), -180, 90)
        gp.AddArc(New Rectangle(r.Width - d + r.X, r.Y, d, d), -90, 90)
        gp.AddArc(New Rectangle(r.Width - d + r.X, r.Height - d + r.Y, d, d), 0, 90)
        gp.AddArc(New Rectangle(r.X, r.Height - d + r.Y, d, d), 90, 90)
        gp.AddLine(New Point(r.X, r.Height - d + r.Y), New Point(r.X, curve + r.Y))

        Return gp
    End Function
    ''' <summary>
    ''' Builds a 128x128 bitmap where each pixel is drawn at random from colors, and the
    ''' TextureBrush tiles that pattern.
    ''' </summary>
    Function NoiseBrush(ByVal colors() As Color) As TextureBrush
        Dim b As Bitmap = New Bitmap(128, 128)
        ' The fixed seed makes every call produce the same pixel pattern for the same colors.
        Dim ran As New Random(128)
        For x As Integer = 0 To b.Width - 1
            For y As Integer = 0 To b.Height - 1
                ' Next(n) returns 0 to n-1, so every index is valid. An empty array makes Next
                ' return 0, and colors(0) then throws.
                b.SetPixel(x, y, colors(ran.Next((colors.Length))))
            Next
        Next
        Dim tb As New TextureBrush(b)
        b.Dispose()
        Return tb
    End Function


End Class
End Namespace
