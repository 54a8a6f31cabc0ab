' Turns a video into a thumbnail sheet with an external tool, shows it, keeps a history of it and
' uploads it to image servers. On load it registers a text mapping for Color with LiteDB, puts one
' default Options record and one Arguments record into ZenvoNexDB.db if they are missing, and
' reads both into ReadOnlySettings.opt and ReadOnlySettings.thumb. The thumb object is the shared
' working state: the property grid, the presets from PresentDB.db and the input and output fields
' all edit it, StartGenerating builds the tool's arguments from it, and closing writes it back by
' Update. Every path that swaps in a preset resets its _id to 1, so that Update overwrites the
' working record. PictureBox1.Tag links the steps: generation sets it to the sheet's path, and the
' preview click and the server buttons read it.
Imports CyteTec
Imports LiteDB
Imports System.IO
Imports System.Threading
Imports RenneLin.ProgressBar
Imports ZenvoNex.VideoThumbnailer

Public Class MainForm
    ''' <summary>
    ''' Saves before closing, so edits from the options dialog, presets and the property grid reach
    ''' ZenvoNexDB.db.
    ''' </summary>
    Private Sub B_close_Click(ByVal sender As Object, ByVal e As EventArgs) Handles B_close.Click
        LoadSaveDB(DBEnum.Save)

        Close()
    End Sub

    Private Sub B_Minimize_Click(ByVal sender As Object, ByVal e As EventArgs) Handles B_Minimize.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim drag = New DragControl With {.TargetControl = P_TITLE, .MaximiseOnDoubleClick = True}
        ' The upload handler toggles the splitter again only when IsCollapsed is true, so the link
        ' grid opens after the first successful upload.
        AnimatorSplitter1.ToggleState()
        ' Must run before the settings are read. BsonMapper.Global serves every LiteDatabase
        ' opened later, so records hold Color values in its "A,R,G,B" text form.
        initialisecolor()
        ProgressIndicator1.Start()

        ' CreateDB has to come before the load, because the load reads id 1 from both collections
        ' and expects those records to exist.
        CreateDB()
        LoadSaveDB(DBEnum.Load)

        ProgressIndicator1.Stop()

        LoadSettings()
    End Sub

    Sub initialisecolor()
        ' Color.FromArgb(255, 0, 97, 213) is stored as "255,0,97,213". Reading it back, the quotes
        ' that BsonValue.ToString puts around a string are trimmed before splitting. A value
        ' without four integer parts makes CInt throw.
        BsonMapper.Global.RegisterType(Of Color)(Function(g As Color) g.A.ToString & "," & g.R.ToString & "," & g.G.ToString & "," & g.B.ToString,
                                                 Function(s As BsonValue)
                                                     Dim p = s.ToString.Trim(""""c).Split(","c)
                                                     Return Drawing.Color.FromArgb(CInt(p(0)), CInt(p(1)), CInt(p(2)), CInt(p(3)))
                                                 End Function)
    End Sub

    Sub CreateDB()
        Try
            ' Each collection gets its single default record only when it does not exist yet.
            ' Later starts never overwrite what is stored.
            Using db = New LiteDatabase(Application.StartupPath + "\Settings\ZenvoNexDB.db")
                Dim opt = db.GetCollection(Of OptionsTable)("Options")
                If db.CollectionExists("Options") = False Then
                    opt.Insert(New OptionsTable With {.ImageServers = ImageServerDic()})
                End If
            End Using

            Using db2 = New LiteDatabase(Application.StartupPath + "\Settings\ZenvoNexDB.db")
                Dim args = db2.GetCollection(Of ArgumentSettingsCls)("Arguments")
                If db2.CollectionExists("Arguments") = False Then
                    args.Insert(New ArgumentSettingsCls)
                End If
            End Using
        Catch ex As LiteException
            ' Only LiteException is caught and shown. Other exceptions pass to the caller.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Load reads record id 1 of Options and of Arguments into ReadOnlySettings, applies the proxy
    ''' and builds the server buttons. Save writes both objects back with Update, which finds the
    ''' record by the object's own id.
    ''' </summary>
    Sub LoadSaveDB(ByVal Action As DBEnum)
        Try
            Using db = New LiteDatabase(Application.StartupPath + "\Settings\ZenvoNexDB.db")
                Dim opt = db.GetCollection(Of OptionsTable)("Options")
                Select Case Action
                    Case DBEnum.Load
                        ReadOnlySettings.opt = opt.FindById(1)
                        ReadOnlySettings.ApplyProxy()
                        For Each i In ReadOnlySettings.opt.ImageServers
                            ' Servers switched off in the options keep their dictionary entry but
                            ' get no button.
                            If i.Value = False Then
                                Continue For
                            Else
                                ' The button's Text is the dictionary key.
                                ' ToolStrip1_ImgServ_ItemClicked chooses the upload method by that
                                ' Text, so the two must match exactly.
                                ToolStrip1_ImgServ.Items.Add(New ToolStripButton With {.Text = i.Key, .ToolTipText = i.Key, .Image = ImgServerIcon(i.Key), .DisplayStyle = ToolStripItemDisplayStyle.Image})
                            End If
                        Next
                    Case DBEnum.Save
                        opt.Update(ReadOnlySettings.opt)
                End Select
            End Using

            Using db = New LiteDatabase(Application.StartupPath + "\Settings\ZenvoNexDB.db")
                Dim args = db.GetCollection(Of ArgumentSettingsCls)("Arguments")
                Select Case Action
                    Case DBEnum.Load
                        ReadOnlySettings.thumb = args.FindById(1)
                    Case DBEnum.Save
                        ' Update finds the record by thumb._id. Save As and loading a preset put
                        ' that id back to 1, so this overwrites the working record and not a
                        ' preset.
                        args.Update(ReadOnlySettings.thumb)
                End Select
            End Using
        Catch ex As LiteException
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub TSB_Opations_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSB_Opations.Click
        Using n = New _opations
            If n.ShowDialog = DialogResult.OK Then
                ' Applied again after OK, so changed proxy settings take effect without a restart.
                ReadOnlySettings.ApplyProxy()
            End If
        End Using
    End Sub

    Private Sub DataGridView1_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseMove
        ' A hand cursor appears over the only two columns that act on a click in
        ' DataGridView1_CellClick.
        If e.ColumnIndex = Col_Copy.Index OrElse e.ColumnIndex = Col_delete.Index Then
            DataGridView1.Cursor = Cursors.Hand
        Else
            DataGridView1.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub DataGridView1_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellMouseLeave
        DataGridView1.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Pushes thumb into the controls. It has to run again whenever thumb is replaced, or the
    ''' property grid keeps editing the old object.
    ''' </summary>
    Private Sub LoadSettings()
        T_output.Text = ReadOnlySettings.thumb.OutputDir
        CB_UseOutput.Checked = ReadOnlySettings.thumb.UseOutput
        PropertyGridEx1.SelectedObject = ReadOnlySettings.thumb
    End Sub

    Private Sub B_SaveProfile_Click(sender As Object, e As EventArgs) Handles B_SaveProfile.Click
        Dim presetName As String = InputBox("Present Name:", "Save as...")
        ' Cancel in InputBox also returns an empty string, so both save nothing.
        If String.IsNullOrEmpty(presetName) Then
        Else
            Try
                Using db = New LiteDB.LiteDatabase(Application.StartupPath + "\Settings\PresentDB.db")
                    Dim col As LiteDB.ILiteCollection(Of ArgumentSettingsCls) = db.GetCollection(Of ArgumentSettingsCls)("Present")
                    ' With presets holding ids 1, 2 and 5, GetMaxIDinDatabase returns 5 and the
                    ' new preset gets id 6. The working object itself is inserted under that id
                    ' and name.
                    ReadOnlySettings.thumb._id = GetMaxIDinDatabase() + 1
                    ReadOnlySettings.thumb._presentName = presetName
                    col.Insert(ReadOnlySettings.thumb)
                    ' As a loaded profile does, the working settings go back to id 1 for the Update on close.
                    ReadOnlySettings.thumb._id = 1
                End Using
            Catch ex As LiteException
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Rebuilt on every opening, so presets saved or deleted since the last opening show up.
    ''' Default always comes first.
    ''' </summary>
    Private Sub DD_Presents_DropDownOpening(sender As Object, e As EventArgs) Handles DD_Presents.DropDownOpening
        DD_Presents.DropDownItems.Clear()
        DD_Presents.DropDownItems.Add(Present_defultButton)
        Present_profilesButton.ForEach(Sub(x) DD_Presents.DropDownItems.Add(x))
    End Sub

    ''' <summary>
    ''' Replaces thumb with a new ArgumentSettingsCls and refreshes the controls from it.
    ''' </summary>
    Function Present_defultButton() As ToolStripItem
        Dim item As New ToolStripMenuItem
        item.Text = "Default"
        item.ForeColor = Color.FromArgb(0, 97, 213)
        AddHandler item.Click, Sub()
                                   ReadOnlySettings.thumb = New ArgumentSettingsCls
                                   LoadSettings()
                               End Sub
        Return item
    End Function

    ''' <summary>
    ''' Each item keeps only its preset id in Tag. A click reopens PresentDB.db and loads that id,
    ''' so it gets the record as stored at click time.
    ''' </summary>
    Function Present_profilesButton() As List(Of ToolStripItem)
        Dim items As New List(Of ToolStripItem)
        Try
            Using db = New LiteDatabase(Application.StartupPath + "\Settings\PresentDB.db")
                Dim col = db.GetCollection(Of ArgumentSettingsCls)("Present")
                For Each i In col.FindAll()
                    Dim item As New ToolStripMenuItem
                    item.Text = i._presentName
                    item.Tag = i._id
                    item.ForeColor = Color.FromArgb(0, 97, 213)
                    item.BackColor = Color.White
                    AddHandler item.Click, Sub()
                                               Try
                                                   Using db2 = New LiteDatabase(Application.StartupPath + "\Settings\PresentDB.db")
                                                       Dim col2 = db2.GetCollection(Of ArgumentSettingsCls)("Present")
                                                       ReadOnlySettings.thumb = col2.FindById(CInt(item.Tag))
                                                       LoadSettings()
                                                       ' Set after loading, so the close-time Update writes
                                                       ' this preset's values to working record 1 and
                                                       ' leaves the stored preset unchanged.
                                                       ReadOnlySettings.thumb._id = 1
                                                   End Using
                                               Catch ex As LiteException
                                                   MsgBox(ex.Message)
                                               End Try
                                           End Sub
                    items.Add(item)
                Next
            End Using
            Return items
        Catch ex As LiteException
            ' On a database error the message is shown and the items collected so far are
            ' returned, so the drop-down still offers Default.
            MsgBox(ex.Message)
        End Try
        Return items
    End Function

    Private Sub B_DB_Click(sender As Object, e As EventArgs) Handles B_DB.Click
        Using frm As New _Presents
            If frm.ShowDialog = DialogResult.OK Then
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Value is the sheet's path on success, or the tool's error output on failure. If the tool
    ''' wrote nothing to its error stream, the box is empty.
    ''' </summary>
    Private Async Sub B_StartCreating_Click(ByVal sender As Object, ByVal e As EventArgs) Handles B_StartCreating.Click
        Dim result = Await StartGenerating()
        MsgBox(result.Value)
    End Sub

    Private Sub T_input_BTNButtonClicked(sender As Object, e As EventArgs) Handles T_input.BTNButtonClicked
        Dim ofd As New OpenFileDialog With {.Title = "Select Video", .Filter = "Video Files |*.mp4;*.3gp;*.avi;*.mov;*.m2t;*.flv;*.m4v;*.mkv;*.mpeg;*.mpg;*.mts;*.vob;*.webm;*.ogv;*.rm;*.ts;*.asf;*.dv;", .Multiselect = False}
        If ofd.ShowDialog = DialogResult.OK AndAlso Not String.IsNullOrEmpty(ofd.FileName) Then
            T_input.Text = ofd.FileName
        End If
    End Sub

    Private Sub T_input_DragOver(sender As Object, e As DragEventArgs) Handles T_input.DragOver
        ' Only file drops get an effect. Anything else keeps the default effect, so the drop is
        ' refused.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then e.Effect = DragDropEffects.Move
    End Sub

    Private Sub T_input_DragDrop(sender As Object, e As DragEventArgs) Handles T_input.DragDrop
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim files As String() = CType(e.Data.GetData(DataFormats.FileDrop), String())
            ' Only the first of several dropped files is used.
            T_input.Text = files(0)
        End If
    End Sub

    Private Sub T_output_BTNButtonClicked(sender As Object, e As EventArgs) Handles T_output.BTNButtonClicked
        Dim fbd As New FolderBrowserDialog With {.Description = "Save to..."}
        If fbd.ShowDialog = DialogResult.OK AndAlso Not String.IsNullOrEmpty(fbd.SelectedPath) Then
            T_output.Text = fbd.SelectedPath
        End If
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        If PictureBox1.Tag IsNot Nothing Then
            ' Tag holds what Process.Start opens. Clicks do nothing until it is set.
            ' Mono's shell execute reaches no viewer on Linux, so there the default viewer is named.
            If Environment.OSVersion.Platform = PlatformID.Unix Then Process.Start("xdg-open", """" & PictureBox1.Tag & """") Else Process.Start(PictureBox1.Tag)
        End If
    End Sub

    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' A click on the header row has a row index of -1 and is ignored.
        If e.RowIndex = -1 Then
        Else
            If DataGridView1.Rows.Count <= 0 Then Exit Sub
            Dim row As DataGridViewRow = DataGridView1.Rows(e.RowIndex)
            Dim col As Integer = e.ColumnIndex
            If col = DataGridView1.Columns("Col_Copy").Index Then
                ' Copies the link stored in the row's Col_imgUrl cell, which the upload handler
                ' fills.
                Clipboard.SetText(CStr(row.Cells("Col_imgUrl").Value))
            ElseIf col = DataGridView1.Columns("Col_delete").Index Then
                DataGridView1.Rows.Remove(row)
            End If
        End If
    End Sub

    Private Sub TSB_Log_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using frm As New _Logging
            If frm.ShowDialog = DialogResult.OK Then

            End If
        End Using
    End Sub

    Private Sub B_About_Click(sender As Object, e As EventArgs) Handles B_About.Click
        Using frm As New _About
            If frm.ShowDialog = DialogResult.OK Then

            End If
        End Using
    End Sub

    Private Sub B_Cache_Click(sender As Object, e As EventArgs) Handles B_Cache.Click
        Using frm As New _Cache
            If frm.ShowDialog = DialogResult.OK Then

            End If
        End Using
    End Sub

    Private Sub B_Multiple_Click(sender As Object, e As EventArgs) Handles B_Multiple.Click
        Using frm As New _Multiple
            If frm.ShowDialog = DialogResult.OK Then

            End If
        End Using
    End Sub

    ''' <summary>
    ''' Runs the thumbnailer tool from VideoThumbnailerLib beside the exe with the grid's settings and
    ''' the input and output fields, and shows the sheet in the preview. Key True: Value is the sheet's
    ''' path; False: Value is what the tool wrote to its error output.
    ''' </summary>
    Async Function StartGenerating() As Task(Of KeyValuePair(Of Boolean, String))
        ' The fields are copied into thumb before FormatArguments reads it, so the tool sees the
        ' current input and output. An unchecked box blanks OutputDir, so the sheet is written
        ' beside the video.
        ReadOnlySettings.thumb.InputVideoPath = T_input.Text
        ReadOnlySettings.thumb.UseOutput = CB_UseOutput.Checked
        ReadOnlySettings.thumb.OutputDir = If(CB_UseOutput.Checked, T_output.Text, String.Empty)
        Dim input = ReadOnlySettings.thumb.InputVideoPath
        ' The tool overwrites an older sheet of the same name, so only one written from now on counts.
        Dim started = Date.Now
        Dim errors As String = String.Empty
        L_status.Text = "Creating..."
        ProgressIndicator1.Start()
        Try
            ' The default font paths are relative to the exe's folder.
            Dim info As New ProcessStartInfo(Path.Combine(Application.StartupPath, "VideoThumbnailerLib", "mtn"), FormatArguments(ReadOnlySettings.thumb)) With {
                .UseShellExecute = False, .CreateNoWindow = True, .RedirectStandardOutput = True, .RedirectStandardError = True, .WorkingDirectory = Application.StartupPath}
            ' The read of standard output starts before standard error is awaited. Reading both
            ' keeps either pipe from filling up and blocking the tool. What arrives on standard
            ' output is dropped.
            Using p = Process.Start(info)
                Dim output = p.StandardOutput.ReadToEndAsync()
                errors = Await p.StandardError.ReadToEndAsync()
                Await output
                ' The wait for exit runs on a pool thread, so the UI stays responsive.
                Await Task.Run(Sub() p.WaitForExit())
            End Using
        Catch ex As System.ComponentModel.Win32Exception
            errors = ex.Message
        End Try
        ProgressIndicator1.Stop()

        Dim sheet As String = Nothing
        ' With input D:\v\clip.mp4, no OutputDir, prefix _s and extension jpg, the sheet is
        ' D:\v\clip_s.jpg.
        If Not String.IsNullOrEmpty(input) Then
            ' The tool names the sheet after the video plus OutputFilenamePrefix, in OutputDir or else
            ' beside the video.
            sheet = Path.Combine(If(String.IsNullOrEmpty(ReadOnlySettings.thumb.OutputDir), Path.GetDirectoryName(input), ReadOnlySettings.thumb.OutputDir),
                                 Path.GetFileNameWithoutExtension(input) & ReadOnlySettings.thumb.OutputFilenamePrefix & "." & ReadOnlySettings.thumb.OutputImageExtension.ToString)
        End If
        ' Fails when there was no input, no sheet was written, or the only sheet found is older
        ' than this run.
        If sheet Is Nothing OrElse Not File.Exists(sheet) OrElse File.GetLastWriteTime(sheet) < started Then
            L_status.Text = "Idle..."
            Return New KeyValuePair(Of Boolean, String)(False, errors)
        End If

        ' Read through a copy, so the file is not kept locked while it is shown.
        Dim bytes = File.ReadAllBytes(sheet)
        ' The MemoryStream stays undisposed, because an Image made from a stream needs that stream
        ' for as long as the image lives.
        Dim img = Image.FromStream(New MemoryStream(bytes))
        PictureBox1.Picture = img
        ' Set only after a new sheet exists. The preview click opens this path, and the server
        ' buttons upload it.
        PictureBox1.Tag = sheet

        If ReadOnlySettings.opt.ActiveHistory Then
            ' The record keeps the settings that made the sheet; the sheet itself goes to the thumb
            ' store under thumbName.
            Dim thumbName = Guid.NewGuid.ToString("N")
            Try
                Using db = New LiteDatabase(Application.StartupPath + "\Settings\HistoryDB.db")
                    Dim col = db.GetCollection(Of HistoryTable)("HistoryMetadata")
                    ' generateBy stores the whole thumb object as it is at insert time, with the
                    ' input and output just copied into it.
                    col.Insert(New HistoryTable With {.name = Path.GetFileName(input), .thumbName = thumbName, .insertDate = Date.Now,
                               .dimensions = New HistoryTable.ThumbDimensions With {.width = img.Width, .height = img.Height}, .size = bytes.Length, .generateBy = ReadOnlySettings.thumb})
                End Using
                ' Runs only after the metadata insert succeeds. If this insert fails, the metadata
                ' record is already stored.
                _Cache.InsertThumbToDB(bytes, thumbName)
            Catch ex As LiteException
                MsgBox(ex.Message)
            End Try
        End If
        L_status.Text = sheet
        Return New KeyValuePair(Of Boolean, String)(True, sheet)
    End Function

    ''' <summary>
    ''' The highest preset id in PresentDB.db, 0 when it holds none.
    ''' </summary>
    Function GetMaxIDinDatabase() As Integer
        Dim dbPath = Application.StartupPath + "\Settings\PresentDB.db"
        ' With no preset file yet the answer is 0, and no file is created.
        If Not File.Exists(dbPath) Then Return 0
        ' Read-only: Save As calls this while it holds the same file open for writing.
        Using db = New LiteDatabase("Filename=" & dbPath & ";ReadOnly=true")
            Dim col = db.GetCollection(Of ArgumentSettingsCls)("Present")
            Dim all = col.FindAll().ToList
            ' Loads every preset to find the largest _id. An empty collection gives 0, so the
            ' first preset gets id 1.
            Return If(all.Count = 0, 0, all.Max(Function(x) x._id))
        End Using
    End Function

    ''' <summary>
    ''' Every image server the upload toolbar can show, all on at first; ImgServerIcon and the
    ''' toolbar's click handler know the same names.
    ''' </summary>
    Function ImageServerDic() As Dictionary(Of String, Boolean)
        ' The array's order is the order of the server buttons. Add would throw on a repeated
        ' name, and the array has none.
        Dim dic As New Dictionary(Of String, Boolean)
        For Each i In {"Imgur", "Gyazo", "PostImages", "FramaPic", "CasImages", "FunkyImg", "Ifotki", "ImageBan", "ImgBB", "Imggmi", "PasteBoard", "IndianSupport", "PicIjo", "PicABox", "PicImage", "PicPlus", "PrntScr", "Putre", "Resmim", "SafeFieryMe", "SavePhoto", "Subefotos", "ZupImages"}
            dic.Add(i, True)
        Next
        Return dic
    End Function

    ''' <summary>
    ''' A name that is not in the list returns Nothing, and its button then has no image.
    ''' </summary>
    Function ImgServerIcon(ByVal name As String) As Image
        Select Case name
            Case "Imgur" : Return My.Resources.Imgur_16
            Case "Gyazo" : Return My.Resources.gyazo
            Case "PostImages" : Return My.Resources.postimages
            Case "FramaPic" : Return My.Resources.FramaPic
            Case "CasImages" : Return My.Resources.casimages
            Case "FunkyImg" : Return My.Resources.funkyimg
            Case "Ifotki" : Return My.Resources.ifotki
            Case "ImageBan" : Return My.Resources.imageban
            Case "ImgBB" : Return My.Resources.imgbb
            Case "Imggmi" : Return My.Resources.imggmi
            Case "PasteBoard" : Return My.Resources.pasteboard
            Case "IndianSupport" : Return My.Resources.indiansupport
            Case "PicIjo" : Return My.Resources.picijo
            Case "PicABox" : Return My.Resources.picabox
            Case "PicImage" : Return My.Resources.picimage
            Case "PicPlus" : Return My.Resources.picplus
            Case "PrntScr" : Return My.Resources.prntscr
            Case "Putre" : Return My.Resources.Putre
            Case "Resmim" : Return My.Resources.resmim
            Case "SafeFieryMe" : Return My.Resources.SafeFieryMe
            Case "SavePhoto" : Return My.Resources.SavePhoto
            Case "Subefotos" : Return My.Resources.subefotos
            Case "ZupImages" : Return My.Resources.zupimages
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Replaced at the start of each upload, so the cancel button reaches only the most recent
    ''' upload.
    ''' </summary>
    Private UploadCancel As CancellationTokenSource

    ''' <summary>
    ''' A server button uploads the sheet shown in the preview with that server's method; the link
    ''' goes to the link grid.
    ''' </summary>
    Private Async Sub ToolStrip1_ImgServ_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1_ImgServ.ItemClicked
        ' Tag is empty until a sheet has been generated in this session.
        If PictureBox1.Tag Is Nothing Then
            MsgBox("Create a thumbnail first.")
            Exit Sub
        End If
        Dim sheet = CStr(PictureBox1.Tag)
        Dim name = Path.GetFileName(sheet)
        UploadCancel = New CancellationTokenSource
        Dim tok = UploadCancel.Token
        ' The Progress is created on the UI thread, so its callback runs there and may set
        ' controls directly. A percentage that does not parse as Double leaves the bar as it was.
        Dim prog As New Progress(Of ReportStatus)(Sub(r)
                                                      Dim pc As Double
                                                      If Double.TryParse(r.ProgressPercentage, pc) Then ISProgressPar_Upload.Value = pc
                                                      If Not String.IsNullOrEmpty(r.TextStatus) Then lbl_UploadStatus.Text = r.TextStatus
                                                  End Sub)
        ISProgressPar_Upload.Value = 0
        lbl_UploadStatus.Text = "Uploading " & name & " to " & e.ClickedItem.Text & "..."
        Dim img = ReadOnlySettings.IHSDK.Img
        ' The sheet is sent as a local file path, the same for every server.
        Dim t = ImgClient.SentType.file
        Try
            Dim res As JSON.JSON_Image = Nothing
            Select Case e.ClickedItem.Text
                ' Imgur is called with named arguments and gets no file name. ImgBB takes one more
                ' string, passed empty.
                Case "Imgur" : res = Await img.ImgurUpload(sheet, t, ReportCls:=prog, token:=tok)
                Case "Gyazo" : res = Await img.GyazoUpload(sheet, t, name, prog, tok)
                Case "PostImages" : res = Await img.PostImagesUpload(sheet, t, name, prog, tok)
                Case "FramaPic" : res = Await img.FramaPicUploadLocal(sheet, t, name, prog, tok)
                Case "CasImages" : res = Await img.CasImagesUpload(sheet, t, name, prog, tok)
                Case "FunkyImg" : res = Await img.FunkyImgUpload(sheet, t, name, prog, tok)
                Case "Ifotki" : res = Await img.IfotkiUpload(sheet, t, name, prog, tok)
                Case "ImageBan" : res = Await img.ImageBanUpload(sheet, t, name, prog, tok)
                Case "ImgBB" : res = Await img.ImgBBUpload(sheet, t, name, String.Empty, prog, tok)
                Case "Imggmi" : res = Await img.ImggmiUpload(sheet, t, name, prog, tok)
                Case "PasteBoard" : res = Await img.PasteBoardUpload(sheet, t, name, prog, tok)
                Case "IndianSupport" : res = Await img.IndianSupportUpload(sheet, t, name, prog, tok)
                Case "PicIjo" : res = Await img.PicIjoUpload(sheet, t, name, prog, tok)
                Case "PicABox" : res = Await img.PicABoxUpload(sheet, t, name, prog, tok)
                Case "PicImage" : res = Await img.PicImageUpload(sheet, t, name, prog, tok)
                Case "PicPlus" : res = Await img.PicPlusUpload(sheet, t, name, prog, tok)
                Case "PrntScr" : res = Await img.PrntScrUpload(sheet, t, name, prog, tok)
                Case "Putre" : res = Await img.PutreUpload(sheet, t, name, prog, tok)
                Case "Resmim" : res = Await img.ResmimUpload(sheet, t, name, prog, tok)
                Case "SafeFieryMe" : res = Await img.SafeFieryMeUploadLocal(sheet, t, name, prog, tok)
                Case "SavePhoto" : res = Await img.SavePhotoUpload(sheet, t, name, prog, tok)
                Case "Subefotos" : res = Await img.SubefotosUpload(sheet, t, name, prog, tok)
                Case "ZupImages" : res = Await img.ZupImagesUpload(sheet, t, name, prog, tok)
            End Select
            If res.Success Then
                ' The values are the name, link, copy icon and delete icon, in the grid's column
                ' order. The server's image name is used if given, else the file name.
                DataGridView1.Rows.Add(If(String.IsNullOrEmpty(res.ImageName), name, res.ImageName), res.ImageUrl, Col_Copy.Image, Col_delete.Image)
                If AnimatorSplitter1.IsCollapsed Then AnimatorSplitter1.ToggleState()
                lbl_UploadStatus.Text = res.ImageUrl
            Else
                lbl_UploadStatus.Text = "Upload failed."
                MsgBox(e.ClickedItem.Text & ": " & res.StatusCode & " " & res.ErrorMassage)
            End If
        Catch ex As OperationCanceledException
            lbl_UploadStatus.Text = "Upload cancelled."
        Catch ex As Exception
            lbl_UploadStatus.Text = "Upload failed."
            MsgBox(e.ClickedItem.Text & ": " & ex.Message)
        End Try
    End Sub

    Private Sub B_cancelUpload_Click(sender As Object, e As EventArgs) Handles B_cancelUpload.Click
        ' Does nothing before the first upload. Afterwards it signals the token handed to the
        ' running upload method.
        If UploadCancel IsNot Nothing Then UploadCancel.Cancel()
    End Sub
End Class
