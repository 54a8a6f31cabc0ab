' Draws a flat round radio button: a 16-pixel circle, a filled dot when checked, and the control's
' text to its right. It uses one set of colours when its own enabled flag is on and a muted set
' when it is off. Each appearance property and the checked state repaint the control through
' Invalidate when set, and OnPaint reads them back. A mouse release on an enabled box unchecks
' every box of this type under the same parent, then checks this one and raises CheckedChanged.
' The enabled flag shadows the base Enabled, so it affects only painting, the cursor and click
' handling.
#Region "Imports"

Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms.VisualStyles

#End Region

Namespace RadioBox
    Public Class RoundFlatRadiobox : Inherits Control

        ''' <summary>
        ''' Raised only by a click in OnMouseUp, never by setting Checked in code; the arguments
        ''' passed are the click's MouseEventArgs.
        ''' </summary>
        Event CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

#Region " Properties "

        ''' <summary>
        ''' Outline colour of the circle while enabled; the matching unEnabled colours below replace
        ''' each enabled colour when the flag is off.
        ''' </summary>
        Dim _CheckboxBoardColor As Color = Color.FromArgb(208, 213, 217)
        <DefaultValue("Color.Gray"), Category("Base")> _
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
        <DefaultValue("Color.Gray"), Category("Base")> _
        Public Property unEnabledCheckboxBoardColor As Color
            Get
                Return _unEnabledCheckboxBoardColor
            End Get
            Set(ByVal value As Color)
                _unEnabledCheckboxBoardColor = value
                Invalidate()
            End Set
        End Property

        Dim _TextForeColor As Color = Color.FromArgb(124, 133, 142)
        <DefaultValue("Color.Gray"), Category("Base")> _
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
        <DefaultValue("Color.Gray"), Category("Base")> _
        Public Property unEnabledTextForeColor As Color
            Get
                Return _unEnabledTextForeColor
            End Get
            Set(ByVal value As Color)
                _unEnabledTextForeColor = value
                Invalidate()
            End Set
        End Property

        Dim _CheckboxBackgroundColor As Color = Color.FromArgb(243, 244, 247)
        <DefaultValue("Color.Gray"), Category("Base")> _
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
        <DefaultValue("Color.Gray"), Category("Base")> _
        Public Property unEnabledCheckboxBackgroundColor As Color
            Get
                Return _unEnabledCheckboxBackgroundColor
            End Get
            Set(ByVal value As Color)
                _unEnabledCheckboxBackgroundColor = value
                Invalidate()
            End Set
        End Property

        Dim _CheckedColor As Color = Color.FromArgb(87, 92, 98)
        <DefaultValue("Color.Gray"), Category("Base")> _
        Public Property CheckedColor As Color
            Get
                Return _CheckedColor
            End Get
            Set(ByVal value As Color)
                _CheckedColor = value
                Invalidate()
            End Set
        End Property

        Dim _unEnabledCheckedColor As Color = Color.FromArgb(188, 193, 198)
        <DefaultValue("Color.Gray"), Category("Base")> _
        Public Property unEnabledCheckedColor As Color
            Get
                Return _unEnabledCheckedColor
            End Get
            Set(ByVal value As Color)
                _unEnabledCheckedColor = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Setting this only repaints: it neither unchecks sibling boxes nor raises CheckedChanged.
        ''' </summary>
        Dim _Checked As Boolean
        Public Property Checked As Boolean
            Get
                Return _Checked
            End Get
            Set(ByVal value As Boolean)
                _Checked = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Backing flag for both Enabled and EnabledCalc. The base Control.Enabled is never
        ''' changed, so a box drawn as disabled still receives mouse events and has to test this
        ''' flag itself.
        ''' </summary>
        Dim _EnabledCalc As Boolean
        Public Overloads Property Enabled As Boolean
            Get
                Return EnabledCalc
            End Get
            Set(ByVal value As Boolean)
                _EnabledCalc = value
                ' The hand cursor marks the box as clickable, and the default cursor goes with the
                ' disabled look.
                If Enabled Then
                    Cursor = Cursors.Hand
                Else
                    Cursor = Cursors.Default
                End If
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Its setter forwards to the Enabled setter, so the cursor is updated too. There is no
        ''' recursion, because Enabled writes the field directly.
        ''' </summary>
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
            ' This goes through the shadowing property, so the flag starts on and the hand cursor
            ' is set.
            Enabled = True
        End Sub

        ''' <summary>
        ''' Holds the paint event's Graphics and is valid only during the OnPaint call that set it.
        ''' </summary>
        Dim G As Graphics
        Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
            G = e.Graphics
            G.SmoothingMode = SmoothingMode.HighQuality
            G.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
            MyBase.OnPaint(e)
            G.Clear(Me.BackColor)

            ' Paints over the BackColor clear, so the visible background is always white.
            G.Clear(Color.White)

            If Enabled Then
                Using checkboxBackground As New SolidBrush(CheckboxBackgroundColor),
                    checkboxBoard As New Pen(CheckboxBoardColor),
                    textForeBrush As New SolidBrush(TextForeColor),
                    textFont As New Font("Segoe UI", 9)

                    ' The circle spans 0 to 16. With a 1-pixel pen its outline reaches row 16,
                    ' which fits inside the 18-pixel height fixed in OnResize.
                    G.FillEllipse(checkboxBackground, New Rectangle(0, 0, 16, 16))
                    G.DrawEllipse(checkboxBoard, New Rectangle(0, 0, 16, 16))
                    ' Text starts at x = 25, leaving a gap of about 8 pixels after the circle.
                    G.DrawString(Text, textFont, textForeBrush, New Point(25, 0))

                End Using
                If Checked Then
                    Using checkBrush As New SolidBrush(CheckedColor)
                        ' The 8-pixel dot at (4,4) shares the circle's centre at (8,8), leaving a
                        ' 4-pixel ring on each side.
                        G.FillEllipse(checkBrush, New Rectangle(4, 4, 8, 8))
                    End Using
                End If
            Else
                ' Same layout as the enabled branch, drawn with the unEnabled colours.
                Using checkboxBackground As New SolidBrush(unEnabledCheckboxBackgroundColor),
                    checkboxBoard As New Pen(unEnabledCheckboxBoardColor),
                    textForeBrush As New SolidBrush(unEnabledTextForeColor),
                    textFont As New Font("Segoe UI", 9)

                    G.FillEllipse(checkboxBackground, New Rectangle(0, 0, 16, 16))
                    G.DrawEllipse(checkboxBoard, New Rectangle(0, 0, 16, 16))
                    G.DrawString(Text, textFont, textForeBrush, New Point(25, 0))

                End Using
                If Checked Then
                    Using checkBrush As New SolidBrush(unEnabledCheckedColor)
                        G.FillEllipse(checkBrush, New Rectangle(4, 4, 8, 8))
                    End Using
                End If
            End If

        End Sub

#End Region

#Region " MouseState & Others "
        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)

            If Enabled Then
                ' Unchecks every RoundFlatRadiobox in the parent, this one included. Other control
                ' types are skipped, and no CheckedChanged is raised for the siblings.
                For Each Ctrl As Control In Parent.Controls
                    If TypeOf Ctrl Is RoundFlatRadiobox Then
                        CType(Ctrl, RoundFlatRadiobox).Checked = False
                    End If
                Next
                ' This control was just set to False, so the toggle always leaves it True.
                ' Clicking an already checked box keeps it checked and still raises the event.
                Checked = Not Checked
                RaiseEvent CheckedChanged(Me, e)
            End If
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            ' Height is pinned to 18 pixels whatever size is requested, while width follows the
            ' request. For example, resizing to 120 by 40 yields 120 by 18.
            Size = New Size(Width, 18)
        End Sub

#End Region

    End Class
End Namespace
