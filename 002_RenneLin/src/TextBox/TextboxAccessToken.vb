' Builds a rounded-border text input that hosts a watermark text box and, inside that box, a small
' pulsing button at its right end. The outer control owns both children: the constructor creates
' them, OnResize places the text box, and each OnPaint draws the border and then copies the outer
' properties (alignment, password mode and every Button* setting) onto the children through
' NewButton. Text flows both ways between the outer control and the inner box through the two
' TextChanged handlers, and a click on the button is re-raised as BTNButtonClicked. The nested
' watermark box paints its hint while its text is empty, and the nested button redraws its pulses
' from a 50 ms timer.
Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Runtime.InteropServices
Namespace TextBox
Partial Public Class TextboxAccessToken
    Inherits Control


    ''' <summary>
    ''' TB and BTN are created first because the ForeColor, Font, Size and Enabled assignments below
    ''' run handlers and setters that write straight into TB.
    ''' </summary>
    Sub New()
        Me.TB = New TBWMWaterMarkTBox
        Me.BTN = New RoundedFlashingButton
        ' At this point Width and Height are still the control's starting size, so the bounds set
        ' inside NewTextBox are provisional. The Size assignment further down raises OnResize,
        ' which sets the real bounds.
        NewTextBox()
        Me.Controls.Add(TB)
        SetStyle(ControlStyles.SupportsTransparentBackColor Or
                 ControlStyles.UserPaint, True)
        DoubleBuffered = True
        Me.TextAlign = HorizontalAlignment.Left
        ' Raises OnForeColorChanged, which copies this colour to TB.
        ForeColor = Color.FromArgb(124, 133, 142)
        Font = New Font("Segoe UI", 9)
        ' Changing the size raises OnResize. With 130 x 29 and the single-line default, TB becomes
        ' 110 pixels wide at x = 10.
        Size = New Size(130, 29)
        ' Goes through the shadowing Enabled property, so TB is enabled and _EnabledCalc is set.
        ' The base Control.Enabled is left as it is.
        Me.Enabled = True
    End Sub

    'Handle Paint
    Protected Overrides Sub OnPaint(e As PaintEventArgs)

        ' The Graphics object is only valid during this paint call. Keeping it in a field does not
        ' make it usable later.
        G = e.Graphics
        G.SmoothingMode = SmoothingMode.HighQuality
        G.TextRenderingHint = TextRenderingHint.ClearTypeGridFit
        MyBase.OnPaint(e)

        ' The background is always filled white here, whatever BackColor holds.
        G.Clear(Color.White)
        If Enabled = True Then
            ' Enabled, the inner box takes this control's ForeColor; disabled, the fixed grey below.
            TB.ForeColor = ForeColor
            ' State is Down only while focus is inside the control (see OnEnter/OnLeave), so a
            ' blue border marks the focused box.
            If State = MouseState.Down Then
                ' For a 130 x 29 control, FullRectangle gives (0, 0, 129, 28). With rounding 12
                ' the corner arcs are 24 pixels across, which leaves straight left and right edges
                ' of only 28 - 24 = 4 pixels.
                Using p As New Pen(Color.FromArgb(120, 183, 230)), path = RoundRect(FullRectangle(Size, True), 12)
                    G.DrawPath(p, path)
                End Using
            Else
                Using p As New Pen(Color.FromArgb(208, 213, 217)), path = RoundRect(FullRectangle(Size, True), 12)
                    G.DrawPath(p, path)
                End Using
            End If
        Else
            TB.ForeColor = Color.FromArgb(124, 133, 142)
            Using p As New Pen(Color.FromArgb(225, 225, 226)), path = RoundRect(FullRectangle(Size, True), 12)
                G.DrawPath(p, path)
            End Using
        End If
        ' The TextAlign setter only invalidates. The value reaches TB here, on the next paint.
        TB.TextAlign = Me.TextAlign
        TB.UseSystemPasswordChar = UseSystemPasswordChar
        ' The Button* property setters only call Invalidate, so their values reach BTN here. A
        ' changed property shows on the button after the next repaint.
        NewButton()
        TB.Controls.Add(BTN)
    End Sub

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        MyBase.OnResize(e)

        ' Single-line: TB keeps its own font-driven height and is centred vertically. With Height
        ' 29 and a TB height of 16, the top is CInt(14.5 - 8) = CInt(6.5), which is 6 because CInt
        ' rounds halves to even.
        If MultiLine = False Then
            Dim tbHeight As Integer = TB.Height
            TB.Location = New Point(10, CInt(Height / 2 - tbHeight / 2 - 0))
            TB.Size = New Size(Width - 20, tbHeight)
        Else
            ' Multi-line: TB fills the control minus a 10-pixel inset on every side.
            TB.Location = New Point(10, 10)
            TB.Size = New Size(Width - 20, Height - 20)
        End If
    End Sub

    'MouseState Handlers
    Protected Overrides Sub OnEnter(ByVal e As EventArgs)
        MyBase.OnEnter(e)
        ' Focus entering sets the highlighted-border state that OnPaint checks. Invalidate makes
        ' the change visible at once.
        State = MouseState.Down
        Invalidate()
    End Sub

    Protected Overrides Sub OnLeave(ByVal e As EventArgs)
        MyBase.OnLeave(e)
        ' Focus leaving restores the grey border.
        State = MouseState.None
        Invalidate()
    End Sub

    'Handle Creating of the Control
    Public Sub OnCreateControl(e As EventArgs)
        MyBase.OnControlAdded(e)
        Invalidate()
    End Sub

    'Handle MouseState
    Dim State As MouseState

    'Declare Variables
    Dim G As Graphics
    Dim IsDown As Boolean


    ' Enumeration
    Enum MouseState As Byte
        None = 0
        Over = 1
        Down = 2
    End Enum

    'Property Handlers
    Private _EnabledCalc As Boolean
    Private _allowpassword As Boolean = False
    ''' <summary>
    ''' WithEvents lets TextChangeTb use Handles TB.TextChanged.
    ''' </summary>
    Private WithEvents TB As TBWMWaterMarkTBox
    Private _maxChars As Integer = 32767
    Private _textAlignment As HorizontalAlignment
    Private _multiLine As Boolean = False
    Private _readOnly As Boolean = False
    Private _ToolTipTextbox As String = "TextBoxtoolTip"
    Private _waterMarkColor As Color = Color.Gray
    Private _waterMarkText As String = "Water Mark"

    ''' <summary>
    ''' Shadows Control.Enabled. Only the inner box and the stored flag change, while the outer
    ''' control stays enabled and shows its disabled look through OnPaint.
    ''' </summary>
    Public Shadows Property Enabled As Boolean
        Get
            Return EnabledCalc
        End Get
        Set(ByVal value As Boolean)
            TB.Enabled = value
            _EnabledCalc = value
            Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' EnabledCalc's setter forwards to Enabled, so both names end with TB.Enabled and _EnabledCalc
    ''' equal.
    ''' </summary>
    Public Property EnabledCalc As Boolean
        Get
            Return _EnabledCalc
        End Get
        Set(ByVal value As Boolean)
            Enabled = value
            Invalidate()
        End Set
    End Property
    Public Property UseSystemPasswordChar As Boolean
        Get
            Return _allowpassword
        End Get
        Set(ByVal value As Boolean)
            TB.UseSystemPasswordChar = value
            _allowpassword = value
            Invalidate()
        End Set
    End Property
    Public Property MaxLength As Integer
        Get
            Return _maxChars
        End Get
        Set(ByVal Value As Integer)
            _maxChars = Value
            ' The value is read back through the getter just after storing it, so TB receives the
            ' same number. 32767 matches the TextBox default.
            TB.MaxLength = MaxLength
            Invalidate()
        End Set
    End Property
    Public Property TextAlign As HorizontalAlignment
        Get
            Return _textAlignment
        End Get
        Set(ByVal Value As HorizontalAlignment)
            ' Stored only here and copied to TB in OnPaint.
            _textAlignment = Value
            Invalidate()
        End Set
    End Property
    Public Property MultiLine As Boolean
        Get
            Return _multiLine
        End Get
        Set(ByVal Value As Boolean)
            ' The layout is re-run at once because OnResize picks between centred placement and
            ' the inset fill based on this flag.
            _multiLine = Value
            TB.Multiline = Value
            OnResize(EventArgs.Empty)
            Invalidate()
        End Set
    End Property
    Public Property [ReadOnly] As Boolean
        Get
            Return _readOnly
        End Get
        Set(ByVal Value As Boolean)
            _readOnly = Value
            ' Guarded because the setter may be called while TB is still Nothing.
            If TB IsNot Nothing Then
                TB.ReadOnly = Value
            End If
        End Set
    End Property
    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        MyBase.OnTextChanged(e)
        Invalidate()
    End Sub

    Protected Overrides Sub OnBackColorChanged(ByVal e As EventArgs)
        MyBase.OnBackColorChanged(e)
        Invalidate()
    End Sub

    Protected Overrides Sub OnForeColorChanged(ByVal e As EventArgs)
        MyBase.OnForeColorChanged(e)
        ' Keeps TB's text colour in step. OnPaint also overwrites TB.ForeColor each paint, with
        ' this colour when enabled and with grey when disabled.
        TB.ForeColor = MyBase.ForeColor
        Invalidate()
    End Sub

    Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)

        MyBase.OnFontChanged(e)
        ' The inner box takes this control's font, which in turn changes TB's height and its
        ' single-line vertical placement.
        TB.Font = MyBase.Font

    End Sub

    Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
        MyBase.OnGotFocus(e)
        ' Focus given to the outer control is passed on, so typing goes into the inner box.
        TB.Focus()
    End Sub
    ''' <summary>
    ''' An edit in the inner box is copied to this control's Text, which raises this control's
    ''' TextChanged.
    ''' </summary>
    Private Sub TextChangeTb() Handles TB.TextChanged
        Me.Text = TB.Text
    End Sub

    ''' <summary>
    ''' Text set on this control is pushed into the inner box. Together with TextChangeTb this keeps
    ''' both Texts equal whichever side changes.
    ''' </summary>
    Private Sub TextChng() Handles MyBase.TextChanged
        TB.Text = Me.Text
    End Sub
    ''' <summary>
    ''' Resets the inner box to empty text, white background, no border and the current watermark
    ''' and password settings. The constructor calls it before TB is added to Controls.
    ''' </summary>
    Public Sub NewTextBox()

        With TB
            .Text = String.Empty
            .BackColor = Color.White
            .ForeColor = ForeColor
            .TextAlign = HorizontalAlignment.Left
            .BorderStyle = BorderStyle.None
            .Location = New Point(3, 3)
            .Font = New Font("Segoe UI", 9)
            .Size = New Size(Width - 3, Height - 3)
            .UseSystemPasswordChar = UseSystemPasswordChar
            .WaterMarkColor = WaterMarkColor
            .WaterMarkText = WaterMarkText
        End With
    End Sub
    ''' <summary>
    ''' The tip is attached to TB rather than to this control. TB covers most of the area, so
    ''' hovering over the box shows it.
    ''' </summary>
    Public Property ToolTipTextbox As String
        Get
            Return _ToolTipTextbox
        End Get
        Set(value As String)
            _ToolTipTextbox = value
            ' One ToolTip, built at the first assignment. Delays are in milliseconds: visible for 5 s,
            ' shown after 1 s, 0.5 s between tips. ShowAlways shows the tip even when the form is
            ' inactive.
            Static toolTip1 As New ToolTip()

            ' Set up the delays for the ToolTip.
            toolTip1.AutoPopDelay = 5000
            toolTip1.InitialDelay = 1000
            toolTip1.ReshowDelay = 500
            toolTip1.ShowAlways = True

            ' Set up the ToolTip text for the Object.

            toolTip1.SetToolTip(TB, value)
            Invalidate()
        End Set
    End Property

    Public Property WaterMarkColor As Color
        Get
            Return _waterMarkColor
        End Get
        Set(ByVal value As Color)
            _waterMarkColor = value
            TB.WaterMarkColor = value
            Invalidate()
        End Set
    End Property

    Public Property WaterMarkText As String
        Get
            Return _waterMarkText
        End Get
        Set(ByVal value As String)
            _waterMarkText = value
            TB.WaterMarkText = value
            Invalidate()
        End Set
    End Property
    ' Enumerated between rounded (rectangle) and sharp (square) corners
    Enum RoundingStyle As Byte
        ''' <summary>Rounds all corners.</summary>
        All = 0
        ''' <summary>Rounds the top set of corners.</summary>
        Top = 1
        ''' <summary>Rounds the bottom set of corners.</summary>
        Bottom = 2
        ''' <summary>Rounds the left set of corners.</summary>
        Left = 3
        ''' <summary>Rounds the right set of corners.</summary>
        Right = 4
        ''' <summary>Rounds the top-right corner.</summary>
        TopRight = 5
        ''' <summary>Rounds the bottom-right corner.</summary>
        BottomRight = 6
    End Enum
    ''' <summary>
    ''' These Button* properties only store the value and invalidate. NewButton, run from OnPaint,
    ''' is what pushes them onto BTN.
    ''' </summary>
    <Category("Button")>
    <DefaultValue("Color.Gray")>
    Public Property ButtonVisible As Boolean
        Get
            Return _ButtonVisible
        End Get
        Set(value As Boolean)
            _ButtonVisible = value
            Invalidate()
        End Set
    End Property
    Private _ButtonVisible As Boolean = True
    Public Event BTNButtonClicked As EventHandler

    ''' <summary>
    ''' Overridable hook that raises BTNButtonClicked with this control as the sender.
    ''' </summary>
    Protected Overridable Sub OnBTNButtonClicked(e As EventArgs)
        RaiseEvent BTNButtonClicked(Me, e)
    End Sub

    Private WithEvents BTN As RoundedFlashingButton
    ''' <summary>
    ''' A click on the inner button comes out as this control's BTNButtonClicked event.
    ''' </summary>
    Private Sub BTNButton_Click(sender As Object, e As EventArgs) Handles BTN.Click
        OnBTNButtonClicked(e)
    End Sub

    <DefaultValue(False)>
    <Category("Button")>
    Public Property ButtonStartFlashing As Boolean
        Get
            Return _ButtonStartFlashing
        End Get
        Set(value As Boolean)
            _ButtonStartFlashing = value
            Invalidate()
        End Set
    End Property
    Private _ButtonStartFlashing As Boolean = False
    <DefaultValue("Color.Red")>
    <Category("Button")>
    Public Property ButtonFlashingColor As Color
        Get
            Return _ButtonFlashingColor
        End Get
        Set(value As Color)
            _ButtonFlashingColor = value
            Invalidate()
        End Set
    End Property
    Private _ButtonFlashingColor As Color = Color.FromArgb(0, 255, 0)
    <Category("Button")>
    <DefaultValue(GetType(Single), "0.3f")>
    Public Property ButtonFlashingSpeed As Single
        Get
            Return _ButtonFlashingSpeed
        End Get
        Set(value As Single)
            _ButtonFlashingSpeed = value
            Invalidate()
        End Set
    End Property
    Private _ButtonFlashingSpeed As Single = 0.3F
    <DefaultValue(9)>
    <Category("Button")>
    Public Property ButtonFlashingWidth As Integer
        Get
            Return _ButtonFlashingWidth
        End Get
        Set(value As Integer)
            _ButtonFlashingWidth = value
            Invalidate()
        End Set
    End Property
    Private _ButtonFlashingWidth As Integer = 9
    <Category("Button")>
    <DefaultValue(1)>
    Public Property ButtonFlashingNumbers As Integer
        Get
            Return _ButtonFlashingNumbers
        End Get
        Set(value As Integer)
            _ButtonFlashingNumbers = value
            Invalidate()
        End Set
    End Property
    Private _ButtonFlashingNumbers As Integer = 1
    <Category("Button")>
    <DefaultValue("")>
    Public Property ButtonContextMenu As Windows.Forms.ContextMenuStrip
        Get
            Return _ButtonContextMenu
        End Get
        Set(value As Windows.Forms.ContextMenuStrip)
            _ButtonContextMenu = value
            Invalidate()
        End Set
    End Property
    Private _ButtonContextMenu As Windows.Forms.ContextMenuStrip

    ''' <summary>
    ''' Same setup as ToolTipTextbox but with a separate ToolTip attached to BTN. A Static local in
    ''' an instance member is kept per control instance.
    ''' </summary>
    Public Property ToolTipButton As String
        Get
            Return _ToolTipButton
        End Get
        Set(value As String)
            _ToolTipButton = value
            Static toolTip1 As New ToolTip()

            ' Set up the delays for the ToolTip.
            toolTip1.AutoPopDelay = 5000
            toolTip1.InitialDelay = 1000
            toolTip1.ReshowDelay = 500
            toolTip1.ShowAlways = True

            ' Set up the ToolTip text for the Object.

            toolTip1.SetToolTip(BTN, value)
            Invalidate()
        End Set
    End Property
    Private _ToolTipButton As String = "_ToolTipButton"
    ''' <summary>
    ''' Sizes and places the button against the right end of TB's client area and copies the stored
    ''' Button* settings onto it. OnPaint calls this on every paint.
    ''' </summary>
    Public Sub NewButton()
        With BTN
            ' The button is 25 pixels wide and two pixels taller than TB's client area.
            BTN.Size = New Size(25, TB.ClientSize.Height + 2)
            ' With a TB client width of 110, the button's left edge is 110 - 25 - 1 = 84, and y =
            ' -1 lifts it one pixel above the box.
            BTN.Location = New Point(TB.ClientSize.Width - BTN.Width - 1, -1)


            BTN.FlatStyle = Windows.Forms.FlatStyle.Flat

            BTN.Name = TB.Name + "A"
            BTN.Cursor = Cursors.Hand
            BTN.Start = ButtonStartFlashing
            BTN.Visible = ButtonVisible

            '' Custom Properties__________________

            BTN.PulseColor = ButtonFlashingColor
            BTN.PulseSpeed = ButtonFlashingSpeed
            BTN.PulseWidth = ButtonFlashingWidth
            BTN.NumberOfPulses = ButtonFlashingNumbers

            BTN.ButtonColorBottom = Color.White
            BTN.ButtonColorTop = Color.White
            BTN.FocusColor = Color.White
            BTN.ContextMenuStrip = ButtonContextMenu
        End With
        ' The button width goes into the upper 16 bits of the last argument: for the 25-pixel
        ' button that is 25 << 16 = 1,638,400.
        SendMessage(TB.Handle, &HD3, 2, BTN.Width << 16)
    End Sub

    ' Declaring the SendMessage winapi function
    <DllImport("user32.dll")>
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wp As IntPtr, ByVal lp As IntPtr) As IntPtr
    End Function
    ' End SendMessage winapi function


    Public Function FullRectangle(S As Size, Subtract As Boolean) As Rectangle
        ' Subtracting one keeps a 1-pixel pen on the right and bottom edges inside the control:
        ' 130 x 29 gives a 129 x 28 rectangle.
        If Subtract = True Then
            Return New Rectangle(0, 0, S.Width - 1, S.Height - 1)
        Else
            Return New Rectangle(0, 0, S.Width, S.Height)
        End If
    End Function

    ''' <summary>
    ''' Builds a closed path clockwise from the top-left. GDI+ angles run clockwise from the
    ''' positive x axis, so -180 is the left point and -90 the top. AddArc joins each arc to the
    ''' previous figure point with a straight line.
    ''' </summary>
    Public Function RoundRect(Rect As Rectangle, Rounding As Integer, Optional Style As RoundingStyle = RoundingStyle.All) As GraphicsPath
        Dim Path As New GraphicsPath
        ' r2 is the diameter of each corner arc. With Rounding 12, every corner uses a 24 x 24
        ' box.
        Dim r2 As Integer = Rounding * 2
        Path.StartFigure()
        ' Zero rounding gives a plain rectangle path and skips the Style switch entirely.
        If Rounding = 0 Then '--> no rounding
            Path.AddRectangle(Rect)
            Path.CloseAllFigures()
            Return Path
        End If
        Select Case Style
            Case RoundingStyle.All
                Path.AddArc(New Rectangle(Rect.X, Rect.Y, r2, r2), -180, 90)
                Path.AddArc(New Rectangle(Rect.Width - r2 + Rect.X, Rect.Y, r2, r2), -90, 90)
                Path.AddArc(New Rectangle(Rect.Width - r2 + Rect.X, Rect.Height - r2 + Rect.Y, r2, r2), 0, 90)
                Path.AddArc(New Rectangle(Rect.X, Rect.Height - r2 + Rect.Y, r2, r2), 90, 90)
            ' For the partial styles, unrounded corners come from straight lines, and
            ' CloseAllFigures supplies the final edge back to the start.
            Case RoundingStyle.Top
                Path.AddArc(New Rectangle(Rect.X, Rect.Y, r2, r2), -180, 90)
                Path.AddArc(New Rectangle(Rect.Width - r2 + Rect.X, Rect.Y, r2, r2), -90, 90)
                Path.AddLine(New Point(Rect.X + Rect.Width, Rect.Y + Rect.Height), New Point(Rect.X, Rect.Y + Rect.Height))
            Case RoundingStyle.Bottom
                Path.AddLine(New Point(Rect.X, Rect.Y), New Point(Rect.X + Rect.Width, Rect.Y))
                Path.AddArc(New Rectangle(Rect.Width - r2 + Rect.X, Rect.Height - r2 + Rect.Y, r2, r2), 0, 90)
                Path.AddArc(New Rectangle(Rect.X, Rect.Height - r2 + Rect.Y, r2, r2), 90, 90)
            Case RoundingStyle.Left
                Path.AddArc(New Rectangle(Rect.X, Rect.Y, r2, r2), -180, 90)
                Path.AddLine(New Point(Rect.X + Rect.Width, Rect.Y), New Point(Rect.X + Rect.Width, Rect.Y + Rect.Height))
                Path.AddArc(New Rectangle(Rect.X, Rect.Height - r2 + Rect.Y, r2, r2), 90, 90)
            Case RoundingStyle.Right
                Path.AddLine(New Point(Rect.X, Rect.Y + Rect.Height), New Point(Rect.X, Rect.Y))
                Path.AddArc(New Rectangle(Rect.Width - r2 + Rect.X, Rect.Y, r2, r2), -90, 90)
                Path.AddArc(New Rectangle(Rect.Width - r2 + Rect.X, Rect.Height - r2 + Rect.Y, r2, r2), 0, 90)
            ' The one-pixel line stubs fix the path's start and end at the square corners so the
            ' closing edge runs along the sides.
            Case RoundingStyle.TopRight
                Path.AddLine(New Point(Rect.X, Rect.Y + 1), New Point(Rect.X, Rect.Y))
                Path.AddArc(New Rectangle(Rect.Width - r2 + Rect.X, Rect.Y, r2, r2), -90, 90)
                Path.AddLine(New Point(Rect.X + Rect.Width, Rect.Y + Rect.Height - 1), New Point(Rect.X + Rect.Width, Rect.Y + Rect.Height))
                Path.AddLine(New Point(Rect.X + 1, Rect.Y + Rect.Height), New Point(Rect.X, Rect.Y + Rect.Height))
            Case RoundingStyle.BottomRight
                Path.AddLine(New Point(Rect.X, Rect.Y + 1), New Point(Rect.X, Rect.Y))
                Path.AddLine(New Point(Rect.X + Rect.Width - 1, Rect.Y), New Point(Rect.X + Rect.Width, Rect.Y))
                Path.AddArc(New Rectangle(Rect.Width - r2 + Rect.X, Rect.Height - r2 + Rect.Y, r2, r2), 0, 90)
                Path.AddLine(New Point(Rect.X + 1, Rect.Y + Rect.Height), New Point(Rect.X, Rect.Y + Rect.Height))
        End Select
        Path.CloseAllFigures()
        Return Path
    End Function

#Region "WaterMarkTextBox"
    ''' <summary>
    ''' TextBox that shows WaterMarkText in WaterMarkColor while its text is empty. It switches user
    ''' painting on while empty and hands painting back to the native box once there is text.
    ''' </summary>
    Public Class TBWMWaterMarkTBox
        Inherits System.Windows.Forms.TextBox
        Sub New()
            JoinEvents(True)
        End Sub

        Private oldFont As Font = Nothing
        Private waterMarkTextEnabled As Boolean = False

        ''' <summary>
        ''' Only join = True is acted on. Text changes and focus loss re-check the watermark, and
        ''' font changes refresh the stored font copy.
        ''' </summary>
        Private Sub JoinEvents(ByVal join As Boolean)
            If join = True Then
                AddHandler Me.TextChanged, New EventHandler(AddressOf WaterMark_Toggle)
                AddHandler Me.LostFocus, New EventHandler(AddressOf WaterMark_Toggle)
                AddHandler Me.FontChanged, New EventHandler(AddressOf WaterMark_FontChanged)
            End If
        End Sub

        ''' <summary>
        ''' An empty Text turns the watermark on, and any character turns it off.
        ''' </summary>
        Private Sub WaterMark_Toggle(ByVal sender As Object, ByVal args As EventArgs)
            If Me.Text.Length <= 0 Then
                EnableWaterMark()
            Else
                DisableWaterMark()
            End If
        End Sub

        ''' <summary>
        ''' Only while the watermark is showing does a font change store a fresh copy and repaint,
        ''' so the hint uses the new font.
        ''' </summary>
        Private Sub WaterMark_FontChanged(ByVal sender As Object, ByVal args As EventArgs)
            If waterMarkTextEnabled = True Then
                oldFont = New Font(Me.Font.FontFamily, Me.Font.Size, Me.Font.Style, Me.Font.Unit)
                Me.Refresh()
            End If
        End Sub

        ''' <summary>
        ''' UserPaint makes the control call OnPaint, which draws the hint. Refresh repaints at
        ''' once.
        ''' </summary>
        Private Sub EnableWaterMark()
            Me.oldFont = New Font(Me.Font.FontFamily, Me.Font.Size, Me.Font.Style, Me.Font.Unit)
            Me.SetStyle(ControlStyles.UserPaint, True)
            Me.waterMarkTextEnabled = True
            Me.Refresh()
        End Sub

        ''' <summary>
        ''' The flag is cleared first. If the Font assignment below raises FontChanged,
        ''' WaterMark_FontChanged then sees the watermark as off and does not store a font again.
        ''' </summary>
        Private Sub DisableWaterMark()
            Me.waterMarkTextEnabled = False
            Me.SetStyle(ControlStyles.UserPaint, False)
            If Not Me.oldFont Is Nothing Then
                Me.Font = New Font(Me.Font.FontFamily, Me.Font.Size, Me.Font.Style, Me.Font.Unit)
                Me.oldFont = Nothing
            End If
        End Sub

        ''' <summary>
        ''' Runs the toggle once at creation so a box that starts empty shows its hint immediately.
        ''' </summary>
        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            WaterMark_Toggle(Nothing, Nothing)
        End Sub

        Dim _waterMarkColor As Color = Color.Gray
        Public Property WaterMarkColor As Color
            Get
                Return _waterMarkColor
            End Get
            Set(ByVal value As Color)
                _waterMarkColor = value
                Me.Invalidate()
            End Set
        End Property

        Dim _waterMarkText As String = "Water Mark"
        Public Property WaterMarkText As String
            Get
                Return _waterMarkText
            End Get
            Set(ByVal value As String)
                _waterMarkText = value
                Me.Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Mono's text box paints itself and never calls OnPaint, so there the watermark is drawn
        ''' after its own paint.
        ''' </summary>
        Protected Overrides Sub WndProc(ByRef m As Message)
            MyBase.WndProc(m)
            ' Under Mono, after the base handling of message &HF, the hint is drawn over the box
            ' at its top-left corner. On other runtimes this does nothing because the type lookup
            ' returns Nothing.
            If m.Msg = &HF AndAlso waterMarkTextEnabled AndAlso Type.GetType("Mono.Runtime") IsNot Nothing Then
                Using g = CreateGraphics(), b As New SolidBrush(WaterMarkColor)
                    g.DrawString(WaterMarkText, Font, b, New Point(0, 0))
                End Using
            End If
        End Sub
        ''' <summary>
        ''' The outer control's OnResize places this box. Under Mono a form's font scaling scales it
        ''' again after that, past the outer control's edge, which hid the button placed at its end.
        ''' </summary>
        Protected Overrides Sub ScaleControl(factor As SizeF, specified As BoundsSpecified)
            ' On runtimes other than Mono, scaling goes through as usual.
            If Type.GetType("Mono.Runtime") Is Nothing Then MyBase.ScaleControl(factor, specified)
        End Sub
        ''' <summary>
        ''' Draws either the hint or the current text at (0, 0) in WaterMarkColor, using a font copy
        ''' that is disposed afterwards, then lets the base class paint.
        ''' </summary>
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim newFont As New Font(Me.Font.FontFamily, Me.Font.Size, Me.Font.Style, Me.Font.Unit)
            Dim newBrush As New SolidBrush(WaterMarkColor)
            e.Graphics.DrawString(IIf(waterMarkTextEnabled, WaterMarkText, Me.Text).ToString, newFont, newBrush, New Point(0, 0))
            newFont.Dispose() : newBrush.Dispose()
            MyBase.OnPaint(e)
        End Sub

    End Class
#End Region


#Region "Flashing Button"

    Partial Public Class RoundedFlashingButton
        Inherits Windows.Forms.Button

        ''' <summary>
        ''' Drives the animation: each tick advances the pulses and repaints.
        ''' </summary>
        Private ReadOnly _pulseTimer As Timer
        Private _pulses As RectangleF()
        Private _centerRect As RectangleF
        Private _pulseColors As Color()
        Private _pulseWidth As Integer
        Private _mouseOver As Boolean
        Private _pressed As Boolean
        Private _pulseSpeed As Single
        Private running As Boolean
        ''' <summary>
        ''' Setting Start always re-enables the timer. running only decides whether the timer is
        ''' turned back on after the next tick, so False still allows one more tick.
        ''' </summary>
        Property Start() As Boolean
            Get
                Return running
            End Get
            Set(ByVal value As Boolean)
                running = value
                _pulseTimer.Enabled = True
            End Set
        End Property

        ''' <summary>
        ''' The style flags give this button flicker-free custom painting with transparency, redrawn
        ''' on every resize.
        ''' </summary>
        Sub New()
            MyBase.New()
            SetStyle(ControlStyles.AllPaintingInWmPaint _
               Or ControlStyles.OptimizedDoubleBuffer _
               Or ControlStyles.ResizeRedraw _
               Or ControlStyles.SupportsTransparentBackColor _
               Or ControlStyles.UserPaint, True)
            SuspendLayout()
            ' Set through the field because the PulseWidth setter calls ArrangePulses, and _pulses
            ' does not exist yet at this point.
            _pulseWidth = 10
            PulseSpeed = 0.3F
            ButtonColorTop = Color.CornflowerBlue
            ButtonColorBottom = Color.DodgerBlue
            FocusColor = Color.Orange
            PulseColor = Color.Black
            ShapeType = Shape.Round
            CornerRadius = 10
            Image = Nothing
            MyBase.TextAlign = ContentAlignment.MiddleCenter

            ' This raises OnResize while _pulses is still Nothing, which is why OnResize has its
            ' guard.
            Size = New Size(40, 40)
            _pulseTimer = New Timer() With {.Interval = 50}
            AddHandler _pulseTimer.Tick, AddressOf PulseTimerTick
            ' Three pulses by default, indices 0 to 2. The colour array has the same length as the
            ' pulse array.
            _pulses = New RectangleF(2) {}
            _pulseColors = New Color(2) {}
            ArrangePulses()
            _pulseTimer.Enabled = True
            ResumeLayout(True)
        End Sub

        ''' <summary>
        ''' The timer is stopped while the frame is computed and repainted. It restarts only when
        ''' running is True, so the animation stops by itself once Start is False.
        ''' </summary>
        Private Sub PulseTimerTick(ByVal sender As Object, ByVal e As EventArgs)
            _pulseTimer.Enabled = False
            InflatePulses()
            Invalidate()
            If running = True Then
                _pulseTimer.Enabled = True
            End If

        End Sub

        ''' <summary>
        ''' Only the left button clears the pressed state, which hides the gloss in OnPaint.
        ''' </summary>
        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If e.Button <> MouseButtons.Left Then Return
            _pressed = False
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Button <> MouseButtons.Left Then Return
            _pressed = True
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal mevent As MouseEventArgs)
            MyBase.OnMouseMove(mevent)
            ' The hover highlight applies only inside the centre shape's bounds, not over the
            ' pulse area around it.
            _mouseOver = _centerRect.Contains(mevent.Location)
        End Sub

        ''' <summary>
        ''' Leaving the control clears both hover and pressed, so a drag out of the button ends the
        ''' pressed look.
        ''' </summary>
        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            MyBase.OnMouseLeave(e)
            _mouseOver = False
            _pressed = False
        End Sub

        Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
            MyBase.OnEnabledChanged(e)
            ' Disabling the button also stops its timer. DrawPulses skips drawing while the button
            ' is disabled.
            _pulseTimer.Enabled = Enabled
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            ' Guard for the constructor's Size assignment, which comes before the arrays exist.
            If _pulses Is Nothing OrElse _pulses.Length = 0 Then Return
            ArrangePulses()
        End Sub

        ''' <summary>
        ''' Paints in layers: pulses, filled centre, border, image, hover ring, gloss unless
        ''' pressed, then text on top.
        ''' </summary>
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaintBackground(e)

            Dim g = e.Graphics
            g.InterpolationMode = InterpolationMode.HighQualityBicubic
            g.SmoothingMode = SmoothingMode.AntiAlias
            DrawPulses(g)

            ' With an empty centre, only the pulses are drawn.
            If _centerRect.IsEmpty Then Return
            DrawCenter(g)
            DrawBorder(g)
            If Image IsNot Nothing Then
                g.DrawImage(Me.Image, _centerRect)
            End If
            If _mouseOver Then DrawHighLight(g)
            If Not _pressed Then DrawReflex(g)
            DrawText(g)
        End Sub

        Protected Overridable Sub DrawBorder(ByVal g As Graphics)
            ' A 2-pixel border in FocusColor while focused, otherwise translucent black at alpha
            ' 60.
            Using p = New Pen(If(Focused, FocusColor, Color.FromArgb(60, Color.Black)), 2)
                PaintShape(g, p, _centerRect)
            End Using
        End Sub

        ''' <summary>
        ''' Enabled: vertical gradient from ButtonColorTop to ButtonColorBottom. Disabled: flat
        ''' grey.
        ''' </summary>
        Protected Overridable Sub DrawCenter(ByVal g As Graphics)
            If Enabled = True Then
                Using b = New LinearGradientBrush(_centerRect, ButtonColorTop, ButtonColorBottom, LinearGradientMode.Vertical)
                    PaintShape(g, b, _centerRect)
                End Using
            Else
                Using b = New SolidBrush(Color.Gray)
                    PaintShape(g, b, _centerRect)
                End Using
            End If

        End Sub

        ''' <summary>
        ''' Each pulse shape is filled with the colour at the same index in _pulseColors, so both
        ''' arrays must stay the same length.
        ''' </summary>
        Protected Overridable Sub DrawPulses(ByVal g As Graphics)
            If Enabled = False Then Return
            For i = 0 To _pulses.Length - 1
                Using b = New SolidBrush(_pulseColors(i))
                    PaintShape(g, b, _pulses(i))
                End Using
            Next
        End Sub

        Protected Overridable Sub DrawText(ByVal g As Graphics)
            ' Long text is cut with an ellipsis, and HotkeyPrefix.Show draws the character after &
            ' underlined.
            Dim s = New StringFormat(StringFormat.GenericDefault) With {.Trimming = StringTrimming.EllipsisCharacter}
            With s
                .FormatFlags = .FormatFlags Or StringFormatFlags.MeasureTrailingSpaces
                .FormatFlags = .FormatFlags Xor StringFormatFlags.LineLimit
                .HotkeyPrefix = HotkeyPrefix.Show
            End With
            ' Text is measured inside the centre shape's box, then GetAlignPlacement positions it
            ' according to TextAlign.
            Dim tSize = g.MeasureString(Text, Font, New SizeF(_centerRect.Width, _centerRect.Height), s)
            Dim point = GetAlignPlacement(TextAlign, _centerRect, tSize)
            Using b = New SolidBrush(ForeColor)
                g.DrawString(Text, Font, b, point, s)
            End Using
        End Sub

        ''' <summary>
        ''' Lays a translucent white gloss over the upper half of the centre shape.
        ''' </summary>
        Protected Overridable Sub DrawReflex(ByVal g As Graphics)
            Using p = New GraphicsPath()
                Dim r = _centerRect
                r.Height = r.Height / 2
                If ShapeType = Shape.Round Then
                    ' The upper half of the centre ellipse. With a 30 x 30 centre, r is 15 high
                    ' and the flat lower arc below is 15 / 6 = 2.5 high, so the gloss bulges
                    ' slightly past the midline.
                    p.AddArc(_centerRect, -180, 180)
                    Dim b = r
                    b.Offset(0, r.Height)
                    b.Height = b.Height / 6
                    p.AddArc(b, 0, 180)
                    p.CloseFigure()
                Else
                    ' For rectangles, the gloss covers the upper half plus a sixth of it: 15 + 2.5
                    ' = 17.5 for a 30-high centre.
                    r.Height = r.Height + r.Height / 6
                    p.AddRectangle(r)
                End If

                Dim pb = p.GetBounds()
                ' An angle of -90 points the gradient upward, so alpha 30 sits at the bottom and
                ' alpha 60 at the top.
                Using lgb = New LinearGradientBrush(pb, Color.FromArgb(30, Color.White), Color.FromArgb(60, Color.White), -90)
                    g.FillPath(lgb, p)
                End Using
            End Using
        End Sub

        Protected Overridable Sub DrawHighLight(ByVal g As Graphics)
            Dim r = _centerRect
            ' The ring is inset 2 pixels so the 4-pixel pen stays mostly inside the shape.
            r.Inflate(-2, -2)
            Using p = New Pen(Color.FromArgb(60, Color.White), 4)
                If ShapeType = Shape.Round Then
                    g.DrawEllipse(p, r)
                Else
                    g.DrawPath(p, GetRoundRect(g, r, CornerRadius))
                End If
            End Using
        End Sub

        ''' <summary>
        ''' The Pen overload outlines and the Brush overload below fills the same shape: an ellipse
        ''' for Round, otherwise a rounded rectangle with CornerRadius.
        ''' </summary>
        Protected Overridable Sub PaintShape(ByVal g As Graphics, ByVal p As Pen, ByVal rectangle As RectangleF)
            If ShapeType = Shape.Round Then
                g.DrawEllipse(p, rectangle)
            Else
                Using gp = GetRoundRect(g, rectangle, CornerRadius)
                    g.DrawPath(p, gp)
                End Using
            End If
        End Sub

        Protected Overridable Sub PaintShape(ByVal g As Graphics, ByVal b As Brush, ByVal rectangle As RectangleF)
            If ShapeType = Shape.Round Then
                g.FillEllipse(b, rectangle)
            Else
                Using gp = GetRoundRect(g, rectangle, CornerRadius)
                    g.FillPath(b, gp)
                End Using
            End If
        End Sub


        ''' <summary>
        ''' Rounded rectangle drawn clockwise from the top-right corner. A radius of half the side
        ''' turns a square into a circle: a 20 x 20 box with radius 10 has four 20-wide arcs.
        ''' </summary>
        Public Shared Function GetRoundRect(ByVal g As Graphics, ByVal rect As RectangleF,
                                             ByVal radius As Single) As GraphicsPath
            Dim gp = New GraphicsPath()
            Dim d = radius * 2

            gp.AddArc(rect.X + rect.Width - d, rect.Y, d, d, 270, 90)
            gp.AddArc(rect.X + rect.Width - d, rect.Y + rect.Height - d, d, d, 0, 90)
            gp.AddArc(rect.X, rect.Y + rect.Height - d, d, d, 90, 90)
            gp.AddArc(rect.X, rect.Y, d, d, 180, 90)
            gp.CloseFigure()
            Return gp
        End Function

        ''' <summary>
        ''' ContentAlignment values are single-bit flags, so each And test checks for one column or
        ''' row. Anything not right or centre stays left, and anything not bottom or middle stays
        ''' top.
        ''' </summary>
        Public Shared Function GetAlignPlacement(ByVal align As ContentAlignment,
                                                  ByVal rect As RectangleF, ByVal element As SizeF) As RectangleF
            Dim bx = rect.Left
            Dim by = rect.Y
            If (align And (ContentAlignment.TopRight Or ContentAlignment.MiddleRight Or ContentAlignment.BottomRight)) <> 0 Then
                bx = rect.Right - element.Width
            ElseIf (align And (ContentAlignment.TopCenter Or ContentAlignment.MiddleCenter Or ContentAlignment.BottomCenter)) <> 0 Then
                ' Centre example: a 40-wide box at Left 0 with 20-wide text gives bx = 20 - 10 + 0
                ' = 10.
                bx = rect.Width / 2 - element.Width / 2 + rect.Left
            End If

            If (align And (ContentAlignment.BottomLeft Or ContentAlignment.BottomCenter Or ContentAlignment.BottomRight)) <> 0 Then
                by = rect.Bottom - element.Height
            ElseIf (align And (ContentAlignment.MiddleLeft Or ContentAlignment.MiddleCenter Or ContentAlignment.MiddleRight)) <> 0 Then
                ' Middle example: a 40-high box at Y 0 with 10-high text gives by = 20 - 5 + 0 =
                ' 15.
                by = rect.Height / 2 - element.Height / 2 + rect.Y
            End If

            Return New RectangleF(bx, by, element.Width, element.Height)
        End Function

        Public Enum Shape
            Round
            Rectangle
        End Enum

        <Browsable(True), Category("Appearance"), DefaultValue(GetType(Color), "CornflowerBlue")>
        Public Property ButtonColorTop() As Color

        <Browsable(True), Category("Appearance"), DefaultValue(GetType(Color), "DodgerBlue")>
        Public Property ButtonColorBottom() As Color

        <Browsable(True), Category("Appearance"), DefaultValue(GetType(Color), "Black")>
        Public Property PulseColor() As Color

        <Category("Appearance"), DefaultValue(GetType(Shape), "Round"), Browsable(True)>
        Public Property ShapeType() As Shape

        <Browsable(True), Category("Appearance"), DefaultValue(10)>
        Public Property CornerRadius() As Integer

        <Category("Appearance"), Browsable(True), DefaultValue(GetType(Color), "Orange")>
        Public Property FocusColor() As Color

        <DefaultValue(GetType(Color), "White"), Category("Appearance"), Browsable(True)>
        Public Shadows Property ForeColor() As Color
            Get
                Return MyBase.ForeColor
            End Get

            Set(ByVal value As Color)
                MyBase.ForeColor = value
            End Set
        End Property

        ''' <summary>
        ''' The getter reports the current array length, so the count is always the real number of
        ''' pulses.
        ''' </summary>
        <Category("Appearance"), Browsable(True), DefaultValue(3)>
        Public Property NumberOfPulses() As Integer
            Get
                Return _pulses.Length
            End Get
            Set(ByVal value As Integer)
                ' Zero or negative counts are ignored. A value of n allocates n slots, because VB
                ' array bounds give the upper index n - 1.
                If value <= 0 Then Return
                _pulses = New RectangleF(value - 1) {}
                _pulseColors = New Color(value - 1) {}
                ArrangePulses()
            End Set
        End Property

        <Category("Appearance"), DefaultValue(10), Browsable(True)>
        Public Property PulseWidth() As Integer
            Get
                Return _pulseWidth
            End Get
            Set(ByVal value As Integer)
                _pulseWidth = value
                ArrangePulses()
            End Set
        End Property

        <DefaultValue(GetType(Single), "0.3f"), Category("Appearance"), Browsable(True)>
        Public Property PulseSpeed() As Single
            Get
                Return _pulseSpeed
            End Get
            Set(ByVal value As Single)
                ' Non-positive speeds are ignored and the previous speed stays.
                If value <= 0 Then Return
                _pulseSpeed = value
            End Set
        End Property

        ''' <summary>
        ''' Passed straight to the timer, in milliseconds.
        ''' </summary>
        <Browsable(False), DefaultValue(50)>
        Public Property Interval() As Integer
            Get
                Return _pulseTimer.Interval
            End Get
            Set(ByVal value As Integer)
                _pulseTimer.Interval = value
            End Set
        End Property

    End Class
#End Region

End Class
End Namespace
