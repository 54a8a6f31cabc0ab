Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace Splitter
    ''' <summary>How AnimatorSplitter draws its grip.</summary>
    Public Enum VisualStyles
        ''' <summary>Raised dots either side of the arrow, on a light gradient.</summary>
        Explorer
        ''' <summary>A flat band with the arrow, no relief.</summary>
        Microsoft_Office_2013
    End Enum

    ''' <summary>
    ''' A splitter with a grip in its middle: a click on the grip (or ToggleState) hides
    ''' ControlToHide, the next one shows it again. With UseAnimations the control shrinks or grows
    ''' by AnimationStep pixels every AnimationDelay milliseconds. ExpandParentForm makes the form
    ''' shrink and grow with it. Outside the grip it drags like a plain splitter while expanded.
    ''' </summary>
    Public Class AnimatorSplitter
        Inherits Windows.Forms.Splitter

        Private WithEvents _timer As New Timer
        Private _collapsed As Boolean
        Private _expandedSize As Integer
        Private _gripPressed As Boolean

        Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
            Size = New Size(8, 8)
        End Sub

        <Category("Collapsing Options")>
        Public Property ControlToHide As Control
        <Category("Collapsing Options"), DefaultValue(False)>
        Public Property UseAnimations As Boolean
        <Category("Collapsing Options"), DefaultValue(20)>
        Public Property AnimationDelay As Integer = 20
        <Category("Collapsing Options"), DefaultValue(20)>
        Public Property AnimationStep As Integer = 20
        <Category("Collapsing Options"), DefaultValue(False)>
        Public Property ExpandParentForm As Boolean

        Private _borderStyle3D As Border3DStyle = Border3DStyle.Flat
        <Category("Appearance"), DefaultValue(Border3DStyle.Flat)>
        Public Property BorderStyle3D As Border3DStyle
            Get
                Return _borderStyle3D
            End Get
            Set(value As Border3DStyle)
                _borderStyle3D = value
                Invalidate()
            End Set
        End Property

        Private _visualStyle As VisualStyles = VisualStyles.Explorer
        <Category("Appearance"), DefaultValue(VisualStyles.Explorer)>
        Public Property VisualStyle As VisualStyles
            Get
                Return _visualStyle
            End Get
            Set(value As VisualStyles)
                _visualStyle = value
                Invalidate()
            End Set
        End Property

        ''' <summary>True once ControlToHide is (being) hidden.</summary>
        <Browsable(False)>
        Public ReadOnly Property IsCollapsed As Boolean
            Get
                Return _collapsed
            End Get
        End Property

        Private ReadOnly Property IsHorizontal As Boolean
            Get
                Return Dock = DockStyle.Top OrElse Dock = DockStyle.Bottom
            End Get
        End Property

        ''' <summary>
        ''' Hides ControlToHide if it is shown, shows it if it is hidden. Called during an animation
        ''' it turns the animation round.
        ''' </summary>
        Public Sub ToggleState()
            If ControlToHide Is Nothing Then Return
            _collapsed = Not _collapsed
            If Not _timer.Enabled Then
                If _collapsed Then
                    _expandedSize = Extent()
                Else
                    ' Shown at zero size, then grown back to the size it had.
                    SetExtent(0, False)
                    ControlToHide.Visible = True
                End If
            End If
            If UseAnimations AndAlso AnimationStep > 0 Then
                _timer.Interval = Math.Max(1, AnimationDelay)
                _timer.Start()
            Else
                Finish()
            End If
            Invalidate()
        End Sub

        Private Sub Timer_Tick(sender As Object, e As EventArgs) Handles _timer.Tick
            Dim nextSize = If(_collapsed, Math.Max(0, Extent() - AnimationStep), Math.Min(_expandedSize, Extent() + AnimationStep))
            SetExtent(nextSize, True)
            If nextSize = If(_collapsed, 0, _expandedSize) Then Finish()
        End Sub

        Private Sub Finish()
            _timer.Stop()
            If _collapsed Then
                SetExtent(0, True)
                ControlToHide.Visible = False
                ' Hidden at its old size, so showing it again has the size to grow to.
                SetExtent(_expandedSize, False)
            Else
                SetExtent(_expandedSize, True)
            End If
        End Sub

        Private Function Extent() As Integer
            Return If(IsHorizontal, ControlToHide.Height, ControlToHide.Width)
        End Function

        ''' <summary>Sizes ControlToHide; with adjustForm and ExpandParentForm the form follows.</summary>
        Private Sub SetExtent(value As Integer, adjustForm As Boolean)
            Dim delta = value - Extent()
            If IsHorizontal Then ControlToHide.Height = value Else ControlToHide.Width = value
            Dim f = FindForm()
            If adjustForm AndAlso ExpandParentForm AndAlso f IsNot Nothing Then
                If IsHorizontal Then f.Height += delta Else f.Width += delta
            End If
        End Sub

        ''' <summary>The grip: 80 pixels long in the middle of the splitter.</summary>
        Private Function GripRectangle() As Rectangle
            If IsHorizontal Then Return New Rectangle((Width - 80) \ 2, 0, 80, Height)
            Return New Rectangle(0, (Height - 80) \ 2, Width, 80)
        End Function

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            _gripPressed = e.Button = MouseButtons.Left AndAlso GripRectangle().Contains(e.Location)
            ' No drag on the grip, nor while the control is hidden.
            If _gripPressed OrElse _collapsed Then Return
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            If _gripPressed Then
                _gripPressed = False
                If GripRectangle().Contains(e.Location) Then ToggleState()
                Return
            End If
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            Cursor = If(GripRectangle().Contains(e.Location), Cursors.Hand, If(_collapsed, Cursors.Default, If(IsHorizontal, Cursors.HSplit, Cursors.VSplit)))
            If Not _gripPressed Then MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g = e.Graphics
            Dim grip = GripRectangle()
            Using b As New SolidBrush(BackColor)
                g.FillRectangle(b, ClientRectangle)
            End Using
            If VisualStyle = VisualStyles.Explorer Then
                Using lb As New LinearGradientBrush(grip, ControlPaint.LightLight(BackColor), ControlPaint.Dark(BackColor, 0.05F), If(IsHorizontal, LinearGradientMode.Vertical, LinearGradientMode.Horizontal))
                    g.FillRectangle(lb, grip)
                End Using
                ' Three raised dots at each end of the grip.
                For i = 0 To 2
                    For Each offset In {6 + i * 4, 74 - i * 4}
                        Dim p = If(IsHorizontal, New Point(grip.X + offset, grip.Y + grip.Height \ 2 - 1), New Point(grip.X + grip.Width \ 2 - 1, grip.Y + offset))
                        g.FillRectangle(Brushes.White, p.X + 1, p.Y + 1, 2, 2)
                        g.FillRectangle(SystemBrushes.ControlDark, p.X, p.Y, 2, 2)
                    Next
                Next
            Else
                Using fb As New SolidBrush(ControlPaint.Dark(BackColor, 0.02F))
                    g.FillRectangle(fb, grip)
                End Using
            End If
            DrawArrow(g, grip)
            ControlPaint.DrawBorder3D(g, ClientRectangle, BorderStyle3D)
        End Sub

        ''' <summary>
        ''' A small triangle in the grip's middle, pointing toward ControlToHide while it is hidden
        ''' (to show it) and away from it while it is shown.
        ''' </summary>
        Private Sub DrawArrow(g As Graphics, grip As Rectangle)
            Dim towards = ControlToHide IsNot Nothing AndAlso If(IsHorizontal, ControlToHide.Top > Top, ControlToHide.Left > Left)
            Dim forward = towards = _collapsed
            Dim c As New Point(grip.X + grip.Width \ 2, grip.Y + grip.Height \ 2)
            Dim s = If(forward, 3, -3)
            Dim pts = If(IsHorizontal,
                         {New Point(c.X - 3, c.Y - s \ 2), New Point(c.X + 4, c.Y - s \ 2), New Point(c.X, c.Y + s - s \ 2)},
                         {New Point(c.X - s \ 2, c.Y - 3), New Point(c.X - s \ 2, c.Y + 4), New Point(c.X + s - s \ 2, c.Y)})
            g.SmoothingMode = SmoothingMode.AntiAlias
            g.FillPolygon(SystemBrushes.ControlDarkDark, pts)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _timer.Dispose()
            MyBase.Dispose(disposing)
        End Sub

    End Class
End Namespace
