''' <summary>
''' The fields the log window can sort by, in the order its Sort By box lists them.
''' </summary>
Public Enum SortBYEnum
    ID
    Task
    Description
    Note
    TaskDate
End Enum

''' <summary>
''' The direction the log window sorts in, in the order its A-Z box lists them.
''' </summary>
Public Enum SortAZEnum
    Ascending
    Descending
End Enum

Public Module SortingLog

    ''' <summary>
    ''' Sorts the log rows by the field at sortByIndex (SortBYEnum) in the direction at sortAZIndex
    ''' (SortAZEnum). A sortByIndex of -1 (nothing picked) keeps the list's order; a sortAZIndex of
    ''' -1 sorts ascending.
    ''' </summary>
    Public Function SortingDatabase(list As List(Of LoggingTable), sortByIndex As Integer, sortAZIndex As Integer) As List(Of LoggingTable)
        If sortByIndex < 0 Then Return list
        Dim key As Func(Of LoggingTable, Object)
        Select Case CType(sortByIndex, SortBYEnum)
            Case SortBYEnum.Task : key = Function(x) x.Task
            Case SortBYEnum.Description : key = Function(x) If(x.Description, "")
            Case SortBYEnum.Note : key = Function(x) If(x.Note, "")
            Case SortBYEnum.TaskDate : key = Function(x) x.TaskDate
            Case Else : key = Function(x) x._id
        End Select
        If sortAZIndex = SortAZEnum.Descending Then
            Return list.OrderByDescending(key).ToList
        End If
        Return list.OrderBy(key).ToList
    End Function

End Module
