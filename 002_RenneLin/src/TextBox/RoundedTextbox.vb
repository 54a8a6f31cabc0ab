' Draws a rounded-border text input by hosting a borderless TextBox inside a custom-painted
' Control. The nested TBWMWaterMarkTBox shows placeholder text by switching to user painting
' whenever it is empty. The outer control passes its colors, font, flags, text and key-down events
' on to that inner box, and the two TextChanged handlers keep the text the same in both
' directions. Alignment, password mode, fore color and font are also pushed to the inner box again
' on every outer paint. OnResize keeps the inner box inset 10 pixels. OnPaint draws the border
' path from RoundRect and FullRectangle, in a color chosen by the enabled flag and the entered
' state.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Namespace TextBox
#Region " ModernTB_WMTB "
    Public Class RoundedTextbox
        Inherits Control

#Region " Custom TextBox "
        ''' <summary>
        ''' This is the single hosted input box. WithEvents lets the Handles clauses below route its
        ''' KeyDown and TextChanged events to this control.
        ''' </summary>
        Dim WithEvents TB As New TBWMWaterMarkTBox
        ''' <summary>
        ''' While its Text is empty, this TextBox turns on UserPaint so that its own OnPaint runs
        ''' instead of the native drawing, and it draws WaterMarkText in WaterMarkColor.
        ''' </summary>
        Public Class TBWMWaterMarkTBox
            Inherits System.Windows.Forms.TextBox
#Region " Watermark "

            ''' <summary>
            ''' Holds a copy of the font taken when the watermark turns on. DisableWaterMark
            ''' reassigns Font only when this is set, and then clears it.
            ''' </summary>
            Dim oldFont As Font = Nothing
            ''' <summary>
            ''' True while the box is empty and showing the watermark. It decides which string
            ''' OnPaint draws and gates the extra drawing in WndProc.
            ''' </summary>
            Dim waterMarkTextEnabled As Boolean = False

            ''' <summary>
            ''' The setter invalidates so that a visible watermark repaints in the new color.
            ''' </summary>
            Public Property WaterMarkColor As Color
                Set(value As Color)
                    _waterMarkColor = value
                    Invalidate()

                End Set
                Get
                    Return _waterMarkColor
                End Get
            End Property
            Public Property WaterMarkText As String
                Set(value As String)
                    _waterMarkText = value
                    Invalidate()
                End Set
                Get
                    Return _waterMarkText
                End Get
            End Property

            ''' <summary>
            ''' Hooks the toggle handlers at construction. The starting state is chosen later, in
            ''' OnCreateControl.
            ''' </summary>
            Public Sub New()
                JoinEvents(True)
            End Sub

            Dim _waterMarkColor As Color = Color.Gray
            Dim _waterMarkText As String = "Water Mark"


            ''' <summary>
            ''' When join is True, text changes and focus loss re-check whether the watermark should
            ''' show, and font changes redraw it.
            ''' </summary>
            Private Sub JoinEvents(join As Boolean)
                If join Then
                    AddHandler Me.TextChanged, AddressOf WaterMark_Toggle
                    AddHandler Me.LostFocus, AddressOf WaterMark_Toggle
                    AddHandler Me.FontChanged, AddressOf WaterMark_FontChanged
                End If

            End Sub

            ''' <summary>
            ''' Empty text shows the watermark and any character hides it. For example, typing "a"
            ''' disables it, and deleting that character enables it again.
            ''' </summary>
            Private Sub WaterMark_Toggle(ByVal sender As Object, ByVal args As EventArgs)
                If Me.Text.Length > 0 Then DisableWaterMark() Else EnableWaterMark()
            End Sub

            ''' <summary>
            ''' Font changes matter only while the watermark is shown, because then this class
            ''' paints the text itself and must redraw it with the new font.
            ''' </summary>
            Private Sub WaterMark_FontChanged(ByVal sender As Object, args As EventArgs)
                If waterMarkTextEnabled Then
                    oldFont = New Font(Font.FontFamily, Font.Size, Font.Style, Font.Unit)
                    Refresh()

                End If
            End Sub

            ''' <summary>
            ''' UserPaint True makes WinForms call OnPaint for this box. Refresh repaints at once
            ''' rather than waiting for the next paint.
            ''' </summary>
            Private Sub EnableWaterMark()
                oldFont = New Font(Font.FontFamily, Font.Size, Font.Style, Font.Unit)
                SetStyle(ControlStyles.UserPaint, True)
                waterMarkTextEnabled = True
                Refresh()
            End Sub

            ''' <summary>
            ''' Turning UserPaint off hands drawing back to the native text box.
            ''' </summary>
            Private Sub DisableWaterMark()
                waterMarkTextEnabled = False
                SetStyle(ControlStyles.UserPaint, False)
                ' Reassigning Font to a fresh copy raises FontChanged. Because the flag was
                ' already cleared, WaterMark_FontChanged ignores that event.
                If oldFont IsNot Nothing Then Font = New Font(Font.FontFamily, Font.Size, Font.Style, Font.Unit) : oldFont = Nothing
            End Sub


            ''' <summary>
            ''' Runs the toggle once after creation, so an initially empty box shows the watermark
            ''' without waiting for a text or focus event.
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
                ' The base handling runs first, so the watermark is drawn on top of the native
                ' painting.
                MyBase.WndProc(m)
                ' Acts only for message &HF, only while the watermark is active, and only when the
                ' Mono.Runtime type can be found.
                If m.Msg = &HF AndAlso waterMarkTextEnabled AndAlso Type.GetType("Mono.Runtime") IsNot Nothing Then
                    Using g = CreateGraphics(), b As New SolidBrush(WaterMarkColor)
                        g.DrawString(WaterMarkText, Font, b, New Point(0, 0))
                    End Using
                End If
            End Sub
            ''' <summary>
            ''' Reached only while UserPaint is on. It draws at the box origin in WaterMarkColor,
            ''' using the watermark text while the flag is set and Text otherwise.
            ''' </summary>
            Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)
                Dim mFont As Font
                Dim mFontBrush As SolidBrush
                mFont = New Font(Font.FontFamily, Font.Size, Font.Style, Font.Unit)
                mFontBrush = New SolidBrush(WaterMarkColor)
                ' IIf returns Object, which is why ToString is needed before drawing.
                e.Graphics.DrawString(IIf(waterMarkTextEnabled, WaterMarkText, Text).ToString, mFont, mFontBrush, New Point(0, 0))
                ' The font and brush are made for each paint and disposed here. The base OnPaint
                ' then raises the Paint event.
                mFont.Dispose() : mFontBrush.Dispose()
                MyBase.OnPaint(e)
            End Sub

#End Region
        End Class
#End Region

#Region " Properties "

        ''' <summary>
        ''' The border color used while State is Down, which OnEnter sets.
        ''' </summary>
        <DefaultValue("Color.Gray"), Category("Base")>
        Property FocusedBoardColor As Color
            Get
                Return _FocusedBoardColor
            End Get
            Set(value As Color)
                _FocusedBoardColor = value
                Invalidate()
            End Set
        End Property
        ''' <summary>
        ''' The border color used while the control is enabled and not entered.
        ''' </summary>
        <DefaultValue("Color.Gray"), Category("Base")>
        Property unFocusedBoardColor As Color
            Get
                Return _unFocusedBoardColor
            End Get
            Set(value As Color)
                _unFocusedBoardColor = value
                Invalidate()
            End Set
        End Property
        ''' <summary>
        ''' OnPaint applies this to the inner box's ForeColor whenever Enabled is False.
        ''' </summary>
        <DefaultValue("Color.Gray"), Category("Base")>
        Property unEnabledTextForeColor As Color
            Get
                Return _unEnabledTextForeColor
            End Get
            Set(value As Color)
                _unEnabledTextForeColor = value
                Invalidate()
            End Set
        End Property
        <DefaultValue("Color.Gray"), Category("Base")>
        Property unEnabledBoardColor As Color
            Get
                Return _unEnabledBoardColor
            End Get
            Set(value As Color)
                _unEnabledBoardColor = value
                Invalidate()
            End Set
        End Property
        ''' <summary>
        ''' Values below 1 are ignored and the previous radius is kept, so this control never hands
        ''' RoundRect a rounding of 0.
        ''' </summary>
        <DefaultValue(12), Category("Base")>
        Property BoardRoundCornerRadius As Integer
            Get
                Return _BoardRoundCornerRadius
            End Get
            Set(value As Integer)
                If value < 1 Then
                    Exit Property
                Else
                    _BoardRoundCornerRadius = value
                End If

                Invalidate()
            End Set
        End Property


        ''' <summary>
        ''' Hides the base Enabled. It sets the inner box's enabled state and the flag that OnPaint
        ''' uses for colors, but it does not change the outer Control's own Enabled.
        ''' </summary>
        Public Overloads Property Enabled As Boolean

            Get
                Return EnabledCalc
            End Get
            Set(value As Boolean)
                TB.Enabled = value
                _EnabledCalc = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' The setter goes through Enabled, and both getters read _EnabledCalc, so the two
        ''' properties always report the same value.
        ''' </summary>
        Public Property EnabledCalc As Boolean
            Get
                Return _EnabledCalc
            End Get
            Set(value As Boolean)
                Enabled = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' The value is stored and forwarded here, and OnPaint applies it to the inner box again on
        ''' each paint.
        ''' </summary>
        Public Property UseSystemPasswordChar As Boolean
            Get
                Return _allowpassword
            End Get
            Set(value As Boolean)
                TB.UseSystemPasswordChar = value
                _allowpassword = value
                Invalidate()
            End Set
        End Property
        ''' <summary>
        ''' The stored value is pushed through the getter. The default of 32767 matches the TextBox
        ''' default.
        ''' </summary>
        Public Property MaxLength As Integer
            Get
                Return _maxChars
            End Get
            Set(value As Integer)
                _maxChars = value
                TB.MaxLength = MaxLength
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Only stored and invalidated here. OnPaint copies it onto the inner box, so the change
        ''' takes effect at the next paint.
        ''' </summary>
        Public Overloads Property TextAlign As HorizontalAlignment
            Get
                Return _textAlignment
            End Get
            Set(value As HorizontalAlignment)
                _textAlignment = value
                Invalidate()

            End Set
        End Property

        ''' <summary>
        ''' OnResize is called directly so the inner box switches at once between the centered
        ''' single-line layout and the full-height multi-line layout.
        ''' </summary>
        Public Property MultiLine As Boolean
            Get
                Return _multiLine
            End Get
            Set(value As Boolean)

                _multiLine = value
                TB.Multiline = value
                OnResize(EventArgs.Empty)
                Invalidate()

            End Set
        End Property


        ''' <summary>
        ''' No Invalidate is needed, because read-only mode does not change any drawn color.
        ''' </summary>
        Public Property [ReadOnly] As Boolean
            Get
                Return _readOnly
            End Get
            Set(value As Boolean)
                _readOnly = value
                If TB IsNot Nothing Then
                    TB.ReadOnly = value
                End If
            End Set
        End Property
        Public Property ToolTipTextbox As String
            Get
                Return _ToolTipTextbox
            End Get
            Set(value As String)
                _ToolTipTextbox = value
                ' A Static local in an instance method exists once per instance, so repeated sets
                ' reuse one ToolTip rather than creating another. The delays are in milliseconds.
                Static tips As New ToolTip()
                tips.AutoPopDelay = 5000
                tips.InitialDelay = 1000
                tips.ReshowDelay = 500
                tips.ShowAlways = True
                ' The tip is attached to the inner box rather than to this control.
                tips.SetToolTip(TB, value)
                Invalidate()
            End Set
        End Property
        ''' <summary>
        ''' Re-raises the inner box's KeyDown with this control as sender, so subscribers see the
        ''' RoundedTextbox rather than the inner box.
        ''' </summary>
        Public Event TextBoxKeyDown(sender As Object, e As KeyEventArgs)

        Protected Overridable Sub OnTBKeyDown(e As KeyEventArgs)
            RaiseEvent TextBoxKeyDown(Me, e)
        End Sub

        Private Sub TB_KeyDown(sender As Object, e As KeyEventArgs) Handles TB.KeyDown
            OnTBKeyDown(e)
        End Sub

        ''' <summary>
        ''' The value is stored here and forwarded to the inner box, which does the watermark
        ''' drawing.
        ''' </summary>
        Public Property WaterMarkColor As Color
            Set(value As Color)
                _waterMarkColor = value
                TB.WaterMarkColor = value
                Invalidate()
            End Set
            Get
                Return _waterMarkColor
            End Get
        End Property

        Public Property WaterMarkText As String
            Set(value As String)
                _waterMarkText = value
                TB.WaterMarkText = value
                Invalidate()
            End Set
            Get
                Return _waterMarkText
            End Get
        End Property


#End Region

#Region " Overrides "

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub
        Protected Overrides Sub OnBackColorChanged(e As EventArgs)
            MyBase.OnBackColorChanged(e)
            Invalidate()
        End Sub
        ''' <summary>
        ''' Forwarded at once. OnPaint also reapplies ForeColor while enabled, and uses
        ''' unEnabledTextForeColor instead while disabled.
        ''' </summary>
        Protected Overrides Sub OnForeColorChanged(e As EventArgs)
            MyBase.OnForeColorChanged(e)
            TB.ForeColor = ForeColor
            Invalidate()

        End Sub
        ''' <summary>
        ''' Forwarded to the inner box. There is no Invalidate, because the border drawing does not
        ''' use the font.
        ''' </summary>
        Protected Overrides Sub OnFontChanged(e As EventArgs)
            MyBase.OnFontChanged(e)
            TB.Font = Font

        End Sub
        ''' <summary>
        ''' Focus given to the outer control is passed on, so typing goes straight into the inner
        ''' box.
        ''' </summary>
        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            TB.Focus()
        End Sub
#End Region

#Region " Methods "

        ''' <summary>
        ''' This handler and TextChng mirror the text. Typing copies into the outer Text, and
        ''' setting the outer Text copies back into the box.
        ''' </summary>
        Private Sub TextChangeTb() Handles TB.TextChanged
            Text = TB.Text
        End Sub
        Private Sub TextChng() Handles Me.TextChanged
            TB.Text = Text
        End Sub

        ''' <summary>
        ''' Sets up the inner box for the first time. The Location and Size set here are overwritten
        ''' by OnResize once the constructor sets Size.
        ''' </summary>
        Public Sub NewTextBox()
            With TB
                .Text = String.Empty
                .BackColor = Color.White
                .ForeColor = ForeColor
                .TextAlign = HorizontalAlignment.Left
                .BorderStyle = BorderStyle.None
                .Location = New Point(3, 3)
                .Font = Font
                .Size = New Size(Width - 3, Height - 3)
                .UseSystemPasswordChar = UseSystemPasswordChar
            End With

        End Sub
#End Region

        ''' <summary>
        ''' The box is configured and added before the properties below are set, because their
        ''' setters and the change overrides forward values to TB, and OnResize moves it.
        ''' </summary>
        Public Sub New()
            NewTextBox()

            Controls.Add(TB)
            SetStyle(ControlStyles.UserPaint _
                       Or ControlStyles.SupportsTransparentBackColor, True)
            DoubleBuffered = True

            TextAlign = HorizontalAlignment.Left

            ForeColor = Color.FromArgb(124, 133, 142)
            Font = New Font("Segoe UI", 9)
            ' Setting Size triggers OnResize. For example, 130x29 gives an inner box 110 pixels
            ' wide at x 10.
            Size = New Size(130, 29)
            Enabled = True

        End Sub

#Region " Draw Control "

        ''' <summary>
        ''' Holds the Graphics of the current paint and is used only during OnPaint.
        ''' </summary>
        Private G As Graphics
        Private State As MouseState
        Private IsDown As Boolean


        Protected Overrides Sub OnPaint(e As PaintEventArgs)

            G = e.Graphics
            G.SmoothingMode = SmoothingMode.HighQuality
            G.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
            MyBase.OnPaint(e)

            ' The background is always filled white, whatever BackColor is.
            G.Clear(Color.White)

            ' The border color is chosen here: unEnabledBoardColor when disabled,
            ' FocusedBoardColor when entered, and unFocusedBoardColor otherwise.
            If Enabled Then
                TB.ForeColor = ForeColor
                TB.Font = Font
                If State = MouseState.Down Then
                    ' With Subtract set, a 130x29 control gives the rectangle 0,0,129,28, so the
                    ' one-pixel pen on the right and bottom edges stays inside the client area.
                    Using BoardPen As New Pen(FocusedBoardColor), BoardPath = RoundRect(FullRectangle(Size, True), BoardRoundCornerRadius, RoundingStyle.All)
                        G.DrawPath(BoardPen, BoardPath)
                    End Using
                Else
                    Using NormalBoardPen As New Pen(unFocusedBoardColor), BoardPath = RoundRect(FullRectangle(Size, True), BoardRoundCornerRadius, RoundingStyle.All)
                        G.DrawPath(NormalBoardPen, BoardPath)
                    End Using
                End If


            Else
                TB.ForeColor = unEnabledTextForeColor

                Using disabledBoardPen As New Pen(unEnabledBoardColor), BoardPath = RoundRect(FullRectangle(Size, True), BoardRoundCornerRadius, RoundingStyle.All)
                    G.DrawPath(disabledBoardPen, BoardPath)
                End Using

            End If
            ' Pushed on every paint. This is how the TextAlign and UseSystemPasswordChar values
            ' reach the inner box.
            TB.TextAlign = TextAlign
            TB.UseSystemPasswordChar = UseSystemPasswordChar

        End Sub

        ''' <summary>
        ''' In single-line mode the box keeps its own height and is centered vertically with a
        ''' 10-pixel side margin.
        ''' </summary>
        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)

            If Not MultiLine Then
                Dim tbHeight As Integer = TB.Height
                ' Example: Height 29 and a box height of 16 give 14.5 minus 8, which is 6.5. CInt
                ' rounds half to even, so y is 6.
                TB.Location = New Point(10, CInt((Height / 2) - (tbHeight / 2) - 0))
                TB.Size = New Size(Width - 20, tbHeight)
            Else
                ' In multi-line mode the box fills the area inside a 10-pixel margin on every
                ' side.
                TB.Location = New Point(10, 10)
                TB.Size = New Size(Width - 20, Height - 20)
            End If

        End Sub

        ''' <summary>
        ''' Entering sets State to Down, which selects FocusedBoardColor. Leaving resets State,
        ''' which selects unFocusedBoardColor.
        ''' </summary>
        Protected Overrides Sub OnEnter(e As EventArgs)
            MyBase.OnEnter(e)
            State = MouseState.Down
            Invalidate()
        End Sub
        Protected Overrides Sub OnLeave(e As EventArgs)
            MyBase.OnLeave(e)
            State = MouseState.None
            Invalidate()
        End Sub

#End Region

#Region " Variables & types "

        'Variables & vs
        Private _EnabledCalc As Boolean
        Private _allowpassword As Boolean = False
        Private _maxChars As Integer = 32767
        Private _textAlignment As HorizontalAlignment
        Private _multiLine As Boolean = False
        Private _readOnly As Boolean = False
        Private _FocusedBoardColor As Color = Color.FromArgb(120, 183, 230)
        Private _unFocusedBoardColor As Color = Color.FromArgb(208, 213, 217)
        Private _unEnabledTextForeColor As Color = Color.FromArgb(124, 133, 142)
        Private _unEnabledBoardColor As Color = Color.FromArgb(225, 225, 226)
        ''' <summary>
        ''' The default radius of 12 becomes an arc diameter of 24 in RoundRect.
        ''' </summary>
        Private _BoardRoundCornerRadius As Integer = 12

        Private _ToolTipTextbox As String = "TextBoxtoolTip"
        Private _waterMarkColor As Color = Color.Gray
        Private _waterMarkText As String = "Water Mark"
        Public Enum MouseState As Byte
            None = 0
            Over = 1
            Down = 2
        End Enum

        ''' <summary>
        ''' Chooses which corners RoundRect rounds. Square corners are formed by straight lines, and
        ''' CloseAllFigures joins the remaining edges.
        ''' </summary>
        Public Enum RoundingStyle As Byte
            All = 0
            Top = 1
            Bottom = 2
            Left = 3
            Right = 4
            TopRight = 5
            BottomRight = 6
        End Enum


#End Region

        ''' <summary>
        ''' Builds a closed path for the given rectangle. Consecutive arcs and lines in one figure
        ''' are joined by straight segments.
        ''' </summary>
        Public Function RoundRect(Rect As Rectangle, Rounding As Integer, Optional Style As RoundingStyle = RoundingStyle.All) As GraphicsPath

            ' Variables
            Dim P As New GraphicsPath
            ' The arc diameter is twice the radius, so each corner arc sits in a Curve-by-Curve
            ' square.
            Dim Curve As Integer = Rounding * 2

            ' Start
            P.StartFigure()

            ' A rounding of exactly 0 returns a plain rectangle path.
            If Rounding = 0 Then
                P.AddRectangle(Rect)
                P.CloseAllFigures()
                Return P
            End If

            ' Select style
            Select Case Style

                ' Traces four arcs clockwise from the top-left. Example: rectangle 0,0,129,28 with
                ' rounding 12 puts the arc squares at (0,0), (105,0), (105,4) and (0,4), each 24
                ' wide.
                Case RoundingStyle.All
                    P.AddArc(New Rectangle(Rect.X, Rect.Y, Curve, Curve), -180, 90)         'TL
                    P.AddArc(New Rectangle(Rect.Width - Curve + Rect.X, Rect.Y, Curve, Curve), -90, 90) 'TR
                    P.AddArc(New Rectangle(Rect.Width - Curve + Rect.X, Rect.Height - Curve + Rect.Y, Curve, Curve), 0, 90)     'BR
                    P.AddArc(New Rectangle(Rect.X, Rect.Height - Curve + Rect.Y, Curve, Curve), 90, 90)    'BL

                ' Top rounds two arcs and then draws the bottom edge from right to left. Closing
                ' the figure then joins it back to the top-left arc.
                Case RoundingStyle.Top
                    P.AddArc(New Rectangle(Rect.X, Rect.Y, Curve, Curve), -180, 90)         'TL
                    P.AddArc(New Rectangle(Rect.Width - Curve + Rect.X, Rect.Y, Curve, Curve), -90, 90) 'TR
                    P.AddLine(New Point(Rect.X + Rect.Width, Rect.Y + Rect.Height), New Point(Rect.X, Rect.Y + Rect.Height))

                Case RoundingStyle.Bottom
                    P.AddLine(New Point(Rect.X, Rect.Y), New Point(Rect.X + Rect.Width, Rect.Y))
                    P.AddArc(New Rectangle(Rect.Width - Curve + Rect.X, Rect.Height - Curve + Rect.Y, Curve, Curve), 0, 90)     'BR
                    P.AddArc(New Rectangle(Rect.X, Rect.Height - Curve + Rect.Y, Curve, Curve), 90, 90)    'BL

                Case RoundingStyle.Left
                    P.AddArc(New Rectangle(Rect.X, Rect.Y, Curve, Curve), -180, 90)         'TL
                    P.AddLine(New Point(Rect.X + Rect.Width, Rect.Y), New Point(Rect.X + Rect.Width, Rect.Y + Rect.Height))
                    P.AddArc(New Rectangle(Rect.X, Rect.Height - Curve + Rect.Y, Curve, Curve), 90, 90) 'BL

                Case RoundingStyle.Right
                    P.AddLine(New Point(Rect.X, Rect.Y + Rect.Height), New Point(Rect.X, Rect.Y))
                    P.AddArc(New Rectangle(Rect.Width - Curve + Rect.X, Rect.Y, Curve, Curve), -90, 90)
                    P.AddArc(New Rectangle(Rect.Width - Curve + Rect.X, Rect.Height - Curve + Rect.Y, Curve, Curve), 0, 90)

                ' TopRight and BottomRight add one-pixel line stubs at the square corners, so that
                ' closing the figure runs through those corners.
                Case RoundingStyle.TopRight
                    P.AddLine(New Point(Rect.X, Rect.Y + 1), New Point(Rect.X, Rect.Y))
                    P.AddArc(New Rectangle(Rect.Width - Curve + Rect.X, Rect.Y, Curve, Curve), -90, 90) 'TR
                    P.AddLine(New Point(Rect.X + Rect.Width, Rect.Y + Rect.Height - 1), New Point(Rect.X + Rect.Width, Rect.Y + Rect.Height))
                    P.AddLine(New Point(Rect.X + 1, Rect.Y + Rect.Height), New Point(Rect.X, Rect.Y + Rect.Height))


                Case RoundingStyle.BottomRight
                    P.AddLine(New Point(Rect.X, Rect.Y + 1), New Point(Rect.X, Rect.Y))
                    P.AddLine(New Point(Rect.X + Rect.Width - 1, Rect.Y), New Point(Rect.X + Rect.Width, Rect.Y))
                    P.AddArc(New Rectangle(Rect.Width - Curve + Rect.X, Rect.Height - Curve + Rect.Y, Curve, Curve), 0, 90)     'BR
                    P.AddLine(New Point(Rect.X + 1, Rect.Y + Rect.Height), New Point(Rect.X, Rect.Y + Rect.Height))

            End Select

            ' Close
            P.CloseAllFigures()
            Return P

        End Function

        ''' <summary>
        ''' With Subtract True, each dimension shrinks by one, so the right and bottom edges fall on
        ''' the last pixel inside the size.
        ''' </summary>
        Public Function FullRectangle(S As Size, Subtract As Boolean) As Rectangle
            If Subtract = True Then
                Return New Rectangle(0, 0, S.Width - 1, S.Height - 1)
            Else
                Return New Rectangle(0, 0, S.Width, S.Height)
            End If
        End Function

    End Class
#End Region

End Namespace
