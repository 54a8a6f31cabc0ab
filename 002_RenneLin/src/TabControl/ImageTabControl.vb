' Implements a left-aligned tab control that paints its own tab strip: a white strip with a gray
' separator line and, for each tab, a bold caption and an optional 24x24 image from ImageList. The
' selected tab also gets a filled background and a 4-pixel accent bar. The constructor turns on
' owner drawing with fixed-size tabs, and CreateHandle forces left alignment once the window
' handle exists. OnPaint draws the whole control onto an offscreen bitmap and copies it to the
' screen in one call. The four color properties feed OnPaint and call Invalidate, so any change
' repaints the control.
Namespace TabControl
Public Class ImageTabControl
    Inherits Windows.Forms.TabControl

    ''' <summary>
    ''' Backing fields for the color properties. OnPaint reads them through the properties on every
    ''' paint.
    ''' </summary>
    Private _LineColor As Drawing.Color = Color.FromArgb(51, 162, 247)
    Private _SelectedBackColor As Color = Color.FromArgb(248, 248, 249)
    Private _SelectedTextForeColor As Color = Color.FromArgb(254, 255, 255)
    Private _UnSelectedTextForeColor As Color = Color.FromArgb(159, 162, 167)

    ''' <summary>
    ''' The setter calls Invalidate so that a new color shows at once, without waiting for some
    ''' other repaint.
    ''' </summary>
    <System.ComponentModel.Category("Base"),
   System.ComponentModel.DefaultValue("Color.Gray")>
    Public Property LineColor As Drawing.Color
        Get
            Return _LineColor
        End Get
        Set(ByVal value As Drawing.Color)
            _LineColor = value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Base"),
    System.ComponentModel.DefaultValue("Color.Gray")>
    Public Property SelectedBackColor As Color
        Get
            Return _SelectedBackColor
        End Get
        Set(ByVal value As Color)
            _SelectedBackColor = value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Base"),
   System.ComponentModel.DefaultValue("Color.Gray")>
    Public Property SelectedTextForeColor As Color
        Get
            Return _SelectedTextForeColor
        End Get
        Set(ByVal value As Color)
            _SelectedTextForeColor = value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Base"),
  System.ComponentModel.DefaultValue("Color.Gray")>
    Public Property UnSelectedTextForeColor As Color
        Get
            Return _UnSelectedTextForeColor
        End Get
        Set(ByVal value As Color)
            _UnSelectedTextForeColor = value
            Invalidate()
        End Set
    End Property

    Public Sub New()

        ' With UserPaint and AllPaintingInWmPaint set, OnPaint does all the drawing and the
        ' background is not erased separately, which together with double buffering avoids
        ' flicker.
        Me.SetStyle(Windows.Forms.ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(Windows.Forms.ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(Windows.Forms.ControlStyles.ResizeRedraw, True)
        Me.SetStyle(Windows.Forms.ControlStyles.UserPaint, True)

        Me.DoubleBuffered = True
        ' Fixed size mode makes every tab the same ItemSize, so the text and icon offsets used in
        ' OnPaint line up on every tab.
        Me.SizeMode = TabSizeMode.Fixed
        Me.ItemSize = New Size(44, 43)
        Me.DrawMode = TabDrawMode.OwnerDrawFixed

        For Each Item As TabPage In Me.TabPages
            Item.BackColor = Color.FromArgb(255, 255, 255)
        Next

    End Sub

    ''' <summary>
    ''' Every TabPage added to the control gets a white background, matching the white strip that
    ''' OnPaint draws.
    ''' </summary>
    Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
        MyBase.OnControlAdded(e)

        If TypeOf e.Control Is TabPage Then

            For Each c As TabPage In Controls
                c = New TabPage
            Next
            e.Control.BackColor = Color.FromArgb(255, 255, 255)
        End If
    End Sub

    ''' <summary>
    ''' Alignment and appearance are set again after the base handle is created, which forces the
    ''' tabs into a vertical strip on the left side.
    ''' </summary>
    Protected Overrides Sub CreateHandle()
        MyBase.CreateHandle()
        Me.DoubleBuffered = True
        Me.SizeMode = TabSizeMode.Fixed
        Me.Appearance = TabAppearance.Normal
        Me.Alignment = TabAlignment.Left
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)

        ' Drawing goes to a bitmap the size of the control, and the finished image is copied to
        ' the screen in a single step at the end.
        Dim B As New Bitmap(Me.Width, Me.Height)
        Dim G As Graphics = Graphics.FromImage(B)

        With G

            .Clear(Color.FromArgb(255, 255, 255))
            .SmoothingMode = Drawing2D.SmoothingMode.HighSpeed
            .CompositingQuality = Drawing2D.CompositingQuality.HighSpeed
            .CompositingMode = Drawing2D.CompositingMode.SourceOver


            Using StripBrush As New SolidBrush(Color.FromArgb(255, 255, 255)), SeparatorPen As New Pen(Color.FromArgb(192, 192, 192))
                ' The white strip is ItemSize.Height + 4 wide and starts at x = -5. With the
                ' default ItemSize height of 43, it covers x from -5 to 41.
                .FillRectangle(StripBrush, New Rectangle(-5, 0, Me.ItemSize.Height + 4, Me.Height))
                ' The separator sits at x = ItemSize.Height - 1, which is 42 by default, just
                ' right of the strip.
                .DrawLine(SeparatorPen, Me.ItemSize.Height - 1, 0, Me.ItemSize.Height - 1, Me.Height)
            End Using

            For i As Integer = 0 To Me.TabCount - 1

                If i = Me.SelectedIndex Then

                    Dim R As Rectangle
                    Dim R2 As Rectangle

                    Dim tabLoc As New Point(Me.GetTabRect(i).Location.X - 2, Me.GetTabRect(i).Location.Y - 2)
                    ' R is the tab rectangle shifted up and left by 2, made 3 wider and 8 shorter.
                    ' For example, a tab rectangle at (0,0) with height 44 gives R at (-2,-2) with
                    ' height 36.
                    R = New Rectangle(tabLoc, New Size(Me.GetTabRect(i).Width + 3, Me.GetTabRect(i).Height - 8))

                    Using BackBrush As New SolidBrush(SelectedBackColor)
                        ' The fill adds 3 back to R's height and trims 4 from its width.
                        .FillRectangle(BackBrush, R.X, R.Y, R.Width - 4, R.Height + 3)
                    End Using

                    Dim barLoc As New Point(Me.GetTabRect(i).X - 2, Me.GetTabRect(i).Location.Y - IIf(i = 0, 1, 1))

                    ' The accent bar is 4 pixels wide, starts 2 pixels left of the tab, and is 7
                    ' shorter than the tab.
                    R2 = New Rectangle(barLoc, New Size(4, Me.GetTabRect(i).Height - 7))

                    Using LineBrush As New SolidBrush(LineColor)
                        .FillRectangle(LineBrush, R2)
                    End Using

                    Using BoldFont As New Drawing.Font(Me.Font.FontFamily, Me.Font.Size, System.Drawing.FontStyle.Bold), TextBrush As New SolidBrush(SelectedTextForeColor), SF As New StringFormat() With {.Alignment = StringAlignment.Near}
                        ' Text starts 40 pixels into R, past the icon, which spans x offsets 9 to
                        ' 33.
                        .DrawString(Me.TabPages(i).Text, BoldFont, TextBrush, New Rectangle(R.Left + 40, R.Top + 12, R.Width - 40, R.Height), SF)
                    End Using

                    If Me.ImageList IsNot Nothing Then
                        ' Only ImageIndex is checked. A value of -1 means the page has no image,
                        ' so nothing is drawn.
                        If Me.TabPages(i).ImageIndex <> -1 Then
                            .DrawImage(Me.ImageList.Images(Me.TabPages(i).ImageIndex), R.X + 9, R.Y + 6, 24, 24)
                        End If
                    End If

                Else

                    ' Unselected tabs use the same geometry as the selected tab, minus the
                    ' background fill and the bar, and their text uses UnSelectedTextForeColor.
                    Dim R As Rectangle

                    Dim tabLoc As New Point(Me.GetTabRect(i).Location.X - 2, Me.GetTabRect(i).Location.Y - 2)
                    R = New Rectangle(tabLoc, New Size(Me.GetTabRect(i).Width + 3, Me.GetTabRect(i).Height - 8))

                    Using BoldFont As New Drawing.Font(Me.Font.FontFamily, Me.Font.Size, System.Drawing.FontStyle.Bold), TextBrush As New SolidBrush(UnSelectedTextForeColor), SF As New StringFormat() With {.Alignment = StringAlignment.Near}
                        .DrawString(Me.TabPages(i).Text, BoldFont, TextBrush, New Rectangle(R.Left + 40, R.Top + 12, R.Width - 40, R.Height), SF)
                    End Using

                    If Me.ImageList IsNot Nothing Then
                        If Me.TabPages(i).ImageIndex <> -1 Then
                            .DrawImage(Me.ImageList.Images(Me.TabPages(i).ImageIndex), R.X + 9, R.Y + 6, 24, 24)
                        End If
                    End If

                End If
            Next

            ' The high-quality settings apply only to copying the finished bitmap onto the screen
            ' Graphics.
            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            e.Graphics.DrawImage(B, 0, 0)

            'dispose
            .Dispose()
            ' The bitmap and its Graphics are created on every paint, so both are disposed here to
            ' release their GDI resources.
            B.Dispose()

        End With

    End Sub

End Class
End Namespace
