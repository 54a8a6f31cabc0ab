' An owner-drawn combo box that paints its own closed face and its drop-down rows. OnPaint draws a
' white rounded box, a coloured rounded block on the right with a white chevron, and the current
' Text. It draws into an off-screen bitmap and then copies that to the screen. OnDrawItem paints
' each list row in one of two styles, depending on whether the row is selected. Every colour
' property stores its value and calls Invalidate. OnResize pins the height at 27, which the fixed
' chevron coordinates in OnPaint rely on.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Namespace ComboBox
   Public Class ArrowComboBox
	   Inherits System.Windows.Forms.ComboBox

	   Private _StartIndex As Integer = 0
	   ''' <summary>
	   ''' The initial values of these colour fields match the DefaultValue attributes on their
	   ''' properties, so the designer treats them as unchanged.
	   ''' </summary>
	   Private _BoarderColor As Color = Color.FromArgb(217, 217, 217)
	   Private _ArrowBackgroundColor As Color = Color.FromArgb(93, 181, 233)
	   Private _ArrowBoarderColor As Color = Color.FromArgb(76, 166, 219)
	   Private _TextForeColor As Color = Color.FromArgb(165, 165, 165)
	   Private _ItemHoverColor As Color = Color.FromArgb(93, 181, 233)
	   Private _ItemsLineColor As Color = Color.FromArgb(93, 181, 233)
	   Private _ItemsForeColor As Color = Color.FromArgb(165, 165, 165)
	   Private _ArrowColor As Color = Color.FromArgb(255, 255, 255)
	   Public GP As GraphicsPath

	   Public Sub New()
		   SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
		   SetStyle(ControlStyles.AllPaintingInWmPaint, True)
		   SetStyle(ControlStyles.ResizeRedraw, True)
		   SetStyle(ControlStyles.UserPaint, True)
		   SetStyle(ControlStyles.SupportsTransparentBackColor, True)
		   ' Mono's combo box passes the colour on to its inner edit box, which refuses Transparent.
		   Try : BackColor = Color.Transparent : Catch ex As ArgumentException : End Try
		   Font = New Font("Myriad Pro", 11)
		   ' OwnerDrawFixed makes the list call OnDrawItem for every row, while UserPaint sends
		   ' the closed face through OnPaint.
		   DrawMode = Windows.Forms.DrawMode.OwnerDrawFixed
		   DoubleBuffered = True
		   StartIndex = 0
		   DropDownHeight = 100
		   ' DropDownList makes the box non-editable, so Text always comes from the selected item.
		   DropDownStyle = ComboBoxStyle.DropDownList
		   UpdateStyles()
	   End Sub

	   ''' <summary>
	   ''' Setting SelectedIndex throws while Items is empty, as it is inside the constructor. The
	   ''' empty Catch swallows that, so the index is recorded but nothing is selected.
	   ''' </summary>
	   Private Property StartIndex As Integer
		   Set(value As Integer)
			   _StartIndex = value
			   Try : SelectedIndex = value : Catch : End Try
			   Invalidate()
		   End Set
		   Get
			   Return _StartIndex
		   End Get
	   End Property

	   ''' <summary>
	   ''' When there is no item to draw, e.Index is -1 and Items(-1) throws. The empty Catch then
	   ''' skips the row, although the invalidate check below still runs.
	   ''' </summary>
	   Protected Overrides Sub OnDrawItem(e As System.Windows.Forms.DrawItemEventArgs)
		   Try
			   With e.Graphics
				   .SmoothingMode = SmoothingMode.AntiAlias
				   .TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
				   ' Selected is set on the row that is currently highlighted in the open list.
				   ' That row gets the hover fill, a one-pixel outline and white text. Every other
				   ' row gets a white fill and ItemsForeColor text.
				   If (e.State And System.Windows.Forms.DrawItemState.Selected) = System.Windows.Forms.DrawItemState.Selected Then
					   Using HoverBrush As New SolidBrush(ItemHoverColor), LinePen As New Pen(ItemsLineColor, 1)
						   .FillRectangle(HoverBrush, e.Bounds)
						   .DrawRectangle(LinePen, e.Bounds)
					   End Using
					   .DrawString(GetItemText(Items(e.Index)), Font, (Brushes.White), 1, e.Bounds.Y + 3)
				   Else
					   .FillRectangle(Brushes.White, e.Bounds)
					   Using ItemsBrush As New SolidBrush(ItemsForeColor)
						   .DrawString(GetItemText(Items(e.Index)), Font, ItemsBrush, 1, e.Bounds.Y + 3)
					   End Using
				   End If
			   End With
		   Catch
		   End Try
		   ' Invalidating after each item repaints the closed box, so it shows the current Text.
		   ' Mono draws the closed box itself through DrawItem (ComboBoxEdit); repainting then would never end.
		   If (e.State And DrawItemState.ComboBoxEdit) = 0 Then Invalidate()
	   End Sub
	   Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
		   ' Painting into a bitmap first means the screen receives one finished image instead of
		   ' several partial layers.
		   Using B As New Bitmap(Width, Height) : Using G As Graphics = Graphics.FromImage(B)
				   ' The Rectangle constructor takes Integers, so these Doubles are rounded to
				   ' even. For Width 200 and Height 27, 197.5 becomes 198 and 24.5 becomes 24,
				   ' giving a box from (1,1) to (199,25).
				   Dim Border As New Rectangle(1, 1, Width - 2.5, Height - 2.5)
				   With G
					   .TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
					   .SmoothingMode = SmoothingMode.AntiAlias

					   FillRoundedPath(G, Brushes.White, Border, 5, True, True, True, True)
					   DrawRoundedPath(G, BoarderColor, 1.5, Border, 5, True, True, True, True)
					   ' The arrow block runs from Width-30 to Width-1 with the same rounded
					   ' corners. It is drawn after the main border, so it covers the border's
					   ' right edge.
					   FillRoundedPath(G, ArrowBackgroundColor, New Rectangle(Width - 30, 1, 29, Height - 2.5), 5, True, True, True, True)
					   DrawRoundedPath(G, ArrowBoarderColor, 1.5, New Rectangle(Width - 30, 1, 29, Height - 2.5), 5, True, True, True, True)
					   ' These are three separate strokes. Two diagonals meet at (Width-16,16) to
					   ' form a downward chevron, and a one-pixel stub drops to y=17. The fixed y
					   ' values only sit centred because the height is held at 27.
					   DrawTriangle(G, ArrowColor, 2, New Point(Width - 20, 12), New Point(Width - 16, 16), New Point(Width - 16, 16), New Point(Width - 12, 12), New Point(Width - 16, 17), New Point(Width - 16, 16))
					   Using TextBrush As New SolidBrush(TextForeColor), TextFormat As New StringFormat With {.LineAlignment = StringAlignment.Near, .Alignment = StringAlignment.Near}
						   ' The layout rectangle is Width-1 wide and the text is drawn last, so
						   ' long text paints over the arrow block.
						   .DrawString(Text, Font, TextBrush, New Rectangle(7, 2, Width - 1, Height), TextFormat)
					   End Using
				   End With
				   e.Graphics.DrawImage(B, 0, 0) : G.Dispose() : B.Dispose()
			   End Using
		   End Using
	   End Sub

	   ''' <summary>
	   ''' The designer converts this string with the colour type converter. It uses the result to
	   ''' decide whether to save the property and to support Reset. Category groups these
	   ''' properties under "Base" in the property grid.
	   ''' </summary>
	   <DefaultValue(GetType(Color), "217, 217, 217")>
	   <Category("Base")>
	   Public Property BoarderColor() As Color
		   Get
			   Return _BoarderColor
		   End Get
		   Set(value As Color)
			   _BoarderColor = value
			   Invalidate()
		   End Set
	   End Property
	   <Category("Base")>
	   <DefaultValue(GetType(Color), "93, 181, 233")>
	   Public Property ArrowBackgroundColor() As Color
		   Get
			   Return _ArrowBackgroundColor
		   End Get
		   Set(value As Color)
			   _ArrowBackgroundColor = value
			   Invalidate()
		   End Set
	   End Property
	   <DefaultValue(GetType(Color), "76, 166, 219")>
	   <Category("Base")>
	   Public Property ArrowBoarderColor() As Color
		   Get
			   Return _ArrowBoarderColor
		   End Get
		   Set(value As Color)
			   _ArrowBoarderColor = value
			   Invalidate()
		   End Set
	   End Property
	   <Category("Base")>
	   <DefaultValue(GetType(Color), "165, 165, 165")>
	   Public Property TextForeColor() As Color
		   Get
			   Return _TextForeColor
		   End Get
		   Set(value As Color)
			   _TextForeColor = value
			   Invalidate()
		   End Set
	   End Property
	   <DefaultValue(GetType(Color), "93, 181, 233")>
	   <Category("Base")>
	   Public Property ItemHoverColor() As Color
		   Get
			   Return _ItemHoverColor
		   End Get
		   Set(value As Color)
			   _ItemHoverColor = value
			   Invalidate()
		   End Set
	   End Property
	   <Category("Base")>
	   <DefaultValue(GetType(Color), "93, 181, 233")>
	   Public Property ItemsLineColor() As Color
		   Get
			   Return _ItemsLineColor
		   End Get
		   Set(value As Color)
			   _ItemsLineColor = value
			   Invalidate()
		   End Set
	   End Property
	   <DefaultValue(GetType(Color), "165, 165, 165")>
	   <Category("Base")>
	   Public Property ItemsForeColor() As Color
		   Get
			   Return _ItemsForeColor
		   End Get
		   Set(value As Color)
			   _ItemsForeColor = value
			   Invalidate()
		   End Set
	   End Property
	   <DefaultValue(GetType(Color), "255, 255, 255")>
	   <Category("Base")>
	   Public Property ArrowColor() As Color
		   Get
			   Return _ArrowColor
		   End Get
		   Set(value As Color)
			   _ArrowColor = value
			   Invalidate()
		   End Set
	   End Property

	   Protected Overrides Sub OnResize(e As EventArgs)
		   MyBase.OnResize(e)
		   ' Setting Height to a different value raises OnResize once more. That second pass sets
		   ' 27 again with no change, so the recursion stops.
		   Height = 27
		   Invalidate()
	   End Sub

	   ''' <summary>
	   ''' This overload owns its brush and disposes it. The Brush overload below leaves the
	   ''' caller's brush alone, which matters for shared brushes such as Brushes.White.
	   ''' </summary>
	   Sub FillRoundedPath(G As Graphics, C As Color, Rect As Rectangle, Curve As Integer, Optional TopLeft As Boolean = True, Optional TopRight As Boolean = True, Optional BottomLeft As Boolean = True, Optional BottomRight As Boolean = True)
		   Using B As New SolidBrush(C), P As GraphicsPath = RoundRec(Rect, Curve, TopLeft, TopRight, BottomLeft, BottomRight)
			   With G : .FillPath(B, P) : End With
		   End Using
	   End Sub
	   Sub FillRoundedPath(G As Graphics, B As Brush, Rect As Rectangle, Curve As Integer, Optional TopLeft As Boolean = True, Optional TopRight As Boolean = True, Optional BottomLeft As Boolean = True, Optional BottomRight As Boolean = True)
		   Using P As GraphicsPath = RoundRec(Rect, Curve, TopLeft, TopRight, BottomLeft, BottomRight)
			   With G : .FillPath(B, P) : End With
		   End Using
	   End Sub
	   ''' <summary>
	   ''' The pen stroke is centred on the path, so a width of 1.5 reaches 0.75 pixels either side
	   ''' of the rectangle edge.
	   ''' </summary>
	   Sub DrawRoundedPath(G As Graphics, C As Color, Size As Single, Rect As Rectangle, Curve As Integer, Optional TopLeft As Boolean = True, Optional TopRight As Boolean = True, Optional BottomLeft As Boolean = True, Optional BottomRight As Boolean = True)
		   Using Pn As New Pen(C, Size), P As GraphicsPath = RoundRec(Rect, Curve, TopLeft, TopRight, BottomLeft, BottomRight)
			   With G : .DrawPath(Pn, P) : End With
		   End Using
	   End Sub
	   ''' <summary>
	   ''' Each pair of points is drawn as its own line, so the shape is closed only if the caller
	   ''' makes the endpoints meet.
	   ''' </summary>
	   Sub DrawTriangle(G As Graphics, C As Color, Size As Integer, P1_0 As Point, P1_1 As Point, P2_0 As Point, P2_1 As Point, P3_0 As Point, P3_1 As Point)
		   Using Pn As New Pen(C, Size)
			   With G
				   .DrawLine(Pn, P1_0, P1_1)
				   .DrawLine(Pn, P2_0, P2_1)
				   .DrawLine(Pn, P3_0, P3_1)
			   End With
		   End Using
	   End Sub
	   ''' <summary>
	   ''' New Point(2) has an upper bound of 2, giving exactly three slots for P1, P2 and P3 in
	   ''' that order.
	   ''' </summary>
	   Function Triangle(Clr As Color, P1 As Point, P2 As Point, P3 As Point) As Point()
		   Dim p As Point() = New Point(2) {}
		   P(0) = P1 : P(1) = P2 : P(2) = P3
		   Return P
	   End Function

	   ''' <summary>
	   ''' The path runs clockwise from the top-left corner. Curve is the arc's diameter, so 5 gives
	   ''' corners of radius 2.5. The caller must dispose the returned path, and the helpers above
	   ''' do so with Using.
	   ''' </summary>
	   Function RoundRec(r As Rectangle, Curve As Integer, Optional TopLeft As Boolean = True, Optional TopRight As Boolean = True, Optional BottomLeft As Boolean = True, Optional BottomRight As Boolean = True) As GraphicsPath
		   Dim GP As GraphicsPath = New GraphicsPath(FillMode.Winding)
		   If TopLeft Then
			   ' Each AddArc is joined to the previous figure point by a straight segment, and
			   ' this is what produces the straight sides.
			   GP.AddArc(r.X, r.Y, Curve, Curve, 180, 90)
		   Else
			   ' A zero-length line at the corner makes the path pass through the sharp corner
			   ' instead of cutting it diagonally.
			   GP.AddLine(r.X, r.Y, r.X, r.Y)
		   End If
		   If TopRight Then
			   GP.AddArc(r.Right - Curve, r.Y, Curve, Curve, 270, 90)
		   Else
			   GP.AddLine(r.Right, r.Y, r.Right, r.Y)
		   End If
		   If BottomRight Then
			   GP.AddArc(r.Right - Curve, r.Bottom - Curve, Curve, Curve, 0, 90)
		   Else
			   GP.AddLine(r.Right, r.Bottom, r.Right, r.Bottom)
		   End If
		   If BottomLeft Then
			   GP.AddArc(r.X, r.Bottom - Curve, Curve, Curve, 90, 90)
		   Else
			   GP.AddLine(r.X, r.Bottom, r.X, r.Bottom)
		   End If
		   ' CloseFigure adds the left side, from the bottom-left corner back up to the top-left
		   ' arc.
		   GP.CloseFigure()
		   Return GP

	   End Function

   End Class
End Namespace
