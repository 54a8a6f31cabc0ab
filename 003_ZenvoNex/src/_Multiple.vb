' Lets the user drop files onto a grid and then reveal any of them in Windows Explorer. Each
' dropped path becomes a row, with the full path kept in the row's Tag, which the click handler
' later reads to build an Explorer "/select" call. The pointer turns into a hand over the open
' column, and the title panel and label are wired to DragControl.
Imports System.IO

Public Class _Multiple
  Private Sub DataGridView1_CellMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseMove

    If e.ColumnIndex = Col_Open.Index Then
      Me.DataGridView1.Cursor = Cursors.Hand
    Else
      Me.DataGridView1.Cursor = Cursors.Default
    End If


  End Sub

  ''' <summary>
  ''' CellMouseMove stops firing once the pointer leaves the grid, so the cursor is reset here.
  ''' </summary>
  Private Sub DataGridView1_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellMouseLeave
    DataGridView1.Cursor = Cursors.Default
  End Sub

  Private Sub _Multiple_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    Me.Icon = MainForm.Icon
    Dim dragger As New DragControl With {.TargetControl = Me.P_TITLE, .MaximiseOnDoubleClick = False}

    Dim draggerT As New DragControl With {.TargetControl = Me.L_apptitle, .MaximiseOnDoubleClick = False}
  End Sub

#Region "datagridview1"

  Private Sub DataGridView1_DragOver(sender As Object, e As DragEventArgs) Handles DataGridView1.DragOver
    ' Without a non-None Effect the DragDrop event never fires, so only file drops are accepted.
    If e.Data.GetDataPresent(DataFormats.FileDrop) Then e.Effect = DragDropEffects.Move
  End Sub

  Private Async Sub DataGridView1_DragDrop(sender As Object, e As DragEventArgs) Handles DataGridView1.DragDrop

    Dim files() As String
    Dim countRows As Integer = -1


    files = e.Data.GetData(DataFormats.FileDrop)


    If files.Length = 0 Then Exit Sub
    For Each item In files
      DataGridView1.Rows.Add(CreateRowVideo(item))
    Next


  End Sub

  ''' <summary>
  ''' Cells are added in the order name, empty, icon, which must match the grid's column order.
  ''' </summary>
  Private Shared Function CreateRowVideo(itm As String) As DataGridViewRow

    Dim row As New DataGridViewRow
    row.Cells.Add(New DataGridViewTextBoxCell With {.Value = Path.GetFileName(itm)})
    row.Cells.Add(New DataGridViewTextBoxCell With {.Value = Nothing})
    row.Cells.Add(New DataGridViewImageCell With {.ValueType = Type.GetType("System.Byte[]"), .Value = My.Resources.Resources.folder16})

    row.Tag = itm
    Return row

  End Function

  Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick

    ' Header clicks report RowIndex -1 and have no row to read.
    If e.RowIndex = -1 Then Exit Sub
    If DataGridView1.Rows.Count <= 0 Then Exit Sub

    Dim row = DataGridView1.Rows(e.RowIndex)
    Dim DirecPath As String

    Select Case e.ColumnIndex
      Case Col_Open.Index
        Dim pathfull = row.Tag
        ' Exits if the file was moved or deleted after it was dropped.
        If pathfull Is Nothing OrElse Not IO.File.Exists(pathfull) Then Exit Sub
        ' For example, C:\a b\c.mp4 gives /select, "C:\a b\c.mp4"; the quotes keep a path
        ' containing spaces as one argument.
        DirecPath = "/select, " & ControlChars.Quote & pathfull & ControlChars.Quote
        Process.Start("explorer.exe", DirecPath)

    End Select

  End Sub

#End Region

End Class
