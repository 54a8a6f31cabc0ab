Imports LiteDB

''' <summary>
''' Reads the history records that a created sheet leaves in Settings\HistoryDB.db.
''' </summary>
Public Module FuncCore

    ''' <summary>
    ''' Every HistoryTable in the "HistoryMetadata" collection, in the order they were stored.
    ''' </summary>
    Public Function GetAllHistoriesMetadata() As List(Of HistoryTable)
        Using db = New LiteDatabase(Application.StartupPath & "\Settings\HistoryDB.db")
            Dim col = db.GetCollection(Of HistoryTable)("HistoryMetadata")
            Return col.FindAll().ToList
        End Using
    End Function

End Module
