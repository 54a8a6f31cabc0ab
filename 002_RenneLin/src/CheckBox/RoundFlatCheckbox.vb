Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace CheckBox
''' <summary>
''' Flat checkbox in the look of RoundFlatRadiobox: a 16 px rounded box, the text to its right,
''' and when checked CheckImage (or unEnabledCheckImage while disabled) drawn in the box.
''' </summary>
Public Class RoundFlatCheckbox : Inherits Control

    ''' <summary>
    ''' This is raised only from a mouse click while the control is enabled.
    ''' </summary>
    Event CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

#Region " Properties "

    ''' <summary>
    ''' While EnabledCalc is True, OnPaint uses this as the outline pen of the box; its unEnabled
    ''' partner below replaces it while the flag is False.
    ''' </summary>
    Dim _CheckboxBoardColor As Color = Color.FromArgb(208, 213, 217)
    <DefaultValue("Color.Gray"), Category("Base")>
    Public Property CheckboxBoardColor As Color
        Get
            Return _CheckboxBoardColor
        End Get
        Set(ByVal value As Color)
            _CheckboxBoardColor = value
            Invalidate()
        End Set
    End Property

    Dim _unEnabledCheckboxBoardColor As Color = Color.FromArgb(225, 225, 226)
    <DefaultValue("Color.Gray"), Category("Base")>
    Public Property unEnabledCheckboxBoardColor As Color
        Get
            Return _unEnabledCheckboxBoardColor
        End Get
        Set(ByVal value As Color)
            _unEnabledCheckboxBoardColor = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Along with the text brush, this colour is the pen for the drawn tick when no check picture
    ''' is set.
    ''' </summary>
    Dim _TextForeColor As Color = Color.FromArgb(124, 133, 142)
    <DefaultValue("Color.Gray"), Category("Base")>
    Public Property TextForeColor As Color
        Get
            Return _TextForeColor
        End Get
        Set(ByVal value As Color)
            _TextForeColor = value
            Invalidate()
        End Set
    End Property

    Dim _unEnabledTextForeColor As Color = Color.FromArgb(208, 211, 215)
    <DefaultValue("Color.Gray"), Category("Base")>
    Public Property unEnabledTextForeColor As Color
        Get
            Return _unEnabledTextForeColor
        End Get
        Set(ByVal value As Color)
            _unEnabledTextForeColor = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' This is the fill inside the rounded box.
    ''' </summary>
    Dim _CheckboxBackgroundColor As Color = Color.FromArgb(243, 244, 247)
    <DefaultValue("Color.Gray"), Category("Base")>
    Public Property CheckboxBackgroundColor As Color
        Get
            Return _CheckboxBackgroundColor
        End Get
        Set(ByVal value As Color)
            _CheckboxBackgroundColor = value
            Invalidate()
        End Set
    End Property

    Dim _unEnabledCheckboxBackgroundColor As Color = Color.FromArgb(245, 245, 248)
    <DefaultValue("Color.Gray"), Category("Base")>
    Public Property unEnabledCheckboxBackgroundColor As Color
        Get
            Return _unEnabledCheckboxBackgroundColor
        End Get
        Set(ByVal value As Color)
            _unEnabledCheckboxBackgroundColor = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' The designers read these from their resources with GetString: each is a base64 PNG. The
    ''' decoded picture is kept alongside; with no text, a tick in the text colour is drawn instead.
    ''' </summary>
    Dim _CheckImage As String
    ''' <summary>
    ''' The picture is decoded once in the setter, so OnPaint only chooses between the two cached
    ''' images and never decodes.
    ''' </summary>
    Dim _CheckPicture As Image
    Public Property CheckImage As String
        Get
            Return _CheckImage
        End Get
        Set(ByVal value As String)
            _CheckImage = value
            ' Text that is not valid base64 throws a FormatException from the setter, and the old
            ' picture is then left in place.
            _CheckPicture = FromBase64(value)
            Invalidate()
        End Set
    End Property

    Dim _unEnabledCheckImage As String
    Dim _unEnabledCheckPicture As Image
    Public Property unEnabledCheckImage As String
        Get
            Return _unEnabledCheckImage
        End Get
        Set(ByVal value As String)
            _unEnabledCheckImage = value
            _unEnabledCheckPicture = FromBase64(value)
            Invalidate()
        End Set
    End Property

    Private Shared Function FromBase64(ByVal value As String) As Image
        ' A null or empty text clears the picture, which makes OnPaint draw the tick.
        If String.IsNullOrEmpty(value) Then Return Nothing
        ' The MemoryStream is left open because Image.FromStream keeps reading its stream for as
        ' long as the image is used.
        Return Image.FromStream(New IO.MemoryStream(Convert.FromBase64String(value)))
    End Function

    Dim _Checked As Boolean
    Public Property Checked As Boolean
        Get
            Return _Checked
        End Get
        Set(ByVal value As Boolean)
            ' Setting this in code only repaints and never raises CheckedChanged.
            _Checked = value
            Invalidate()
        End Set
    End Property

    Dim _EnabledCalc As Boolean
    ''' <summary>
    ''' As in RoundFlatRadiobox, this shadows Control.Enabled: the greyed look and the ignored
    ''' clicks come only from this flag.
    ''' </summary>
    Public Overloads Property Enabled As Boolean
        Get
            ' The getter reads through EnabledCalc, which returns the same backing flag.
            Return EnabledCalc
        End Get
        Set(ByVal value As Boolean)
            ' Only this setter writes the flag; EnabledCalc's setter calls this one, so setting
            ' either property does not recurse.
            _EnabledCalc = value
            ' The hand cursor marks the control as clickable only while the flag is True.
            If Enabled Then
                Cursor = Cursors.Hand
            Else
                Cursor = Cursors.Default
            End If
            Invalidate()
        End Set
    End Property

    Property EnabledCalc As Boolean
        Get
            Return _EnabledCalc
        End Get
        Set(ByVal value As Boolean)
            Enabled = value
            Invalidate()
        End Set
    End Property

#End Region

#Region " Draw Control "

    Sub New()
        DoubleBuffered = True
        SetStyle(ControlStyles.ResizeRedraw, True)
        ' The backing flag starts False, so without this line a new control would be greyed out
        ' and would ignore clicks.
        Enabled = True
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim G As Graphics = e.Graphics
        G.SmoothingMode = SmoothingMode.HighQuality
        G.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
        MyBase.OnPaint(e)
        ' The background is always cleared to white, so the parent's and the control's BackColor
        ' never show.
        G.Clear(Color.White)

        ' The box is fixed at 16 x 16 at the top left corner and does not grow with the control;
        ' the text starts to its right.
        Dim Box As New Rectangle(0, 0, 16, 16)
        Dim Picture As Image = If(Enabled, _CheckPicture, _unEnabledCheckPicture)
        ' The brushes, pens, font and path are made afresh on each paint and disposed at the end
        ' of the Using block.
        Using checkboxBackground As New SolidBrush(If(Enabled, CheckboxBackgroundColor, unEnabledCheckboxBackgroundColor)),
            checkboxBoard As New Pen(If(Enabled, CheckboxBoardColor, unEnabledCheckboxBoardColor)),
            textFore As New SolidBrush(If(Enabled, TextForeColor, unEnabledTextForeColor)),
            tick As New Pen(If(Enabled, TextForeColor, unEnabledTextForeColor), 2),
            textFont As New Font("Segoe UI", 9),
            Path As GraphicsPath = RoundRect(Box, 3)

            G.FillPath(checkboxBackground, Path)
            G.DrawPath(checkboxBoard, Path)
            ' The text starts at x = 25, as in RoundFlatRadiobox.
            G.DrawString(Text, textFont, textFore, New Point(25, 0))

            If Checked Then
                If Picture IsNot Nothing Then
                    ' The picture is centred in the box at its own size, at most 12x12.
                    Dim W As Integer = Math.Min(12, Picture.Width), H As Integer = Math.Min(12, Picture.Height)
                    ' For example, a 20 x 10 picture gives W = 12 and H = 10, so it is scaled into
                    ' the rectangle (2, 3, 12, 10) around the box centre at (8, 8).
                    G.DrawImage(Picture, New Rectangle(8 - W \ 2, 8 - H \ 2, W, H))
                Else
                    ' Three points make a two-pixel-wide tick: down from (4, 8) to (7, 11), then
                    ' up to (12, 5).
                    G.DrawLines(tick, {New Point(4, 8), New Point(7, 11), New Point(12, 5)})
                End If
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Each corner gets a quarter arc whose diameter is twice Rounding, so the value 3 used here
    ''' gives 6 px arcs joined by straight edges.
    ''' </summary>
    Private Function RoundRect(R As Rectangle, Rounding As Integer) As GraphicsPath
        Dim Path As New GraphicsPath
        Dim D As Integer = Rounding * 2
        Path.AddArc(R.X, R.Y, D, D, 180, 90)
        Path.AddArc(R.Right - D, R.Y, D, D, 270, 90)
        Path.AddArc(R.Right - D, R.Bottom - D, D, D, 0, 90)
        Path.AddArc(R.X, R.Bottom - D, D, D, 90, 90)
        Path.CloseFigure()
        Return Path
    End Function

#End Region

#Region " MouseState & Others "
    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        ' The control does not check which mouse button was released, so any button toggles it;
        ' keys never do.
        If Enabled Then
            Checked = Not Checked
            ' The event is raised after Checked has flipped, so handlers read the new value.
            RaiseEvent CheckedChanged(Me, e)
        End If
    End Sub

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        ' Setting Size here raises OnResize again, but the height is already 18 by then, so the
        ' size does not change and no further resize follows.
        MyBase.OnResize(e)
        ' The height stays 18, as in RoundFlatRadiobox, so the 16 px box and its outline fit.
        Size = New Size(Width, 18)
    End Sub

#End Region

End Class
End Namespace
