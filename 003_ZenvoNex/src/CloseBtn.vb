''' <summary>
''' A close button for a form: flat and fixed at 52 by 26, pinned to its container's top-right
''' corner, showing only an image on white, turning red on hover and press, and closing a modal
''' dialog with a Cancel result when clicked.
''' </summary>
Public Class CloseBtn : Inherits Button
    Sub New()
        MyBase.New()

        Me.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Cursor = System.Windows.Forms.Cursors.Hand
        ' When the form is shown with ShowDialog, a click sets its DialogResult to Cancel, which
        ' closes it without any Click handler.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.FlatAppearance.BorderSize = 0
        Me.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(15, Byte), Integer))
        Me.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(60, Byte), Integer))
        ' The hover and press colours set above only take effect under the Flat style.
        Me.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Image = System.Drawing.Image.FromStream(New System.IO.MemoryStream(System.Convert.FromBase64String("iVBORw0KGgoAAAANSUhEUgAAABAAAAAQCAYAAAAf8/9hAAAA5UlEQVQ4T2NkoBAwUqifAcUAg/77AuwsX+JP5upOxGaw+aQrBT//ci+4UKj4ASYPNwCkmY3ly36ggAHD//8LTubpJSIbYjb50gJGBsb4/wwMF3794XGEGQI3AGQ6A+P/frgmJENgmhFyjIUn83QmgPgoXsBU+H8BWBMjYwJM83+G/wtP5erB+RiBiGEIkj/QNWO4AKYWmyHYNJNkALaAxWoAPi9gMwRvIIKcDbGFMR5b7KC4AD0akf1MVDRCE9IBoJP0sQUYUkK6CExIDhgJCeQccFJm/poASyToyRlvUiY3U1GcGwGUgoYRSqeO8wAAAABJRU5ErkJggg==")))
        Me.Name = "Button_close"
        Me.Size = New System.Drawing.Size(52, 26)
        Me.TabIndex = 10
        Me.UseVisualStyleBackColor = False
        ' Equal minimum and maximum sizes keep anchoring and layout from resizing the button away
        ' from 52 by 26.
        Me.MaximumSize = New System.Drawing.Size(52, 26)
        Me.MinimumSize = New System.Drawing.Size(52, 26)
        Me.Text = String.Empty
        Me.TabStop = False
    End Sub

End Class
