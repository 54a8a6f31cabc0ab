' A panel that double-buffers its painting, fills its background itself and outlines its edge in
' blue.
Namespace Panel
Public Class BorderPanel
    Inherits System.Windows.Forms.Panel

    Sub New()
        SetStyle(ControlStyles.DoubleBuffer, True)
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.ResizeRedraw, True)
        SetStyle(ControlStyles.UserPaint, True)
    End Sub
    
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Using br As New SolidBrush(BackColor)
            e.Graphics.FillRectangle(br, ClientRectangle)
        End Using

        ' Width and height minus one keep the one-pixel outline inside the client area.
        e.Graphics.DrawRectangle(Pens.DodgerBlue, 0, 0, ClientSize.Width - 1, ClientSize.Height - 1)
    End Sub
End Class
End Namespace
