' Shows the log records stored in the "Logs" collection of Settings\Log.db in a grid. On load it
' fills the sort and filter combo boxes with enum names and adds every record unordered. The sort
' button reloads everything and passes it through SortingDatabase. Choosing a filter reloads only
' the matching records. Each load clears the grid first and runs between the progress indicator's
' Start and Stop.
Imports CyteTec
Imports LiteDB

Public Class _Logging

    Private Sub _Logging_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Icon = My.Forms.MainForm.Icon

        'Movable Form
        Dim drgObj As New DragControl()
        With drgObj
            .TargetControl = P_TITLE
            .MaximiseOnDoubleClick = False
        End With

        'Movable Form
        Dim drgObj2 As New DragControl()
        With drgObj2
            .TargetControl = L_apptitle
            .MaximiseOnDoubleClick = False
        End With

        ' Items are enum names in the order GetValues returns them, which is by underlying value,
        ' so each SelectedIndex later stands for a position in that order.
        CmB_SortBy.Items.AddRange(System.Enum.GetValues(GetType(SortBYEnum)).Cast(Of SortBYEnum).Select(Function(x) x.ToString()).ToArray)
        CmB_SortAZ.Items.AddRange(System.Enum.GetValues(GetType(SortAZEnum)).Cast(Of SortAZEnum).Select(Function(x) x.ToString()).ToArray)
        CmB_Filter.Items.AddRange(System.Enum.GetValues(GetType(LoggingTable.LoggingEnum)).Cast(Of LoggingTable.LoggingEnum).Select(Function(x) x.ToString()).ToArray)

        ProgressIndicator1.Start()

        ' Each handler opens and disposes its own connection, so the database file is held only
        ' while a load runs.
        Using Data As New LiteDatabase(Application.StartupPath & "\Settings\Log.db")
            Dim Table As ILiteCollection(Of LoggingTable) = Data.GetCollection(Of LoggingTable)("Logs")

            Dim Targets As List(Of LoggingTable) = Table.FindAll().ToList

            For Each record As LoggingTable In Targets
                DataGridView1.Rows.Add(New DataGridViewLogRow(record))
            Next

        End Using

        ProgressIndicator1.Stop()

    End Sub

    Private Sub TSB_Sort_Click(sender As Object, e As EventArgs) Handles TSB_Sort.Click

        ProgressIndicator1.Start()

        DataGridView1.Rows.Clear()

        Using Data As New LiteDatabase(Application.StartupPath & "\Settings\Log.db")
            Dim Table As ILiteCollection(Of LoggingTable) = Data.GetCollection(Of LoggingTable)("Logs")

            ' Records are put newest first by _id before SortingDatabase applies the key and
            ' direction chosen by the two combo indexes.
            Dim Targets As List(Of LoggingTable) = Table.FindAll().OrderByDescending(Function(f) f._id).ToList
            Targets = SortingDatabase(Targets, CmB_SortBy.SelectedIndex, CmB_SortAZ.SelectedIndex)

            For Each record As LoggingTable In Targets
                DataGridView1.Rows.Add(New DataGridViewLogRow(record))
            Next

        End Using

        ProgressIndicator1.Stop()

    End Sub

    Private Sub CmB_Filter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmB_Filter.SelectedIndexChanged

        'Load Log
        ProgressIndicator1.Start()

        DataGridView1.Rows.Clear()

        Using Data As New LiteDatabase(Application.StartupPath & "\Settings\Log.db")
            Dim Table As ILiteCollection(Of LoggingTable) = Data.GetCollection(Of LoggingTable)("Logs")

            Dim Targets As IEnumerable(Of LoggingTable) = Table.FindAll()

            For Each record As LoggingTable In Targets

                ' Task is compared with the combo position directly: picking the third entry
                ' (index 2) shows records whose Task is 2. This matches the displayed name only
                ' when LoggingEnum values run 0, 1, 2 in order.
                If record.Task = CmB_Filter.SelectedIndex Then
                    DataGridView1.Rows.Add(New DataGridViewLogRow(record))
                End If

            Next

        End Using

        ProgressIndicator1.Stop()

    End Sub

End Class
