''' <summary>
''' Makes each radio-button column act as a single choice. A click on an empty cell clears that
''' column in every row and stores "Selected" in the clicked cell, and painting then draws any cell
''' with non-empty formatted text as a checked radio button.
''' </summary>
Public Class CustomDataGridView : Inherits DataGridView

    Protected Overrides Sub OnCellClick(ByVal e As DataGridViewCellEventArgs)
        If e.RowIndex > -1 AndAlso e.ColumnIndex > -1 Then
            Dim cell As DataGridViewCell = Me(e.ColumnIndex, e.RowIndex)
            If TypeOf cell.OwningColumn Is DataGridViewRadioButtonColumn Then
                ' Clicking a cell that is already selected changes nothing, so one row always
                ' stays chosen.
                If cell.FormattedValue.ToString.Length = 0 Then
                    For i As Integer = 0 To RowCount - 1
                        Me(e.ColumnIndex, i).Value = String.Empty
                    Next
                    cell.Value = "Selected"
                End If
            End If
        End If
        MyBase.OnCellClick(e)
    End Sub

    Protected Overrides Sub OnCellPainting(ByVal e As DataGridViewCellPaintingEventArgs)
        If e.RowIndex > -1 AndAlso e.ColumnIndex > -1 AndAlso TypeOf Columns(e.ColumnIndex) Is DataGridViewRadioButtonColumn Then
            e.PaintBackground(e.CellBounds, True)
            DataGridViewRadioButtonColumn.Paint(e.Graphics, e.CellBounds, e.FormattedValue.ToString.Length > 0)
            ' Handled makes the grid skip its default text painting, so the stored text never
            ' shows.
            e.Handled = True
        End If
        MyBase.OnCellPainting(e)
    End Sub

End Class
