''' <summary>
''' A tool strip button that flips its checked state on each click and shows only an image. The
''' constructor starts it with the off image, unscaled. After the base check-state handling runs,
''' the override swaps in the on or off image.
''' </summary>
Public Class ToolStripToggleButton
    Inherits System.Windows.Forms.ToolStripButton

    Public Sub New()
        CheckOnClick = True
        Me.DisplayStyle = ToolStripItemDisplayStyle.Image
        Me.Image = My.Resources.toggleoff_20
        Me.ImageScaling = ToolStripItemImageScaling.None

    End Sub
    Protected Overrides Sub OnCheckStateChanged(ByVal e As System.EventArgs)

        MyBase.OnCheckStateChanged(e)

        Select Case Checked
            Case False
                Image = My.Resources.toggleoff_20
            Case True
                Image = My.Resources.toggleon_20
        End Select

    End Sub

End Class
