' A WinForms container control that paints its own rounded body, optional drop shadow, fill and
' border, plus a header strip with text, an icon and an expand/collapse toggle image. Appearance
' setters store the value and call Invalidate, so OnPaint redraws everything from the fields.
' Setters that change text, font, icons or Expander first recompute headerHeight, which header
' painting, separator placement and the collapsed height all read. OnPaint layers shadow,
' background, header and border in that order. Clicking the expander calls ToggleExpand, which
' either shrinks the control to its header and remembers the full size in ExpandedSize, or
' restores that size, and then raises ExpandChanged.
Imports System.Drawing.Drawing2D
Imports System.ComponentModel

Namespace Panel
Partial Public Class ExpandCollapsePanel
    Inherits ContainerControl


#Region "Custom Types...."
    ''' <summary>
    ''' Chooses the brush in paintBackground. Gradient blends both background colors, Solid uses
    ''' BackgroundGradientColor1 alone, and None falls back to the control's BackColor.
    ''' </summary>
    Public Enum FillStyles
        None
        Solid
        Gradient
    End Enum

    ''' <summary>
    ''' Shared by HeaderIconSide and ExpanderSide. In a Center separator it decides which header
    ''' item bounds the line on each side.
    ''' </summary>
    Public Enum Sides
        Left
        Right
    End Enum

    ''' <summary>
    ''' Consumed by getRoundPath for the body, shadow and header-background paths. A radius of 0 is
    ''' treated as None whatever is chosen here.
    ''' </summary>
    Public Enum RoundRectTypes
        None        'no 4 corner
        AllCorner   'all 4 corner
        Upper       'only upper two
        Lower       'only bottom two
    End Enum

    ''' <summary>
    ''' Besides placing the text, Center makes paintSeprator split a Center separator into two
    ''' segments, one on each side of the text.
    ''' </summary>
    Public Enum Alignments
        Left
        Center
        Right
    End Enum

    ''' <summary>
    ''' None draws nothing. Bottom draws a full-width line at y = headerHeight, and only while
    ''' expanded or when there is no expander. Center draws a line at half the header height between
    ''' the header items.
    ''' </summary>
    Public Enum SeparatorPositions
        None
        Bottom
        Center
    End Enum

#End Region 'Custom Types

#Region "Private Members"


#Region "Background"

    ''' <summary>
    ''' The default None makes paintBackground fill the body with BackColor.
    ''' </summary>
    Private _fillStyle As FillStyles = FillStyles.None

    ''' <summary>
    ''' Passed to the LinearGradientBrush, which spans the whole body rectangle; only used when
    ''' FillStyle is Gradient.
    ''' </summary>
    Private _bgGradStyle As LinearGradientMode = LinearGradientMode.Vertical

    ''' <summary>
    ''' Also serves as the single fill color when FillStyle is Solid.
    ''' </summary>
    Private _bgGradColor1 As Color = Color.Gray

    Private _bgGradColor2 As Color = Color.White

    <DefaultValue(FillStyles.None), Category("Background")> _
    Public Property FillStyle As FillStyles
        Get
            Return _fillStyle
        End Get
        Set(value As FillStyles)
            _fillStyle = value
            Me.Invalidate()
        End Set
    End Property

    <DefaultValue(LinearGradientMode.Vertical), Category("Background")> _
    Public Property BackgroundGradientStyle As LinearGradientMode
        Get
            Return _bgGradStyle
        End Get
        Set(value As LinearGradientMode)
            _bgGradStyle = value
            Me.Invalidate()
        End Set
    End Property

    <DefaultValue("Color.Gray"), Category("Background")> _
    Public Property BackgroundGradientColor1 As Color
        Get
            Return _bgGradColor1
        End Get
        Set(value As Color)
            _bgGradColor1 = value
            Me.Invalidate()
        End Set
    End Property

    <DefaultValue("Color.White"), Category("Background")> _
    Public Property BackgroundGradientColor2 As Color
        Get
            Return _bgGradColor2
        End Get
        Set(value As Color)
            _bgGradColor2 = value
            Me.Invalidate()
        End Set
    End Property

#End Region 'Background

#Region "Shadow"

    ''' <summary>
    ''' When false, getShadowOffSet returns 0, so the body uses the whole client area and
    ''' paintShadow draws nothing.
    ''' </summary>
    Private _drawShadow As Boolean = False

    ''' <summary>
    ''' Pixels by which the body shrinks from the right and bottom, and by which the shadow copy of
    ''' the body is shifted down and right.
    ''' </summary>
    Private _shadowOffSet As Integer = 10

    <Category("Shadow"), DefaultValue(False)> _
    Public Property DrawShadow As Boolean
        Get
            Return _drawShadow
        End Get
        Set(value As Boolean)
            _drawShadow = value
            Me.Invalidate()
        End Set
    End Property

    <Category("Shadow"), DefaultValue(10)> _
    Public Property ShadowOffSet As Integer
        Get
            Return _shadowOffSet
        End Get
        Set(value As Integer)
            ' Stored as a magnitude, so -4 becomes 4 and the offset is never negative; Math.Abs
            ' throws OverflowException for Integer.MinValue.
            _shadowOffSet = Math.Abs(value)
            Me.Invalidate()
        End Set
    End Property

#End Region 'Shadow

#Region "Border"
    Private _drawBorder As Boolean = True

    Private _borderWidth As Integer = 1

    Private _borderColor As Color = Color.Gray
    ''' <summary>
    ''' Stored value is only an upper bound; getCornerRadius clamps it to the control size at paint
    ''' time.
    ''' </summary>
    Private _cornerRadius As Integer = 3

    Private _roundCornerType As RoundRectTypes = RoundRectTypes.AllCorner

    <Category("Border"), DefaultValue(True)> _
    Public Property DrawBorder As Boolean
        Get
            Return _drawBorder
        End Get
        Set(value As Boolean)
            _drawBorder = value
            Me.Invalidate()
        End Set
    End Property

    <Category("Border"), DefaultValue(1)> _
    Public Property BorderWidth As Integer
        Get
            Return _borderWidth
        End Get
        Set(value As Integer)
            _borderWidth = value
            Me.Invalidate()
        End Set
    End Property

    <Category("Border"), DefaultValue("Color.Gray")> _
    Public Property BorderColor As Color
        Get
            Return _borderColor
        End Get
        Set(value As Color)
            _borderColor = value
            Me.Invalidate()
        End Set
    End Property

    <DefaultValue(3), Category("Border")> _
    Public Property RoundCornerRadius As Integer
        Get
            Return _cornerRadius
        End Get
        Set(value As Integer)
            ' Zero or negative input is ignored and the previous radius stays, so setting 0 keeps
            ' 3. The stored radius is therefore always at least 1.
            If value < 1 Then Return
            _cornerRadius = Math.Abs(value)
            Me.Invalidate()
        End Set
    End Property

    <Category("Border"), DefaultValue("RoundRectType.AllCorner")> _
    Public Property RoundCornerType As RoundRectTypes
        Get
            Return _roundCornerType
        End Get
        Set(value As RoundRectTypes)
            _roundCornerType = value
            Me.Invalidate()
        End Set
    End Property


#End Region 'Border

#Region "Header"

    Private _drawHeader As Boolean = True

    ''' <summary>
    ''' An empty or Nothing text is skipped when measuring, leaving the 25 pixel minimum header
    ''' height.
    ''' </summary>
    Private _headerText As String = "GroupPanel"

    Private _headerTextAlign As Alignments = Alignments.Left

    ''' <summary>
    ''' The same font is used to measure in updateHeaderHeight and to draw in paintHeader, so the
    ''' measured height matches the drawn text.
    ''' </summary>
    Private _headerFont As Font = New Font("Microsoft Sans Serif", 8.25!)

    Private _headerTextColor As Color = Color.Black

    ''' <summary>
    ''' Only when true does paintHeaderBackground fill the header area with HeaderBackColor.
    ''' </summary>
    Private _headerHasBackColor As Boolean = False

    Private _headerBackColor As Color = SystemColors.ControlLight

    ''' <summary>
    ''' Built once per instance from embedded Base64 PNG bytes through a MemoryStream; its Height
    ''' counts toward headerHeight.
    ''' </summary>
    Private _headerIcon As Image = Image.FromStream(New System.IO.MemoryStream(Convert.FromBase64String("iVBORw0KGgoAAAANSUhEUgAAABAAAAAQCAYAAAAf8/9hAAAABHNCSVQICAgIfAhkiAAAAAlwSFlzAAAA/gAAAP4BT8Ki/gAAABl0RVh0U29mdHdhcmUAd3d3Lmlua3NjYXBlLm9yZ5vuPBoAAAC6SURBVDiN7ZA9DgFRFEbPHS+ZqRR+C4ktSLAUuxARQySWQMTPinQSxRS2oBFeIVQM5imMlhkiGqe4xU2+755c+DUCkPHaA8E0AAe4GmR2Naq2q/b3rwqs+zDNhJyLujISfUg6EKyV+N3IBlnPNTHNj4iZ6PK4px4bXRlJ1HR+2ckFl2AF9KyYlwHYlIZbwIbwB5/wLwgLBPzkvJWKGios6mngBKAAAmRq22yynqueJkN8uCBm+IbwF7gBsZsxt6+e92sAAAAASUVORK5CYII="))) ' Returns an Image.

    ''' <summary>
    ''' Drawn in place of the normal icon while isHot is true. Its height is counted too, so the
    ''' header does not change size when the hot state swaps icons.
    ''' </summary>
    Private _headerHotIcon As Image = Image.FromStream(New System.IO.MemoryStream(Convert.FromBase64String("iVBORw0KGgoAAAANSUhEUgAAABAAAAAQCAYAAAAf8/9hAAAABHNCSVQICAgIfAhkiAAAAAlwSFlzAAAA/QAAAP0B4nuDkwAAABl0RVh0U29mdHdhcmUAd3d3Lmlua3NjYXBlLm9yZ5vuPBoAAAG6SURBVDiNxZMxaFNRFIa/8/LSRrG00KJQsA4uLQ9RcFPbWFyU4GI7Cua9IYSAKFLo6tjByUjBFppGXRWXuIgg1lERml6SobqUDrZ1KK0azcs7DjGV26eTQ892D//9zv+fy4X/LIl1/FoajW4ipBESKC3gNcp9Fr2lfwNy75I0Dz1AuEik94iSLwh/fMPtPowbZlCmEH3J0OYt7o6HcYC/Mo86Q7Sa13h8+mvMWcEcocFzlFVKXr7Tdv7Ylks4zqR1OTCP8KvnAJj1dnFTE8AVAnPBBhAVcJhhYXjHmtqiDM4zbtTOAjB3chtkBpWCDVBGCd1KzHbZe4VKHieqkK2dakO1AjrWkbi/N9FPamejHceoTekc9QnoGXpXP7P7c8AGKF9o9BwF1il59tNmzWVgAeQ6iLJtjpFgy44gLOGGmViEYGUcoYQ6V1kcqQKQkAzIm/2AIso0Qb3HJogP0QTlkfcA5D72gk4jUtxT7Gl9UwSGSaYm29veV9kPfUjXU6BKybttOwBIfr8DfKLZWCYwOYL6YDtGfZDA5JGuZUTrnNiYsjzGJvm1NEQ54DxwHFhDeQs8/NtfOPj6BbqHlQNemd35AAAAAElFTkSuQmCC"))) ' Returns an Image.

    Private _headerIconSide As Sides = Sides.Left

    Private _separatorPosition As SeparatorPositions = SeparatorPositions.Bottom

    Private _separatorColor As Color = Color.Gray

    Private _separatorWidth As Integer = 1

    <DefaultValue(True), Category("Header")> _
    Public Property DrawHeader As Boolean
        Get
            Return _drawHeader
        End Get
        Set(value As Boolean)
            _drawHeader = value
            Me.Invalidate()
        End Set
    End Property

    <Category("Header"), DefaultValue("GroupPanel")> _
    Public Property HeaderText As String
        Get
            Return _headerText
        End Get
        Set(value As String)
            _headerText = value
            ' Recomputing the height before Invalidate makes the repaint and any later collapse
            ' use the new text height. Only the setters that can change the header's content
            ' height do this.
            updateHeaderHeight()
            Me.Invalidate()
        End Set
    End Property

    <DefaultValue(Alignments.Left), Category("Header")> _
    Public Property HeaderTextAlign As Alignments
        Get
            Return _headerTextAlign
        End Get
        Set(value As Alignments)
            _headerTextAlign = value
            Me.Invalidate()
        End Set
    End Property

    <Category("Header")> _
    Public Property HeaderFont As Font
        Get
            Return _headerFont
        End Get
        Set(value As Font)
            _headerFont = value
            updateHeaderHeight()
            Me.Invalidate()
        End Set
    End Property

    <DefaultValue("Color.Black"), Category("Header")> _
    Public Property HeaderTextColor As Color
        Get
            Return _headerTextColor
        End Get
        Set(value As Color)
            _headerTextColor = value
            Me.Invalidate()
        End Set
    End Property

    <DefaultValue(False), Category("Header")> _
    Public Property HeaderHasBackColor As Boolean
        Get
            Return _headerHasBackColor
        End Get
        Set(value As Boolean)
            _headerHasBackColor = value
            Me.Invalidate()
        End Set
    End Property

    <Category("Header")> _
    Public Property HeaderBackColor As Color
        Get
            Return _headerBackColor
        End Get
        Set(value As Color)
            _headerBackColor = value
            Me.Invalidate()
        End Set
    End Property

    <DefaultValue(""), Category("Header")> _
    Public Property HeaderIcon As Image
        Get
            Return _headerIcon
        End Get
        Set(value As Image)
            _headerIcon = value
            updateHeaderHeight()
            Me.Invalidate()
        End Set
    End Property

    <DefaultValue(""), Category("Header")> _
    Public Property HeaderHotIcon As Image
        Get
            Return _headerHotIcon
        End Get
        Set(value As Image)
            _headerHotIcon = value
            updateHeaderHeight()
            Me.Invalidate()
        End Set
    End Property

    <DefaultValue(Sides.Left), Category("Header")> _
    Public Property HeaderIconSide As Sides
        Get
            Return _headerIconSide
        End Get
        Set(value As Sides)
            _headerIconSide = value
            Me.Invalidate()
        End Set
    End Property

    <Category("Header"), DefaultValue(SeparatorPositions.Bottom)> _
    Public Property SeparatorPos As SeparatorPositions
        Get
            Return _separatorPosition
        End Get
        Set(value As SeparatorPositions)
            _separatorPosition = value
            Me.Invalidate()
        End Set
    End Property

    <Category("Header"), DefaultValue("Color.Gray")> _
    Public Property SeparatorColor As Color
        Get
            Return _separatorColor
        End Get
        Set(value As Color)
            _separatorColor = value
            Me.Invalidate()
        End Set
    End Property

    <Category("Header"), DefaultValue(1)> _
    Public Property SeparatorWidth As Integer
        Get
            Return _separatorWidth
        End Get
        Set(value As Integer)
            _separatorWidth = value
            Me.Invalidate()
        End Set
    End Property

#End Region 'Header

#Region "Expansion"

    ''' <summary>
    ''' When false, getExpanderBitmap returns Nothing, clicks never toggle, the cursor is left
    ''' alone, expander icon heights are ignored, and a Bottom separator is drawn even in the
    ''' collapsed state.
    ''' </summary>
    Private _expander As Boolean = True

    <DefaultValue(True), Category("Expansion")> _
    Public Property Expander As Boolean
        Get
            Return _expander
        End Get
        Set(value As Boolean)
            _expander = value
            ' Switching the expander on or off adds or removes the expander icons from the height
            ' calculation.
            updateHeaderHeight()
            Me.Invalidate()
        End Set
    End Property

    Event ExpandChanged As EventHandler

    ''' <summary>
    ''' ToggleExpand calls this after _expanded has been flipped, so handlers see the new Expanded
    ''' value. An override that skips the base call suppresses the event.
    ''' </summary>
    Protected Overridable Sub OnExpandChanged()
        RaiseEvent ExpandChanged(Me, EventArgs.Empty)
    End Sub

    Private _expanded As Boolean = True

    <DefaultValue(True), Category("Expansion")> _
    Public Property Expanded As Boolean
        Get
            Return _expanded
        End Get
        Set(value As Boolean)
            ' ToggleExpand runs only on a real change. Assigning the current value causes no
            ' resize and no event, and toggling flips the field toward the requested value.
            If Not _expanded = value Then ToggleExpand()
        End Set
    End Property

    Private _expanderSide As Sides = Sides.Right

    <Category("Expansion"), DefaultValue(Sides.Right)> _
    Public Property ExpanderSide As Sides
        Get
            Return _expanderSide
        End Get
        Set(value As Sides)
            _expanderSide = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Starts as an empty Size. ToggleExpand captures the full size here just before collapsing.
    ''' </summary>
    Private _expandedSize As New Size

    <Category("Expansion")> _
    Public Property ExpandedSize As Size
        Get
            Return _expandedSize
        End Get
        Set(value As Size)
            ' While expanded the whole size is applied at once. While collapsed only the width
            ' changes and the height waits for expansion: at 200x30 collapsed, setting 300x150
            ' gives 300x30, and expanding then gives 300x150.
            _expandedSize = value
            If _expanded Then
                MyBase.Size = _expandedSize
            Else
                MyBase.Width = _expandedSize.Width
            End If
        End Set
    End Property

    ''' <summary>
    ''' Shown by OnMouseMove while the pointer is inside expanderRectangle, and replaced by the
    ''' default cursor elsewhere.
    ''' </summary>
    <Category("Expansion")> _
    Public Property ExpanderCursor As Cursor = Cursors.Hand


#End Region 'Expansion

#Region "ExpanderIcon"


    ''' <summary>
    ''' getExpanderBitmap draws this image while Expanded is true; its height counts toward
    ''' headerHeight whenever Expander is on.
    ''' </summary>
    Private _IconCollapse As Image = Image.FromStream(New System.IO.MemoryStream(Convert.FromBase64String("iVBORw0KGgoAAAANSUhEUgAAABAAAAAQCAYAAAAf8/9hAAAABHNCSVQICAgIfAhkiAAAAAlwSFlzAAAA/gAAAP4BT8Ki/gAAABl0RVh0U29mdHdhcmUAd3d3Lmlua3NjYXBlLm9yZ5vuPBoAAACPSURBVDiNY2CgEDAyMDAwMCRc7WJgZMhlYGDgIELPD4b/DBMYFmhXIoQSr/5kSLwtSpSVsRfFGBKv/kAVTLz6nzgHY6pnIkkjFjDwBrBgiOALj/najIQNwKIIHxj4MKCaAb8Ykq8KEaUj7rowAwPDTxgXEoj/GSYy/GN4yZB4FTNQMcC/Pwz/GXpIdSntAACMxCH+Db2b7QAAAABJRU5ErkJggg=="))) 'you can change the icon as you like, a base64 .png is used here, an image resource works too
    <Category("IconCollapse"), Browsable(True)> _
    Public Property IconCollapse() As Image
        Get
            Return _IconCollapse
        End Get
        Set(value As Image)
            _IconCollapse = value
            Me.Invalidate()
        End Set
    End Property


    ''' <summary>
    ''' getExpanderBitmap draws this image while Expanded is false.
    ''' </summary>
    Private _IconExpand As Image = Image.FromStream(New System.IO.MemoryStream(Convert.FromBase64String("iVBORw0KGgoAAAANSUhEUgAAABAAAAAQCAYAAAAf8/9hAAAABHNCSVQICAgIfAhkiAAAAAlwSFlzAAAA/gAAAP4BT8Ki/gAAABl0RVh0U29mdHdhcmUAd3d3Lmlua3NjYXBlLm9yZ5vuPBoAAACaSURBVDiNY2CgEDAyMDAwMCRc7WJgZMhlYGDgIELPD4b/DBMYFmhXIoQSr/5kSLwtSpSVsRfFGBKv/kAVTLz6nzgHY6pnIlYhLoDfACIAxQawYIigOxuZP1+bEbsxuPxKhPjAhwF+A3D6GdOAXwzJV4WIsjLuujADA8NPGBcSC/8ZJjL8Y3jJkHgVM1YwwL8/DP8ZeoiyjC4AALdoLQNkje5GAAAAAElFTkSuQmCC"))) 'you can change the icon as you like, a base64 .png is used here, an image resource works too
    <Category("Header"), Browsable(True)> _
    Public Property IconExpand() As Image
        Get
            Return _IconExpand
        End Get
        Set(value As Image)
            _IconExpand = value
            Me.Invalidate()
        End Set
    End Property

#End Region '#End ExpanderIcon

#Region "calculated"

    ''' <summary>
    ''' Gap in pixels that paintSeprator leaves between each end of a Center separator and the
    ''' neighbouring header item or text.
    ''' </summary>
    Private Const headerMargin As Integer = 5

    ''' <summary>
    ''' headerHeight is written only by updateHeaderHeight: by the constructor for the defaults,
    ''' then by the text, font, icon and Expander setters.
    ''' </summary>
    Private headerHeight As Integer = 0
#End Region 'Calculated

#End Region 'Private Members...

#Region "Constructor"

    ''' <summary>
    ''' UserPaint with AllPaintingInWmPaint hands all drawing to OnPaint, and ResizeRedraw repaints
    ''' on resize so the clamped radius and shadow follow the new size. updateHeaderHeight runs
    ''' last, after the field initializers have loaded the default icons it measures.
    ''' </summary>
    Public Sub New()

        Me.SetStyle(ControlStyles.DoubleBuffer Or ControlStyles.AllPaintingInWmPaint _
        Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.DoubleBuffered = True
        UpdateStyles()
        updateHeaderHeight()
    End Sub

#End Region 'Constructor

#Region "Custom Paint Methods..."
    '
    ' getRoundPath() is a gernaral Utility Method - Very usful even when it is
    '                  used in API like windows OnPaint() methods.
    '
    Public Shared Function getRoundPath(r As Rectangle, radius As Integer, _
                                        roundRectType As RoundRectTypes) As GraphicsPath

        ' The caller owns the returned path and must dispose it; every caller here does so after
        ' drawing.
        Dim path As New GraphicsPath()

        path.StartFigure()
        ' A zero radius yields a plain rectangle, because every arc box would be 0 by 0.
        If radius = 0 Then
            roundRectType = RoundRectTypes.None
        End If

        ' Each arc is drawn in a square of side 2*radius. With r = (0,0,100,50) and radius 3 the
        ' top-left arc sits in (0,0,6,6), sweeping from 180 to 270 degrees.
        Dim l As Integer = 2 * radius
        Select Case roundRectType
            Case RoundRectTypes.None
                '
                ' No round corners
                '
                path.AddRectangle(r)

            ' Traced clockwise from the top-left corner: each arc is followed by the straight edge
            ' to the next arc, ending on the left edge.
            Case RoundRectTypes.AllCorner
                '
                ' All Corners are round
                '
                '         ------
                '        /      \
                '        |      |
                '        |      | 
                '        \      /
                '         ------
                '
                path.AddArc(r.X, r.Y, l, l, 180, 90)
                path.AddLine(r.X + radius, r.Y, r.Right - radius, r.Y)
                path.AddArc(r.Right - l, r.Y, l, l, 270, 90)
                path.AddLine(r.Right, r.Y + radius, r.Right, r.Bottom - radius)
                path.AddArc(r.Right - l, r.Bottom - l, l, l, 0, 90)
                path.AddLine(r.Right - radius, r.Bottom, r.X + radius, r.Bottom)
                path.AddArc(r.X, r.Bottom - l, l, l, 90, 90)
                path.AddLine(r.X, r.Bottom - radius, r.X, r.X + radius)

            ' Only the two top arcs are added; the bottom corners are sharp right angles.
            Case RoundRectTypes.Upper
                '
                ' Only Upper corners are round
                '
                '         ------
                '        /      \
                '        |      |
                '        |      | 
                '        |      |
                '         ------
                '
                path.AddArc(r.X, r.Y, l, l, 180, 90)
                path.AddLine(r.X + radius, r.Y, r.Right - radius, r.Y)
                path.AddArc(r.Right - l, r.Y, l, l, 270, 90)
                path.AddLine(r.Right, r.Y + radius, r.Right, r.Bottom)
                path.AddLine(r.Right, r.Bottom, r.X, r.Bottom)
                path.AddLine(r.X, r.Bottom, r.X, r.X + radius)

            ' Starts at the sharp top-left corner and adds arcs only at the bottom-right and
            ' bottom-left corners.
            Case RoundRectTypes.Lower
                '  
                ' Only Lower corneners are rounded
                '
                '         --------
                '        |        |
                '        |        | 
                '        \        /
                '         --------
                '
                path.AddLine(r.X, r.Y, r.Right, r.Y)
                path.AddLine(r.Right, r.Y, r.Right, r.Bottom - radius)
                path.AddArc(r.Right - l, r.Bottom - l, l, l, 0, 90)
                path.AddLine(r.Right - radius, r.Bottom, r.X + radius, r.Bottom)
                path.AddArc(r.X, r.Bottom - l, l, l, 90, 90)
                path.AddLine(r.X, r.Bottom - radius, r.X, r.X)

        End Select
        ' Closes the figure by joining the last point back to the first, so the outline is closed
        ' for both FillPath and DrawPath.
        path.CloseFigure()

        Return path

    End Function

    ''' <summary>
    ''' headerHeight is the largest of 25, the measured text height and the heights of every
    ''' configured icon. For example, a 32 pixel icon gives 32, while small text and 16 pixel icons
    ''' leave 25. The temporary Graphics is disposed at the end.
    ''' </summary>
    Private Sub updateHeaderHeight()
        Dim g As Graphics = Me.CreateGraphics()
        headerHeight = 25 'default height

        If Not String.IsNullOrEmpty(Me.HeaderText) Then
            Dim s As SizeF = g.MeasureString(Me.HeaderText, Me.HeaderFont)
            ' CInt rounds the measured float, so a text height of 13.8 counts as 14.
            headerHeight = Math.Max(headerHeight, CInt(s.Height))
        End If
        If Not _headerIcon Is Nothing Then
            headerHeight = Math.Max(headerHeight, _
                _headerIcon.Height)
        End If
        If Not _headerHotIcon Is Nothing Then
            headerHeight = Math.Max(headerHeight, _
                _headerHotIcon.Height)
        End If
        ' Both expander images are counted, so the header keeps the same height whichever one is
        ' showing.
        If _expander Then
            headerHeight = Math.Max(headerHeight, _
        IconCollapse.Height)
            headerHeight = Math.Max(headerHeight, _
        IconExpand.Height)
        End If
        g.Dispose()

    End Sub


    ''' <summary>
    ''' Clamped to Width-2 and Height-2 so the body rectangle, Width - offset - 1 wide, stays at
    ''' least 1 pixel. For example, offset 10 on an 8 pixel wide control becomes 6, giving a body
    ''' width of 1.
    ''' </summary>
    Private Function getShadowOffSet() As Integer

        If (Me.DrawShadow) Then
            ' make sure the control is large enough to display the shadow
            Return Math.Min(Math.Min(Me.ShadowOffSet, Me.Width - 2), Me.Height - 2)
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Uses the same clamp as the shadow offset. Since OnPaint skips sizes of 1 or less and the
    ''' stored radius is at least 1, this returns 0 only when the control is exactly 2 pixels wide
    ''' or tall.
    ''' </summary>
    Private Function getCornerRadius() As Integer
        ' make sure the control is large enough to display the rounded corner
        Return Math.Min(Math.Min((Me._cornerRadius), Me.Width - 2), Me.Height - 2)
    End Function

    ''' <summary>
    ''' Returns a new Bitmap copy that the caller must dispose, as paintHeader does, or Nothing when
    ''' there is no expander.
    ''' </summary>
    Private Function getExpanderBitmap() As Bitmap

        If Not _expander Then
            Return Nothing
        End If

        If (Me.Expanded) Then
            Return New Bitmap(IconCollapse)
        Else
            Return New Bitmap(IconExpand)
        End If

    End Function

    ''' <summary>
    ''' Chooses the hot icon while focused or hovered. The result can be Nothing if that icon
    ''' property has been cleared.
    ''' </summary>
    Private Function getIconImage() As Image
        If (Me.isHot) Then
            Return _headerHotIcon
        Else
            Return _headerIcon
        End If

    End Function

    ''' <summary>
    ''' The fill is clipped to graphPath, while a gradient spans the full rect, so the rounded
    ''' corners cut off the gradient's corners. Each branch disposes its own brush.
    ''' </summary>
    Private Sub paintBackground(g As Graphics, rect As Rectangle, graphPath As GraphicsPath)

        If (Me.FillStyle = ExpandCollapsePanel.FillStyles.Gradient) Then

            Dim backBrush As New LinearGradientBrush(rect, _
                        Me.BackgroundGradientColor1, Me.BackgroundGradientColor2, Me.BackgroundGradientStyle)

            g.FillPath(backBrush, graphPath)
            backBrush.Dispose()

        ElseIf (Me.FillStyle = ExpandCollapsePanel.FillStyles.Solid) Then
            Dim backBrush As New SolidBrush(Me.BackgroundGradientColor1)
            g.FillPath(backBrush, graphPath)
            backBrush.Dispose()

        Else
            ' use ControlColor
            Dim backBrush As New SolidBrush(Me.BackColor)
            g.FillPath(backBrush, graphPath)
            backBrush.Dispose()

        End If

    End Sub

    ''' <summary>
    ''' The shadow is the body shape shifted down and right by shadowOffset and painted before the
    ''' body. Only the strip that pokes out past the body's right and bottom edges stays visible.
    ''' </summary>
    Private Sub paintShadow(g As Graphics, shadowOffset As Integer, _
                            cornerRadius As Integer)

        ' Painting a slightly transparent (Alpha < 255) shadow
        ' This is done by creating a Path Gradient Brush
        ' The path for the brush is made of the same round rectangle as 
        ' main body , but with a larger shape.
        ' For a radial diverging color such as we want, the Surround color
        ' ARGB is made transparent to existing background,
        ' followed by Transition color(s) at low alpha value such as 180.
        ' the Center color is left set 255 on most cases.
        ' finally we want the blend to gradually transtion from Surround
        ' to Center color - which is as easy as setting the 
        ' diverging color blending.
        '
        If Not Me.DrawShadow Then
            Return
        End If

        ' Stops painting on a control only 2 pixels wide or tall, where getCornerRadius has
        ' clamped the radius to 0.
        If cornerRadius <= 0 Then
            ' no need to paint a shadow if the body is not visible
            Return
        End If

        ' calculate the body rectangle based on shadow offset
        ' define a bigger path for shadow
        Dim bodyR As New Rectangle(shadowOffset, shadowOffset, _
                                   Me.Width - shadowOffset - 1, _
                                   Me.Height - shadowOffset - 1)

        ' On a 200x100 control with offset 10 the body is (0,0,189,89) and the shadow is
        ' (10,10,189,89), which reaches out to 199,99.
        Dim shadowPath As GraphicsPath = ExpandCollapsePanel.getRoundPath(bodyR, cornerRadius, _roundCornerType)

        Using shadowBrush As New PathGradientBrush(shadowPath)
            shadowBrush.WrapMode = WrapMode.Clamp

            Dim blend As New ColorBlend(3)
            blend.Colors = {Color.Transparent, _
                            Color.FromArgb(180, Color.DimGray), _
                            Color.FromArgb(180, Color.DimGray)}

            ' For a PathGradientBrush, position 0 is the path boundary and 1 is the centre. The
            ' edge fades from transparent to 180-alpha gray over the outer tenth of the path, then
            ' stays solid to the centre.
            blend.Positions = {0.0F, 0.1F, 1.0F}
            shadowBrush.InterpolationColors = blend

            g.FillPath(shadowBrush, shadowPath)

        End Using
        ' The path is disposed separately because the Using block only owns the brush.
        shadowPath.Dispose()

    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)

        ' At these sizes the body rectangle would have zero or negative width or height.
        If Me.Width <= 1 OrElse Me.Height <= 1 Then
            Return
        End If

        ' Anti-aliasing smooths the arcs of the rounded paths and the diagonal edges of the
        ' shadow.
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        Dim shadowOffset As Integer = getShadowOffSet()
        Dim cornerRadius As Integer = getCornerRadius()

        ' calculate the body path
        Dim bodyR As New Rectangle(0, 0, Me.Width - shadowOffset - 1, Me.Height - shadowOffset - 1)


        ' One path serves both the background fill and the border, so the border follows the
        ' filled shape exactly; it is disposed once both are drawn.
        Dim bodyPath As GraphicsPath = ExpandCollapsePanel.getRoundPath(bodyR, cornerRadius, _roundCornerType)

        ' The draw order sets the layering: the body covers the shadow, the header sits on the
        ' body, and the border is drawn last over the header edges.
        paintShadow(e.Graphics, shadowOffset, cornerRadius)

        ' repaint background using provided color, gradient or picture
        paintBackground(e.Graphics, bodyR, bodyPath)

        ' paint Header - rectangle with dark background
        ' header is always a ractangle - which fits INTO the bodyR
        paintHeader(e.Graphics, shadowOffset, cornerRadius)

        If DrawBorder Then
            ' main border path is drawn with slight transparency,
            ' making it blend well with the background
            Using borderPen As New Pen(Color.FromArgb(180, _borderColor), _borderWidth)
                e.Graphics.DrawPath(borderPen, bodyPath)
            End Using
        End If
        ' TrackHeaderClick is assigned only after this, at the end of each paint, so OnMouseDown
        ' relies on at least one paint having run.
        bodyPath.Dispose()

        ' update collapse/expand toggle rectangle
        TrackHeaderClick = New HeaderHitArea With {.Location = New Point(0, 0), .Size = New Size(105, headerHeight)}
    End Sub
    ''' <summary>
    ''' Holds a plain hit rectangle for header clicks, rebuilt on every paint from the current
    ''' headerHeight.
    ''' </summary>
    Private Class HeaderHitArea
        Public Property Location() As Point
            Get
                Return _Location
            End Get
            Set(value As Point)
                _Location = value
            End Set
        End Property
        Private _Location As Point
        Public Property Size() As Size
            Get
                Return _Size
            End Get
            Set(value As Size)
                _Size = value
            End Set
        End Property
        Private _Size As Size

        ''' <summary>
        ''' Rectangle.Contains excludes the right and bottom edges, so with Size 105 wide x = 105
        ''' misses while x = 104 hits.
        ''' </summary>
        Friend Function IsHit(x As Integer, y As Integer) As Boolean
            Dim rect As New Rectangle(Me.Location, Me.Size)
            Return rect.Contains(x, y)
        End Function

    End Class

    ''' <summary>
    ''' The header rectangle matches the body width and is headerHeight tall. It uses the body's
    ''' corner type and radius, so its top corners line up with the body outline.
    ''' </summary>
    Private Sub paintHeaderBackground(graphics As Graphics, _
                                      shadowOffset As Integer, cornerRadius As Integer)
        If Not HeaderHasBackColor Then Return

        ' calculate the header rectangle based on shadow offset
        ' also subtract 1 from width and height so that the edge is painted properly
        Dim r As New Rectangle(0, 0, Me.Width - shadowOffset - 1, headerHeight)

        ' creates the header path with upper corner round, same as the body
        Dim topPath = ExpandCollapsePanel.getRoundPath(r, cornerRadius, _roundCornerType)

        Dim textBackBrush As New SolidBrush(HeaderBackColor)
        graphics.FillPath(textBackBrush, topPath)
        textBackBrush.Dispose() : topPath.Dispose()
        ' by passing the top path, we basically make the header look as 
        ' if it has round corner on to of the body

    End Sub

    ''' <summary>
    ''' These layout fields are shared by paintHeader, paintSeprator and the mouse handlers. Hit
    ''' testing in OnMouseClick and OnMouseMove therefore uses the expanderRectangle from the most
    ''' recent paint.
    ''' </summary>
    Private expanderPos As Point
    Private iconPos As Point
    Private textPos As Point
    Private expanderRectangle As Rectangle
    Private iconRectangle As Rectangle
    Private textRectangle As Rectangle
    Private hasText As Boolean
    Private hasIcon As Boolean
    Private hasExpander As Boolean
    ''' <summary>
    ''' Written only by checkIfIsHot; getIconImage reads it to choose between the hot and normal
    ''' icon.
    ''' </summary>
    Private isHot As Boolean = False

    ''' <summary>
    ''' Steps run in a fixed order: background, item layout, text, icon, expander and then the
    ''' separator. The separator comes last because it reads the rectangles laid out in this same
    ''' pass, and nothing, separator included, is drawn when DrawHeader is false.
    ''' </summary>
    Private Sub paintHeader(graphics As Graphics, shadowOffset As Integer, cornerRadius As Integer)

        If Not Me.DrawHeader Then Return

        paintHeaderBackground(graphics, shadowOffset, cornerRadius)

        ' hasText, hasIcon, hasExpander and the position and rectangle fields are read only after
        ' this call, within the same paint.
        calculateHeaderItemPositions(graphics, shadowOffset)
        '
        ' Draw Text
        '
        If hasText Then
            Dim textBrush As Brush = New SolidBrush(Me.HeaderTextColor)
            Using (textBrush)
                ' when too narrow - top may get clipped !
                graphics.DrawString(Me.HeaderText, Me.HeaderFont, textBrush, _
                    CType(textPos, PointF))
            End Using
        End If

        '
        ' Draw Icon
        '
        If hasIcon Then
            ' The chosen image is copied into a temporary Bitmap, which is disposed straight after
            ' drawing.
            Using iconBitmap As New Bitmap(getIconImage())
                graphics.DrawImage(iconBitmap, iconPos)
            End Using
        End If
        '
        ' Draw Expander
        '
        If hasExpander Then
            ' getExpanderBitmap returns a fresh copy each paint, which is why it is disposed here.
            Dim expanderBitmap As Bitmap = getExpanderBitmap()
            graphics.DrawImage(expanderBitmap, expanderPos)
            expanderBitmap.Dispose()
        End If

        paintSeprator(graphics, shadowOffset)

    End Sub

    ''' <summary>
    ''' The pen is built from SeparatorColor alone, so the lines are drawn at the Pen's default
    ''' width.
    ''' </summary>
    Private Sub paintSeprator(graphics As Graphics, _
                              shadowOffset As Integer)

        Using separatorPen As New Pen(SeparatorColor)

            '
            ' for OneNote like style - small lines on left and right of text
            ' are drawn. These lines may be at top, bottom or center of the header
            ' Of course these lines will be either left/right aligned.
            '
            Select Case _separatorPosition
                Case SeparatorPositions.None
                    Return
                Case SeparatorPositions.Bottom

                    ' When collapsed, y = headerHeight is the control's bottom edge, so the line
                    ' is skipped there.
                    If _expander AndAlso _
                        Not _expanded Then Return

                    ' draw a line at the bottom of the header
                    Dim lineY As Integer = headerHeight
                    graphics.DrawLine(separatorPen, 0, lineY, _
                        Me.Width - shadowOffset, lineY)
                Case SeparatorPositions.Center

                    '
                    ' find the left starting and right ending points
                    ' then draw two lines at half of header height
                    '
                    Dim leftX As Integer = 0
                    Dim rightX As Integer = Me.Width - shadowOffset
                    ' CInt rounds half to even, so a 25 pixel header gives y = 12 and a 27 pixel
                    ' header gives y = 14.
                    Dim lineY As Integer = CInt(headerHeight / 2)

                    ' The left end snaps to the first match among left-aligned text, a left icon
                    ' and a left expander, and otherwise stays at 0. The right end below follows
                    ' the same order.
                    If _headerTextAlign = Alignments.Left AndAlso _
                        hasText Then
                        leftX = textRectangle.Right
                    ElseIf _headerIconSide = Sides.Left AndAlso _
                        hasIcon Then
                        leftX = iconRectangle.Right
                    ElseIf _expanderSide = Sides.Left AndAlso _
                        hasExpander Then
                        leftX = expanderRectangle.Right
                    End If

                    If _headerTextAlign = Alignments.Right AndAlso _
                        hasText Then
                        rightX = textRectangle.Left
                    ElseIf _headerIconSide = Sides.Right AndAlso _
                        hasIcon Then
                        rightX = iconRectangle.Left
                    ElseIf _expanderSide = Sides.Right AndAlso _
                        hasExpander Then
                        rightX = expanderRectangle.Left
                    End If

                    ' Moves both ends inward: if the text's right edge is at 60, the line starts
                    ' at 65.
                    leftX = leftX + headerMargin
                    rightX = rightX - headerMargin

                    ' Centered text is neither end, so the line is split into a segment up to 5
                    ' pixels before the text and one from 5 pixels after it.
                    If _headerTextAlign = Alignments.Center Then
                        graphics.DrawLine(separatorPen, leftX, lineY, _
                                          textRectangle.Left - headerMargin, lineY)
                        graphics.DrawLine(separatorPen, textRectangle.Right + headerMargin, lineY, rightX, lineY)
                    Else
                        graphics.DrawLine(separatorPen, leftX, lineY, _
                                          rightX, lineY)
                    End If

            End Select

        End Using

    End Sub

    ''' <summary>
    ''' A 1x1 rectangle at the pointer intersects expanderRectangle exactly when the point lies
    ''' inside it. The base call comes after the toggle, so MouseClick handlers see the new state.
    ''' </summary>
    Protected Overrides Sub OnMouseClick(e As MouseEventArgs)

        If Me.Expander AndAlso expanderRectangle.IntersectsWith(New Rectangle(e.X, e.Y, 1, 1)) Then
            ToggleExpand()
        End If

        MyBase.OnMouseClick(e)
    End Sub

    ''' <summary>
    ''' With Expander off the cursor is never changed here.
    ''' </summary>
    Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
        If Me.Expander Then
            If expanderRectangle.IntersectsWith(New Rectangle(e.X, e.Y, 1, 1)) Then
                Me.Cursor = Me.ExpanderCursor
            Else
                Me.Cursor = Cursors.Default
            End If
        End If

        MyBase.OnMouseMove(e)
    End Sub


    Event HeaderClick(sender As Object, e As MouseEventArgs)

    Private TrackHeaderClick As HeaderHitArea
    ''' <summary>
    ''' HeaderClick fires on the button press, for any point inside the hit area built in OnPaint.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        If TrackHeaderClick.IsHit(e.X, e.Y) Then
            RaiseEvent HeaderClick(Me, e)
        End If
    End Sub

    ''' <summary>
    ''' Collapsing first saves the full size through ExpandedSize, which leaves the size unchanged
    ''' because _expanded is still true. It then keeps only the header plus the shadow strip: a 25
    ''' pixel header with a 10 pixel shadow leaves 35. Expanding restores the saved size.
    ''' </summary>
    Private Sub ToggleExpand()
        If _expanded Then
            ' collapsing is true only while the collapse resize runs.
            collapsing = True
            Me.ExpandedSize = Me.Size
            Me.Size = New Size(Me.Width, Me.headerHeight + _
                       If(Me.DrawShadow, _shadowOffSet, 0))
            collapsing = False
        Else
            Me.Size = Me.ExpandedSize
        End If

        ' Flipped after the resize, so Expanded still reports the old state while the size
        ' changes. The event and the repaint then see the new state.
        _expanded = Not _expanded
        Me.OnExpandChanged()
        Me.Invalidate()
    End Sub

    Private collapsing As Boolean = False
    Private mouseOnIt As Boolean = False

    ''' <summary>
    ''' Either focus or hover makes the header hot, and losing one of them keeps it hot while the
    ''' other still holds.
    ''' </summary>
    Private Sub checkIfIsHot()
        Me.isHot = (Me.Focused OrElse mouseOnIt)
    End Sub

    ''' <summary>
    ''' Each focus and mouse override calls the base first, updates the hot state, and invalidates
    ''' so the icon swap shows at once.
    ''' </summary>
    Protected Overrides Sub OnGotFocus(e As EventArgs)
        MyBase.OnGotFocus(e)
        checkIfIsHot()
        Me.Invalidate()
    End Sub
    Protected Overrides Sub OnLostFocus(e As EventArgs)
        MyBase.OnLostFocus(e)
        checkIfIsHot()
        Me.Invalidate()
    End Sub
    Protected Overrides Sub OnMouseEnter(e As EventArgs)
        MyBase.OnMouseEnter(e)
        ' mouseOnIt is set before checkIfIsHot reads it, so entering the control makes the header
        ' hot immediately.
        mouseOnIt = True
        checkIfIsHot()
        Me.Invalidate()
    End Sub
    Protected Overrides Sub OnMouseLeave(e As EventArgs)
        MyBase.OnMouseLeave(e)
        mouseOnIt = False
        checkIfIsHot()
        Me.Invalidate()
    End Sub

#End Region 'Custom Paint Methods...

End Class
End Namespace
