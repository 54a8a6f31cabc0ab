Imports System.Reflection
Imports System.Threading
Imports LiteDB
Imports ZenvoNex.VideoThumbnailer

''' <summary>
''' MainForm's jobs: settings seeded and saved, a sheet made by the thumbnailer tool, presets, the
''' options window with its proxy, and an upload from a server button.
''' </summary>
<Collection(StandIn.Collection)>
Public Class MainTests
    ''' <summary>The Settings folder beside the running exe, emptied of the given file.</summary>
    Private Shared Function Fresh(file As String) As String
        ' CreateDirectory returns the DirectoryInfo even when the folder exists. The named file is
        ' deleted, and its full path is returned.
        Dim d = Directory.CreateDirectory(Path.Combine(Application.StartupPath, "Settings")).FullName
        IO.File.Delete(Path.Combine(d, file))
        Return Path.Combine(d, file)
    End Function

    Private Shared Function NewForm() As MainForm
        ' The context is set on the calling thread before the form is built, so the form's
        ' continuations run when PumpUntil pumps messages. It is never restored here.
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext)
        Dim f As New MainForm
        f.initialisecolor()
        Return f
    End Function

    <Fact>
    Public Sub Settings_SeededOnFirstStartAndSavedOnClose()
        ' With no settings file, the first CreateDB has to seed the defaults.
        Fresh("ZenvoNexDB.db")
        Using f = NewForm()
            f.CreateDB()
            ' The second call runs on an existing file, and the loaded settings below must still
            ' match the seeded ones.
            f.CreateDB()
            f.LoadSaveDB(DBEnum.Load)
            ' The loaded server keys must equal the form's own dictionary keys, in the same order.
            Assert.Equal(f.ImageServerDic().Keys, ReadOnlySettings.opt.ImageServers.Keys)
            Dim strip As ToolStrip = Member(f, "ToolStrip1_ImgServ")
            ' Twenty-three buttons are seeded, and every one must carry an image.
            Assert.Equal(23, strip.Items.Count)
            Assert.All(strip.Items.Cast(Of ToolStripItem), Sub(b) Assert.NotNull(b.Image))
            Assert.Equal(3, ReadOnlySettings.thumb.Columns)

            ' Four settings are changed in memory and then written by the Save call.
            ReadOnlySettings.thumb.Columns = 7
            ReadOnlySettings.thumb.BackgroundColor = Color.FromArgb(128, 10, 20, 30)
            ReadOnlySettings.opt.ImageServers("Gyazo") = False
            ReadOnlySettings.opt.ActiveHistory = True
            f.LoadSaveDB(DBEnum.Save)
        End Using
        ' Clearing thumb makes the second Load read the columns from the file, not keep the object
        ' in memory.
        ReadOnlySettings.thumb = Nothing
        Using f = NewForm()
            f.LoadSaveDB(DBEnum.Load)
            Assert.Equal(7, ReadOnlySettings.thumb.Columns)
            ' ToArgb is compared because Color equality also checks whether a colour is named,
            ' which a loaded colour may differ in.
            Assert.Equal(Color.FromArgb(128, 10, 20, 30).ToArgb, ReadOnlySettings.thumb.BackgroundColor.ToArgb)
            Assert.True(ReadOnlySettings.opt.ActiveHistory)
            Dim strip As ToolStrip = Member(f, "ToolStrip1_ImgServ")
            ' 22 is the 23 seeded servers minus the disabled Gyazo, so the strip shows enabled
            ' servers only.
            Assert.Equal(22, strip.Items.Count)
            Assert.DoesNotContain("Gyazo", strip.Items.Cast(Of ToolStripItem).Select(Function(b) b.Text))
        End Using
    End Sub

    <Fact>
    Public Sub Create_RunsTheToolAndShowsASheetOfTheGridsLayout()
        Dim libDir = Path.Combine(Application.StartupPath, "VideoThumbnailerLib")
        ' The tool is taken from beside the test assembly and copied over any older copy in
        ' libDir.
        Dim tool = Path.Combine(Path.GetDirectoryName(GetType(MainTests).Assembly.Location), "VideoThumbnailerLib", "mtn")
        ' Under the test runner the exe's folder is the runner's: the tool goes there as the build puts it beside ZenvoNex.exe.
        Directory.CreateDirectory(libDir)
        IO.File.Copy(tool, Path.Combine(libDir, "mtn"), True)
        Dim dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath, "zn-" & Guid.NewGuid.ToString("N"))).FullName
        Dim video = Path.Combine(dir, "clip one.mp4")
        ' ffmpeg writes a 6-second, 160x120, 10 fps test pattern. The path is quoted because it
        ' contains a space, and the test waits for the exit.
        Process.Start(New ProcessStartInfo("ffmpeg", $"-v error -f lavfi -i testsrc=duration=6:size=160x120:rate=10 ""{video}""") With {.UseShellExecute = False}).WaitForExit()
        Dim outDir = Directory.CreateDirectory(Path.Combine(dir, "out")).FullName
        ' The history file is emptied so Single() below finds only this run's record.
        Fresh("HistoryDB.db")
        ReadOnlySettings.opt = New OptionsTable With {.ActiveHistory = True}
        ' The grid is 2 columns by 3 rows, 400 px wide, with a 4 px margin and PNG output, which
        ' the size checks below depend on.
        ReadOnlySettings.thumb = New ArgumentSettingsCls With {.Columns = 2, .Rows = 3, .OutputWidth = 400, .MarginSpace = 4, .OutputImageExtension = OutputImageExtensionsEnum.png}
        Try
            Using f = NewForm()
                Member(f, "T_input").Text = video
                Member(f, "T_output").Text = outDir
                Member(f, "CB_UseOutput").Checked = True
                ' StartGenerating returns a task. PumpUntil keeps the UI thread pumping while it
                ' runs, then Result is read.
                Dim t = f.StartGenerating()
                PumpUntil(Function() t.IsCompleted)
                Dim sheet = Path.Combine(outDir, "clip one_s.png")
                ' The sheet name is the video's base name plus "_s" and the chosen extension:
                ' "clip one" becomes "clip one_s.png".
                Assert.Equal(New KeyValuePair(Of Boolean, String)(True, sheet), t.Result)
                Assert.Equal(sheet, Member(f, "PictureBox1").Tag)
                Using img = Image.FromFile(sheet)
                    ' Two shots of (400 - 3 gaps) / 2 = 194 px side by side, three rows of 194 x 3/4.
                    Assert.Equal(400, img.Width)
                    ' The lower bound is 3 * 145 + 16 = 451 and the upper bound is 3 * 146 + 16 +
                    ' 120 = 574, allowing 120 px beyond the shot rows and gaps.
                    Assert.InRange(img.Height, 3 * 145 + 4 * 4, 3 * 146 + 4 * 4 + 120)
                End Using
                ' History on: the record names the video and points at the stored thumb.
                Dim h = FuncCore.GetAllHistoriesMetadata().Single()
                Assert.Equal("clip one.mp4", h.name)
                ' generateBy keeps the settings used for the sheet, here 2 columns.
                Assert.Equal(2, h.generateBy.Columns)
                Assert.NotNull(_Cache.GetThumbFromDB(h.thumbName))

                ' Without an input the tool's own complaint comes back and the preview stays.
                Member(f, "T_input").Text = ""
                t = f.StartGenerating()
                PumpUntil(Function() t.IsCompleted)
                Assert.False(t.Result.Key)
                ' The tool's own error text comes back as the result value with Key False.
                Assert.Contains("No such file", t.Result.Value)
                ' The failed run leaves PictureBox1.Tag on the sheet from the successful run.
                Assert.Equal(sheet, Member(f, "PictureBox1").Tag)

                ' Output folder unticked: the sheet goes beside the video.
                Member(f, "T_input").Text = video
                Member(f, "CB_UseOutput").Checked = False
                t = f.StartGenerating()
                PumpUntil(Function() t.IsCompleted)
                ' With CB_UseOutput unchecked, the sheet goes into the video's folder under the
                ' same name.
                Assert.Equal(Path.Combine(dir, "clip one_s.png"), t.Result.Value)
                Assert.True(IO.File.Exists(t.Result.Value))
            End Using
        Finally
            ' ReadOnlySettings is shared by all tests, so the options are reset even when an
            ' assertion fails.
            ReadOnlySettings.opt = New OptionsTable
            Directory.Delete(dir, True)
        End Try
    End Sub

    <Fact>
    Public Sub FormatArguments_DefaultsGiveTheToolsFlags_TimeFieldsOnlyWithEffects()
        Dim a As New ArgumentSettingsCls With {.BlankScreenDetection = BlankScreenDetectionEnum.Medium, .InfoTextLocation = TextLocationEnum.LowerLeft}
        ' Only blank detection and text location differ from the defaults. Medium shows up as " -b
        ' 0.50 ".
        Dim s = FormatArguments(a)
        Assert.Contains(" -b 0.50 ", s)
        Assert.Contains(" -F ""FFFF00:12"" -B 0 -E 0 -h 0 -w 1024 -c 3 -r 20 -g 0 -j 80 -s 120 -L 1:2 -k 000000 ", s)
        ' With no OutputDir, no -O flag is written.
        Assert.DoesNotContain("-O", s)
        ' With no input path, the output pattern is just the quoted "_s.jpg".
        Assert.EndsWith(" -o ""_s.jpg""", s)
        a.TimmingApplyEffects = True
        a.TimmingFontFilePath = "/tmp/my fonts/Time Font.ttf"
        a.OutputDir = "/tmp/o d"
        a.LogoText = "My holiday clip"
        a.InputVideoPath = "/tmp/clip one.mp4"
        ' A named colour, as the grid's colour editor gives for 255, 0, 0.
        a.BackgroundColor = Color.Red
        ' The words each option gets, as a started process reads the command line.
        Dim p = Process.Start(New ProcessStartInfo("python3", "-c ""import sys; print(*sys.argv[1:], sep=chr(10))"" " & FormatArguments(a)) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' Python prints each argument it received on its own line. Trimming the last LF and
        ' splitting gives the words, exactly as the tool would receive them after quoting.
        Dim argv = p.StandardOutput.ReadToEnd.TrimEnd(ControlChars.Lf).Split(ControlChars.Lf)
        ' With effects on, -F gains the font path and further fields. "/tmp/o d" and the font path
        ' each stay one word despite their spaces, and -k becomes FF0000 from Color.Red.
        p.WaitForExit()
        Assert.Equal({"-P", "-T", "add text above", "-b", "0.50", "-O", "/tmp/o d", "-F", "FFFF00:12:/tmp/my fonts/Time Font.ttf:FF0000:00FF00:10",
                      "-B", "0", "-E", "0", "-h", "0", "-w", "1024", "-c", "3", "-r", "20", "-g", "0", "-j", "80", "-s", "120", "-L", "1:2", "-k", "FF0000",
                      "-f", "./VideoThumbnailerLib/Fonts/Roboto_Regular.ttf", "-T", "My holiday clip", "/tmp/clip one.mp4", "-o", "_s.jpg"}, argv)
    End Sub

    <Fact>
    Public Sub Presets_SavedListedPickedAndDeleted()
        Dim dbFile = Fresh("PresentDB.db")
        Using f = NewForm()
            ' An empty preset file gives a maximum id of 0, so the first preset gets id 1.
            Assert.Equal(0, f.GetMaxIDinDatabase())
            For Each c In {4, 5, 6}
                ' As Save As does: the next id is read while the preset file is open for writing.
                Using db = New LiteDatabase(Application.StartupPath + "\Settings\PresentDB.db")
                    Dim col = db.GetCollection(Of ArgumentSettingsCls)("Present")
                    ' Ids come out as 1, 2, 3 for P4, P5, P6, with Columns 4, 5, 6.
                    col.Insert(New ArgumentSettingsCls With {._id = f.GetMaxIDinDatabase() + 1, ._presentName = "P" & c, .Columns = c})
                End Using
            Next
            Assert.Equal(3, f.GetMaxIDinDatabase())

            Dim items = f.Present_profilesButton()
            ' The menu items carry preset names in insertion order.
            Assert.Equal({"P4", "P5", "P6"}, items.Select(Function(i) i.Text))
            items(1).PerformClick()
            Assert.Equal(5, ReadOnlySettings.thumb.Columns)
            ' Clicking P5 loads Columns 5, but the loaded settings carry _id 1, not P5's id 2.
            Assert.Equal(1, ReadOnlySettings.thumb._id)
            Assert.Same(ReadOnlySettings.thumb, Member(f, "PropertyGridEx1").SelectedObject)
            ' The default button restores Columns 3.
            f.Present_defultButton().PerformClick()
            Assert.Equal(3, ReadOnlySettings.thumb.Columns)

            Using p As New _Presents
                ' Load fills LB_Profiles from the preset file. Index 1 is P5, which B_Delete_Click
                ' then removes.
                Raise(p, "_Presents_Load", p, EventArgs.Empty)
                Dim lb As ListBox = Member(p, "LB_Profiles")
                lb.SelectedIndex = 1
                Raise(p, "B_Delete_Click", p, EventArgs.Empty)
                Assert.Equal({"P4", "P6"}, lb.Items.Cast(Of String))
            End Using
            ' The main form's menu is rebuilt from the file, so the deletion shows there too.
            Assert.Equal({"P4", "P6"}, f.Present_profilesButton().Select(Function(i) i.Text))
        End Using
        IO.File.Delete(dbFile)
    End Sub

    <Fact>
    Public Sub SaveAs_TwoPresetsThenClose_KeepsTheEditInTheSettingsRecord()
        Fresh("ZenvoNexDB.db")
        Dim dbFile = Fresh("PresentDB.db")
        Using f = NewForm()
            f.CreateDB()
            f.LoadSaveDB(DBEnum.Load)
            For Each c In {7, 8}
                ReadOnlySettings.thumb.Columns = c
                ' Answers Save As's InputBox once it is open.
                Dim t As New Windows.Forms.Timer With {.Interval = 100, .Enabled = True}
                ' Each tick looks for any open form other than f, which is the InputBox. The timer
                ' is stopped first so a single tick fills the box's only TextBox and presses its
                ' AcceptButton.
                AddHandler t.Tick, Sub()
                                       Dim box = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(o) o IsNot f)
                                       If box Is Nothing Then Exit Sub
                                       t.Stop()
                                       box.Controls.OfType(Of TextBox).Single.Text = "p" & c
                                       box.AcceptButton.PerformClick()
                                   End Sub
                ' The handler blocks while the InputBox runs modally, and the modal loop still
                ' dispatches the timer's ticks.
                Raise(f, "B_SaveProfile_Click", f, EventArgs.Empty)
                t.Dispose()
            Next
            ' Columns 9 is never saved as a preset. Closing must write it to the settings record.
            ReadOnlySettings.thumb.Columns = 9
            Raise(f, "B_close_Click", f, EventArgs.Empty)
        End Using
        Using db As New LiteDatabase(Application.StartupPath + "\Settings\ZenvoNexDB.db")
            ' Record 1 in "Arguments" holds the value from the close, while the presets keep 7 and
            ' 8.
            Assert.Equal(9, db.GetCollection(Of ArgumentSettingsCls)("Arguments").FindById(1).Columns)
        End Using
        Using db As New LiteDatabase(dbFile)
            Assert.Equal({7, 8}, db.GetCollection(Of ArgumentSettingsCls)("Present").FindAll().Select(Function(p) p.Columns))
        End Using
        IO.File.Delete(dbFile)
    End Sub

    <Fact>
    Public Sub Options_OkKeepsChanges_ProxyCarriesTheServerButtonsUpload()
        Using s As New StandIn, f = NewForm()
            ' The server dictionary is taken from the form, so every server starts enabled.
            ReadOnlySettings.opt = New OptionsTable With {.ImageServers = f.ImageServerDic()}
            Using o As New _opations
                Raise(o, "_opations_Load", o, EventArgs.Empty)
                Dim servers As CheckedListBox = Member(o, "CLB_Servers")
                ' The item is found by its text, so this does not depend on the list order.
                servers.SetItemChecked(servers.Items.IndexOf("PostImages"), False)
                Member(o, "CB_History").Checked = True
                Member(o, "CB_Proxy").Checked = True
                Member(o, "T_ProxyIP").Text = "127.0.0.1"
                Member(o, "T_ProxyPort").Text = CStr(s.Port)
                Raise(o, "B_OK_Click", o, EventArgs.Empty)
                Assert.Equal(DialogResult.OK, o.DialogResult)
            End Using
            Assert.False(ReadOnlySettings.opt.ImageServers("PostImages"))
            Assert.True(ReadOnlySettings.opt.ImageServers("Imgur"))
            Assert.True(ReadOnlySettings.opt.ActiveHistory)
            Assert.Equal(CStr(s.Port), ReadOnlySettings.opt.ProxyPort)
            ' ApplyProxy runs after OK, so the upload below goes through the proxy now set to the
            ' local server.
            ReadOnlySettings.ApplyProxy()

            Dim sheet = Path.Combine(s.DataDir, "clip_s.png")
            Using b As New Bitmap(64, 48)
                b.Save(sheet, Imaging.ImageFormat.Png)
            End Using
            ' The upload reads the sheet path from PictureBox1.Tag, the same place StartGenerating
            ' puts it.
            Member(f, "PictureBox1").Tag = sheet
            Dim grid As DataGridView = Member(f, "DataGridView1")
            ' The button is new and not on the strip, so the handler can only pick the server from
            ' the clicked item's text.
            Raise(f, "ToolStrip1_ImgServ_ItemClicked", f, New ToolStripItemClickedEventArgs(New ToolStripButton("Imgur")))
            PumpUntil(Function() grid.Rows.Count > 0)
            Dim link = CStr(grid.Rows(0).Cells("Col_imgUrl").Value)
            ' GetBytes returns what the server holds at the returned link, which must equal the
            ' uploaded file.
            Assert.Equal(IO.File.ReadAllBytes(sheet), s.GetBytes(link))
            Assert.Equal(link, Member(f, "lbl_UploadStatus").Text)
        End Using
        ReadOnlySettings.opt = New OptionsTable
        ' Both shared settings are reset so the proxy does not carry into later tests.
        ReadOnlySettings.IHSDK = New CyteTec.HClient(Nothing)
    End Sub

    <Fact>
    Public Sub Upload_CancelButtonStopsAnUploadThatHangs()
        ' A proxy that takes the connection and never answers.
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        ' Port 0 lets the system choose a free port, which is read back from LocalEndpoint below.
        l.Start()
        ' The accepted connection is never read or answered, so the upload hangs once it connects.
        Dim held = l.AcceptTcpClientAsync()
        Try
            Using f = NewForm()
                ReadOnlySettings.opt = New OptionsTable With {.SetProxy = True, .ProxyIP = "127.0.0.1", .ProxyPort = CStr(CType(l.LocalEndpoint, Net.IPEndPoint).Port)}
                ReadOnlySettings.ApplyProxy()
                ' An empty temp file is enough, since the upload never gets an answer.
                Dim sheet = Path.GetTempFileName()
                Member(f, "PictureBox1").Tag = sheet
                Raise(f, "ToolStrip1_ImgServ_ItemClicked", f, New ToolStripItemClickedEventArgs(New ToolStripButton("ImageBan")))
                ' The test waits until the upload has reached the listener, so the cancel hits a
                ' request that is in flight.
                PumpUntil(Function() held.IsCompleted, 10)
                Raise(f, "B_cancelUpload_Click", f, EventArgs.Empty)
                Dim status As Label = Member(f, "lbl_UploadStatus")
                PumpUntil(Function() status.Text = "Upload cancelled.", 20)
                Assert.Equal("Upload cancelled.", status.Text)
                ' The cancelled upload adds no row.
                Assert.Equal(0, CType(Member(f, "DataGridView1"), DataGridView).Rows.Count)
                IO.File.Delete(sheet)
            End Using
        Finally
            ' Stopping the listener frees the port, and Finally runs even if the cancel wait
            ' fails.
            l.Stop()
            ReadOnlySettings.opt = New OptionsTable
            ReadOnlySettings.IHSDK = New CyteTec.HClient(Nothing)
        End Try
    End Sub
End Class

''' <summary>
''' What the ZenvoNex tests share: a form's member (property, else field) or handler by name, and
''' pumping the form's messages until a condition holds.
''' </summary>
Friend Module FormHelpers
    ''' <summary>
    ''' Non-public members are included so private controls and handlers can be reached by name.
    ''' </summary>
    Private Const Flags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>
    ''' A property is tried first, then a field. A name that is neither makes GetField return
    ''' Nothing, and the GetValue call then throws NullReferenceException.
    ''' </summary>
    Function Member(o As Object, name As String) As Object
        Dim p = o.GetType.GetProperty(name, Flags)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType.GetField(name, Flags).GetValue(o))
    End Function

    ''' <summary>
    ''' An overloaded name makes GetMethod throw AmbiguousMatchException. An exception inside the
    ''' handler arrives wrapped in TargetInvocationException.
    ''' </summary>
    Sub Raise(o As Object, name As String, ParamArray args() As Object)
        o.GetType.GetMethod(name, Flags).Invoke(o, args)
    End Sub

    ''' <summary>
    ''' Polls every 20 ms while pumping messages. On timeout it returns silently, so each caller
    ''' asserts afterwards; for example, 10 seconds allows about 500 polls.
    ''' </summary>
    Sub PumpUntil(cond As Func(Of Boolean), Optional seconds As Integer = 60)
        Dim until = Date.Now.AddSeconds(seconds)
        While Not cond() AndAlso Date.Now < until
            Application.DoEvents()
            Thread.Sleep(20)
        End While
    End Sub
End Module
