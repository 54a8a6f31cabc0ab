''' <summary>
''' Column whose cells hold their choice as text and are drawn as radio buttons; New makes it
''' read-only so clicks never start editing.
''' </summary>
Public Class DataGridViewRadioButtonColumn : Inherits DataGridViewTextBoxColumn

    Friend Const radioButtonSize As Integer = 14

    Public Sub New()
        Me.ReadOnly = True
    End Sub

    Friend Shared Sub Paint(ByVal g As Graphics, ByVal cellBounds As Rectangle, ByVal state As Boolean)
        cellBounds.Inflate(-1, -1)
        Dim backColor As Color = Color.FromArgb(191, 216, 252)
        Dim backBrush As Brush = New SolidBrush(backColor)
        g.FillRectangle(backBrush, cellBounds)
        ' Shrinks the height to the 14-pixel button, centred; a 24-high cell inset to 22 loses
        ' (22-14)/2 = 4 from each side.
        cellBounds.Inflate(0, CInt(-((cellBounds.Height - radioButtonSize) / 2)))
        ControlPaint.DrawRadioButton(g, cellBounds, If(state, ButtonState.Checked, ButtonState.Normal))
        backBrush.Dispose()
    End Sub

End Class
