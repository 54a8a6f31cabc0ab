' Replaces the standard combo box look with owner-drawn painting. OnPaint renders the closed box
' as a rounded, gradient-filled frame with three horizontal bars and a divider at its right end.
' The DrawItem handler paints each drop-down row as a rounded gradient tile. Every appearance
' property stores its value in a private field and calls Invalidate, so both painters read the
' fields afresh on the next paint. RoundRect supplies the rounded outlines for both painters, and
' the constructor must switch on user and owner drawing for either of them to run at all.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Namespace ComboBox
Public Class PrireLorCombobox
    Inherits System.Windows.Forms.ComboBox

#Region "Declarations"
    ''' <summary>
    ''' Defaults used until the designer or code sets the matching property; the three radius fields
    ''' are only changed through setters that reject values below 1.
    ''' </summary>
    Private _startIndex As Integer = 0, _ArrowLinesColor As Color = Color.FromArgb(246, 180, 12)
    Private _HoverItemUpColor As Color = Color.FromArgb(99, 221, 161), _HoverItemDownColor As Color = Color.FromArgb(220, 50, 47), _ItemUpColor As Color = Color.FromArgb(215, 231, 253)
    Private _ItemDownColor As Color = Color.FromArgb(133, 153, 0), _ListItemForeColor As Color = Color.FromArgb(0, 97, 213), _ListItemTextAlignment As StringAlignment = StringAlignment.Center
    Private _ItemBoardColor As Color = Color.FromArgb(80, 142, 245), _HoverItemRoundCornerRadius As Integer = 3, _ListItemRoundCornerRadius As Integer = 3
    Private _BaseUpColor As Color = Color.FromArgb(21, 205, 114), _BaseDownColor As Color = Color.FromArgb(203, 243, 223), _BaseTextColor As Color = Color.FromArgb(247, 202, 24)
    Private _BaseTextFont As Font = New Font("Segoe UI", 11, FontStyle.Bold), _BaseTextAlignment As StringAlignment = StringAlignment.Center
    Private _BaseBoardColor As Color = Color.FromArgb(80, 142, 245), _BaseBoardOutColor As Color = Color.FromArgb(220, 50, 47), _BaseRoundCornerRadius As Integer = 3
#End Region

    ''' <summary>
    ''' Private, so it is only set from inside the class. The setter stores the index, tries to
    ''' select it and repaints. SelectedIndex rejects an index outside the item list, for instance 0
    ''' while Items is still empty, and that exception is swallowed, so the stored value can differ
    ''' from the real selection.
    ''' </summary>
    Private Property StartIndex As Integer
        Get
            Return _startIndex
        End Get
        Set(ByVal v As Integer)
            _startIndex = v
            Try
                SelectedIndex = v
            Catch
            End Try
            Invalidate()
        End Set
    End Property

#Region "Properties"
    <Category("Base"), DefaultValue("Color.Gray")> _
    Public Property ArrowLinesColor As Color
        Get
            Return _ArrowLinesColor
        End Get
        Set(ByVal v As Color)
            _ArrowLinesColor = v
            Invalidate()
        End Set
    End Property
#Region "List Item Properties"
    ''' <summary>
    ''' The hover pair fills the row that DrawItem reports as selected, which in an open list is the
    ''' highlighted row; the ItemUp/ItemDown pair fills every other row. Each pair forms a
    ''' top-to-bottom gradient, since the brushes use an angle of 90 degrees.
    ''' </summary>
    <Category("ListItem"), DefaultValue("Color.Gray")> _
    Public Property HoverItemUpColor As Color
        Get
            Return _HoverItemUpColor
        End Get
        Set(ByVal v As Color)
            _HoverItemUpColor = v
            Invalidate()
        End Set
    End Property
    <Category("ListItem"), DefaultValue("Color.Gray")> _
    Public Property HoverItemDownColor As Color
        Get
            Return _HoverItemDownColor
        End Get
        Set(ByVal v As Color)
            _HoverItemDownColor = v
            Invalidate()
        End Set
    End Property
    <Category("ListItem"), DefaultValue("Color.Gray")> _
    Public Property ItemUpColor As Color
        Get
            Return _ItemUpColor
        End Get
        Set(ByVal v As Color)
            _ItemUpColor = v
            Invalidate()
        End Set
    End Property
    <Category("ListItem"), DefaultValue("Color.Gray")> _
    Public Property ItemDownColor As Color
        Get
            Return _ItemDownColor
        End Get
        Set(ByVal v As Color)
            _ItemDownColor = v
            Invalidate()
        End Set
    End Property
    <Category("ListItem"), DefaultValue("Color.Gray")> _
    Public Property ListItemForeColor As Color
        Get
            Return _ListItemForeColor
        End Get
        Set(ByVal v As Color)
            _ListItemForeColor = v
            Invalidate()
        End Set
    End Property
    <Category("ListItem"), DefaultValue("Color.Gray")> _
    Public Property ListItemTextAlignment As StringAlignment
        Get
            Return _ListItemTextAlignment
        End Get
        Set(ByVal v As StringAlignment)
            _ListItemTextAlignment = v
            Invalidate()
        End Set
    End Property
    <Category("ListItem"), DefaultValue("Color.Gray")> _
    Public Property ItemBoardColor As Color
        Get
            Return _ItemBoardColor
        End Get
        Set(ByVal v As Color)
            _ItemBoardColor = v
            Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' Values below 1 are dropped silently and the old radius is kept, so RoundRect always gets a
    ''' diameter of at least 2.
    ''' </summary>
    <Category("ListItem"), DefaultValue(3)> _
    Public Property HoverItemRoundCornerRadius As Integer
        Get
            Return _HoverItemRoundCornerRadius
        End Get
        Set(ByVal v As Integer)
            If v < 1 Then : Exit Property
            Else : _HoverItemRoundCornerRadius = v
                Invalidate()
            End If
        End Set
    End Property
    <Category("ListItem"), DefaultValue(3)> _
    Public Property ListItemRoundCornerRadius As Integer
        Get
            Return _ListItemRoundCornerRadius
        End Get
        Set(ByVal v As Integer)
            If v < 1 Then : Exit Property
            Else : _ListItemRoundCornerRadius = v
                Invalidate()
            End If
        End Set
    End Property
#End Region
    ''' <summary>
    ''' Top and bottom colours of the gradient that fills the inner box in OnPaint.
    ''' </summary>
    <Category("Base"), DefaultValue("Color.Gray")> _
    Public Property BaseUpColor As Color
        Get
            Return _BaseUpColor
        End Get
        Set(ByVal v As Color)
            _BaseUpColor = v
            Invalidate()
        End Set
    End Property
    <Category("Base"), DefaultValue("Color.Gray")> _
    Public Property BaseDownColor As Color
        Get
            Return _BaseDownColor
        End Get
        Set(ByVal v As Color)
            _BaseDownColor = v
            Invalidate()
        End Set
    End Property
    <Category("Base"), DefaultValue("Color.Gray")> _
    Public Property BaseTextColor As Color
        Get
            Return _BaseTextColor
        End Get
        Set(ByVal v As Color)
            _BaseTextColor = v
            Invalidate()
        End Set
    End Property
    <Category("Base"), DefaultValue("Color.Gray")> _
    Public Property BaseTextFont As Font
        Get
            Return _BaseTextFont
        End Get
        Set(ByVal v As Font)
            _BaseTextFont = v
            Invalidate()
        End Set
    End Property
    <Category("Base"), DefaultValue("Color.Gray")> _
    Public Property BaseTextAlignment As StringAlignment
        Get
            Return _BaseTextAlignment
        End Get
        Set(ByVal v As StringAlignment)
            _BaseTextAlignment = v
            Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' Fills the outer rounded frame; BaseBoardOutColor outlines both the outer and the inner path.
    ''' </summary>
    <Category("Base"), DefaultValue("Color.Gray")> _
    Public Property BaseBoardColor As Color
        Get
            Return _BaseBoardColor
        End Get
        Set(ByVal v As Color)
            _BaseBoardColor = v
            Invalidate()
        End Set
    End Property
    <Category("Base"), DefaultValue("Color.Gray")> _
    Public Property BaseBoardOutColor As Color
        Get
            Return _BaseBoardOutColor
        End Get
        Set(ByVal v As Color)
            _BaseBoardOutColor = v
            Invalidate()
        End Set
    End Property
    <Category("Base"), DefaultValue(3)> _
    Public Property BaseRoundCornerRadius As Integer
        Get
            Return _BaseRoundCornerRadius
        End Get
        Set(ByVal v As Integer)
            If v < 1 Then
                Exit Property
            Else
                _BaseRoundCornerRadius = v
                Invalidate()
            End If
        End Set
    End Property
#End Region

#Region "Draw List Items"

    ''' <summary>
    ''' Runs once for each row the owner-draw list needs. Selected rows use the hover gradient and
    ''' hover radius, other rows the item gradient and list radius. Both kinds get the
    ''' ItemBoardColor outline and vertically centred text in ListItemForeColor. The brushes and pen
    ''' are created before the Try and disposed after it, so they are released even when drawing
    ''' fails.
    ''' </summary>
    Sub ReplaceItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles Me.DrawItem
        e.DrawBackground()
        ' Both gradients are built over the full row bounds, though only one of them is used for a
        ' given row.
        Dim ItemBackUpBrush As LinearGradientBrush = New LinearGradientBrush(New Rectangle(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height), HoverItemUpColor, HoverItemDownColor, 90.0F)
        Dim ItemBackBrush As LinearGradientBrush = New LinearGradientBrush(New Rectangle(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height), ItemUpColor, ItemDownColor, 90.0F)
        Dim ItemBoardPen As Pen = New Pen(ItemBoardColor)
        Try
            ' DrawItemState is a flag set, so the Selected bit is masked out rather than compared
            ' with the whole value.
            If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
                Using ItemPath As GraphicsPath = RoundRect(New Rectangle(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height), HoverItemRoundCornerRadius)
                    e.Graphics.FillPath(ItemBackUpBrush, ItemPath)
                    e.Graphics.DrawPath(ItemBoardPen, ItemPath)
                End Using
            Else
                Using ItemPath As GraphicsPath = RoundRect(New Rectangle(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height), ListItemRoundCornerRadius)
                    e.Graphics.FillPath(ItemBackBrush, ItemPath)
                    e.Graphics.DrawPath(ItemBoardPen, ItemPath)
                End Using
            End If
            Using ItemTextBrush As New SolidBrush(ListItemForeColor), ItemTextFormat As New StringFormat With {.Alignment = ListItemTextAlignment, .LineAlignment = StringAlignment.Center}
                ' e.Index is -1 when no item applies, for instance in the edit area with nothing
                ' selected. Items(-1) then throws, and the empty Catch leaves the row with its
                ' fill but no text.
                e.Graphics.DrawString(Me.GetItemText(Items(e.Index)), e.Font, ItemTextBrush, New Rectangle(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height), ItemTextFormat)
            End Using
        Catch
        End Try
        ItemBackUpBrush.Dispose() : ItemBackBrush.Dispose() : ItemBoardPen.Dispose()
        ' Mono draws the closed box itself through DrawItem (ComboBoxEdit); repainting then would never end.
        If (e.State And DrawItemState.ComboBoxEdit) = 0 Then Invalidate()
    End Sub

#End Region

    ''' <summary>
    ''' OwnerDrawFixed makes DrawItem fire with rows of ItemHeight 25, DropDownList keeps the box
    ''' non-editable, and UserPaint hands the closed box to OnPaint. Setting StartIndex here runs
    ''' its guarded setter while Items is still empty.
    ''' </summary>
    Sub New()
        MyBase.New()
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.SupportsTransparentBackColor, True)
        DrawMode = DrawMode.OwnerDrawFixed : DropDownStyle = ComboBoxStyle.DropDownList : BackColor = Color.Transparent : StartIndex = 0 : ItemHeight = 25 : DoubleBuffered = True : Width = 200 : UpdateStyles()
    End Sub

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        ' Height is pinned to 20 after every resize; the bar positions in OnPaint assume that
        ' height.
        MyBase.OnResize(e) : Height = 20
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' Draws into an off-screen bitmap and copies it to the screen in one call. Clearing with
        ' BackColor, which is Transparent by default, leaves the pixels outside the rounded path
        ' see-through.
        Dim B As Bitmap = New Bitmap(Width, Height)
        Dim G As Graphics = Graphics.FromImage(B)
        Dim RecLinear As Rectangle = New Rectangle(0, 0, Width - 1, Height - 1)
        ' Inner box inset by 2 px. At 200 x 20 it spans 2,2 to 197,17, a size of 195 x 15.
        Dim RecText As Rectangle = New Rectangle(2, 2, Width - 5, Height - 5)
        Dim PathLinear As GraphicsPath = RoundRect(RecLinear, BaseRoundCornerRadius), PathText As GraphicsPath = RoundRect(RecText, BaseRoundCornerRadius)
        ' Raises the Paint event before the bitmap is drawn over the control.
        MyBase.OnPaint(e)
        G.Clear(BackColor)
        G.SmoothingMode = SmoothingMode.HighQuality
        Dim BrushBoard As SolidBrush = New SolidBrush(BaseBoardColor)
        G.FillPath(BrushBoard, PathLinear)
        Dim PenBoard As Pen = New Pen(BaseBoardOutColor)
        G.DrawPath(PenBoard, PathLinear)
        ' The gradient rectangle matches the inner path, so the colour runs from BaseUpColor at y
        ' 2 to BaseDownColor at y 17.
        Dim LinearBrush As LinearGradientBrush = New LinearGradientBrush(RecText, BaseUpColor, BaseDownColor, 90.0!)
        G.FillPath(LinearBrush, PathText)
        Dim BrushBorder As SolidBrush = New SolidBrush(_BaseBoardOutColor)
        Dim PenBorder As Pen = New Pen(BrushBorder)
        G.DrawPath(PenBorder, PathText)
        ' The inner fill and outline are repeated under a clip to the inner path, so this second
        ' pass cannot paint outside it.
        G.SetClip(PathText)
        G.FillPath(LinearBrush, PathText)
        G.DrawPath(PenBorder, PathText)
        G.ResetClip()
        ' Three bars, each 2 px thick, sit at y 5/6, 10/11 and 15/16. They span from Width - 22
        ' to Width - 9, which is x 178 to 191 at the default width of 200.
        Dim PenArrow As Pen = New Pen(ArrowLinesColor)
        G.DrawLine(PenArrow, Width - 9, 5, Width - 22, 5)
        G.DrawLine(PenArrow, Width - 9, 6, Width - 22, 6)
        G.DrawLine(PenArrow, Width - 9, 10, Width - 22, 10)
        G.DrawLine(PenArrow, Width - 9, 11, Width - 22, 11)
        G.DrawLine(PenArrow, Width - 9, 15, Width - 22, 15)
        G.DrawLine(PenArrow, Width - 9, 16, Width - 22, 16)
        ' Two 1 px vertical lines at Width - 29 and Width - 30 (171 and 170 at width 200) separate
        ' the bars from the text. They run from y 7 to Height - 7, which is 13 at the pinned
        ' height of 20.
        G.DrawLine(PenArrow, New Point(Width - 29, 7), New Point(Width - 29, Height - 7))
        G.DrawLine(PenArrow, New Point(Width - 30, 7), New Point(Width - 30, Height - 7))
        Dim BrushText As SolidBrush = New SolidBrush(BaseTextColor), FormatText As StringFormat = New StringFormat With {.Alignment = BaseTextAlignment, .LineAlignment = StringAlignment.Center}
        Try
            ' In this non-editable style, Text holds the selected item's text. Any drawing
            ' exception is swallowed so that the frame still reaches the screen.
            G.DrawString(Me.Text, BaseTextFont, BrushText, RecText, FormatText)
        Catch
        End Try
        e.Graphics.DrawImage(B, New Point(0, 0))
        G.Dispose() : B.Dispose()
        PathLinear.Dispose() : PathText.Dispose() : BrushBoard.Dispose() : PenBoard.Dispose() : LinearBrush.Dispose() : BrushBorder.Dispose() : PenBorder.Dispose() : PenArrow.Dispose() : BrushText.Dispose() : FormatText.Dispose()
    End Sub
    ''' <summary>
    ''' Builds an outline from four quarter-circle arcs, one per corner, walked clockwise from the
    ''' top-left. GraphicsPath joins consecutive arcs within a figure with straight edges. With
    ''' rectangle 0,0,199,19 and curve 3, the diameter is 6. The corner boxes then sit at (0,0),
    ''' (193,0), (193,13) and (0,13), and the final line runs up the left side from (0,13) to (0,3).
    ''' The caller disposes the returned path.
    ''' </summary>
    Public Function RoundRect(ByVal rectangle As Rectangle, ByVal curve As Integer) As GraphicsPath
        Dim path As New GraphicsPath
        Dim diameter As Integer = (curve * 2)
        path.AddArc(New Rectangle(rectangle.X, rectangle.Y, diameter, diameter), -180, 90)
        path.AddArc(New Rectangle(((rectangle.Width - diameter) _
                            + rectangle.X), rectangle.Y, diameter, diameter), -90, 90)
        path.AddArc(New Rectangle(((rectangle.Width - diameter) _
                            + rectangle.X), ((rectangle.Height - diameter) _
                            + rectangle.Y), diameter, diameter), 0, 90)
        path.AddArc(New Rectangle(rectangle.X, ((rectangle.Height - diameter) _
                            + rectangle.Y), diameter, diameter), 90, 90)
        path.AddLine(New Point(rectangle.X, ((rectangle.Height - diameter) _
                            + rectangle.Y)), New Point(rectangle.X, (curve + rectangle.Y)))
        Return path
    End Function

    ''' <summary>
    ''' Same geometry as the Rectangle overload, for callers that hold separate coordinates.
    ''' </summary>
    Public Function RoundRect(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal curve As Integer) As GraphicsPath
        Dim rectangle As New Rectangle(x, y, width, height)
        Dim path As New GraphicsPath
        Dim diameter As Integer = (curve * 2)
        path.AddArc(New Rectangle(rectangle.X, rectangle.Y, diameter, diameter), -180, 90)
        path.AddArc(New Rectangle(((rectangle.Width - diameter) _
                            + rectangle.X), rectangle.Y, diameter, diameter), -90, 90)
        path.AddArc(New Rectangle(((rectangle.Width - diameter) _
                            + rectangle.X), ((rectangle.Height - diameter) _
                            + rectangle.Y), diameter, diameter), 0, 90)
        path.AddArc(New Rectangle(rectangle.X, ((rectangle.Height - diameter) _
                            + rectangle.Y), diameter, diameter), 90, 90)
        path.AddLine(New Point(rectangle.X, ((rectangle.Height - diameter) _
                            + rectangle.Y)), New Point(rectangle.X, (curve + rectangle.Y)))
        Return path
    End Function

    ''' <summary>
    ''' Fills a 128 x 128 bitmap with colours picked at random from colors and wraps it in a texture
    ''' brush. The fixed seed gives the same pattern on every call for the same array. An empty
    ''' array makes rnd.Next(0) return 0, and colors(0) then throws.
    ''' </summary>
    Public Function NoiseBrush(ByVal colors() As Color) As TextureBrush
        Dim nb As Bitmap = New Bitmap(128, 128)
        Dim rnd As New Random(128)

        For x As Integer = 0 To nb.Width - 1
            For y As Integer = 0 To nb.Height - 1
                nb.SetPixel(x, y, colors(rnd.Next(colors.Length)))
            Next
        Next

        Dim texBrush As New TextureBrush(nb)
        nb.Dispose()
        Return texBrush
    End Function
End Class
End Namespace
