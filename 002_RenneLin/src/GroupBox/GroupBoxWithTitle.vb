Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Namespace GroupBox
''' <summary>
''' Container with a one-pixel border and a filled, bordered title box across its top that shows
''' Text. Child controls go inside; the designers give it a top Padding of 28 so they start below
''' the title box.
''' </summary>
Public Class GroupBoxWithTitle : Inherits Global.System.Windows.Forms.Panel

#Region " Properties "
    Private _GroupboxBorderColor As Color = Color.FromArgb(80, 142, 245)
    <Category("Base"), DefaultValue("Color.Gray")>
    Public Property GroupboxBorderColor As Color
        Get
            Return _GroupboxBorderColor
        End Get
        Set(value As Color)
            _GroupboxBorderColor = value
            Invalidate()
        End Set
    End Property

    Private _TitleboxBackgroundColor As Color = Color.FromArgb(248, 250, 254)
    <Category("Base"), DefaultValue("Color.Gray")>
    Public Property TitleboxBackgroundColor As Color
        Get
            Return _TitleboxBackgroundColor
        End Get
        Set(value As Color)
            _TitleboxBackgroundColor = value
            Invalidate()
        End Set
    End Property

    Private _TitleboxBorderColor As Color = Color.FromArgb(191, 216, 252)
    <Category("Base"), DefaultValue("Color.Gray")>
    Public Property TitleboxBorderColor As Color
        Get
            Return _TitleboxBorderColor
        End Get
        Set(value As Color)
            _TitleboxBorderColor = value
            Invalidate()
        End Set
    End Property

    Private _TitleForeColor As Color = Color.FromArgb(80, 142, 245)
    <Category("Base"), DefaultValue("Color.Gray")>
    Public Property TitleForeColor As Color
        Get
            Return _TitleForeColor
        End Get
        Set(value As Color)
            _TitleForeColor = value
            Invalidate()
        End Set
    End Property

    Private _TitleTextAlignment As StringAlignment = StringAlignment.Center
    ''' <summary>
    ''' Near, Center or Far within the title box; the text is always centred vertically.
    ''' </summary>
    <Category("Base"), DefaultValue(GetType(StringAlignment), "Center")>
    Public Property TitleTextAlignment As StringAlignment
        Get
            Return _TitleTextAlignment
        End Get
        Set(value As StringAlignment)
            _TitleTextAlignment = value
            Invalidate()
        End Set
    End Property

    Private _TitleTextFont As Font = New Font("Tahoma", 9)
    <Category("Base")>
    Public Property TitleTextFont As Font
        Get
            Return _TitleTextFont
        End Get
        Set(value As Font)
            _TitleTextFont = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Panel hides Text from the designer; it is shown again here because it is the title.
    ''' </summary>
    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always),
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Overrides Property Text As String
        Get
            Return MyBase.Text
        End Get
        Set(value As String)
            MyBase.Text = value
            Invalidate()
        End Set
    End Property
#End Region

#Region " Constructor "
    Sub New()
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Size = New Size(200, 100)
        MinimumSize = New Size(136, 50)
        Padding = New Padding(5, 28, 5, 5)
    End Sub
#End Region

#Region " Paint "
    ''' <summary>
    ''' The title box is 26 px high (the 28 px top Padding leaves a 2 px gap below it) and sits
    ''' 7 px inside the left and right edges of the outer border.
    ''' </summary>
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Dim G As Graphics = e.Graphics
        G.SmoothingMode = SmoothingMode.HighQuality
        G.TextRenderingHint = TextRenderingHint.ClearTypeGridFit
        MyBase.OnPaint(e)

        Dim Outer As New Rectangle(0, 0, Width - 1, Height - 1)
        Dim TitleBox As New Rectangle(7, 4, Width - 15, 22)

        Using P As New Pen(GroupboxBorderColor)
            G.DrawPath(P, RoundRect(Outer, 4))
        End Using
        Using B As New SolidBrush(TitleboxBackgroundColor), P As New Pen(TitleboxBorderColor)
            G.FillPath(B, RoundRect(TitleBox, 3))
            G.DrawPath(P, RoundRect(TitleBox, 3))
        End Using
        Using B As New SolidBrush(TitleForeColor),
            SF As New StringFormat With {.Alignment = TitleTextAlignment,
                                         .LineAlignment = StringAlignment.Center,
                                         .Trimming = StringTrimming.EllipsisCharacter,
                                         .FormatFlags = StringFormatFlags.NoWrap}
            G.DrawString(Text, TitleTextFont, B, New RectangleF(TitleBox.X + 4, TitleBox.Y, TitleBox.Width - 8, TitleBox.Height), SF)
        End Using
    End Sub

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

End Class
End Namespace
