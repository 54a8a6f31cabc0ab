' Lists stored history entries and, for the selected one, shows its generation settings in a
' property grid and its thumbnail image. Shared functions store, read and test thumbnail bytes in
' an LMDB environment under Settings\Thumbs, keyed by the UTF-8 bytes of the thumbnail name in the
' "mThumb" database. Each of these calls opens and disposes its own environment and transaction,
' so no handle is kept between calls. History rows come from FuncCore or from a LiteDB name
' search; SetListView tags each row with its record, which the selection handler reads to fetch
' the thumbnail by thumbName.
Imports RenneLin.PropertyGridEx.Utils
Imports ISisFunctions
Imports LiteDB
Imports LightningDB
Imports System.IO

Public Class _Cache

    Private Sub _Cache_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = MainForm.Icon
        Dim Drag1 As New DragControl With {.TargetControl = P_TITLE, .MaximiseOnDoubleClick = False}
        Dim Drag2 As New DragControl With {.TargetControl = L_apptitle, .MaximiseOnDoubleClick = False}
    End Sub

    'save thumb to Db
    Public Shared Function InsertThumbToDB(PosterByteArray As Byte(), PosterName As String) As Boolean
        Try
            Dim dbName = Path.Combine(Application.StartupPath, "Settings", "Thumbs")
            ' MapSize of 1 GiB caps how large the thumbnail store can grow, and one named database
            ' is enough for "mThumb".
            Dim config = New EnvironmentConfiguration() With {.MapSize = 1073741824L, .MaxDatabases = 1}
            Using env = New LightningEnvironment(dbName, config)
                ' NoSync skips flushing to disk on each commit, so the most recent writes can be
                ' lost if the process or machine stops abruptly.
                If Not env.IsOpened Then env.Open(EnvironmentOpenFlags.NoSync, UnixAccessMode.Default)

                Using tx = env.BeginTransaction()
                    ' Create makes "mThumb" on the first insert, and Put replaces any thumbnail
                    ' already stored under the same name. True is returned only after Commit; when
                    ' a LightningException is caught, the function falls through and returns
                    ' False.
                    Using db = tx.OpenDatabase("mThumb", New DatabaseConfiguration With {.Flags = DatabaseOpenFlags.Create})
                        tx.Put(db, System.Text.Encoding.UTF8.GetBytes(PosterName), PosterByteArray)
                        tx.Commit()
                        Return True
                    End Using
                End Using
            End Using
        Catch ex As LightningException
            MsgBox(ex.Message)
        End Try
    End Function

    'read thumb from Db
    Public Shared Function GetThumbFromDB(ThumbName As String) As Image
        If Not Directory.Exists(Application.StartupPath & "\Settings\Thumbs") Then Return Nothing
        Try
            Dim dbName = Path.Combine(Application.StartupPath, "Settings", "Thumbs")
            Dim config = New EnvironmentConfiguration() With {.MapSize = 1073741824L, .MaxDatabases = 1}
            Using env = New LightningEnvironment(dbName, config)
                If Not env.IsOpened Then env.Open(EnvironmentOpenFlags.NoSync, UnixAccessMode.Default)

                Using tx = env.BeginTransaction(TransactionBeginFlags.ReadOnly)
                    ' Without Create, a store in which "mThumb" was never written fails here, and
                    ' the catch shows the message and returns Nothing.
                    Using db = tx.OpenDatabase("mThumb", New DatabaseConfiguration With {.Flags = DatabaseOpenFlags.None})
                        Dim got = tx.Get(db, System.Text.Encoding.UTF8.GetBytes(ThumbName))
                        ' The value points into the memory map and is only valid inside the
                        ' transaction, so it is copied to a managed array before the transaction
                        ' is disposed.
                        Dim buffer() As Byte = If(got.resultCode = MDBResultCode.Success, got.value.CopyToNewArray(), Nothing)
                        ' The MemoryStream is left open because a GDI+ image may read from its
                        ' stream for as long as the image lives.
                        Return If(buffer Is Nothing, Nothing, Image.FromStream(New MemoryStream(buffer)))
                    End Using
                End Using
            End Using
        Catch ex As LightningException
            MsgBox(ex.Message)
        End Try
    End Function

    Public Shared Function IsSmallThumbExistInDB(ThumbName As String) As Boolean
        If Not Directory.Exists(Application.StartupPath & "\Settings\Thumbs") Then Return False
        Try
            Dim dbName = Path.Combine(Application.StartupPath, "Settings", "Thumbs")
            Dim config = New EnvironmentConfiguration() With {.MapSize = 1073741824L, .MaxDatabases = 4}
            Using env = New LightningEnvironment(dbName, config)
                ' This check opens the environment read-only, so it never writes to the store.
                env.Open(EnvironmentOpenFlags.ReadOnly, UnixAccessMode.Default)
                Using tx = env.BeginTransaction(TransactionBeginFlags.ReadOnly)
                    Using db = tx.OpenDatabase("mThumb", New DatabaseConfiguration With {.Flags = DatabaseOpenFlags.None})
                        Return tx.ContainsKey(db, System.Text.Encoding.UTF8.GetBytes(ThumbName))
                    End Using
                End Using
            End Using
        Catch ex As LightningException
            MsgBox(ex.Message)
        End Try
    End Function

    Private Sub B_HistoryList_Click(sender As Object, e As EventArgs) Handles B_HistoryList.Click
        ListView1.Items.Clear()
        ' SetListView only appends, so the list is cleared first.
        SetListView(FuncCore.GetAllHistoriesMetadata())
    End Sub

    ''' <summary>
    ''' Each row shows the name, the formatted size, the dimensions as width x height (512 and 768
    ''' give "512x768") and the insert date.
    ''' </summary>
    Public Function SetListView(his As List(Of HistoryTable))
        Dim item As ListViewItem
        For Each hh As HistoryTable In his
            item = New ListViewItem(hh.name)
            item.SubItems.Add(Bytes_To_KbMbGb.SetBytes(hh.size))
            item.SubItems.Add($"{hh.dimensions.width}x{hh.dimensions.height}")
            item.SubItems.Add(hh.insertDate)
            item.Tag = hh
            ListView1.Items.Add(item)
        Next
    End Function

    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged
        ' SelectedIndexChanged also fires while the selection is being cleared, and that case is
        ' ignored.
        If ListView1.SelectedIndices.Count <= 0 Then
        Else
            Dim intselectedindex As Integer = ListView1.SelectedIndices(0)
            If intselectedindex >= 0 Then
                Dim item As ListViewItem = ListView1.Items(intselectedindex)
                Dim histb As HistoryTable = DirectCast(item.Tag, HistoryTable)
                PropertyGridEx1.SelectedObject = histb.generateBy
                ' A missing thumbnail yields Nothing, which clears the picture.
                PictureBox1.Picture = GetThumbFromDB(histb.thumbName)
            End If
        End If

    End Sub

    Private Sub T_Search_BTNButtonClicked(sender As Object, e As EventArgs) Handles T_Search.BTNButtonClicked
        ListView1.Items.Clear()
        SetListView(SearchThumbsTitle(T_Search.Text))
    End Sub

    Private Sub T_Search_TextboxKeyDown(sender As Object, e As KeyEventArgs) Handles T_Search.TextBoxKeyDown
        ' An empty box is ignored on Enter, whereas the button searches anyway, and an empty title
        ' returns every entry.
        If String.IsNullOrEmpty(T_Search.Text) Then
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            ListView1.Items.Clear()
            SetListView(SearchThumbsTitle(T_Search.Text))
        End If
    End Sub

    Public Function SearchThumbsTitle(title As String) As List(Of HistoryTable)
        Using db = New LiteDatabase(Application.StartupPath & "\Settings\HistoryDB.db")

            Dim col = db.GetCollection(Of HistoryTable)("HistoryMetadata")

            ' This matches names that contain the text anywhere. Results are sorted by name after
            ' the query runs.
            ' LiteDB 5 refuses an empty Contains value, which 4.x matched against every name.
            Return If(String.IsNullOrEmpty(title), col.FindAll(), col.Find(Query.Contains("name", title))).OrderBy(Function(n) n.name).ToList

        End Using
    End Function

End Class
