Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Namespace ProgressBar
''' <summary>
''' Progress bar filled with a PrimaryColor to SecondaryColor gradient, either as one bar
''' (SegmentSize 0) or as blocks of SegmentSize pixels with SegmentGap between them, with an
''' optional gloss on its upper half and the percentage written over it.
''' </summary>
Public Class SegmentProgressBar : Inherits Control

#Region " Enums "
    ''' <summary>
    ''' Chooses the LinearGradientMode of the fill brush. Vertical shades from PrimaryColor at the
    ''' top to SecondaryColor at the bottom, and Horizontal shades from left to right.
    ''' </summary>
    Public Enum GradientOrientation
        Horizontal
        Vertical
    End Enum

    ''' <summary>
    ''' Decides which way the bar grows. The fill, the segments and the gloss then run along either
    ''' the width or the height.
    ''' </summary>
    Public Enum Direction
        Horizontal
        Vertical
    End Enum

    ''' <summary>
    ''' Horizontal placement of the caption inside the bar. Each member is mapped to a
    ''' TextFormatFlags value when painting.
    ''' </summary>
    Public Enum Alignment
        Left
        Center
        Right
    End Enum
#End Region

#Region " Vars "
    ''' <summary>
    ''' The three range fields are changed only by their setters, which keep _MinimumValue &lt;=
    ''' _Value &lt;= _MaximumValue.
    ''' </summary>
    Private _Value As Double = 0
    Private _MinimumValue As Double = 0
    Private _MaximumValue As Double = 100
    Private _PrimaryColor As Color = Color.FromArgb(80, 142, 245)
    Private _SecondaryColor As Color = Color.FromArgb(191, 216, 252)
    Private _BorderColor As Color = Color.Silver
    Private _BorderStyle As BorderStyle = BorderStyle.FixedSingle
    Private _GradientStyle As GradientOrientation = GradientOrientation.Vertical
    Private _Orientation As Direction = Direction.Horizontal
    ''' <summary>
    ''' 0 means one continuous fill. A positive value splits the fill into blocks of that many
    ''' pixels.
    ''' </summary>
    Private _SegmentSize As Integer = 0
    Private _SegmentGap As Integer = 1
    Private _ShowGloss As Boolean = True
    Private _GlossOpacity As Integer = 90
    Private _ShowPercent As Boolean = True
    Private _ChangeAtPercent As Integer = 50
    Private _DarkPercentColor As Color = Color.FromArgb(80, 142, 245)
    Private _LightPercentColor As Color = Color.White
    Private _TextAlign As Alignment = Alignment.Center
    Private _ToolTip As String
    ''' <summary>
    ''' Created with the control and disposed in Dispose. The ToolTip setter registers this
    ''' control's text on it.
    ''' </summary>
    Private ReadOnly Tip As New Global.System.Windows.Forms.ToolTip
#End Region

#Region " Properties "
    ''' <summary>
    ''' Kept within MinimumValue and MaximumValue.
    ''' </summary>
    <Category("Base"), DefaultValue(0.0R)>
    Public Property Value As Double
        Get
            Return _Value
        End Get
        Set(value As Double)
            ' The upper bound is applied first and then the lower one. With a range of 0 to 100, a
            ' value of 120 becomes 100 and -5 becomes 0.
            _Value = Math.Max(_MinimumValue, Math.Min(_MaximumValue, value))
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Changing either bound brings Value back within the new range.
    ''' </summary>
    <Category("Base"), DefaultValue(0.0R)>
    Public Property MinimumValue As Double
        Get
            Return _MinimumValue
        End Get
        Set(value As Double)
            _MinimumValue = value
            ' Raising the minimum past the maximum drags the maximum with it. With 0 to 100 and
            ' Value 40, setting MinimumValue to 150 gives a range of 150 to 150 and Value 150.
            If _MaximumValue < value Then _MaximumValue = value
            Me.Value = _Value
        End Set
    End Property

    <Category("Base"), DefaultValue(100.0R)>
    Public Property MaximumValue As Double
        Get
            Return _MaximumValue
        End Get
        Set(value As Double)
            _MaximumValue = value
            ' Mirrors MinimumValue: lowering the maximum below the minimum moves the minimum down
            ' too, so the range is never inverted.
            If _MinimumValue > value Then _MinimumValue = value
            Me.Value = _Value
        End Set
    End Property

    ''' <summary>
    ''' Value's place in the range as a whole percentage, 0 for an empty range.
    ''' </summary>
    Private ReadOnly Property Percent As Integer
        Get
            If _MaximumValue = _MinimumValue Then Return 0
            ' Floored rather than rounded, so 49.9 of 0 to 100 reports 49, while 10 to 20 with
            ' Value 15 gives 50. The caption and the choice of text colour both use this value.
            Return CInt(Math.Floor((_Value - _MinimumValue) * 100 / (_MaximumValue - _MinimumValue)))
        End Get
    End Property

    <Category("Base")>
    Public Property PrimaryColor As Color
        Get
            Return _PrimaryColor
        End Get
        Set(value As Color)
            _PrimaryColor = value
            Invalidate()
        End Set
    End Property

    <Category("Base")>
    Public Property SecondaryColor As Color
        Get
            Return _SecondaryColor
        End Get
        Set(value As Color)
            _SecondaryColor = value
            Invalidate()
        End Set
    End Property

    <Category("Base")>
    Public Property BorderColor As Color
        Get
            Return _BorderColor
        End Get
        Set(value As Color)
            _BorderColor = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' None draws no border, FixedSingle a line in BorderColor, Fixed3D a sunken edge.
    ''' </summary>
    <Category("Base"), DefaultValue(GetType(BorderStyle), "FixedSingle")>
    Public Property BorderStyle As BorderStyle
        Get
            Return _BorderStyle
        End Get
        Set(value As BorderStyle)
            _BorderStyle = value
            Invalidate()
        End Set
    End Property

    <Category("Base"), DefaultValue(GetType(GradientOrientation), "Vertical")>
    Public Property GradientStyle As GradientOrientation
        Get
            Return _GradientStyle
        End Get
        Set(value As GradientOrientation)
            _GradientStyle = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Horizontal fills from the left, Vertical from the bottom.
    ''' </summary>
    <Category("Base"), DefaultValue(GetType(Direction), "Horizontal")>
    Public Property Orientation As Direction
        Get
            Return _Orientation
        End Get
        Set(value As Direction)
            _Orientation = value
            Invalidate()
        End Set
    End Property

    <Category("Base"), DefaultValue(0)>
    Public Property SegmentSize As Integer
        Get
            Return _SegmentSize
        End Get
        Set(value As Integer)
            ' Negative sizes are stored as 0, which turns segmenting off.
            _SegmentSize = Math.Max(0, value)
            Invalidate()
        End Set
    End Property

    <Category("Base"), DefaultValue(1)>
    Public Property SegmentGap As Integer
        Get
            Return _SegmentGap
        End Get
        Set(value As Integer)
            ' A negative gap is stored as 0, giving blocks that touch.
            _SegmentGap = Math.Max(0, value)
            Invalidate()
        End Set
    End Property

    <Category("Base"), DefaultValue(True)>
    Public Property ShowGloss As Boolean
        Get
            Return _ShowGloss
        End Get
        Set(value As Boolean)
            _ShowGloss = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Alpha of the white gloss, 0 to 255.
    ''' </summary>
    <Category("Base"), DefaultValue(90)>
    Public Property GlossOpacity As Integer
        Get
            Return _GlossOpacity
        End Get
        Set(value As Integer)
            ' Clamped to the alpha range that Color.FromArgb accepts, because the gloss brush is
            ' built from this value on every paint.
            _GlossOpacity = Math.Max(0, Math.Min(255, value))
            Invalidate()
        End Set
    End Property

    <Category("Base"), DefaultValue(True)>
    Public Property ShowPercent As Boolean
        Get
            Return _ShowPercent
        End Get
        Set(value As Boolean)
            _ShowPercent = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' From this percentage on the text sits over the filled part, so it is written in
    ''' LightPercentColor; below it, in DarkPercentColor.
    ''' </summary>
    <Category("Base"), DefaultValue(50)>
    Public Property ChangeAtPercent As Integer
        Get
            Return _ChangeAtPercent
        End Get
        Set(value As Integer)
            _ChangeAtPercent = value
            Invalidate()
        End Set
    End Property

    <Category("Base")>
    Public Property DarkPercentColor As Color
        Get
            Return _DarkPercentColor
        End Get
        Set(value As Color)
            _DarkPercentColor = value
            Invalidate()
        End Set
    End Property

    <Category("Base")>
    Public Property LightPercentColor As Color
        Get
            Return _LightPercentColor
        End Get
        Set(value As Color)
            _LightPercentColor = value
            Invalidate()
        End Set
    End Property

    <Category("Base"), DefaultValue(GetType(Alignment), "Center")>
    Public Property TextAlign As Alignment
        Get
            Return _TextAlign
        End Get
        Set(value As Alignment)
            _TextAlign = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Text shown when the mouse rests on the bar.
    ''' </summary>
    <Category("Base")>
    Public Property ToolTip As String
        Get
            Return _ToolTip
        End Get
        Set(value As String)
            _ToolTip = value
            ' Passes the text straight to the ToolTip component; the field only keeps it for the
            ' getter.
            Tip.SetToolTip(Me, value)
        End Set
    End Property
#End Region

#Region " Constructor "
    Sub New()
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        ' The ground that every paint clears to before drawing the fill.
        BackColor = Color.White
        Size = New Size(200, 13)
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        ' Tip is a component, not a child control, so it has to be disposed here with the bar.
        If disposing Then Tip.Dispose()
        MyBase.Dispose(disposing)
    End Sub
#End Region

#Region " Paint "
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Dim G As Graphics = e.Graphics
        G.TextRenderingHint = TextRenderingHint.ClearTypeGridFit
        MyBase.OnPaint(e)
        ' Clearing after the base paint gives each frame a plain BackColor ground, so an earlier,
        ' longer fill cannot show through when Value drops.
        G.Clear(BackColor)

        ' The fill stays one pixel inside the border.
        Dim Inner As New Rectangle(1, 1, Width - 2, Height - 2)
        ' The filled fraction of the range, from 0 to 1, and not floored like Percent. Value 40 of
        ' 0 to 100 on the default 200 x 13 control gives an Inner of 198 x 11 and a Fill 79 px
        ' wide (198 x 0.4 = 79.2).
        Dim Ratio As Double = If(_MaximumValue = _MinimumValue, 0, (_Value - _MinimumValue) / (_MaximumValue - _MinimumValue))
        Dim Fill As Rectangle
        If Orientation = Direction.Horizontal Then
            Fill = New Rectangle(Inner.X, Inner.Y, CInt(Inner.Width * Ratio), Inner.Height)
        Else
            Dim H As Integer = CInt(Inner.Height * Ratio)
            ' The vertical fill is anchored to Inner's bottom edge and grows upwards by H pixels.
            Fill = New Rectangle(Inner.X, Inner.Bottom - H, Inner.Width, H)
        End If

        ' A fill with no area, at the minimum or when the ratio rounds to 0 px, skips the brush
        ' entirely.
        If Fill.Width > 0 AndAlso Fill.Height > 0 Then
            ' The brush spans all of Inner rather than Fill, so the colours stay tied to positions
            ' on the bar. A half-full bar with a horizontal gradient shows only the first half of
            ' it.
            Using B As New LinearGradientBrush(Inner, PrimaryColor, SecondaryColor,
                                               If(GradientStyle = GradientOrientation.Vertical, LinearGradientMode.Vertical, LinearGradientMode.Horizontal))
                If SegmentSize = 0 Then
                    G.FillRectangle(B, Fill)
                Else
                    ' Blocks of SegmentSize with SegmentGap between them; the last one is cut at
                    ' the fill's end.
                    Dim Pos As Integer = 0
                    ' Length is measured along the direction the bar grows.
                    Dim Length As Integer = If(Orientation = Direction.Horizontal, Fill.Width, Fill.Height)
                    While Pos < Length
                        ' With SegmentSize 10, SegmentGap 1 and the 79 px fill above, blocks start
                        ' at 0, 11, 22 … 77. That makes eight blocks, the last only 2 px wide.
                        Dim S As Integer = Math.Min(SegmentSize, Length - Pos)
                        If Orientation = Direction.Horizontal Then
                            G.FillRectangle(B, Fill.X + Pos, Fill.Y, S, Fill.Height)
                        Else
                            ' Vertical blocks are stacked from the bottom up, matching the
                            ' bottom-anchored fill.
                            G.FillRectangle(B, Fill.X, Fill.Bottom - Pos - S, Fill.Width, S)
                        End If
                        ' The step is the block size plus the gap. SegmentSize is at least 1 in
                        ' this branch, so Pos always advances and the loop ends.
                        Pos += SegmentSize + SegmentGap
                    End While
                End If
            End Using
        End If

        ' The gloss lies on the filled part's upper half (left half when vertical) and fades from
        ' GlossOpacity white at the edge to nothing at the middle.
        If ShowGloss AndAlso Fill.Width > 1 AndAlso Fill.Height > 1 Then
            ' The fill must exceed 1 px on both sides, so the halved side of Gloss below is at
            ' least 1 px.
            Dim Horizontal As Boolean = Orientation = Direction.Horizontal
            Dim Gloss As Rectangle = If(Horizontal, New Rectangle(Fill.X, Fill.Y, Fill.Width, Fill.Height \ 2),
                                                    New Rectangle(Fill.X, Fill.Y, Fill.Width \ 2, Fill.Height))
            ' The brush rectangle reaches one pixel past Gloss on every side, so the gradient's
            ' end colours fall just outside the area being filled.
            Dim Span As New Rectangle(Gloss.X - 1, Gloss.Y - 1, Gloss.Width + 2, Gloss.Height + 2)
            Using B As New LinearGradientBrush(Span, Color.FromArgb(GlossOpacity, Color.White), Color.FromArgb(0, Color.White),
                                               If(Horizontal, LinearGradientMode.Vertical, LinearGradientMode.Horizontal))
                G.FillRectangle(B, Gloss)
            End Using
        End If

        ' Text may be Nothing. It becomes an empty string so that both the concatenation and the
        ' empty check below work.
        Dim Caption As String = If(Text, "")
        ' Trim drops the joining space when Text is empty. "Loading" at 40 gives "Loading 40%",
        ' while an empty Text gives just "40%".
        If ShowPercent Then Caption = (Caption & " " & Percent & "%").Trim
        If Caption <> "" Then
            ' Single line, centred vertically and without TextRenderer's side padding, so Left and
            ' Right alignment sit right against Inner's edges.
            Dim Flags As TextFormatFlags = TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine Or TextFormatFlags.NoPadding
            Select Case TextAlign
                Case Alignment.Left : Flags = Flags Or TextFormatFlags.Left
                Case Alignment.Center : Flags = Flags Or TextFormatFlags.HorizontalCenter
                Case Alignment.Right : Flags = Flags Or TextFormatFlags.Right
            End Select
            ' Drawn over the fill and the gloss. The colour is chosen from Percent and
            ' ChangeAtPercent only, not from where the text actually lies.
            TextRenderer.DrawText(G, Caption, Font, Inner,
                                  If(Percent >= ChangeAtPercent, LightPercentColor, DarkPercentColor), Flags)
        End If

        ' The border is painted last so it stays on top of the fill, gloss and text.
        ' BorderStyle.None matches no case and draws nothing.
        Select Case BorderStyle
            Case BorderStyle.FixedSingle
                Using P As New Pen(BorderColor)
                    G.DrawRectangle(P, 0, 0, Width - 1, Height - 1)
                End Using
            Case BorderStyle.Fixed3D
                ' The sunken edge covers the client area's outer pixel ring, which the fill leaves
                ' free by staying inside Inner.
                ControlPaint.DrawBorder3D(G, ClientRectangle, Border3DStyle.Sunken)
        End Select
    End Sub
#End Region

End Class
End Namespace
