' Draws a flat horizontal track bar and lets the user drag a round handle to set an integer Value
' that stays between Minimum and Maximum. The property setters store and clamp their values and
' call Invalidate. OnPaint then rebuilds the bar, the filled part and the handle from the current
' Value on every paint. The mouse handlers read the handle rectangle from the last paint:
' OnMouseDown sets Cap, OnMouseMove maps the pointer X to Value while Cap is set, and OnMouseUp
' clears it. ValueDivisor scales Value into the fractional ValueToSet that is shown as text.
' ValueShowString fixes the height at 40 or 22 px.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design
Imports System.Drawing.Drawing2D

Namespace TrackBar
    Public Class FlatTrackBar
        Inherits Control
#Region "Variables"

        ''' <summary>
        ''' Full-width rounded path for the bar. OnPaint builds a new one and disposes it on every
        ''' paint.
        ''' </summary>
        Private PipeBorder As GraphicsPath
        Private TrackBarHandle As GraphicsPath

        'Rectangle Positions
        Private TrackBarHandleRect, ValueRect As Rectangle

        ''' <summary>
        ''' Both gradient brushes are created per paint because their bounds follow the handle
        ''' position, and they are disposed at the end of OnPaint.
        ''' </summary>
        Private ValueLGB, TrackBarHandleLGB As LinearGradientBrush

        ''' <summary>
        ''' True while a drag is active. OnMouseDown sets it, OnMouseUp clears it, and OnMouseMove
        ''' changes Value only while it is set.
        ''' </summary>
        Private Cap As Boolean

        ''' <summary>
        ''' Left x of the handle as computed by the last OnPaint.
        ''' </summary>
        Private ValueDrawer As Integer

#Region "ValueProperties"

        ''' <summary>
        ''' With the defaults the range is 0..10. The Minimum and Maximum setters keep Minimum
        ''' strictly below Maximum, so the range width in OnPaint is never zero.
        ''' </summary>
        Private _Minimum As Integer = 0
        Private _Maximum As Integer = 10
        ''' <summary>
        ''' Raised only by the Value setter, and only when the stored value actually changes.
        ''' </summary>
        Public Event ValueChanged()
        Private _Value As Integer = 0
        Private _ValueDivisor As ValueDivisor = ValueDivisor.By1
#End Region
#End Region

#Region "Properties"

        <Category("Base")>
        Public Property Minimum As Integer
            Get
                Return _Minimum
            End Get
            Set(ByVal v As Integer)

                ' A minimum at or above Maximum is moved to 10 below it. For example, with Maximum
                ' 10, setting 15 stores 0.
                If v >= _Maximum Then v = _Maximum - 10

                ' This pulls Value up by writing the field directly, so ValueChanged is not raised
                ' here.
                If _Value < v Then _Value = v

                _Minimum = v
                Invalidate()
            End Set
        End Property

        <Category("Base")>
        Public Property Maximum As Integer
            Get
                Return _Maximum
            End Get
            Set(ByVal v As Integer)

                ' A maximum at or below Minimum is moved to 10 above it. For example, with Minimum
                ' 0, setting -5 stores 10.
                If v <= _Minimum Then v = _Minimum + 10

                ' Like the Minimum setter, this lowers the field without raising ValueChanged.
                If _Value > v Then _Value = v

                _Maximum = v
                Invalidate()
            End Set
        End Property

        <Category("Base")>
        Public Property Value As Integer
            Get
                Return _Value
            End Get
            Set(ByVal v As Integer)
                ' The incoming value is compared as clamped below. An equal value neither repaints
                ' nor raises the event.
                If _Value = Math.Min(Math.Max(v, _Minimum), _Maximum) Then Exit Property

                ' Out-of-range input snaps to the nearer end. With range 0..10, setting 14 stores
                ' 10 and setting -3 stores 0.
                If v < _Minimum Then
                    _Value = _Minimum

                ElseIf v > _Maximum Then
                    _Value = _Maximum
                Else
                    _Value = v
                End If

                Invalidate()
                ' The event is raised after Invalidate, so a handler that reads Value sees the
                ' new, clamped number.
                RaiseEvent ValueChanged()
            End Set
        End Property

        <Category("Base")>
        Public Property ValueDivison As ValueDivisor
            Get
                Return _ValueDivisor
            End Get
            Set(ByVal v As ValueDivisor)
                _ValueDivisor = v
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Each member's number is itself the divisor that ValueToSet uses.
        ''' </summary>
        Public Enum ValueDivisor As Integer
            By1 = 1
            By10 = 10
            By100 = 100
            By1000 = 1000
        End Enum

        <Browsable(False)>
        Public Property ValueToSet As Single
            Get
                ' Divides as floating point. For example, Value 1234 with By1000 gives 1.234.
                Return CDbl(_Value) / _ValueDivisor
            End Get

            Set(ByVal v As Single)
                ' Multiplies back and then converts to Integer for Value, rounding to the nearest
                ' whole number. For example, 1.2346 with By1000 becomes 1234.6, which gives Value
                ' 1235 before clamping.
                Value = v * _ValueDivisor
            End Set
        End Property

#Region "ColorProperties"

        Dim _FilledTrackColour As Color = Color.FromArgb(203, 243, 223)

        <Category("Base")>
        Public Property FilledTrackColour As Color
            Get
                Return _FilledTrackColour
            End Get
            Set(value As Color)
                _FilledTrackColour = value
                Invalidate()
            End Set
        End Property

        Dim _FilledTrackLineColor As Color = Color.Black

        <Category("Base")>
        Public Property FilledTrackLineColor As Color
            Get
                Return _FilledTrackLineColor
            End Get
            Set(value As Color)
                _FilledTrackLineColor = value
                Invalidate()
            End Set
        End Property

        Dim _ShowFilledTrackLine As Boolean = True

        <Category("Base")>
        Public Property ShowFilledTrackLine As Boolean
            Get
                Return _ShowFilledTrackLine
            End Get
            Set(value As Boolean)
                _ShowFilledTrackLine = value
                Invalidate()
            End Set
        End Property

        Dim _ValueShowString As Boolean = False

        <Category("Base")>
        Public Property ValueShowString As Boolean
            Get
                Return _ValueShowString
            End Get
            Set(value As Boolean)
                _ValueShowString = value

                If _ValueShowString = True Then
                    ' 40 px leaves a text row from y 22 to 40 under the 22 px bar area where
                    ' OnPaint writes the value.
                    Me.Height = 40
                Else
                    Me.Height = 22
                End If

                Invalidate()
            End Set
        End Property

        Dim _JumpToMouse As Boolean = False

        <Category("Base")>
        Public Property JumpToMouse As Boolean
            Get
                Return _JumpToMouse
            End Get
            Set(value As Boolean)
                ' No repaint is needed because this flag only changes how OnMouseDown reacts.
                _JumpToMouse = value
            End Set
        End Property

        Dim _BallBorderColor As Color = Color.FromArgb(0, 120, 255)

        <DefaultValue("Color.Gray")>
        <Category("Base")>
        Public Property BallBorderColor As Color
            Get
                Return _BallBorderColor
            End Get
            Set(value As Color)
                _BallBorderColor = value
                Invalidate()
            End Set
        End Property

        Dim _BallUpColor As Color = Color.FromArgb(248, 250, 254)

        <DefaultValue("Color.Gray")>
        <Category("Base")>
        Public Property BallUpColor As Color
            Get
                Return _BallUpColor
            End Get
            Set(value As Color)
                _BallUpColor = value
                Invalidate()
            End Set
        End Property

        Dim _BallDownColor As Color = Color.FromArgb(234, 242, 254)

        <DefaultValue("Color.Gray")>
        <Category("Base")>
        Public Property BallDownColor As Color
            Get
                Return _BallDownColor
            End Get
            Set(value As Color)
                _BallDownColor = value
                Invalidate()
            End Set
        End Property

        Dim _ValueColor As Color = Color.FromArgb(180, 180, 180)

        <DefaultValue("Color.Gray")>
        <Category("Base")>
        Public Property ValueColor As Color
            Get
                Return _ValueColor
            End Get
            Set(value As Color)
                _ValueColor = value
                Me.Invalidate()
            End Set
        End Property

        Dim _BarColor As Color = Color.FromArgb(191, 216, 252)

        <DefaultValue("Color.Gray")>
        <Category("Base")>
        Public Property BarColor As Color
            Get
                Return _BarColor
            End Get
            Set(value As Color)
                _BarColor = value
                Me.Invalidate()

            End Set
        End Property

#End Region

#End Region

#Region " Events "

        ''' <summary>
        ''' The 6 px bar runs through the middle of the top 22 px, and the 17 px handle travels along
        ''' it: ValueDrawer, its left edge, goes from 0 at Minimum to Width - 18 at Maximum. Example:
        ''' Width 118, Value 5 of 0..10 puts the handle at x 50..67. The value text sits under it.
        ''' </summary>
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim G As Graphics = e.Graphics
            G.SmoothingMode = SmoothingMode.HighQuality
            G.Clear(BackColor)

            ' Uses floating-point division before CInt rounds. The Minimum and Maximum setters
            ' guarantee the denominator is at least 1.
            ValueDrawer = CInt((_Value - _Minimum) / (_Maximum - _Minimum) * (Width - 18))
            TrackBarHandleRect = New Rectangle(ValueDrawer, 2, 17, 17)
            ' The filled part runs from 0 to the handle's centre (ValueDrawer plus half of 17,
            ' rounded to 9). With the handle at 50, it spans x 0..58.
            ValueRect = New Rectangle(0, 8, ValueDrawer + 9, 6)
            PipeBorder = RoundRect(0, 8, Width - 1, 6, 3)
            TrackBarHandle = New GraphicsPath
            TrackBarHandle.AddEllipse(TrackBarHandleRect)
            ' The 90° angle makes the gradient run vertically, from a lightened tone at the top to
            ' the chosen colour at the bottom.
            ValueLGB = New LinearGradientBrush(ValueRect, ControlPaint.Light(_FilledTrackColour), _FilledTrackColour, 90.0F)
            TrackBarHandleLGB = New LinearGradientBrush(TrackBarHandleRect, _BallUpColor, _BallDownColor, 90.0F)

            ' The bar is filled first, then the filled part, then the handle, so each layer paints
            ' over the one before it.
            Using barBrush As New SolidBrush(_BarColor), filled = RoundRect(ValueRect, 3)
                G.FillPath(barBrush, PipeBorder)
                G.FillPath(ValueLGB, filled)
                If _ShowFilledTrackLine Then
                    Using linePen As New Pen(_FilledTrackLineColor)
                        G.DrawPath(linePen, filled)
                    End Using
                End If
            End Using

            G.FillPath(TrackBarHandleLGB, TrackBarHandle)
            Using ballPen As New Pen(_BallBorderColor)
                G.DrawPath(ballPen, TrackBarHandle)
            End Using

            ' The text is ValueToSet, so ValueDivison shows in it: Value 1234 By100 reads 12.34.
            If _ValueShowString Then
                Using valueBrush As New SolidBrush(_ValueColor), centre As New StringFormat With {.Alignment = StringAlignment.Center}
                    ' The 57 px wide text box starts 20 px left of the handle. Its centre,
                    ' ValueDrawer + 28.5 - 20, lines up with the handle's centre at ValueDrawer +
                    ' 8.5.
                    G.DrawString(ValueToSet.ToString, Font, valueBrush, New Rectangle(ValueDrawer - 20, 22, 57, 18), centre)
                End Using
            End If

            ' The paths and brushes created above are disposed here because the next paint
            ' replaces them.
            PipeBorder.Dispose() : TrackBarHandle.Dispose() : ValueLGB.Dispose() : TrackBarHandleLGB.Dispose()
        End Sub

        ''' <summary>
        ''' A press on the handle, as last painted, starts a drag. With JumpToMouse a press anywhere
        ''' does, after moving Value there by the same mapping OnMouseMove uses.
        ''' </summary>
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            ' Tests against the rectangle stored by the last OnPaint, so a press hits only where
            ' the handle was last drawn.
            Cap = TrackBarHandleRect.Contains(e.Location)
            ' Both statements after Then belong to the single-line If, so with JumpToMouse every
            ' press both starts a drag and moves Value at once.
            If _JumpToMouse Then Cap = True : OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)

            MyBase.OnMouseMove(e)

            If Cap Then
                ' Maps the pointer's fraction of the full Width onto the range and rounds. For
                ' example, with Width 100, range 0..10 and X 47: 10 × 0.47 = 4.7, which gives
                ' Value 5. Positions outside 0..Width are ignored, so dragging past an end leaves
                ' the last value set.
                If (e.X > -1 AndAlso e.X < Width + 1) Then Value = _Minimum + CInt((_Maximum - _Minimum) * (e.X / Width))
            End If
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)

            MyBase.OnMouseUp(e)

            ' Any release ends the drag, wherever the pointer is.
            Cap = False

        End Sub

        Public Sub New()
            ' Double buffering with all painting in WM_PAINT avoids flicker from G.Clear.
            ' ResizeRedraw makes a width change recompute the handle position.
            SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
            SetStyle(ControlStyles.AllPaintingInWmPaint, True)
            SetStyle(ControlStyles.ResizeRedraw, True)
            SetStyle(ControlStyles.UserPaint, True)

            _ShowFilledTrackLine = True

            Me.Size = New System.Drawing.Size(80, 22)
            ' Width cannot go below 37 px, a little over twice the 17 px handle.
            Me.MinimumSize = New System.Drawing.Size(37, 22)
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)

            ' Any height request is overridden, so only the width can be resized freely.
            If _ValueShowString = True Then
                Me.Height = 40
            Else
                Me.Height = 22
            End If

        End Sub

#End Region

#Region " Rounded Rectangle "

        ''' <summary>
        ''' Builds a closed outline from four corner arcs, each 2 × Curve square, going clockwise
        ''' from the top-left. A line then closes the left side. With the 6 px high bar and Curve 3,
        ''' the arcs meet and the ends are fully round. The caller owns the returned path and
        ''' disposes it, as OnPaint does.
        ''' </summary>
        Public Function RoundRect(Rectangle As Rectangle, Curve As Integer) As Drawing2D.GraphicsPath

            Dim DoubleCurve As Integer = Curve * 2
            Dim ArcRectangle = New Rectangle(Rectangle.X, Rectangle.Y, DoubleCurve, DoubleCurve)
            Dim RoundedRectangle As New GraphicsPath()

            RoundedRectangle.AddArc(ArcRectangle, -180, 90)
            ArcRectangle.X = Rectangle.Width - DoubleCurve + Rectangle.X
            RoundedRectangle.AddArc(ArcRectangle, -90, 90)
            ArcRectangle.Y = Rectangle.Height - DoubleCurve + Rectangle.Y
            RoundedRectangle.AddArc(ArcRectangle, 0, 90)
            ArcRectangle.X = Rectangle.X
            RoundedRectangle.AddArc(ArcRectangle, 90, 90)
            RoundedRectangle.AddLine(New Point(Rectangle.X, Rectangle.Height - DoubleCurve + Rectangle.Y), New Point(Rectangle.X, Curve + Rectangle.Y))

            Return RoundedRectangle
        End Function

        ''' <summary>
        ''' Same outline as the Rectangle overload, built from separate coordinates. OnPaint uses it
        ''' for the full-width bar.
        ''' </summary>
        Public Function RoundRect(X As Integer, Y As Integer, Width As Integer, Height As Integer, Curve As Integer) As Drawing2D.GraphicsPath

            Dim Rectangle = New Rectangle(X, Y, Width, Height)

            Dim DoubleCurve As Integer = Curve * 2
            Dim ArcRectangle = New Rectangle(Rectangle.X, Rectangle.Y, DoubleCurve, DoubleCurve)
            Dim RoundedRectangle As New GraphicsPath()

            RoundedRectangle.AddArc(ArcRectangle, -180, 90)
            ArcRectangle.X = Rectangle.Width - DoubleCurve + Rectangle.X
            RoundedRectangle.AddArc(ArcRectangle, -90, 90)
            ArcRectangle.Y = Rectangle.Height - DoubleCurve + Rectangle.Y
            RoundedRectangle.AddArc(ArcRectangle, 0, 90)
            ArcRectangle.X = Rectangle.X
            RoundedRectangle.AddArc(ArcRectangle, 90, 90)
            RoundedRectangle.AddLine(New Point(Rectangle.X, Rectangle.Height - DoubleCurve + Rectangle.Y), New Point(Rectangle.X, Curve + Rectangle.Y))

            Return RoundedRectangle
        End Function

#End Region

    End Class

End Namespace
