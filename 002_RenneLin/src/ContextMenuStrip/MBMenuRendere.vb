Imports System.Drawing.Drawing2D

Namespace ContextMenuStrip
    ''' <summary>
    ''' The renderer ColoredContextMenuStrip builds from its properties: StrokeColor outlines the
    ''' menu, SelectionColor fills the item under the mouse, and RoundedEdges (inherited) rounds the
    ''' outline. An empty colour leaves that part to the professional renderer.
    ''' </summary>
    Public Class MBMenuRendere
        Inherits ToolStripProfessionalRenderer

        Public Property StrokeColor As Color
        Public Property SelectionColor As Color

        Protected Overrides Sub OnRenderToolStripBorder(e As ToolStripRenderEventArgs)
            If StrokeColor.IsEmpty Then
                MyBase.OnRenderToolStripBorder(e)
                Return
            End If
            Dim r As New Rectangle(0, 0, e.ToolStrip.Width - 1, e.ToolStrip.Height - 1)
            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
            Using p As New Pen(StrokeColor), path As New GraphicsPath()
                If RoundedEdges Then
                    ' Corner arcs of 6 pixels.
                    path.AddArc(r.X, r.Y, 6, 6, 180, 90)
                    path.AddArc(r.Right - 6, r.Y, 6, 6, 270, 90)
                    path.AddArc(r.Right - 6, r.Bottom - 6, 6, 6, 0, 90)
                    path.AddArc(r.X, r.Bottom - 6, 6, 6, 90, 90)
                    path.CloseFigure()
                Else
                    path.AddRectangle(r)
                End If
                e.Graphics.DrawPath(p, path)
            End Using
        End Sub

        Protected Overrides Sub OnRenderMenuItemBackground(e As ToolStripItemRenderEventArgs)
            If SelectionColor.IsEmpty OrElse Not e.Item.Selected OrElse Not e.Item.Enabled Then
                MyBase.OnRenderMenuItemBackground(e)
                Return
            End If
            Using b As New SolidBrush(SelectionColor)
                e.Graphics.FillRectangle(b, New Rectangle(2, 0, e.Item.Width - 4, e.Item.Height))
            End Using
        End Sub
    End Class
End Namespace
