Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading
Imports LiteDB

''' <summary>
''' History (_Cache, FuncCore, the LMDB thumb store), About's update check, Multiple's open column,
''' the links AddUrls returns and the log sorting rules.
''' </summary>
Public Class HistoryAboutTests
    Implements IClassFixture(Of ReleaseFeed)

    Private ReadOnly feed As ReleaseFeed

    ''' <summary>
    ''' xUnit builds one ReleaseFeed for the whole class and hands it to every test's constructor,
    ''' so all tests here share the same release folder and request log.
    ''' </summary>
    Public Sub New(f As ReleaseFeed)
        feed = f
    End Sub

    ''' <summary>
    ''' Returns the Settings folder beside Application.StartupPath. CreateDirectory does nothing
    ''' when the folder already exists, so tests can delete or check files there before any form
    ''' touches it.
    ''' </summary>
    Private Shared Function Settings() As String
        Dim d = Path.Combine(Application.StartupPath, "Settings")
        Directory.CreateDirectory(d)
        Return d
    End Function

    <Fact>
    Public Sub History_ListsAllAndSearchFindsByPartOfName()
        ' The file is deleted first so records from an earlier run cannot change the count of
        ' three asserted below.
        Dim dbFile = Path.Combine(Settings(), "HistoryDB.db")
        File.Delete(dbFile)
        ' The Using block disposes the database before _Cache is created, so this test no longer
        ' holds the file open when the form reads it.
        Using db As New LiteDatabase(dbFile)
            Dim col = db.GetCollection(Of HistoryTable)("HistoryMetadata")
            For Each n In {"holiday_beach.mp4", "cat video.mkv", "beach walk.avi"}
                ' Size 1536 is expected to show as "1.5 KB" (1536 / 1024 = 1.5), and the 640 by
                ' 480 dimensions as "640x480".
                col.Insert(New HistoryTable With {.name = n, .thumbName = n & ".jpg", .insertDate = Date.Now, .size = 1536,
                           .dimensions = New HistoryTable.ThumbDimensions With {.width = 640, .height = 480}})
            Next
        End Using
        Try
            Using frm As New _Cache
                Assert.Equal(3, FuncCore.GetAllHistoriesMetadata().Count)
                ' "beach" matches two names as a part of each name. The expected order puts "beach
                ' walk.avi" first, which is not insertion order, so this pins the order
                ' SearchThumbsTitle returns.
                Assert.Equal({"beach walk.avi", "holiday_beach.mp4"}, frm.SearchThumbsTitle("beach").Select(Function(h) h.name))
                Assert.Empty(frm.SearchThumbsTitle("nothing like it"))

                ' T_Search is a private control, so Member fetches it by reflection. The handlers
                ' below are then invoked directly, with t as the sender.
                Dim t = Member(frm, "T_Search")
                t.Text = "cat"
                Raise(frm, "T_Search_TextboxKeyDown", t, New KeyEventArgs(Keys.Enter))
                Dim lv As ListView = Member(frm, "ListView1")
                Assert.Equal(1, lv.Items.Count)
                ' The first three subitems are name, formatted size and dimensions, and they come
                ' from the single "cat" match.
                Assert.Equal({"cat video.mkv", "1.5 KB", "640x480"}, lv.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Take(3).Select(Function(s) s.Text))
                ' Keys other than Enter do not search; the button searches.
                t.Text = "beach"
                Raise(frm, "T_Search_TextboxKeyDown", t, New KeyEventArgs(Keys.A))
                ' The text changed to "beach", but the list still holds one item, which shows that
                ' a non-Enter key left the last search in place.
                Assert.Equal(1, lv.Items.Count)
                Raise(frm, "T_Search_BTNButtonClicked", t, EventArgs.Empty)
                ' The button handler uses the current text, so both "beach" records now appear.
                Assert.Equal(2, lv.Items.Count)
            End Using
        Finally
            ' Deletion sits in Finally so a failed assertion still leaves no history file for the
            ' next run.
            File.Delete(dbFile)
        End Try
    End Sub

    <Fact>
    Public Sub Thumb_RoundTripsThroughLmdbStore()
        ' The "N" format is 32 hex digits without hyphens. A fresh name per run keeps this test
        ' clear of thumbs left in the store, which it never empties.
        Dim name = "thumb-" & Guid.NewGuid.ToString("N") & ".jpg"
        Dim bytes As Byte()
        ' The odd 37 by 21 size makes the size check below prove that the decoded image is the one
        ' stored.
        Using bmp As New Bitmap(37, 21), ms As New MemoryStream
            bmp.Save(ms, Imaging.ImageFormat.Png)
            bytes = ms.ToArray
        End Using
        _Cache.InsertThumbToDB(bytes, name)
        ' The store is a real folder the native lmdb wrote, not a file with backslashes in its name.
        Assert.True(File.Exists(Path.Combine(Settings(), "Thumbs", "data.mdb")))
        Assert.True(_Cache.IsSmallThumbExistInDB(name))
        Dim img = _Cache.GetThumbFromDB(name)
        Assert.Equal(New Size(37, 21), img.Size)
        ' The "missing-" name was never inserted, so the existence check must return False and the
        ' getter must return Nothing.
        Assert.False(_Cache.IsSmallThumbExistInDB("missing-" & name))
        Assert.Null(_Cache.GetThumbFromDB("missing-" & name))
    End Sub

    <Fact>
    Public Sub About_NewerReleaseShowsLinkThatDownloadsTheAsset()
        ' Release tags often carry a leading "v".
        feed.SetReleases("0.5.0", "v99.0.0")
        ' The target is deleted first so the File.Exists wait below cannot pass on a download from
        ' an earlier run.
        Dim target = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Updates", feed.AssetName)
        File.Delete(target)
        Dim ctx = SynchronizationContext.Current
        ' With a WindowsFormsSynchronizationContext, continuations posted by the form return to
        ' this thread, where PumpUntil runs them through DoEvents. The previous context is
        ' restored in Finally.
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext)
        Try
            Using frm As New _About
                ' Show creates the handle and raises Load. The update check is seen here only
                ' through the link turning visible.
                frm.Show()
                Dim link As LinkLabel = Member(frm, "L_GetLatestVersion")
                PumpUntil(Function() link.Visible)
                Assert.True(link.Visible)
                ' OnClick is a protected Control method, so it is invoked by reflection and raises
                ' the link's Click.
                Raise(link, "OnClick", EventArgs.Empty)
                Dim bar = Member(frm, "GoogleMDProgressBar1")
                PumpUntil(Function() bar.Value = 100)
                Assert.Equal(100, CInt(bar.Value))
                ' The bar can reach 100 before the file is complete, so this waits up to 5 s for
                ' the file length to equal the 300,000 asset bytes.
                PumpUntil(Function() File.Exists(target) AndAlso New FileInfo(target).Length = feed.AssetBytes.Length, 5)
                Assert.Equal(feed.AssetBytes, File.ReadAllBytes(target))
            End Using
        Finally
            SynchronizationContext.SetSynchronizationContext(ctx)
            File.Delete(target)
        End Try
    End Sub

    <Fact>
    Public Sub About_NoLinkWhenLatestReleaseIsOlder()
        feed.SetReleases("0.5.0")
        Dim ctx = SynchronizationContext.Current
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext)
        Try
            Using frm As New _About
                frm.Show()
                ' Requests counts "GET /repos/" lines in the server log. The test waits up to 15 s
                ' for at least two of them.
                PumpUntil(Function() feed.Requests >= 2, 15)
                ' The condition is never true, so this pumps messages for a full second, giving
                ' the form time to handle the responses before the link is checked.
                PumpUntil(Function() False, 1)
                Assert.False(CType(Member(frm, "L_GetLatestVersion"), LinkLabel).Visible)
            End Using
        Finally
            SynchronizationContext.SetSynchronizationContext(ctx)
        End Try
    End Sub

    <Fact>
    Public Sub Multiple_OpenColumnShowsDroppedFileInItsFolder()
        ' The space in "multi " checks that the logged command keeps the whole path.
        Dim video = Path.Combine(Path.GetTempPath, "multi " & Guid.NewGuid.ToString("N") & ".mp4")
        File.WriteAllText(video, "x")
        Dim log = Path.GetTempFileName
        Dim oldPath = Environment.GetEnvironmentVariable("PATH")
        ' The separator ":" prepends the repo's stubs/bin folder to the search path, so programs
        ' there are found before others. The assertion below reads the launched command from the
        ' file named by STANDIN_OPEN_LOG.
        Environment.SetEnvironmentVariable("PATH", Path.Combine(ReleaseFeed.RepoRoot, "stubs", "bin") & ":" & oldPath)
        Environment.SetEnvironmentVariable("STANDIN_OPEN_LOG", log)
        Try
            Using frm As New _Multiple
                Dim grid As DataGridView = Member(frm, "DataGridView1")
                ' Only the first path exists on disk, yet three rows are expected, so the drop
                ' does not filter on existence.
                Dim data As New DataObject(DataFormats.FileDrop, {video, video & ".2", video & ".3"})
                ' The arguments are key state 0, point (0, 0), allowed effect Move and effect
                ' Move.
                Raise(frm, "DataGridView1_DragDrop", grid, New DragEventArgs(data, 0, 0, 0, DragDropEffects.Move, DragDropEffects.Move))
                Assert.Equal(3, grid.Rows.Count)
                Assert.Equal(Path.GetFileName(video), grid.Rows(0).Cells(0).Value)
                Dim openCol As DataGridViewColumn = Member(frm, "Col_Open")
                Raise(frm, "DataGridView1_CellClick", grid, New DataGridViewCellEventArgs(openCol.Index, 0))
                ' The launch runs apart from this thread, so the test polls the log for up to 10
                ' s.
                PumpUntil(Function() File.ReadAllText(log).Contains(video), 10)
                Assert.Contains("explorer.exe /select, " & video, File.ReadAllText(log))
            End Using
        Finally
            ' Environment variables are process-wide, so both are restored for the tests that run
            ' after this one.
            Environment.SetEnvironmentVariable("PATH", oldPath)
            Environment.SetEnvironmentVariable("STANDIN_OPEN_LOG", Nothing)
            File.Delete(video)
            File.Delete(log)
        End Try
    End Sub

    <Fact>
    Public Sub AddUrls_TwoLinksWithTheSameFileNameAreBothReturned()
        Using frm As New _AddUrls
            Member(frm, "T_UrlsLines").Text = "https://a.example/one/clip.mp4" & vbCrLf & "https://b.example/two/clip.mp4"
            ' Both URLs end in "clip.mp4", and both must come back in input order, so a shared
            ' file name does not collapse entries.
            Assert.Equal({"https://a.example/one/clip.mp4", "https://b.example/two/clip.mp4"}, frm.GetLines.Values)
        End Using
    End Sub

    <Fact>
    Public Sub SortingDatabase_SortsByChosenFieldAndDirection()
        ' Descriptions, dates and tasks each sort the three ids in a different order, so each
        ' assertion shows which field was used.
        Dim rows = {New LoggingTable With {._id = 1, .Description = "b", .TaskDate = #2020-01-03#, .Task = LoggingTable.LoggingEnum.Send},
                    New LoggingTable With {._id = 2, .Description = "c", .TaskDate = #2020-01-01#, .Task = LoggingTable.LoggingEnum.Delete},
                    New LoggingTable With {._id = 3, .Description = "a", .TaskDate = #2020-01-02#, .Task = LoggingTable.LoggingEnum.Login}}.ToList
        Dim ids = Function(l As List(Of LoggingTable)) l.Select(Function(x) x._id).ToArray
        ' A sort field of -1 returns the rows in their original order 1, 2, 3, even with
        ' Descending.
        Assert.Equal({1, 2, 3}, ids(SortingDatabase(rows, -1, SortAZEnum.Descending)))
        ' A direction of -1 sorts ascending: a, b, c gives ids 3, 1, 2.
        Assert.Equal({3, 1, 2}, ids(SortingDatabase(rows, SortBYEnum.Description, -1)))
        ' Descending gives c, b, a, so the ids are 2, 1, 3.
        Assert.Equal({2, 1, 3}, ids(SortingDatabase(rows, SortBYEnum.Description, SortAZEnum.Descending)))
        ' The dates 01-01, 01-02 and 01-03 belong to ids 2, 3 and 1.
        Assert.Equal({2, 3, 1}, ids(SortingDatabase(rows, SortBYEnum.TaskDate, SortAZEnum.Ascending)))
        ' Descending by Task gives 3, 1, 2, so Login comes first, then Send, then Delete.
        Assert.Equal({3, 1, 2}, ids(SortingDatabase(rows, SortBYEnum.Task, SortAZEnum.Descending)))
        ' Every log task has its own icon in the log grid.
        For Each t As LoggingTable.LoggingEnum In [Enum].GetValues(GetType(LoggingTable.LoggingEnum))
            ' GetImage must return an image for every value of LoggingEnum, so a new enum value
            ' without an icon fails here.
            Assert.NotNull(New DataGridViewLogRow(New LoggingTable With {.Task = t}).GetImage(t))
        Next
    End Sub
End Class

''' <summary>
''' The web stand-in (stubs/web/standin.py) serving the release feed from a temporary folder; the
''' updater's default HTTP handler reaches it through https_proxy. Its CA (default data folder) is
''' trusted with stubs/web/trust-ca.sh.
''' </summary>
Public NotInheritable Class ReleaseFeed
    Implements IDisposable

    ''' <summary>
    ''' Each release folder holds a file of this name, and the About test expects a file of the same
    ''' name under Updates.
    ''' </summary>
    Public ReadOnly AssetName As String = "FENLAVIA-Video-Thumbnailer.zip"
    ''' <summary>
    ''' The 300,000 bytes are computed from their index, so the downloaded file can be compared byte
    ''' for byte with this array.
    ''' </summary>
    Public ReadOnly AssetBytes As Byte() = Enumerable.Range(0, 300000).Select(Function(i) CByte(i * 7 Mod 251)).ToArray
    ''' <summary>
    ''' A Guid-named temp folder keeps separate fixture instances from sharing releases.
    ''' </summary>
    Private ReadOnly releases As String = Path.Combine(Path.GetTempPath, "releases-" & Guid.NewGuid.ToString("N"))
    ''' <summary>
    ''' As a field initializer, this runs before Sub New, so web.Port is ready when the proxy
    ''' variables are set.
    ''' </summary>
    Private ReadOnly web As New StandIn(releases)

    Public Shared ReadOnly Property RepoRoot As String = StandIn.RepoRoot

    ''' <summary>Feed requests seen so far.</summary>
    Public ReadOnly Property Requests As Integer
        Get
            ' The read takes the same lock that SetReleases uses to clear the log, so the count
            ' always starts from the current test's layout.
            SyncLock web.Log
                Return Text.RegularExpressions.Regex.Matches(web.Log.ToString, "GET /repos/").Count
            End SyncLock
        End Get
    End Property

    Sub New()
        ' Both proxy variables point at the local server for the whole process until Dispose
        ' clears them.
        Environment.SetEnvironmentVariable("https_proxy", $"http://127.0.0.1:{web.Port}")
        Environment.SetEnvironmentVariable("http_proxy", $"http://127.0.0.1:{web.Port}")
    End Sub

    ''' <summary>Lays out sampledev/FENLAVIA-Video-Thumbnailer/&lt;tag&gt;/asset for the given tags only.</summary>
    Public Sub SetReleases(ParamArray tags() As String)
        Dim repo = Path.Combine(releases, "sampledev", "FENLAVIA-Video-Thumbnailer")
        ' The repo folder is removed recursively, so tags from an earlier test do not survive. For
        ' example, SetReleases("0.5.0") after ("0.5.0", "v99.0.0") leaves only 0.5.0.
        If Directory.Exists(repo) Then Directory.Delete(repo, True)
        For Each t In tags
            Directory.CreateDirectory(Path.Combine(repo, t))
            File.WriteAllBytes(Path.Combine(repo, t, AssetName), AssetBytes)
        Next
        SyncLock web.Log
            ' Clearing the log here resets Requests to zero for each test.
            web.Log.Clear()
        End SyncLock
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The proxy variables are cleared before the server is disposed, so later code is not
        ' routed to a closed port.
        Environment.SetEnvironmentVariable("https_proxy", Nothing)
        Environment.SetEnvironmentVariable("http_proxy", Nothing)
        web.Dispose()
        Directory.Delete(releases, True)
    End Sub
End Class
