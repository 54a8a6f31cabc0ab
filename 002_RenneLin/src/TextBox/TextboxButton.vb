' Builds a composite input control: an outer Control that paints a rounded border and hosts a
' TextBox subclass able to show a watermark, which in turn hosts a flat Button at its right end.
' Most outer properties store a value, push it to the inner box and invalidate. Button appearance,
' text alignment and the password setting reach their targets only during the outer OnPaint, which
' rebuilds the button through NewButton on every paint. Text is mirrored both ways between the
' outer control and the inner box, and OnResize positions the box.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Namespace TextBox
''' <summary>
''' The outer control draws only the border and background; the inner box (TB) does the editing, and
''' the button is a child of TB, so its coordinates are relative to the box, not to this control.
''' </summary>
Public Class TextboxButton : Inherits Control
#Region " Drawing "
    Private G As Graphics
    ''' <summary>
    ''' OnEnter sets this to Down and OnLeave to None; OnPaint reads it to pick the outline colour,
    ''' so here Down means the control holds focus.
    ''' </summary>
    Private State As MouseState
    Enum MouseState As Byte
        None = 0
        Over = 1
        Down = 2
    End Enum
    Private IsDown As Boolean
#End Region
#Region "RICHTEKOKS"
    ''' <summary>
    ''' Shows WaterMarkText while its Text is empty by turning UserPaint on and drawing the string
    ''' itself; once text is present UserPaint goes off and the native box paints again.
    ''' </summary>
    Public Class TBWMWaterMarkTBox : Inherits System.Windows.Forms.TextBox
#Region " Public Properties"
        ''' <summary>
        ''' Holds a font copy taken while the watermark is on; DisableWaterMark checks it to decide
        ''' whether to reassign Font.
        ''' </summary>
        Private oldFont As Font = Nothing
        Private waterMarkTextEnabled As Boolean = False
        Private _waterMarkColor As Color = Color.Gray
        Public Property WaterMarkColor() As Color
            Get
                Return _waterMarkColor
            End Get
            Set(ByVal value As Color)
                _waterMarkColor = value
                Me.Invalidate()
            End Set
        End Property
        Private _TBackColor As Color = Color.White
        ''' <summary>
        ''' The background used while the watermark shows. The setter applies it at once only in
        ''' that state; otherwise it waits until EnableWaterMark copies it into BackColor.
        ''' </summary>
        Public Property TBackColor() As Color
            Get
                Return _TBackColor
            End Get
            Set(ByVal value As Color)
                _TBackColor = value
                If waterMarkTextEnabled Then Me.BackColor = value
                Me.Invalidate()
            End Set
        End Property
        Private _waterMarkText As String = "Water Mark"
        Public Property WaterMarkText() As String
            Get
                Return _waterMarkText
            End Get
            Set(ByVal value As String)
                _waterMarkText = value
                Me.Invalidate()
            End Set
        End Property
#End Region
        ''' <summary>
        ''' Handlers are attached here, but the first toggle waits for OnCreateControl, when the
        ''' control exists.
        ''' </summary>
        Sub New()
            JoinEvents(True)
        End Sub
        Private Sub JoinEvents(ByVal join As Boolean)
            If join = True Then
                AddHandler Me.TextChanged, AddressOf WaterMark_Toggle
                AddHandler Me.LostFocus, AddressOf WaterMark_Toggle
                AddHandler Me.FontChanged, AddressOf WaterMark_FontChanged
            End If
        End Sub
        ''' <summary>
        ''' Called on TextChanged and LostFocus, and once from OnCreateControl with Nothing
        ''' arguments, which is harmless since neither argument is read. A non-empty Text always
        ''' turns the watermark off, so typing one character removes it and deleting the last one
        ''' brings it back.
        ''' </summary>
        Private Sub WaterMark_Toggle(ByVal sender As Object, ByVal args As EventArgs)
            If Me.Text.Length > 0 Then
                DisableWaterMark()
            Else
                EnableWaterMark()
            End If
        End Sub
        ''' <summary>
        ''' Only acts while the watermark is on, re-copying the new font and repainting so the drawn
        ''' watermark uses it.
        ''' </summary>
        Private Sub WaterMark_FontChanged(ByVal sender As Object, ByVal args As EventArgs)
            If waterMarkTextEnabled Then
                oldFont = New Font(Me.Font.FontFamily, _
                                   Me.Font.Size, _
                                   Me.Font.Style, _
                                   Me.Font.Unit)

                Me.Refresh()

            End If

        End Sub
        Private Sub EnableWaterMark()
            oldFont = New Font(Me.Font.FontFamily, Me.Font.Size, Me.Font.Style, Me.Font.Unit)
            ' Turning UserPaint on is what makes OnPaint below run for this TextBox, so the
            ' watermark can be drawn.
            Me.SetStyle(ControlStyles.UserPaint, True)
            waterMarkTextEnabled = True
            Me.BackColor = TBackColor
            Me.Refresh()
        End Sub
        Private Sub DisableWaterMark()
            ' The flag is cleared before Font is reassigned, so the FontChanged raised by that
            ' assignment finds the watermark off and neither copies the font nor refreshes.
            waterMarkTextEnabled = False
            Me.SetStyle(ControlStyles.UserPaint, False)
            If oldFont IsNot Nothing Then
                Me.Font = New Font(Me.Font.FontFamily, Me.Font.Size, Me.Font.Style, Me.Font.Unit)
                oldFont = Nothing
            End If
        End Sub
        ''' <summary>
        ''' Running the toggle after creation sets the start state from the initial Text: watermark
        ''' on if empty, off otherwise.
        ''' </summary>
        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            WaterMark_Toggle(Nothing, Nothing)
        End Sub
        ''' <summary>
        ''' Mono's text box paints itself and never calls OnPaint, so there the watermark is drawn
        ''' after its own paint.
        ''' </summary>
        Protected Overrides Sub WndProc(ByRef m As Message)
            MyBase.WndProc(m)
            ' Acts after the base handling, and only while the watermark is on under the Mono
            ' runtime, detected by whether the type "Mono.Runtime" can be loaded.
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
            If Type.GetType("Mono.Runtime") Is Nothing Then MyBase.ScaleControl(factor, specified)
        End Sub
        ''' <summary>
        ''' Reached only while UserPaint is on, which in this class means the watermark is showing,
        ''' so the IIf almost always picks WaterMarkText; the font and brush are disposed before the
        ''' base call raises Paint.
        ''' </summary>
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim f As New Font(Me.Font.FontFamily, Me.Font.Size, Me.Font.Style, Me.Font.Unit)
            Dim b As New SolidBrush(WaterMarkColor)
            e.Graphics.DrawString(IIf(waterMarkTextEnabled, WaterMarkText, Me.Text).ToString(), f, b, New Point(0, 0))
            f.Dispose() : b.Dispose()
            MyBase.OnPaint(e)
        End Sub
    End Class
#End Region
#Region "  Declarations  "
    ''' <summary>
    ''' WithEvents lets TextChangeTb and TB_KeyDown bind with Handles; the instance exists before
    ''' the constructor body runs, so NewTextBox can configure it at once.
    ''' </summary>
    Private WithEvents TB As New TBWMWaterMarkTBox
    ''' <summary>
    ''' Public so callers can reach the button directly, but NewButton resets most of its appearance
    ''' on every paint, so direct changes to those settings do not last.
    ''' </summary>
    Public WithEvents BTN As New Windows.Forms.Button
    Private _allowpassword As Boolean = False
    Private _maxChars As Integer = 32767
    Private _textAlignment As HorizontalAlignment
    Private _multiLine As Boolean = False
    Private _readOnly As Boolean = False
    Private _EnabledCalc As Boolean = True
    Private _AutoCompleteStringCollection As AutoCompleteStringCollection = Nothing
    Private _AutoCompleteMode As AutoCompleteMode = AutoCompleteMode.None
    Private _AutoCompleteSource As AutoCompleteSource = AutoCompleteSource.None
    Private _ToolTipTextbox As String = "TextBoxtoolTip"
#End Region
#Region "  Events  "
    ''' <summary>
    ''' Takes TB.Lines, drops empty entries and duplicates; for lines "a", "", "b", "a" the result
    ''' holds "a" and "b".
    ''' </summary>
    Public ReadOnly Property LinesList As List(Of String)
        Get
            Dim tblines As List(Of String) = TB.Lines.ToList
            Return (From t In tblines Where Not String.IsNullOrEmpty(t.ToString) Distinct).ToList
        End Get
    End Property
#End Region
#Region "  Properties  "
    ''' <summary>
    ''' Shadows the base Enabled: the setter changes TB and the stored flag, not the base control's
    ''' own Enabled.
    ''' </summary>
    <DefaultValue(True)>
    Public Overloads Property Enabled As Boolean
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
    ''' The setter goes through Enabled, which writes _EnabledCalc directly, so the two setters do
    ''' not call each other in a loop.
    ''' </summary>
    <DefaultValue(True)>
    Public Property EnabledCalc As Boolean
        Get
            Return _EnabledCalc
        End Get
        Set(ByVal value As Boolean)
            Enabled = value
            Invalidate()
        End Set
    End Property
    Public Property AutoCompleteCustomSource As AutoCompleteStringCollection
        Get
            Return _AutoCompleteStringCollection
        End Get
        Set(ByVal value As AutoCompleteStringCollection)
            TB.AutoCompleteCustomSource = value
            _AutoCompleteStringCollection = value
            Invalidate()
        End Set
    End Property
    Public Property AutoCompleteMode As AutoCompleteMode
        Get
            Return _AutoCompleteMode
        End Get
        Set(ByVal value As AutoCompleteMode)
            TB.AutoCompleteMode = value
            _AutoCompleteMode = value
            Invalidate()
        End Set
    End Property
    Public Property AutoCompleteSource As AutoCompleteSource
        Get
            Return _AutoCompleteSource
        End Get
        Set(ByVal value As AutoCompleteSource)
            TB.AutoCompleteSource = value
            _AutoCompleteSource = value
            Invalidate()
        End Set
    End Property
    Public Overloads Property UseSystemPasswordChar As Boolean
        Get
            Return _allowpassword
        End Get
        Set(v As Boolean)
            TB.UseSystemPasswordChar = v
            _allowpassword = v
            Invalidate()
        End Set
    End Property
    Public Overloads Property MaxLength() As Integer
        Get
            Return _maxChars
        End Get
        Set(ByVal v As Integer)
            _maxChars = v
            ' Reads back through the getter, which now returns the value just stored in _maxChars.
            TB.MaxLength = MaxLength
            Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' Only stored here; OnPaint copies it to TB.TextAlign on the next paint.
    ''' </summary>
    Public Overloads Property TextAlign As HorizontalAlignment
        Get
            Return _textAlignment
        End Get
        Set(ByVal value As HorizontalAlignment)
            _textAlignment = value
            Invalidate()
        End Set
    End Property
    Public Overloads Property MultiLine As Boolean
        Get
            Return _multiLine
        End Get
        Set(v As Boolean)
            _multiLine = v
            TB.Multiline = v
            ' Calling OnResize re-lays out TB at once, since single-line and multi-line layouts
            ' differ.
            OnResize(EventArgs.Empty)
            Invalidate()
        End Set
    End Property
    Public Overloads Property [ReadOnly] As Boolean
        Get
            Return _readOnly
        End Get
        Set(v As Boolean)
            _readOnly = v

            ' Guards the case where the setter runs before TB exists.
            If TB IsNot Nothing Then
                TB.ReadOnly = v
            End If

        End Set
    End Property
#End Region
#Region "  On Control Events  "
    Protected Overrides Sub OnTextChanged(e As EventArgs)
        MyBase.OnTextChanged(e)
        Invalidate()
    End Sub
    Protected Overrides Sub OnBackColorChanged(e As EventArgs)
        MyBase.OnBackColorChanged(e)
        Invalidate()
    End Sub
    Protected Overrides Sub OnForeColorChanged(e As EventArgs)
        MyBase.OnForeColorChanged(e)
        TB.ForeColor = ForeColor
        Invalidate()
    End Sub
    Protected Overrides Sub OnRightToLeftChanged(e As EventArgs)
        MyBase.OnRightToLeftChanged(e)
        TB.RightToLeft = Me.RightToLeft
    End Sub
    Protected Overrides Sub OnFontChanged(e As EventArgs)
        MyBase.OnFontChanged(e)
        TB.Font = Font
    End Sub
    ''' <summary>
    ''' Focus handed to this outer control is passed straight on to the inner box, where typing
    ''' happens.
    ''' </summary>
    Protected Overrides Sub OnGotFocus(e As EventArgs)
        MyBase.OnGotFocus(e)
        TB.Focus()
    End Sub

#End Region
#Region "  Extra  "
    ''' <summary>
    ''' Imports the user32 SendMessage entry point; NewButton uses it to send a message to TB's
    ''' window handle.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessage")>
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wp As IntPtr, ByVal lp As IntPtr) As IntPtr
    End Function

    ''' <summary>
    ''' Together with TextChng this mirrors text both ways: typing in TB updates the outer Text, and
    ''' setting the outer Text updates TB. The outer OnTextChanged then invalidates, so the next
    ''' paint picks the filled or unfilled button image.
    ''' </summary>
    Private Sub TextChangeTb() Handles TB.TextChanged
        Text = TB.Text
    End Sub
    Private Sub TextChng() Handles Me.TextChanged
        TB.Text = Text
    End Sub
    ''' <summary>
    ''' Sets TB's start-up values from the outer control's current property values; location and
    ''' size here are temporary, since OnResize places the box again once the outer Size is set.
    ''' </summary>
    Public Sub NewTextBox()
        With TB
            .Text = String.Empty
            .TBackColor = BackColor
            .ForeColor = ForeColor
            .TextAlign = HorizontalAlignment.Left
            .BorderStyle = BorderStyle.None
            .Location = New Point(3, 3)
            .Font = New Font("Segoe UI", 9)
            .Size = New Size(Width - 3, Height - 3)
            .Enabled = Enabled
            .UseSystemPasswordChar = UseSystemPasswordChar
            .WaterMarkColor = WaterMarkColor
            .WaterMarkText = WaterMarkText
            .RightToLeft = Me.RightToLeft
        End With
    End Sub
    ''' <summary>
    ''' The Static ToolTip is created once per instance (VB Static locals in instance members are
    ''' per instance), so repeated sets reuse one ToolTip and only replace TB's tip text.
    ''' </summary>
    Public Property ToolTipTextbox As String
        Get
            Return _ToolTipTextbox
        End Get
        Set(ByVal value As String)
            _ToolTipTextbox = value
            Static tips As New ToolTip
            With tips
                .AutoPopDelay = 5000
                .InitialDelay = 1000
                .ReshowDelay = 500
                .ShowAlways = True
                .SetToolTip(TB, value)
            End With
            Invalidate()
        End Set
    End Property

    Public Event TextBoxKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    ''' <summary>
    ''' Overridable so subclasses can react before or instead of raising the event; the sender
    ''' passed on is this outer control, not TB.
    ''' </summary>
    Protected Overridable Sub OnTBKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
        RaiseEvent TextBoxKeyDown(Me, e)
    End Sub
    Private Sub TB_KeyDown(sender As Object, e As KeyEventArgs) Handles TB.KeyDown
        OnTBKeyDown(e)
    End Sub

    ''' <summary>
    ''' Shadows the base property so a new colour also reaches TB at once.
    ''' </summary>
    <Browsable(True)>
    <DefaultValue(GetType(Color), "Gray")>
    Public Overloads Property ForeColor As Color
        Get
            Return MyBase.ForeColor
        End Get
        Set(v As Color)
            MyBase.ForeColor = v
            TB.ForeColor = v
            Invalidate()
        End Set
    End Property
    Private _TextBackColor As Color = Color.White

    ''' <summary>
    ''' Shadows the base BackColor: the value lives in _TextBackColor and is pushed to TB and BTN,
    ''' while the base BackColor stays unchanged. OnPaint clears with this value, so it also fills
    ''' the outer control.
    ''' </summary>
    Public Overloads Property BackColor() As Color
        Get
            Return _TextBackColor
        End Get
        Set(ByVal v As Color)
            _TextBackColor = v
            TB.TBackColor = v
            BTN.BackColor = v
            Invalidate()
        End Set
    End Property
    Private _waterMarkColor As Color = Color.Gray
    Public Property WaterMarkColor() As Color
        Get
            Return _waterMarkColor
        End Get
        Set(ByVal value As Color)
            _waterMarkColor = value
            TB.WaterMarkColor = value
            Invalidate()
        End Set
    End Property
    Private _waterMarkText As String = "Water Mark"
    Public Property WaterMarkText() As String
        Get
            Return _waterMarkText
        End Get
        Set(ByVal value As String)
            _waterMarkText = value
            TB.WaterMarkText = value
            Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' Stored only; NewButton copies it to BTN.Visible during the next paint.
    ''' </summary>
    Private _ButtonVisible As Boolean = True
    Public Property ButtonVisible As Boolean
        Get
            Return _ButtonVisible
        End Get
        Set(ByVal value As Boolean)
            _ButtonVisible = value
            Invalidate()
        End Set
    End Property
#Region "BTNButton"
    Public Event BTNButtonClicked As EventHandler

    Protected Overridable Sub OnBTNButtonClicked(ByVal e As EventArgs)
        RaiseEvent BTNButtonClicked(Me, e)
    End Sub

    Private Sub BTNButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN.Click
        OnBTNButtonClicked(e)
    End Sub
    ''' <summary>
    ''' Each instance decodes its own default image; all three defaults come from identical encoded
    ''' data, so the button looks the same in every state until new images are assigned.
    ''' </summary>
    Private _HoverButtonImage As Image = Image.FromStream(New IO.MemoryStream(Convert.FromBase64String("iVBORw0KGgoAAAANSUhEUgAAAA0AAAANCAYAAABy6+R8AAAABHNCSVQICAgIfAhkiAAAAAlwSFlzAAAAzgAAAM4BlP6ToAAAABl0RVh0U29mdHdhcmUAd3d3Lmlua3NjYXBlLm9yZ5vuPBoAAAE/SURBVCiRlZI/S0JhFMZ/572K2E0cgkIkMKGpLxEESRDp4hZCS0JLmdHkHDWorbo2BA1lQ/QF+gxtTQZRQwT5p7j1nhavhnmHnuk95+XH83DOgQnK1zSaP36NT/oDEP+Rq3fXgHkAlB0gLCoNNfqBytusG71qFsUDMADZ004GZW8AVEAPsRRUdAurM6hmnnvdXd/AAMg3CVRuWyW3CUQQOcKhAaQwzjnGngkkfSg0nre1786N93L199Tv+g8EkL9Qx3vsroiaOIBaXcJoYruh4WZRPDMJ8trdZUQOLDZtsWlF+6i4L53+RqATRmKi3LXK0yfDiNXeJ9jYcBD/VSCkMtrhuEIA6vAkls1stRMZEEuIPgRBo4uodVaH0zJ2QVQKKtyPrFk0QuWy5N4ERliv9ZIRMRG//rLWuy5PtQF+ADQZcAmY6eXmAAAAAElFTkSuQmCC")))
    Public Property HoverButtonImage As Image
        Get
            Return _HoverButtonImage
        End Get
        Set(ByVal value As Image)
            _HoverButtonImage = value
            Invalidate()
        End Set
    End Property
    Private _FilledButtonImage As Image = Image.FromStream(New IO.MemoryStream(Convert.FromBase64String("iVBORw0KGgoAAAANSUhEUgAAAA0AAAANCAYAAABy6+R8AAAABHNCSVQICAgIfAhkiAAAAAlwSFlzAAAAzgAAAM4BlP6ToAAAABl0RVh0U29mdHdhcmUAd3d3Lmlua3NjYXBlLm9yZ5vuPBoAAAE/SURBVCiRlZI/S0JhFMZ/572K2E0cgkIkMKGpLxEESRDp4hZCS0JLmdHkHDWorbo2BA1lQ/QF+gxtTQZRQwT5p7j1nhavhnmHnuk95+XH83DOgQnK1zSaP36NT/oDEP+Rq3fXgHkAlB0gLCoNNfqBytusG71qFsUDMADZ004GZW8AVEAPsRRUdAurM6hmnnvdXd/AAMg3CVRuWyW3CUQQOcKhAaQwzjnGngkkfSg0nre1786N93L199Tv+g8EkL9Qx3vsroiaOIBaXcJoYruh4WZRPDMJ8trdZUQOLDZtsWlF+6i4L53+RqATRmKi3LXK0yfDiNXeJ9jYcBD/VSCkMtrhuEIA6vAkls1stRMZEEuIPgRBo4uodVaH0zJ2QVQKKtyPrFk0QuWy5N4ERliv9ZIRMRG//rLWuy5PtQF+ADQZcAmY6eXmAAAAAElFTkSuQmCC")))
    Public Property FilledButtonImage As Image
        Get
            Return _FilledButtonImage
        End Get
        Set(ByVal value As Image)
            _FilledButtonImage = value
            Invalidate()
        End Set
    End Property
    Private _UnFilledButtonImage As Image = Image.FromStream(New IO.MemoryStream(Convert.FromBase64String("iVBORw0KGgoAAAANSUhEUgAAAA0AAAANCAYAAABy6+R8AAAABHNCSVQICAgIfAhkiAAAAAlwSFlzAAAAzgAAAM4BlP6ToAAAABl0RVh0U29mdHdhcmUAd3d3Lmlua3NjYXBlLm9yZ5vuPBoAAAE/SURBVCiRlZI/S0JhFMZ/572K2E0cgkIkMKGpLxEESRDp4hZCS0JLmdHkHDWorbo2BA1lQ/QF+gxtTQZRQwT5p7j1nhavhnmHnuk95+XH83DOgQnK1zSaP36NT/oDEP+Rq3fXgHkAlB0gLCoNNfqBytusG71qFsUDMADZ004GZW8AVEAPsRRUdAurM6hmnnvdXd/AAMg3CVRuWyW3CUQQOcKhAaQwzjnGngkkfSg0nre1786N93L199Tv+g8EkL9Qx3vsroiaOIBaXcJoYruh4WZRPDMJ8trdZUQOLDZtsWlF+6i4L53+RqATRmKi3LXK0yfDiNXeJ9jYcBD/VSCkMtrhuEIA6vAkls1stRMZEEuIPgRBo4uodVaH0zJ2QVQKKtyPrFk0QuWy5N4ERliv9ZIRMRG//rLWuy5PtQF+ADQZcAmY6eXmAAAAAElFTkSuQmCC")))
    Public Property UnFilledButtonImage As Image
        Get
            Return _UnFilledButtonImage
        End Get
        Set(ByVal value As Image)
            _UnFilledButtonImage = value
            Invalidate()
        End Set
    End Property
    Private _ButtonBorderSize As Integer = 1
    ''' <summary>
    ''' This and the three colour properties below only store the value; NewButton copies them into
    ''' BTN.FlatAppearance on each paint.
    ''' </summary>
    Public Property ButtonBorderSize As Integer
        Get
            Return _ButtonBorderSize
        End Get
        Set(ByVal value As Integer)
            _ButtonBorderSize = value
            Invalidate()
        End Set
    End Property
    Private _ButtonMouseOverBackColor As Color = Color.Red
    Public Property ButtonMouseOverBackColor As Color
        Get
            Return _ButtonMouseOverBackColor
        End Get
        Set(ByVal value As Color)
            _ButtonMouseOverBackColor = value
            Invalidate()
        End Set
    End Property
    Private _ButtonMouseDownBackColor As Color = Color.MistyRose
    Public Property ButtonMouseDownBackColor As Color
        Get
            Return _ButtonMouseDownBackColor
        End Get
        Set(ByVal value As Color)
            _ButtonMouseDownBackColor = value
            Invalidate()
        End Set
    End Property
    Private _ButtonBorderColor As Color = Color.Green
    Public Property ButtonBorderColor As Color
        Get
            Return _ButtonBorderColor
        End Get
        Set(ByVal value As Color)
            _ButtonBorderColor = value
            Invalidate()
        End Set
    End Property
    Private _ToolTipButton As String = "_ToolTipButton"
    Public Property ToolTipButton As String
        Get
            Return _ToolTipButton
        End Get
        Set(ByVal value As String)
            _ToolTipButton = value
            ' A separate per-instance Static ToolTip from the one for TB, created on the first set
            ' and reused on later ones.
            Static tips As New ToolTip
            With tips
                .AutoPopDelay = 5000
                .InitialDelay = 1000
                .ReshowDelay = 500
                .ShowAlways = True
                .SetToolTip(BTN, value)
            End With
            Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' Runs from OnPaint, so every property change that invalidates is applied here on the next
    ''' paint rather than in its setter.
    ''' </summary>
    Public Sub NewButton()
        With BTN
            ' Fixed width of 25 with height two pixels taller than the box's client area, starting
            ' at y = -1, so the button overlaps the box's top and bottom by a pixel.
            .Size = New Size(25, TB.ClientSize.Height + 2)
            ' Anchors the button to TB's right edge: with a client width of 110 and button width
            ' 25, x = 110 - 25 - 1 = 84.
            .Location = New Point(TB.ClientSize.Width - BTN.Width - 1, -1)
            .FlatStyle = FlatStyle.Flat
            .Name = TB.Name & "A"
            .Cursor = Cursors.Hand
            ' Filled or unfilled is chosen by whether the outer Text is empty, and is chosen again
            ' on every paint.
            .Image = If(String.IsNullOrEmpty(Text), UnFilledButtonImage, FilledButtonImage)
            .Visible = ButtonVisible
            .Enabled = Enabled
            .TabStop = False
            .FlatAppearance.BorderSize = ButtonBorderSize
            .FlatAppearance.MouseOverBackColor = ButtonMouseOverBackColor
            .FlatAppearance.MouseDownBackColor = ButtonMouseDownBackColor
            .FlatAppearance.BorderColor = ButtonBorderColor
            .BackColor = Me.BackColor
            ' NewButton runs on every paint; the two handlers below are added on the first run only.
            Static handlersAdded As Boolean
            If Not handlersAdded Then
                handlersAdded = True
                ' Hovering shows HoverButtonImage; leaving restores the filled or unfilled image
                ' by the same empty-text test used above.
                AddHandler .MouseMove, Sub(s, e)
                                           BTN.Image = HoverButtonImage
                                       End Sub
                AddHandler .MouseLeave, Sub(s, e)
                                            BTN.Image = If(String.IsNullOrEmpty(Text), UnFilledButtonImage, FilledButtonImage)
                                        End Sub
            End If
        End With
        ' Sends message &HD3 to TB with wParam 2 and the button width in the upper 16 bits of
        ' lParam; for width 25 that is 25 << 16 = 1638400. Calling TB.Handle creates the box's
        ' window if it does not exist yet.
        SendMessage(TB.Handle, &HD3, CType(2, System.IntPtr), CType(BTN.Width << 16, System.IntPtr))
    End Sub
#End Region
#End Region
#Region "  Constructors  "
    ''' <summary>
    ''' Order matters: TB is configured and added first, then the property assignments below run
    ''' their setters and change handlers, which push colour, font and enabled state into TB, and
    ''' the Size assignment triggers OnResize to place it.
    ''' </summary>
    Sub New()
        MyBase.New()
        NewTextBox()
        Controls.Add(TB)


        SetStyle(ControlStyles.OptimizedDoubleBuffer _
                 Or ControlStyles.AllPaintingInWmPaint _
                 Or ControlStyles.ResizeRedraw _
                 Or ControlStyles.UserPaint _
                 Or ControlStyles.SupportsTransparentBackColor _
                 , True)
        DoubleBuffered = True
        TextAlign = HorizontalAlignment.Left
        ' Assigning the property to itself runs the shadowing setter, copying the colour into TB.
        ForeColor = ForeColor
        Font = New Font("Segoe UI", 9)
        ' Setting Size raises OnResize, which gives TB its real position and width.
        Size = New Size(130, 29)
        Enabled = EnabledCalc
    End Sub
    ''' <summary>
    ''' Every paint clears the surface, draws the outline, then reapplies alignment and password
    ''' mode to TB and rebuilds the button.
    ''' </summary>
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        G = e.Graphics
        G.SmoothingMode = SmoothingMode.HighQuality
        G.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
        MyBase.OnPaint(e)
        ' BackColor here is the shadowing property, so the clear uses _TextBackColor.
        G.Clear(BackColor)

        If Enabled = True Then
            TB.ForeColor = ForeColor
            ' Focused controls get the blue outline, unfocused ones grey, and disabled ones a
            ' lighter grey; all three use a rounding of 12 on the size shrunk by one pixel.
            If State = MouseState.Down Then
                Using outline As New Pen(Color.FromArgb(120, 183, 230)), path = RoundRect(FullRectangle(Size, True), 12)
                    G.DrawPath(outline, path)
                End Using
            Else
                Using outline As New Pen(Color.FromArgb(208, 213, 217)), path = RoundRect(FullRectangle(Size, True), 12)
                    G.DrawPath(outline, path)
                End Using
            End If

        Else
            TB.ForeColor = ForeColor
            Using outline As New Pen(Color.FromArgb(225, 225, 226)), path = RoundRect(FullRectangle(Size, True), 12)
                G.DrawPath(outline, path)
            End Using
        End If

        TB.TextAlign = TextAlign
        TB.UseSystemPasswordChar = UseSystemPasswordChar
        NewButton()
        ' The button is put into TB's Controls on each paint, which makes it a child of the box.
        TB.Controls.Add(BTN)
    End Sub
    ''' <summary>
    ''' Single-line boxes keep their own height and are centred vertically; multi-line boxes fill
    ''' the control minus a 10-pixel inset on all sides. Both leave 10 pixels on the left and right.
    ''' </summary>
    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)

        If MultiLine = False Then
            Dim H As Integer = TB.Height
            ' With Height 29 and a box 16 high: 14.5 - 8 = 6.5, and CInt rounds half to even,
            ' giving y = 6.
            TB.Location = New Point(10, CInt(((Height / 2) - (H / 2)) - 0))
            TB.Size = New Size(Width - 20, H)
        Else
            TB.Location = New Point(10, 10)
            TB.Size = New Size(Width - 20, Height - 20)
        End If
    End Sub

    Protected Overrides Sub OnEnter(e As EventArgs)
        MyBase.OnEnter(e)
        ' Entering sets the focused look; OnLeave below resets it, and both repaint.
        State = MouseState.Down
        Invalidate()
    End Sub

    Protected Overrides Sub OnLeave(e As EventArgs)
        MyBase.OnLeave(e)
        State = MouseState.None
        Invalidate()
    End Sub
    ''' <summary>
    ''' Governs the Control's Creation
    ''' </summary>
    ''' <param name="e"></param>
    Public Sub OnCreateControl(ByVal e As EventArgs)
        MyBase.OnControlAdded(e)
        Invalidate()
    End Sub
#End Region

#Region " Private Functions "

    ''' <summary>
    ''' With Subtract the width and height shrink by one, so a one-pixel outline drawn on the result
    ''' stays inside the control: a 130 x 29 size gives (0, 0, 129, 28).
    ''' </summary>
    Public Function FullRectangle(ByVal S As Size, ByVal Subtract As Boolean) As Rectangle
        If Subtract = True Then
            Return New Rectangle(0, 0, S.Width - 1, S.Height - 1)
        Else
            Return New Rectangle(0, 0, S.Width, S.Height)
        End If
    End Function

    ''' <summary>
    ''' Selects which corners RoundRect rounds; corners not listed are left square.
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
    ''' Builds one closed figure; in each case the arcs and lines are listed clockwise, and
    ''' CloseAllFigures supplies the final edge back to the start.
    ''' </summary>
    Public Function RoundRect(ByVal Rect As Rectangle, ByVal Rounding As Integer, Optional ByVal Style As RoundingStyle = RoundingStyle.All) As GraphicsPath
        Dim P As New GraphicsPath
        ' Each corner arc sits in a square twice the rounding: Rounding 12 gives 24-pixel squares,
        ' so on the 129 x 28 rectangle the All case places them at x 0 and 105, y 0 and 4.
        Dim AW As Integer = Rounding * 2
        P.StartFigure()
        ' Zero rounding skips the arcs and gives a plain rectangle for any Style.
        If Rounding = 0 Then
            P.AddRectangle(Rect)
        Else
            Select Case Style
                Case RoundingStyle.All
                    ' In the All case GDI+ joins each arc to the previous one with a straight
                    ' segment, so the four arcs alone form all four sides.
                    P.AddArc(New Rectangle(Rect.X, Rect.Y, AW, AW), -180, 90)
                    P.AddArc(New Rectangle(Rect.Width - AW + Rect.X, Rect.Y, AW, AW), -90, 90)
                    P.AddArc(New Rectangle(Rect.Width - AW + Rect.X, Rect.Height - AW + Rect.Y, AW, AW), 0, 90)
                    P.AddArc(New Rectangle(Rect.X, Rect.Height - AW + Rect.Y, AW, AW), 90, 90)

                Case RoundingStyle.Top
                    P.AddArc(New Rectangle(Rect.X, Rect.Y, AW, AW), -180, 90)
                    P.AddArc(New Rectangle(Rect.Width - AW + Rect.X, Rect.Y, AW, AW), -90, 90)
                    P.AddLine(New Point(Rect.X + Rect.Width, Rect.Y + Rect.Height), New Point(Rect.X, Rect.Y + Rect.Height))

                Case RoundingStyle.Bottom
                    P.AddLine(New Point(Rect.X, Rect.Y), New Point(Rect.X + Rect.Width, Rect.Y))
                    P.AddArc(New Rectangle(Rect.Width - AW + Rect.X, Rect.Height - AW + Rect.Y, AW, AW), 0, 90)
                    P.AddArc(New Rectangle(Rect.X, Rect.Height - AW + Rect.Y, AW, AW), 90, 90)

                Case RoundingStyle.Left
                    P.AddArc(New Rectangle(Rect.X, Rect.Y, AW, AW), -180, 90)
                    P.AddLine(New Point(Rect.X + Rect.Width, Rect.Y), New Point(Rect.X + Rect.Width, Rect.Y + Rect.Height))
                    P.AddArc(New Rectangle(Rect.X, Rect.Height - AW + Rect.Y, AW, AW), 90, 90)

                Case RoundingStyle.Right
                    P.AddLine(New Point(Rect.X, Rect.Y + Rect.Height), New Point(Rect.X, Rect.Y))
                    P.AddArc(New Rectangle(Rect.Width - AW + Rect.X, Rect.Y, AW, AW), -90, 90)
                    P.AddArc(New Rectangle(Rect.Width - AW + Rect.X, Rect.Height - AW + Rect.Y, AW, AW), 0, 90)

                Case RoundingStyle.TopRight
                    ' The one-pixel lines here mark square corners so the straight edges between
                    ' them are drawn as connecting segments.
                    P.AddLine(New Point(Rect.X, Rect.Y + 1), New Point(Rect.X, Rect.Y))
                    P.AddArc(New Rectangle(Rect.Width - AW + Rect.X, Rect.Y, AW, AW), -90, 90)
                    P.AddLine(New Point(Rect.X + Rect.Width, Rect.Y + Rect.Height - 1), New Point(Rect.X + Rect.Width, Rect.Y + Rect.Height))
                    P.AddLine(New Point(Rect.X + 1, Rect.Y + Rect.Height), New Point(Rect.X, Rect.Y + Rect.Height))

                Case RoundingStyle.BottomRight
                    P.AddLine(New Point(Rect.X, Rect.Y + 1), New Point(Rect.X, Rect.Y))
                    P.AddLine(New Point(Rect.X + Rect.Width - 1, Rect.Y), New Point(Rect.X + Rect.Width, Rect.Y))
                    P.AddArc(New Rectangle(Rect.Width - AW + Rect.X, Rect.Height - AW + Rect.Y, AW, AW), 0, 90)
                    P.AddLine(New Point(Rect.X + 1, Rect.Y + Rect.Height), New Point(Rect.X, Rect.Y + Rect.Height))

            End Select
        End If
        ' Closing joins the last point to the first, which completes the one side in each case
        ' that is not added explicitly.
        P.CloseAllFigures()
        Return P
    End Function

#End Region

End Class
End Namespace
