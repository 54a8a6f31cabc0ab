Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Namespace Indicator
''' <summary>
''' Ring of eight circles. While running, a Timer moves the lit circle one step round the ring
''' and the circles behind it fade out; while stopped, every circle is drawn faint.
''' </summary>
Public Class ProgressIndicator : Inherits Control

#Region " Vars "
    Private Const CircleCount As Integer = 8
    Private WithEvents AnimationTimer As New Global.System.Windows.Forms.Timer With {.Interval = 100}
    ''' <summary>
    ''' Index of the lit circle; it advances by one per tick and wraps at CircleCount.
    ''' </summary>
    Private _Position As Integer = 0
    Private _BorderColor As Color = Color.FromArgb(21, 205, 114)
    Private _CircleColor As Color = Color.FromArgb(80, 142, 245)
    Private _Percentage As Single = 0
#End Region

#Region " Properties "
    <Category("Base"), DefaultValue("Color.Gray")>
    Public Property BorderColor As Color
        Get
            Return _BorderColor
        End Get
        Set(value As Color)
            _BorderColor = value
            Invalidate()
        End Set
    End Property

    <Category("Base"), DefaultValue("Color.Gray")>
    Public Property CircleColor As Color
        Get
            Return _CircleColor
        End Get
        Set(value As Color)
            _CircleColor = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Kept within 0 to 100. Above 0 it is written as "NN%" in the middle of the ring.
    ''' </summary>
    <Category("Base"), DefaultValue(0.0F)>
    Public Property Percentage As Single
        Get
            Return _Percentage
        End Get
        Set(value As Single)
            _Percentage = Math.Max(0, Math.Min(100, value))
            Invalidate()
        End Set
    End Property
#End Region

#Region " Constructor "
    Sub New()
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Size = New Size(40, 40)
    End Sub
#End Region

#Region " Start & Stop "
    Public Sub Start()
        AnimationTimer.Start()
        Invalidate()
    End Sub

    ''' <summary>
    ''' Stops the Timer and puts the lit circle back at the top, so the next Start begins there.
    ''' </summary>
    Public Sub [Stop]()
        AnimationTimer.Stop()
        _Position = 0
        Invalidate()
    End Sub

    Private Sub AnimationTimer_Tick(sender As Object, e As EventArgs) Handles AnimationTimer.Tick
        _Position = (_Position + 1) Mod CircleCount
        Invalidate()
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then AnimationTimer.Dispose()
        MyBase.Dispose(disposing)
    End Sub
#End Region

#Region " Paint "
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Dim G As Graphics = e.Graphics
        G.SmoothingMode = SmoothingMode.HighQuality
        G.TextRenderingHint = TextRenderingHint.AntiAliasGridFit
        MyBase.OnPaint(e)

        ' Each circle is a fifth of the control's smaller side; the ring's radius keeps the
        ' circles and their outlines inside the control (40 px gives 8 px circles on a 15 px ring).
        Dim Side As Integer = Math.Min(Width, Height)
        Dim D As Single = Side / 5.0F
        Dim Radius As Single = (Side - D) / 2.0F - 1
        Dim C As New PointF(Width / 2.0F, Height / 2.0F)

        For i As Integer = 0 To CircleCount - 1
            ' Circle 0 is at the top, the rest follow clockwise.
            Dim Angle As Double = (i * 2 * Math.PI / CircleCount) - Math.PI / 2
            Dim R As New RectangleF(CSng(C.X + Radius * Math.Cos(Angle) - D / 2),
                                    CSng(C.Y + Radius * Math.Sin(Angle) - D / 2), D, D)
            ' Running: the lit circle is opaque and each one behind it loses an eighth.
            ' Stopped: every circle has the faintest step.
            Dim Alpha As Integer = 255 \ CircleCount
            If AnimationTimer.Enabled Then
                Dim Behind As Integer = (_Position - i + CircleCount) Mod CircleCount
                Alpha = 255 - Behind * (255 \ CircleCount)
            End If
            Using B As New SolidBrush(Color.FromArgb(Alpha, CircleColor)),
                P As New Pen(Color.FromArgb(Alpha, BorderColor))
                G.FillEllipse(B, R)
                G.DrawEllipse(P, R)
            End Using
        Next

        If Percentage > 0 Then
            Using F As New Font("Tahoma", Math.Max(5.0F, Side / 6.0F)), B As New SolidBrush(BorderColor),
                SF As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                G.DrawString(CInt(Percentage) & "%", F, B, New RectangleF(0, 0, Width, Height), SF)
            End Using
        End If
    End Sub
#End Region

End Class
End Namespace
