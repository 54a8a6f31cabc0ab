' Stand-in for DeQma.ZoomingPictureBox.ScalablePictureBox, an outside control that cannot be had.
' Written from its callers (ZenvoNex.ZoomingPictureBox, PictureBox1 in MainForm and _Cache): shows
' Picture fitted to the control; the mouse wheel zooms in and out (scroll bars when larger), a
' double-click goes back to fitting. The control draws the image itself, so its own Click fires.
Public Class ScalablePictureBox
    Inherits ScrollableControl

    Private _picture As Image
    Private _zoom As Single = 0 ' 0 = fit to the control

    Public Sub New()
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        AutoScroll = True
    End Sub

    ''' <summary>The image shown; Nothing blanks the control. A new picture starts fitted.</summary>
    Public Property Picture As Image
        Get
            Return _picture
        End Get
        Set(value As Image)
            _picture = value
            Zoom = 0
        End Set
    End Property

    ''' <summary>Scale of the image: 0 fits it to the control, 1 is its own size.</summary>
    Public Property Zoom As Single
        Get
            Return _zoom
        End Get
        Set(value As Single)
            _zoom = Math.Max(0, Math.Min(value, 16))
            AutoScrollMinSize = If(_picture Is Nothing OrElse _zoom = 0, Size.Empty,
                                   New Size(CInt(_picture.Width * _zoom), CInt(_picture.Height * _zoom)))
            Invalidate()
        End Set
    End Property

    Private Function FitScale() As Single
        If _picture Is Nothing OrElse _picture.Width = 0 OrElse _picture.Height = 0 Then Return 1
        Return Math.Min(ClientSize.Width / CSng(_picture.Width), ClientSize.Height / CSng(_picture.Height))
    End Function

    Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
        If _picture Is Nothing Then Return
        Dim current = If(_zoom = 0, FitScale(), _zoom)
        Zoom = If(e.Delta > 0, current * 1.25F, current / 1.25F)
    End Sub

    Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
        Zoom = 0
        MyBase.OnMouseDoubleClick(e)
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        If _picture Is Nothing Then Return
        Dim s = If(_zoom = 0, FitScale(), _zoom)
        Dim w = CInt(_picture.Width * s), h = CInt(_picture.Height * s)
        ' Centred while smaller than the control, scrolled with the bars when larger.
        Dim x = If(w < ClientSize.Width, (ClientSize.Width - w) \ 2, AutoScrollPosition.X)
        Dim y = If(h < ClientSize.Height, (ClientSize.Height - h) \ 2, AutoScrollPosition.Y)
        e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        e.Graphics.DrawImage(_picture, New Rectangle(x, y, w, h))
    End Sub
End Class
