' Subclasses DeQma's ScalablePictureBox under another name without adding members.
Imports DeQma.ZoomingPictureBox

Public Class ZoomingPictureBox
    Inherits DeQma.ZoomingPictureBox.ScalablePictureBox
End Class
