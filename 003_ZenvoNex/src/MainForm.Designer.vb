<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.P_d = New System.Windows.Forms.Panel()
        Me.P_r = New System.Windows.Forms.Panel()
        Me.P_l = New System.Windows.Forms.Panel()
        Me.P_u = New System.Windows.Forms.Panel()
        Me.P_TITLE = New System.Windows.Forms.Panel()
        Me.B_close = New ZenvoNex.CloseBtn()
        Me.B_Minimize = New System.Windows.Forms.Button()
        Me.L_apptitle = New System.Windows.Forms.Label()
        Me.P_t = New System.Windows.Forms.Panel()
        Me.Panel_footer = New System.Windows.Forms.Panel()
        Me.ProgressIndicator1 = New ZenvoNex.ProgressIndicator()
        Me.P_f1 = New System.Windows.Forms.Panel()
        Me.L_status = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.P_main = New System.Windows.Forms.Panel()
        Me.P_browser = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBoxWithTitle2 = New ZenvoNex.GroupBoxWithTitle()
        Me.P_UploadOutput = New System.Windows.Forms.Panel()
        Me.DataGridView1 = New ZenvoNex.CustomDataGridView()
        Me.col_imgName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_imgUrl = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Copy = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Col_delete = New System.Windows.Forms.DataGridViewImageColumn()
        Me.AnimatorSplitter1 = New ZenvoNex.AnimatorSplitter()
        Me.PictureBox1 = New ZenvoNex.ZoomingPictureBox()
        Me.ToolStrip1_ImgServ = New System.Windows.Forms.ToolStrip()
        Me.B_StartCreating = New ZenvoNex.GlassButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.GroupBoxWithTitle1 = New ZenvoNex.GroupBoxWithTitle()
        Me.PropertyGridEx1 = New PropertyGridEx.PropertyGridEx()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.B_SaveProfile = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.DD_Presents = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.B_DB = New System.Windows.Forms.ToolStripButton()
        Me.GroupBoxWithTitle3 = New ZenvoNex.GroupBoxWithTitle()
        Me.B_Multiple = New ZenvoNex.GlassButton()
        Me.T_output = New ZenvoNex.TextboxButton()
        Me.CB_UseOutput = New ZenvoNex.RoundFlatCheckbox()
        Me.T_input = New ZenvoNex.TextboxButton()
        Me.P_menu = New System.Windows.Forms.Panel()
        Me.P_Up_Progress = New System.Windows.Forms.Panel()
        Me.ISProgressPar_Upload = New RenneLin.ProgressBar.SegmentProgressBar()
        Me.B_cancelUpload = New System.Windows.Forms.Button()
        Me.P_Down_Progress = New System.Windows.Forms.Panel()
        Me.lbl_UploadStatus = New System.Windows.Forms.Label()
        Me.ToolStrip_MainMenu = New System.Windows.Forms.ToolStrip()
        Me.B_Cache = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSB_Opations = New System.Windows.Forms.ToolStripButton()
        Me.B_About = New System.Windows.Forms.ToolStripButton()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.MB_Share = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.P_TITLE.SuspendLayout()
        Me.Panel_footer.SuspendLayout()
        Me.P_f1.SuspendLayout()
        Me.P_main.SuspendLayout()
        Me.P_browser.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBoxWithTitle2.SuspendLayout()
        Me.P_UploadOutput.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.GroupBoxWithTitle1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBoxWithTitle3.SuspendLayout()
        Me.P_menu.SuspendLayout()
        Me.P_Up_Progress.SuspendLayout()
        Me.P_Down_Progress.SuspendLayout()
        Me.ToolStrip_MainMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'P_d
        '
        Me.P_d.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.P_d.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.P_d.Location = New System.Drawing.Point(0, 698)
        Me.P_d.Name = "P_d"
        Me.P_d.Size = New System.Drawing.Size(870, 2)
        Me.P_d.TabIndex = 46
        '
        'P_r
        '
        Me.P_r.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.P_r.Dock = System.Windows.Forms.DockStyle.Right
        Me.P_r.Location = New System.Drawing.Point(868, 0)
        Me.P_r.Name = "P_r"
        Me.P_r.Size = New System.Drawing.Size(2, 698)
        Me.P_r.TabIndex = 48
        '
        'P_l
        '
        Me.P_l.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.P_l.Dock = System.Windows.Forms.DockStyle.Left
        Me.P_l.Location = New System.Drawing.Point(0, 0)
        Me.P_l.Name = "P_l"
        Me.P_l.Size = New System.Drawing.Size(2, 698)
        Me.P_l.TabIndex = 49
        '
        'P_u
        '
        Me.P_u.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.P_u.Dock = System.Windows.Forms.DockStyle.Top
        Me.P_u.Location = New System.Drawing.Point(2, 0)
        Me.P_u.Name = "P_u"
        Me.P_u.Size = New System.Drawing.Size(866, 2)
        Me.P_u.TabIndex = 50
        '
        'P_TITLE
        '
        Me.P_TITLE.BackColor = System.Drawing.Color.White
        Me.P_TITLE.Controls.Add(Me.B_close)
        Me.P_TITLE.Controls.Add(Me.B_Minimize)
        Me.P_TITLE.Controls.Add(Me.L_apptitle)
        Me.P_TITLE.Controls.Add(Me.P_t)
        Me.P_TITLE.Dock = System.Windows.Forms.DockStyle.Top
        Me.P_TITLE.Location = New System.Drawing.Point(2, 2)
        Me.P_TITLE.Name = "P_TITLE"
        Me.P_TITLE.Size = New System.Drawing.Size(866, 27)
        Me.P_TITLE.TabIndex = 51
        '
        'B_close
        '
        Me.B_close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.B_close.BackColor = System.Drawing.Color.White
        Me.B_close.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.B_close.Cursor = System.Windows.Forms.Cursors.Hand
        Me.B_close.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.B_close.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.B_close.FlatAppearance.BorderSize = 0
        Me.B_close.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(15, Byte), Integer))
        Me.B_close.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.B_close.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_close.Image = CType(resources.GetObject("B_close.Image"), System.Drawing.Image)
        Me.B_close.Location = New System.Drawing.Point(816, 0)
        Me.B_close.MaximumSize = New System.Drawing.Size(52, 26)
        Me.B_close.MinimumSize = New System.Drawing.Size(52, 26)
        Me.B_close.Name = "B_close"
        Me.B_close.Size = New System.Drawing.Size(52, 26)
        Me.B_close.TabIndex = 10
        Me.B_close.TabStop = False
        Me.B_close.UseVisualStyleBackColor = False
        '
        'B_Minimize
        '
        Me.B_Minimize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.B_Minimize.BackColor = System.Drawing.Color.White
        Me.B_Minimize.BackgroundImage = My.Resources.Resources.sortdown_16
        Me.B_Minimize.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.B_Minimize.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.B_Minimize.FlatAppearance.BorderSize = 0
        Me.B_Minimize.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkGray
        Me.B_Minimize.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.B_Minimize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Minimize.Location = New System.Drawing.Point(790, 0)
        Me.B_Minimize.Name = "B_Minimize"
        Me.B_Minimize.Size = New System.Drawing.Size(25, 26)
        Me.B_Minimize.TabIndex = 14
        Me.B_Minimize.TabStop = False
        Me.B_Minimize.UseVisualStyleBackColor = False
        '
        'L_apptitle
        '
        Me.L_apptitle.AutoSize = True
        Me.L_apptitle.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_apptitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.L_apptitle.Location = New System.Drawing.Point(10, 4)
        Me.L_apptitle.Name = "L_apptitle"
        Me.L_apptitle.Size = New System.Drawing.Size(170, 19)
        Me.L_apptitle.TabIndex = 2
        Me.L_apptitle.Text = "FENLAVIA Video Thumbnailer"
        '
        'P_t
        '
        Me.P_t.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.P_t.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.P_t.Location = New System.Drawing.Point(0, 26)
        Me.P_t.Name = "P_t"
        Me.P_t.Size = New System.Drawing.Size(866, 1)
        Me.P_t.TabIndex = 12
        '
        'Panel_footer
        '
        Me.Panel_footer.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.Panel_footer.Controls.Add(Me.ProgressIndicator1)
        Me.Panel_footer.Controls.Add(Me.P_f1)
        Me.Panel_footer.Controls.Add(Me.Panel1)
        Me.Panel_footer.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel_footer.Location = New System.Drawing.Point(2, 657)
        Me.Panel_footer.Name = "Panel_footer"
        Me.Panel_footer.Size = New System.Drawing.Size(866, 41)
        Me.Panel_footer.TabIndex = 52
        '
        'ProgressIndicator1
        '
        Me.ProgressIndicator1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.ProgressIndicator1.CircleColor = System.Drawing.Color.White
        Me.ProgressIndicator1.Location = New System.Drawing.Point(831, 5)
        Me.ProgressIndicator1.Name = "ProgressIndicator1"
        Me.ProgressIndicator1.Percentage = 0.0!
        Me.ProgressIndicator1.Size = New System.Drawing.Size(31, 31)
        Me.ProgressIndicator1.TabIndex = 15
        Me.ProgressIndicator1.Text = "ProgressIndicator1"
        '
        'P_f1
        '
        Me.P_f1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.P_f1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.P_f1.Controls.Add(Me.L_status)
        Me.P_f1.Dock = System.Windows.Forms.DockStyle.Left
        Me.P_f1.Location = New System.Drawing.Point(0, 1)
        Me.P_f1.Name = "P_f1"
        Me.P_f1.Size = New System.Drawing.Size(825, 40)
        Me.P_f1.TabIndex = 14
        '
        'L_status
        '
        Me.L_status.AutoEllipsis = True
        Me.L_status.AutoSize = True
        Me.L_status.BackColor = System.Drawing.Color.Transparent
        Me.L_status.ForeColor = System.Drawing.Color.White
        Me.L_status.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.L_status.Location = New System.Drawing.Point(8, 24)
        Me.L_status.Name = "L_status"
        Me.L_status.Size = New System.Drawing.Size(37, 13)
        Me.L_status.TabIndex = 11
        Me.L_status.Text = "Idle..."
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(866, 1)
        Me.Panel1.TabIndex = 13
        '
        'P_main
        '
        Me.P_main.BackColor = System.Drawing.Color.WhiteSmoke
        Me.P_main.Controls.Add(Me.P_browser)
        Me.P_main.Controls.Add(Me.P_menu)
        Me.P_main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.P_main.Location = New System.Drawing.Point(2, 29)
        Me.P_main.Name = "P_main"
        Me.P_main.Size = New System.Drawing.Size(866, 628)
        Me.P_main.TabIndex = 53
        '
        'P_browser
        '
        Me.P_browser.BackColor = System.Drawing.Color.White
        Me.P_browser.Controls.Add(Me.Panel2)
        Me.P_browser.Controls.Add(Me.Panel3)
        Me.P_browser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.P_browser.Location = New System.Drawing.Point(0, 54)
        Me.P_browser.Name = "P_browser"
        Me.P_browser.Size = New System.Drawing.Size(866, 574)
        Me.P_browser.TabIndex = 1
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.GroupBoxWithTitle2)
        Me.Panel2.Controls.Add(Me.B_StartCreating)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(293, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(573, 574)
        Me.Panel2.TabIndex = 146
        '
        'GroupBoxWithTitle2
        '
        Me.GroupBoxWithTitle2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxWithTitle2.Controls.Add(Me.P_UploadOutput)
        Me.GroupBoxWithTitle2.Controls.Add(Me.AnimatorSplitter1)
        Me.GroupBoxWithTitle2.Controls.Add(Me.PictureBox1)
        Me.GroupBoxWithTitle2.Controls.Add(Me.ToolStrip1_ImgServ)
        Me.GroupBoxWithTitle2.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBoxWithTitle2.GroupboxBorderColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.GroupBoxWithTitle2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBoxWithTitle2.MinimumSize = New System.Drawing.Size(136, 50)
        Me.GroupBoxWithTitle2.Name = "GroupBoxWithTitle2"
        Me.GroupBoxWithTitle2.Padding = New System.Windows.Forms.Padding(5, 28, 5, 5)
        Me.GroupBoxWithTitle2.Size = New System.Drawing.Size(573, 509)
        Me.GroupBoxWithTitle2.TabIndex = 1
        Me.GroupBoxWithTitle2.Text = "Preview"
        Me.GroupBoxWithTitle2.TitleboxBackgroundColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GroupBoxWithTitle2.TitleboxBorderColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.GroupBoxWithTitle2.TitleForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.GroupBoxWithTitle2.TitleTextAlignment = System.Drawing.StringAlignment.Center
        Me.GroupBoxWithTitle2.TitleTextFont = New System.Drawing.Font("Tahoma", 9.0!)
        '
        'P_UploadOutput
        '
        Me.P_UploadOutput.Controls.Add(Me.DataGridView1)
        Me.P_UploadOutput.Dock = System.Windows.Forms.DockStyle.Top
        Me.P_UploadOutput.Location = New System.Drawing.Point(5, 36)
        Me.P_UploadOutput.Name = "P_UploadOutput"
        Me.P_UploadOutput.Size = New System.Drawing.Size(537, 141)
        Me.P_UploadOutput.TabIndex = 92
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridView1.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(253, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(246, Byte), Integer))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.col_imgName, Me.Col_imgUrl, Me.Col_Copy, Me.Col_delete})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(213, Byte), Integer))
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(199, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.EnableHeadersVisualStyles = False
        Me.DataGridView1.GridColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.Height = 22
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(537, 141)
        Me.DataGridView1.TabIndex = 87
        '
        'col_imgName
        '
        Me.col_imgName.HeaderText = "Name"
        Me.col_imgName.Name = "col_imgName"
        Me.col_imgName.ReadOnly = True
        Me.col_imgName.ToolTipText = "Name"
        Me.col_imgName.Width = 200
        '
        'Col_imgUrl
        '
        Me.Col_imgUrl.HeaderText = "Url"
        Me.Col_imgUrl.Name = "Col_imgUrl"
        Me.Col_imgUrl.ReadOnly = True
        Me.Col_imgUrl.Width = 250
        '
        'Col_Copy
        '
        Me.Col_Copy.HeaderText = "C"
        Me.Col_Copy.Image = My.Resources.Resources.copytoclipboard_16
        Me.Col_Copy.Name = "Col_Copy"
        Me.Col_Copy.ReadOnly = True
        Me.Col_Copy.ToolTipText = "Copy to Clipboard"
        Me.Col_Copy.Width = 35
        '
        'Col_delete
        '
        Me.Col_delete.HeaderText = "Delete"
        Me.Col_delete.Image = My.Resources.Resources.delete_13
        Me.Col_delete.Name = "Col_delete"
        Me.Col_delete.ReadOnly = True
        Me.Col_delete.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Col_delete.Width = 35
        '
        'AnimatorSplitter1
        '
        Me.AnimatorSplitter1.AnimationDelay = 20
        Me.AnimatorSplitter1.AnimationStep = 20
        Me.AnimatorSplitter1.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.AnimatorSplitter1.BorderStyle3D = System.Windows.Forms.Border3DStyle.Flat
        Me.AnimatorSplitter1.ControlToHide = Me.P_UploadOutput
        Me.AnimatorSplitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.AnimatorSplitter1.ExpandParentForm = False
        Me.AnimatorSplitter1.Location = New System.Drawing.Point(5, 28)
        Me.AnimatorSplitter1.Name = "AnimatorSplitter1"
        Me.AnimatorSplitter1.TabIndex = 91
        Me.AnimatorSplitter1.TabStop = False
        Me.AnimatorSplitter1.UseAnimations = True
        Me.AnimatorSplitter1.VisualStyle = RenneLin.Splitter.VisualStyles.Explorer
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBox1.Location = New System.Drawing.Point(5, 39)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(537, 465)
        Me.PictureBox1.TabIndex = 0
        '
        'ToolStrip1_ImgServ
        '
        Me.ToolStrip1_ImgServ.BackColor = System.Drawing.Color.White
        Me.ToolStrip1_ImgServ.Dock = System.Windows.Forms.DockStyle.Right
        Me.ToolStrip1_ImgServ.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1_ImgServ.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.ToolStrip1_ImgServ.Location = New System.Drawing.Point(542, 28)
        Me.ToolStrip1_ImgServ.Name = "ToolStrip1_ImgServ"
        Me.ToolStrip1_ImgServ.Size = New System.Drawing.Size(26, 476)
        Me.ToolStrip1_ImgServ.TabIndex = 1
        Me.ToolStrip1_ImgServ.Text = "ToolStrip1"
        '
        'B_StartCreating
        '
        Me.B_StartCreating.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.B_StartCreating.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.B_StartCreating.Cursor = System.Windows.Forms.Cursors.Hand
        Me.B_StartCreating.FadeOnFocus = True
        Me.B_StartCreating.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.B_StartCreating.GlowColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(7, Byte), Integer))
        Me.B_StartCreating.Image = My.Resources.Resources.forwardbutton_16
        Me.B_StartCreating.InnerBorderColor = System.Drawing.Color.White
        Me.B_StartCreating.Location = New System.Drawing.Point(232, 526)
        Me.B_StartCreating.Name = "B_StartCreating"
        Me.B_StartCreating.Size = New System.Drawing.Size(109, 32)
        Me.B_StartCreating.TabIndex = 143
        Me.B_StartCreating.Text = "Create"
        Me.B_StartCreating.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.B_StartCreating.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.GroupBoxWithTitle1)
        Me.Panel3.Controls.Add(Me.GroupBoxWithTitle3)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(293, 574)
        Me.Panel3.TabIndex = 147
        '
        'GroupBoxWithTitle1
        '
        Me.GroupBoxWithTitle1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxWithTitle1.Controls.Add(Me.PropertyGridEx1)
        Me.GroupBoxWithTitle1.Controls.Add(Me.ToolStrip1)
        Me.GroupBoxWithTitle1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBoxWithTitle1.GroupboxBorderColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.GroupBoxWithTitle1.Location = New System.Drawing.Point(0, 109)
        Me.GroupBoxWithTitle1.MinimumSize = New System.Drawing.Size(136, 50)
        Me.GroupBoxWithTitle1.Name = "GroupBoxWithTitle1"
        Me.GroupBoxWithTitle1.Padding = New System.Windows.Forms.Padding(5, 28, 5, 5)
        Me.GroupBoxWithTitle1.Size = New System.Drawing.Size(293, 465)
        Me.GroupBoxWithTitle1.TabIndex = 0
        Me.GroupBoxWithTitle1.Text = "Settings"
        Me.GroupBoxWithTitle1.TitleboxBackgroundColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GroupBoxWithTitle1.TitleboxBorderColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.GroupBoxWithTitle1.TitleForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.GroupBoxWithTitle1.TitleTextAlignment = System.Drawing.StringAlignment.Center
        Me.GroupBoxWithTitle1.TitleTextFont = New System.Drawing.Font("Tahoma", 9.0!)
        '
        'PropertyGridEx1
        '
        Me.PropertyGridEx1.CommandsBorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.PropertyGridEx1.DisabledItemForeColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.PropertyGridEx1.DocCommentDescription.AccessibleName = ""
        Me.PropertyGridEx1.DocCommentDescription.AutoEllipsis = True
        Me.PropertyGridEx1.DocCommentDescription.Cursor = System.Windows.Forms.Cursors.Default
        Me.PropertyGridEx1.DocCommentDescription.Location = New System.Drawing.Point(3, 18)
        Me.PropertyGridEx1.DocCommentDescription.Name = ""
        Me.PropertyGridEx1.DocCommentDescription.Size = New System.Drawing.Size(277, 37)
        Me.PropertyGridEx1.DocCommentDescription.TabIndex = 1
        Me.PropertyGridEx1.DocCommentImage = Nothing
        Me.PropertyGridEx1.DocCommentTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.PropertyGridEx1.DocCommentTitle.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.PropertyGridEx1.DocCommentTitle.Location = New System.Drawing.Point(3, 3)
        Me.PropertyGridEx1.DocCommentTitle.Name = ""
        Me.PropertyGridEx1.DocCommentTitle.Size = New System.Drawing.Size(277, 15)
        Me.PropertyGridEx1.DocCommentTitle.TabIndex = 0
        Me.PropertyGridEx1.DocCommentTitle.UseMnemonic = False
        Me.PropertyGridEx1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropertyGridEx1.DrawFlatToolbar = True
        Me.PropertyGridEx1.HelpBackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.PropertyGridEx1.HelpBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.PropertyGridEx1.HelpForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.PropertyGridEx1.LineColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.PropertyGridEx1.Location = New System.Drawing.Point(5, 53)
        Me.PropertyGridEx1.Name = "PropertyGridEx1"
        Me.PropertyGridEx1.SelectedObject = resources.GetObject("PropertyGridEx1.SelectedObject")
        Me.PropertyGridEx1.ShowCustomProperties = True
        Me.PropertyGridEx1.Size = New System.Drawing.Size(283, 407)
        Me.PropertyGridEx1.TabIndex = 96
        Me.PropertyGridEx1.ToolbarVisible = False
        Me.PropertyGridEx1.ToolStrip.AccessibleName = "ToolBar"
        Me.PropertyGridEx1.ToolStrip.AccessibleRole = System.Windows.Forms.AccessibleRole.ToolBar
        Me.PropertyGridEx1.ToolStrip.AllowMerge = False
        Me.PropertyGridEx1.ToolStrip.AutoSize = False
        Me.PropertyGridEx1.ToolStrip.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.PropertyGridEx1.ToolStrip.CanOverflow = False
        Me.PropertyGridEx1.ToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.PropertyGridEx1.ToolStrip.Location = New System.Drawing.Point(0, 1)
        Me.PropertyGridEx1.ToolStrip.Name = ""
        Me.PropertyGridEx1.ToolStrip.Padding = New System.Windows.Forms.Padding(2, 0, 1, 0)
        Me.PropertyGridEx1.ToolStrip.Size = New System.Drawing.Size(283, 25)
        Me.PropertyGridEx1.ToolStrip.TabIndex = 1
        Me.PropertyGridEx1.ToolStrip.TabStop = True
        Me.PropertyGridEx1.ToolStrip.Text = "PropertyGridToolBar"
        Me.PropertyGridEx1.ToolStrip.Visible = False
        Me.PropertyGridEx1.ViewBorderColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.PropertyGridEx1.ViewForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(213, Byte), Integer))
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.White
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.B_SaveProfile, Me.ToolStripSeparator1, Me.DD_Presents, Me.ToolStripSeparator2, Me.B_DB})
        Me.ToolStrip1.Location = New System.Drawing.Point(5, 28)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip1.Size = New System.Drawing.Size(283, 25)
        Me.ToolStrip1.TabIndex = 97
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'B_SaveProfile
        '
        Me.B_SaveProfile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.B_SaveProfile.Image = My.Resources.Resources.icons8_save_close_16
        Me.B_SaveProfile.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.B_SaveProfile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.B_SaveProfile.Name = "B_SaveProfile"
        Me.B_SaveProfile.Size = New System.Drawing.Size(76, 22)
        Me.B_SaveProfile.Text = "Save As..."
        Me.B_SaveProfile.ToolTipText = "Save Setting Profile"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'DD_Presents
        '
        Me.DD_Presents.BackColor = System.Drawing.Color.White
        Me.DD_Presents.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.DD_Presents.Image = My.Resources.Resources.uploadlinkdocument_16
        Me.DD_Presents.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.DD_Presents.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DD_Presents.Name = "DD_Presents"
        Me.DD_Presents.ShowDropDownArrow = False
        Me.DD_Presents.Size = New System.Drawing.Size(66, 22)
        Me.DD_Presents.Text = "Profiles"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'B_DB
        '
        Me.B_DB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.B_DB.Image = My.Resources.Resources.database_16
        Me.B_DB.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.B_DB.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.B_DB.Name = "B_DB"
        Me.B_DB.Size = New System.Drawing.Size(42, 22)
        Me.B_DB.Text = "DB"
        '
        'GroupBoxWithTitle3
        '
        Me.GroupBoxWithTitle3.BackColor = System.Drawing.Color.White
        Me.GroupBoxWithTitle3.Controls.Add(Me.B_Multiple)
        Me.GroupBoxWithTitle3.Controls.Add(Me.T_output)
        Me.GroupBoxWithTitle3.Controls.Add(Me.CB_UseOutput)
        Me.GroupBoxWithTitle3.Controls.Add(Me.T_input)
        Me.GroupBoxWithTitle3.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBoxWithTitle3.GroupboxBorderColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.GroupBoxWithTitle3.Location = New System.Drawing.Point(0, 0)
        Me.GroupBoxWithTitle3.MinimumSize = New System.Drawing.Size(136, 50)
        Me.GroupBoxWithTitle3.Name = "GroupBoxWithTitle3"
        Me.GroupBoxWithTitle3.Padding = New System.Windows.Forms.Padding(5, 28, 5, 5)
        Me.GroupBoxWithTitle3.Size = New System.Drawing.Size(293, 109)
        Me.GroupBoxWithTitle3.TabIndex = 145
        Me.GroupBoxWithTitle3.Text = "Input and Output"
        Me.GroupBoxWithTitle3.TitleboxBackgroundColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GroupBoxWithTitle3.TitleboxBorderColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.GroupBoxWithTitle3.TitleForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.GroupBoxWithTitle3.TitleTextAlignment = System.Drawing.StringAlignment.Center
        Me.GroupBoxWithTitle3.TitleTextFont = New System.Drawing.Font("Tahoma", 9.0!)
        '
        'B_Multiple
        '
        Me.B_Multiple.BackColor = System.Drawing.Color.White
        Me.B_Multiple.Cursor = System.Windows.Forms.Cursors.Hand
        Me.B_Multiple.FadeOnFocus = True
        Me.B_Multiple.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.B_Multiple.GlowColor = System.Drawing.Color.Gainsboro
        Me.B_Multiple.Image = My.Resources.Resources.multipleTree_16
        Me.B_Multiple.InnerBorderColor = System.Drawing.Color.Gainsboro
        Me.B_Multiple.Location = New System.Drawing.Point(253, 31)
        Me.B_Multiple.Name = "B_Multiple"
        Me.B_Multiple.Size = New System.Drawing.Size(32, 29)
        Me.B_Multiple.TabIndex = 142
        Me.B_Multiple.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.B_Multiple, "Generating multiple thumbnails of media files")
        '
        'T_output
        '
        Me.T_output.AutoCompleteCustomSource = Nothing
        Me.T_output.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.None
        Me.T_output.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.None
        Me.T_output.ButtonBorderColor = System.Drawing.Color.White
        Me.T_output.ButtonBorderSize = 0
        Me.T_output.ButtonMouseDownBackColor = System.Drawing.Color.Silver
        Me.T_output.ButtonMouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.T_output.ButtonVisible = True
        Me.T_output.FilledButtonImage = My.Resources.Resources.folder16
        Me.T_output.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.T_output.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.T_output.HoverButtonImage = My.Resources.Resources.folder16
        Me.T_output.Location = New System.Drawing.Point(142, 66)
        Me.T_output.MaxLength = 32767
        Me.T_output.MultiLine = False
        Me.T_output.Name = "T_output"
        Me.T_output.ReadOnly = False
        Me.T_output.Size = New System.Drawing.Size(143, 29)
        Me.T_output.TabIndex = 2
        Me.T_output.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.T_output.ToolTipButton = ""
        Me.T_output.ToolTipTextbox = "Thumbnail output directory"
        Me.T_output.UnFilledButtonImage = My.Resources.Resources.folder16
        Me.T_output.UseSystemPasswordChar = False
        Me.T_output.WaterMarkColor = System.Drawing.Color.Gray
        Me.T_output.WaterMarkText = "Thumbnail output directory"
        '
        'CB_UseOutput
        '
        Me.CB_UseOutput.CheckboxBackgroundColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.CB_UseOutput.CheckboxBoardColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.CB_UseOutput.Checked = False
        Me.CB_UseOutput.CheckImage = resources.GetString("CB_UseOutput.CheckImage")
        Me.CB_UseOutput.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CB_UseOutput.EnabledCalc = True
        Me.CB_UseOutput.Location = New System.Drawing.Point(11, 72)
        Me.CB_UseOutput.Name = "CB_UseOutput"
        Me.CB_UseOutput.Size = New System.Drawing.Size(125, 18)
        Me.CB_UseOutput.TabIndex = 1
        Me.CB_UseOutput.Text = "Same as input file"
        Me.CB_UseOutput.TextForeColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(133, Byte), Integer), CType(CType(142, Byte), Integer))
        Me.CB_UseOutput.unEnabledCheckboxBackgroundColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.CB_UseOutput.unEnabledCheckboxBoardColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.CB_UseOutput.unEnabledCheckImage = resources.GetString("CB_UseOutput.unEnabledCheckImage")
        Me.CB_UseOutput.unEnabledTextForeColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(215, Byte), Integer))
        '
        'T_input
        '
        Me.T_input.AllowDrop = True
        Me.T_input.AutoCompleteCustomSource = Nothing
        Me.T_input.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.None
        Me.T_input.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.None
        Me.T_input.ButtonBorderColor = System.Drawing.Color.White
        Me.T_input.ButtonBorderSize = 0
        Me.T_input.ButtonMouseDownBackColor = System.Drawing.Color.Silver
        Me.T_input.ButtonMouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.T_input.ButtonVisible = True
        Me.T_input.FilledButtonImage = My.Resources.Resources.folder16
        Me.T_input.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.T_input.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.T_input.HoverButtonImage = My.Resources.Resources.folder16
        Me.T_input.Location = New System.Drawing.Point(8, 31)
        Me.T_input.MaxLength = 32767
        Me.T_input.MultiLine = False
        Me.T_input.Name = "T_input"
        Me.T_input.ReadOnly = False
        Me.T_input.Size = New System.Drawing.Size(239, 29)
        Me.T_input.TabIndex = 0
        Me.T_input.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.T_input.ToolTipButton = ""
        Me.T_input.ToolTipTextbox = ""
        Me.T_input.UnFilledButtonImage = My.Resources.Resources.folder16
        Me.T_input.UseSystemPasswordChar = False
        Me.T_input.WaterMarkColor = System.Drawing.Color.Gray
        Me.T_input.WaterMarkText = "Input video file..."
        '
        'P_menu
        '
        Me.P_menu.BackColor = System.Drawing.Color.WhiteSmoke
        Me.P_menu.Controls.Add(Me.P_Up_Progress)
        Me.P_menu.Controls.Add(Me.P_Down_Progress)
        Me.P_menu.Controls.Add(Me.ToolStrip_MainMenu)
        Me.P_menu.Dock = System.Windows.Forms.DockStyle.Top
        Me.P_menu.Location = New System.Drawing.Point(0, 0)
        Me.P_menu.Name = "P_menu"
        Me.P_menu.Size = New System.Drawing.Size(866, 54)
        Me.P_menu.TabIndex = 0
        '
        'P_Up_Progress
        '
        Me.P_Up_Progress.BackColor = System.Drawing.Color.White
        Me.P_Up_Progress.Controls.Add(Me.ISProgressPar_Upload)
        Me.P_Up_Progress.Controls.Add(Me.B_cancelUpload)
        Me.P_Up_Progress.Dock = System.Windows.Forms.DockStyle.Top
        Me.P_Up_Progress.Location = New System.Drawing.Point(0, 25)
        Me.P_Up_Progress.Name = "P_Up_Progress"
        Me.P_Up_Progress.Size = New System.Drawing.Size(866, 13)
        Me.P_Up_Progress.TabIndex = 5
        '
        'ISProgressPar_Upload
        '
        Me.ISProgressPar_Upload.BackColor = System.Drawing.Color.White
        Me.ISProgressPar_Upload.BorderColor = System.Drawing.Color.Silver
        Me.ISProgressPar_Upload.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ISProgressPar_Upload.ChangeAtPercent = 46
        Me.ISProgressPar_Upload.DarkPercentColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.ISProgressPar_Upload.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ISProgressPar_Upload.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.ISProgressPar_Upload.GlossOpacity = 90
        Me.ISProgressPar_Upload.GradientStyle = RenneLin.ProgressBar.SegmentProgressBar.GradientOrientation.Vertical
        Me.ISProgressPar_Upload.LightPercentColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.ISProgressPar_Upload.Location = New System.Drawing.Point(0, 0)
        Me.ISProgressPar_Upload.MaximumValue = 100.0R
        Me.ISProgressPar_Upload.MinimumValue = 0.0R
        Me.ISProgressPar_Upload.Name = "ISProgressPar_Upload"
        Me.ISProgressPar_Upload.Orientation = RenneLin.ProgressBar.SegmentProgressBar.Direction.Horizontal
        Me.ISProgressPar_Upload.PrimaryColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.ISProgressPar_Upload.SecondaryColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.ISProgressPar_Upload.SegmentGap = 1
        Me.ISProgressPar_Upload.SegmentSize = 0
        Me.ISProgressPar_Upload.ShowGloss = True
        Me.ISProgressPar_Upload.ShowPercent = True
        Me.ISProgressPar_Upload.Size = New System.Drawing.Size(853, 13)
        Me.ISProgressPar_Upload.TabIndex = 4
        Me.ISProgressPar_Upload.Text = Nothing
        Me.ISProgressPar_Upload.TextAlign = RenneLin.ProgressBar.SegmentProgressBar.Alignment.Center
        Me.ISProgressPar_Upload.ToolTip = Nothing
        Me.ISProgressPar_Upload.Value = 0R
        '
        'B_cancelUpload
        '
        Me.B_cancelUpload.BackgroundImage = My.Resources.Resources.delete_13
        Me.B_cancelUpload.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.B_cancelUpload.Cursor = System.Windows.Forms.Cursors.Hand
        Me.B_cancelUpload.Dock = System.Windows.Forms.DockStyle.Right
        Me.B_cancelUpload.FlatAppearance.BorderColor = System.Drawing.Color.WhiteSmoke
        Me.B_cancelUpload.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_cancelUpload.Location = New System.Drawing.Point(853, 0)
        Me.B_cancelUpload.Name = "B_cancelUpload"
        Me.B_cancelUpload.Size = New System.Drawing.Size(13, 13)
        Me.B_cancelUpload.TabIndex = 5
        Me.B_cancelUpload.UseVisualStyleBackColor = True
        '
        'P_Down_Progress
        '
        Me.P_Down_Progress.BackColor = System.Drawing.Color.White
        Me.P_Down_Progress.Controls.Add(Me.lbl_UploadStatus)
        Me.P_Down_Progress.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.P_Down_Progress.Location = New System.Drawing.Point(0, 41)
        Me.P_Down_Progress.Name = "P_Down_Progress"
        Me.P_Down_Progress.Size = New System.Drawing.Size(866, 13)
        Me.P_Down_Progress.TabIndex = 4
        '
        'lbl_UploadStatus
        '
        Me.lbl_UploadStatus.BackColor = System.Drawing.Color.White
        Me.lbl_UploadStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_UploadStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.lbl_UploadStatus.Location = New System.Drawing.Point(0, 0)
        Me.lbl_UploadStatus.Name = "lbl_UploadStatus"
        Me.lbl_UploadStatus.Size = New System.Drawing.Size(866, 13)
        Me.lbl_UploadStatus.TabIndex = 3
        Me.lbl_UploadStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ToolStrip_MainMenu
        '
        Me.ToolStrip_MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.B_Cache, Me.ToolStripSeparator13, Me.TSB_Opations, Me.B_About})
        Me.ToolStrip_MainMenu.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip_MainMenu.Name = "ToolStrip_MainMenu"
        Me.ToolStrip_MainMenu.Size = New System.Drawing.Size(866, 25)
        Me.ToolStrip_MainMenu.TabIndex = 0
        Me.ToolStrip_MainMenu.Text = "ToolStrip1"
        '
        'B_Cache
        '
        Me.B_Cache.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.B_Cache.Image = My.Resources.Resources.activityhistory_16
        Me.B_Cache.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.B_Cache.Name = "B_Cache"
        Me.B_Cache.Size = New System.Drawing.Size(65, 22)
        Me.B_Cache.Text = "History"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 25)
        '
        'TSB_Opations
        '
        Me.TSB_Opations.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.TSB_Opations.Image = My.Resources.Resources.Opations16
        Me.TSB_Opations.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSB_Opations.Name = "TSB_Opations"
        Me.TSB_Opations.Size = New System.Drawing.Size(88, 22)
        Me.TSB_Opations.Text = "Preferences"
        '
        'B_About
        '
        Me.B_About.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.B_About.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.B_About.Image = My.Resources.Resources.help_16
        Me.B_About.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.B_About.Name = "B_About"
        Me.B_About.Size = New System.Drawing.Size(60, 22)
        Me.B_About.Text = "About"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "fileblue_16.png")
        Me.ImageList1.Images.SetKeyName(1, "filered_16.png")
        Me.ImageList1.Images.SetKeyName(2, "fileorng_16.png")
        Me.ImageList1.Images.SetKeyName(3, "filegray_16.png")
        Me.ImageList1.Images.SetKeyName(4, "folder16.png")
        Me.ImageList1.Images.SetKeyName(5, "forwardbutton_16.png")
        '
        'MB_Share
        '
        Me.MB_Share.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.MB_Share.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.MB_Share.Name = "MB_Share"
        Me.MB_Share.Size = New System.Drawing.Size(193, 22)
        Me.MB_Share.Text = "Share"
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(870, 700)
        Me.Controls.Add(Me.P_main)
        Me.Controls.Add(Me.Panel_footer)
        Me.Controls.Add(Me.P_TITLE)
        Me.Controls.Add(Me.P_u)
        Me.Controls.Add(Me.P_l)
        Me.Controls.Add(Me.P_r)
        Me.Controls.Add(Me.P_d)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FENLAVIA Video Thumbnailer"
        Me.P_TITLE.ResumeLayout(False)
        Me.P_TITLE.PerformLayout()
        Me.Panel_footer.ResumeLayout(False)
        Me.P_f1.ResumeLayout(False)
        Me.P_f1.PerformLayout()
        Me.P_main.ResumeLayout(False)
        Me.P_browser.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.GroupBoxWithTitle2.ResumeLayout(False)
        Me.GroupBoxWithTitle2.PerformLayout()
        Me.P_UploadOutput.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.GroupBoxWithTitle1.ResumeLayout(False)
        Me.GroupBoxWithTitle1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBoxWithTitle3.ResumeLayout(False)
        Me.P_menu.ResumeLayout(False)
        Me.P_menu.PerformLayout()
        Me.P_Up_Progress.ResumeLayout(False)
        Me.P_Down_Progress.ResumeLayout(False)
        Me.ToolStrip_MainMenu.ResumeLayout(False)
        Me.ToolStrip_MainMenu.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents P_d As System.Windows.Forms.Panel
    Friend WithEvents P_r As System.Windows.Forms.Panel
    Friend WithEvents P_l As System.Windows.Forms.Panel
    Friend WithEvents P_u As System.Windows.Forms.Panel
    Friend WithEvents P_TITLE As System.Windows.Forms.Panel
    Friend WithEvents B_Minimize As Button
    Friend WithEvents L_apptitle As Label
    Friend WithEvents P_t As Panel
    Friend WithEvents Panel_footer As Panel
    Friend WithEvents P_main As Panel
    Friend WithEvents P_menu As Panel
    Friend WithEvents ToolStrip_MainMenu As ToolStrip
    Friend WithEvents P_browser As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents P_f1 As Panel
    Friend WithEvents ProgressIndicator1 As ProgressIndicator
    Friend WithEvents lbl_UploadStatus As Label
    Friend WithEvents P_Up_Progress As Panel
    Friend WithEvents ISProgressPar_Upload As RenneLin.ProgressBar.SegmentProgressBar
    Friend WithEvents P_Down_Progress As Panel
    Friend WithEvents B_cancelUpload As Button
    Friend WithEvents TSB_Opations As ToolStripButton
    Friend WithEvents ToolStripSeparator13 As ToolStripSeparator
    Friend WithEvents MB_Share As ToolStripMenuItem
    Friend WithEvents L_status As Label
    Friend WithEvents B_close As CloseBtn
    Friend WithEvents B_Multiple As GlassButton
    Friend WithEvents B_About As ToolStripButton
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents GroupBoxWithTitle1 As GroupBoxWithTitle
    Friend WithEvents PropertyGridEx1 As PropertyGridEx.PropertyGridEx
    Friend WithEvents GroupBoxWithTitle2 As GroupBoxWithTitle
    Friend WithEvents PictureBox1 As ZoomingPictureBox
    Friend WithEvents B_StartCreating As GlassButton
    Friend WithEvents Panel2 As Panel
    Friend WithEvents GroupBoxWithTitle3 As GroupBoxWithTitle
    Friend WithEvents Panel3 As Panel
    Friend WithEvents T_input As TextboxButton
    Friend WithEvents T_output As TextboxButton
    Friend WithEvents CB_UseOutput As ZenvoNex.RoundFlatCheckbox
    Friend WithEvents ToolStrip1_ImgServ As ToolStrip
    Friend WithEvents AnimatorSplitter1 As AnimatorSplitter
    Friend WithEvents P_UploadOutput As Panel
    Friend WithEvents DataGridView1 As CustomDataGridView
    Friend WithEvents col_imgName As DataGridViewTextBoxColumn
    Friend WithEvents Col_imgUrl As DataGridViewTextBoxColumn
    Friend WithEvents Col_Copy As DataGridViewImageColumn
    Friend WithEvents Col_delete As DataGridViewImageColumn
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents B_SaveProfile As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents DD_Presents As ToolStripDropDownButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents B_DB As ToolStripButton
    Friend WithEvents B_Cache As ToolStripButton
    Friend WithEvents ToolTip1 As ToolTip
End Class
