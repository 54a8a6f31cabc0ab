<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class _Multiple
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
    Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Me.L_apptitle = New System.Windows.Forms.Label()
    Me.P_t = New System.Windows.Forms.Panel()
    Me.Button_close = New System.Windows.Forms.Button()
    Me.P_TITLE = New System.Windows.Forms.Panel()
    Me.P_d = New System.Windows.Forms.Panel()
    Me.P_u = New System.Windows.Forms.Panel()
    Me.P_r = New System.Windows.Forms.Panel()
    Me.P_l = New System.Windows.Forms.Panel()
    Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
    Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
    Me.DataGridView1 = New CustomDataGridView()
    Me.col_Name = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.Col_Status = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.Col_Open = New System.Windows.Forms.DataGridViewImageColumn()
    Me.P_TITLE.SuspendLayout()
    Me.StatusStrip1.SuspendLayout()
    CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'L_apptitle
    '
    Me.L_apptitle.AutoSize = True
    Me.L_apptitle.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.L_apptitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(243, Byte), Integer))
    Me.L_apptitle.Location = New System.Drawing.Point(10, 4)
    Me.L_apptitle.Name = "L_apptitle"
    Me.L_apptitle.Size = New System.Drawing.Size(331, 19)
    Me.L_apptitle.TabIndex = 2
    Me.L_apptitle.Text = "Generating multiple thumbnails of media files"
    '
    'P_t
    '
    Me.P_t.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.P_t.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.P_t.Location = New System.Drawing.Point(0, 26)
    Me.P_t.Name = "P_t"
    Me.P_t.Size = New System.Drawing.Size(425, 1)
    Me.P_t.TabIndex = 12
    '
    'Button_close
    '
    Me.Button_close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Button_close.BackColor = System.Drawing.Color.White
    Me.Button_close.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
    Me.Button_close.Cursor = System.Windows.Forms.Cursors.Hand
    Me.Button_close.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Button_close.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(253, Byte), Integer))
    Me.Button_close.FlatAppearance.BorderSize = 0
    Me.Button_close.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(15, Byte), Integer))
    Me.Button_close.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(60, Byte), Integer))
    Me.Button_close.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.Button_close.Image = My.Resources.Resources.Delete_16
    Me.Button_close.Location = New System.Drawing.Point(375, 0)
    Me.Button_close.Name = "Button_close"
    Me.Button_close.Size = New System.Drawing.Size(52, 26)
    Me.Button_close.TabIndex = 10
    Me.Button_close.UseVisualStyleBackColor = False
    '
    'P_TITLE
    '
    Me.P_TITLE.BackColor = System.Drawing.Color.White
    Me.P_TITLE.Controls.Add(Me.L_apptitle)
    Me.P_TITLE.Controls.Add(Me.P_t)
    Me.P_TITLE.Controls.Add(Me.Button_close)
    Me.P_TITLE.Dock = System.Windows.Forms.DockStyle.Top
    Me.P_TITLE.Location = New System.Drawing.Point(2, 2)
    Me.P_TITLE.Name = "P_TITLE"
    Me.P_TITLE.Size = New System.Drawing.Size(425, 27)
    Me.P_TITLE.TabIndex = 84
    '
    'P_d
    '
    Me.P_d.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.P_d.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.P_d.Location = New System.Drawing.Point(2, 269)
    Me.P_d.Name = "P_d"
    Me.P_d.Size = New System.Drawing.Size(425, 2)
    Me.P_d.TabIndex = 83
    '
    'P_u
    '
    Me.P_u.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.P_u.Dock = System.Windows.Forms.DockStyle.Top
    Me.P_u.Location = New System.Drawing.Point(2, 0)
    Me.P_u.Name = "P_u"
    Me.P_u.Size = New System.Drawing.Size(425, 2)
    Me.P_u.TabIndex = 82
    '
    'P_r
    '
    Me.P_r.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.P_r.Dock = System.Windows.Forms.DockStyle.Right
    Me.P_r.Location = New System.Drawing.Point(427, 0)
    Me.P_r.Name = "P_r"
    Me.P_r.Size = New System.Drawing.Size(2, 271)
    Me.P_r.TabIndex = 81
    '
    'P_l
    '
    Me.P_l.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.P_l.Dock = System.Windows.Forms.DockStyle.Left
    Me.P_l.Location = New System.Drawing.Point(0, 0)
    Me.P_l.Name = "P_l"
    Me.P_l.Size = New System.Drawing.Size(2, 271)
    Me.P_l.TabIndex = 80
    '
    'StatusStrip1
    '
    Me.StatusStrip1.BackColor = System.Drawing.Color.White
    Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
    Me.StatusStrip1.Location = New System.Drawing.Point(2, 247)
    Me.StatusStrip1.Name = "StatusStrip1"
    Me.StatusStrip1.Size = New System.Drawing.Size(425, 22)
    Me.StatusStrip1.SizingGrip = False
    Me.StatusStrip1.TabIndex = 89
    Me.StatusStrip1.Text = "StatusStrip1"
    '
    'ToolStripStatusLabel1
    '
    Me.ToolStripStatusLabel1.AutoSize = False
    Me.ToolStripStatusLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(213, Byte), Integer))
    Me.ToolStripStatusLabel1.Image = My.Resources.Resources.videos_16
    Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
    Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(425, 17)
    Me.ToolStripStatusLabel1.Text = "Drag and drop media files"
    Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'DataGridView1
    '
    Me.DataGridView1.AllowDrop = True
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
    Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.col_Name, Me.Col_Status, Me.Col_Open})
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
    Me.DataGridView1.Location = New System.Drawing.Point(2, 29)
    Me.DataGridView1.MultiSelect = False
    Me.DataGridView1.Name = "DataGridView1"
    Me.DataGridView1.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
    Me.DataGridView1.RowHeadersVisible = False
    Me.DataGridView1.RowTemplate.Height = 20
    Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
    Me.DataGridView1.Size = New System.Drawing.Size(425, 218)
    Me.DataGridView1.TabIndex = 88
    '
    'col_Name
    '
    Me.col_Name.Frozen = True
    Me.col_Name.HeaderText = "Name"
    Me.col_Name.Name = "col_Name"
    Me.col_Name.ReadOnly = True
    Me.col_Name.ToolTipText = "Name"
    Me.col_Name.Width = 200
    '
    'Col_Status
    '
    Me.Col_Status.Frozen = True
    Me.Col_Status.HeaderText = "Status"
    Me.Col_Status.Name = "Col_Status"
    Me.Col_Status.ReadOnly = True
    Me.Col_Status.ToolTipText = "Status"
    Me.Col_Status.Width = 180
    '
    'Col_Open
    '
    Me.Col_Open.Description = "Open Thumbnail Path"
    Me.Col_Open.Frozen = True
    Me.Col_Open.HeaderText = "O"
    Me.Col_Open.Image = My.Resources.Resources.folder16
    Me.Col_Open.Name = "Col_Open"
    Me.Col_Open.ToolTipText = "Open Thumbnail Path"
    Me.Col_Open.Width = 25
    '
    '_Multiple
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(429, 271)
    Me.Controls.Add(Me.DataGridView1)
    Me.Controls.Add(Me.StatusStrip1)
    Me.Controls.Add(Me.P_TITLE)
    Me.Controls.Add(Me.P_d)
    Me.Controls.Add(Me.P_u)
    Me.Controls.Add(Me.P_r)
    Me.Controls.Add(Me.P_l)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
    Me.Name = "_Multiple"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "_Multiple"
    Me.P_TITLE.ResumeLayout(False)
    Me.P_TITLE.PerformLayout()
    Me.StatusStrip1.ResumeLayout(False)
    Me.StatusStrip1.PerformLayout()
    CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

  Friend WithEvents L_apptitle As Label
  Friend WithEvents P_t As Panel
  Friend WithEvents Button_close As Button
  Friend WithEvents P_TITLE As Panel
  Friend WithEvents P_d As Panel
  Friend WithEvents P_u As Panel
  Friend WithEvents P_r As Panel
  Friend WithEvents P_l As Panel
  Friend WithEvents DataGridView1 As CustomDataGridView
  Friend WithEvents col_Name As DataGridViewTextBoxColumn
  Friend WithEvents Col_Status As DataGridViewTextBoxColumn
  Friend WithEvents Col_Open As DataGridViewImageColumn
  Friend WithEvents StatusStrip1 As StatusStrip
  Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
End Class
