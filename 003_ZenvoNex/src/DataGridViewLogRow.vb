''' <summary>
''' Builds one grid row from a LoggingTable record: the constructor adds five cells (id, task icon,
''' description, note, date) and copies the same values into properties so callers can read them
''' without going through the cells. GetImage picks the icon for the record's task.
''' </summary>
Public Class DataGridViewLogRow
    Inherits DataGridViewRow
    Public Property _ID As Integer
    Public Property _Task As LoggingTable.LoggingEnum
    Public Property _Description As String
    Public Property _Date As String
    Public Property _Note As String
    Public Sub New(Record As LoggingTable)
        ' Cells line up with the grid's columns by position, so this order must match the column
        ' order.
        Cells.Add(New DataGridViewTextBoxCell With {.Value = Record._id})
        Cells.Add(New DataGridViewImageCell With {.Value = GetImage(Record.Task)})
        Cells.Add(New DataGridViewTextBoxCell With {.Value = Record.Description})
        Cells.Add(New DataGridViewTextBoxCell With {.Value = Record.Note})
        Cells.Add(New DataGridViewTextBoxCell With {.Value = Record.TaskDate})

        _ID = Record._id
        _Task = Record.Task
        _Description = Record.Description
        _Note = Record.Note
        ' The date cell keeps TaskDate as is, while _Date stores its CStr text.
        _Date = CStr(Record.TaskDate)

    End Sub

    Public Function GetImage(tsk As LoggingTable.LoggingEnum) As Image

        Select Case tsk

            Case LoggingTable.LoggingEnum.Create
                Return My.Resources.folder_16
            Case LoggingTable.LoggingEnum.Delete
                Return My.Resources.log_delete_16
            Case LoggingTable.LoggingEnum.Send
                Return My.Resources.log_send_16
            Case LoggingTable.LoggingEnum.FileSharingUrl
                Return My.Resources.log_share_16
            Case LoggingTable.LoggingEnum.UnShare
                Return My.Resources.log_unshare_16
            Case LoggingTable.LoggingEnum.Unknown
                Return My.Resources.log_unknown_16
            Case LoggingTable.LoggingEnum.Upload
                Return My.Resources.log_upload_16
            Case LoggingTable.LoggingEnum.Login
                Return My.Resources.log_login_16
        End Select

        ' Any task value not listed above returns Nothing, so the image cell gets no picture.
        Return Nothing

    End Function


End Class
