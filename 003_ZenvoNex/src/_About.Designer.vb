<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class _About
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
        Me.L_apptitle = New System.Windows.Forms.Label()
        Me.P_t = New System.Windows.Forms.Panel()
        Me.Button_close = New System.Windows.Forms.Button()
        Me.P_TITLE = New System.Windows.Forms.Panel()
        Me.P_d = New System.Windows.Forms.Panel()
        Me.P_u = New System.Windows.Forms.Panel()
        Me.P_r = New System.Windows.Forms.Panel()
        Me.P_l = New System.Windows.Forms.Panel()
        Me.L_GetLatestVersion = New System.Windows.Forms.LinkLabel()
        Me.GoogleMDProgressBar1 = New GoogleMDProgressBar()
        Me.GroupBoxWithTitle1 = New GroupBoxWithTitle()
        Me.L_Bug = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.L_CureentVersion = New System.Windows.Forms.Label()
        Me.L_Author = New System.Windows.Forms.Label()
        Me.L_Website = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.P_TITLE.SuspendLayout()
        Me.GroupBoxWithTitle1.SuspendLayout()
        Me.SuspendLayout()
        '
        'L_apptitle
        '
        Me.L_apptitle.AutoSize = True
        Me.L_apptitle.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_apptitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.L_apptitle.Location = New System.Drawing.Point(10, 4)
        Me.L_apptitle.Name = "L_apptitle"
        Me.L_apptitle.Size = New System.Drawing.Size(52, 19)
        Me.L_apptitle.TabIndex = 2
        Me.L_apptitle.Text = "About"
        '
        'P_t
        '
        Me.P_t.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.P_t.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.P_t.Location = New System.Drawing.Point(0, 26)
        Me.P_t.Name = "P_t"
        Me.P_t.Size = New System.Drawing.Size(370, 1)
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
        Me.Button_close.Location = New System.Drawing.Point(320, 0)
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
        Me.P_TITLE.Size = New System.Drawing.Size(370, 27)
        Me.P_TITLE.TabIndex = 84
        '
        'P_d
        '
        Me.P_d.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.P_d.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.P_d.Location = New System.Drawing.Point(2, 258)
        Me.P_d.Name = "P_d"
        Me.P_d.Size = New System.Drawing.Size(370, 2)
        Me.P_d.TabIndex = 83
        '
        'P_u
        '
        Me.P_u.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.P_u.Dock = System.Windows.Forms.DockStyle.Top
        Me.P_u.Location = New System.Drawing.Point(2, 0)
        Me.P_u.Name = "P_u"
        Me.P_u.Size = New System.Drawing.Size(370, 2)
        Me.P_u.TabIndex = 82
        '
        'P_r
        '
        Me.P_r.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.P_r.Dock = System.Windows.Forms.DockStyle.Right
        Me.P_r.Location = New System.Drawing.Point(372, 0)
        Me.P_r.Name = "P_r"
        Me.P_r.Size = New System.Drawing.Size(2, 260)
        Me.P_r.TabIndex = 81
        '
        'P_l
        '
        Me.P_l.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.P_l.Dock = System.Windows.Forms.DockStyle.Left
        Me.P_l.Location = New System.Drawing.Point(0, 0)
        Me.P_l.Name = "P_l"
        Me.P_l.Size = New System.Drawing.Size(2, 260)
        Me.P_l.TabIndex = 80
        '
        'L_GetLatestVersion
        '
        Me.L_GetLatestVersion.AutoSize = True
        Me.L_GetLatestVersion.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.L_GetLatestVersion.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.L_GetLatestVersion.Location = New System.Drawing.Point(2, 241)
        Me.L_GetLatestVersion.Name = "L_GetLatestVersion"
        Me.L_GetLatestVersion.Size = New System.Drawing.Size(95, 13)
        Me.L_GetLatestVersion.TabIndex = 87
        Me.L_GetLatestVersion.TabStop = True
        Me.L_GetLatestVersion.Text = "Get Latest Version"
        Me.L_GetLatestVersion.Visible = False
        '
        'GoogleMDProgressBar1
        '
        Me.GoogleMDProgressBar1.BGColor = "#508ef5"
        Me.GoogleMDProgressBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GoogleMDProgressBar1.Location = New System.Drawing.Point(2, 254)
        Me.GoogleMDProgressBar1.MaximumValue = 100
        Me.GoogleMDProgressBar1.MinimumValue = 0
        Me.GoogleMDProgressBar1.Name = "GoogleMDProgressBar1"
        Me.GoogleMDProgressBar1.Size = New System.Drawing.Size(370, 4)
        Me.GoogleMDProgressBar1.TabIndex = 86
        Me.GoogleMDProgressBar1.Value = 0
        '
        'GroupBoxWithTitle1
        '
        Me.GroupBoxWithTitle1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxWithTitle1.Controls.Add(Me.L_Bug)
        Me.GroupBoxWithTitle1.Controls.Add(Me.Label5)
        Me.GroupBoxWithTitle1.Controls.Add(Me.L_CureentVersion)
        Me.GroupBoxWithTitle1.Controls.Add(Me.L_Author)
        Me.GroupBoxWithTitle1.Controls.Add(Me.L_Website)
        Me.GroupBoxWithTitle1.Controls.Add(Me.Label4)
        Me.GroupBoxWithTitle1.Controls.Add(Me.Label1)
        Me.GroupBoxWithTitle1.Controls.Add(Me.Label3)
        Me.GroupBoxWithTitle1.Controls.Add(Me.Label2)
        Me.GroupBoxWithTitle1.GroupboxBorderColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.GroupBoxWithTitle1.Location = New System.Drawing.Point(16, 38)
        Me.GroupBoxWithTitle1.MinimumSize = New System.Drawing.Size(136, 50)
        Me.GroupBoxWithTitle1.Name = "GroupBoxWithTitle1"
        Me.GroupBoxWithTitle1.Padding = New System.Windows.Forms.Padding(5, 28, 5, 5)
        Me.GroupBoxWithTitle1.Size = New System.Drawing.Size(339, 174)
        Me.GroupBoxWithTitle1.TabIndex = 85
        Me.GroupBoxWithTitle1.Text = "FENLAVIA Video Thumbnailer"
        Me.GroupBoxWithTitle1.TitleboxBackgroundColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GroupBoxWithTitle1.TitleboxBorderColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.GroupBoxWithTitle1.TitleForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.GroupBoxWithTitle1.TitleTextAlignment = System.Drawing.StringAlignment.Center
        Me.GroupBoxWithTitle1.TitleTextFont = New System.Drawing.Font("Tahoma", 9.0!)
        '
        'L_Bug
        '
        Me.L_Bug.AutoSize = True
        Me.L_Bug.Cursor = System.Windows.Forms.Cursors.Hand
        Me.L_Bug.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.L_Bug.Location = New System.Drawing.Point(74, 150)
        Me.L_Bug.Name = "L_Bug"
        Me.L_Bug.Size = New System.Drawing.Size(175, 13)
        Me.L_Bug.TabIndex = 84
        Me.L_Bug.Text = "Found a bug? Send it to the author"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(152, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(74, 120)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(167, 13)
        Me.Label5.TabIndex = 83
        Me.Label5.Text = "sampledev@mail.example"
        '
        'L_CureentVersion
        '
        Me.L_CureentVersion.AutoSize = True
        Me.L_CureentVersion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(152, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.L_CureentVersion.Location = New System.Drawing.Point(74, 41)
        Me.L_CureentVersion.Name = "L_CureentVersion"
        Me.L_CureentVersion.Size = New System.Drawing.Size(42, 13)
        Me.L_CureentVersion.TabIndex = 80
        Me.L_CureentVersion.Text = "Version"
        '
        'L_Author
        '
        Me.L_Author.AutoSize = True
        Me.L_Author.Cursor = System.Windows.Forms.Cursors.Hand
        Me.L_Author.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(152, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.L_Author.Location = New System.Drawing.Point(74, 93)
        Me.L_Author.Name = "L_Author"
        Me.L_Author.Size = New System.Drawing.Size(203, 13)
        Me.L_Author.TabIndex = 82
        Me.L_Author.Text = "Sample Developer / https://sampledev.example/"
        '
        'L_Website
        '
        Me.L_Website.Cursor = System.Windows.Forms.Cursors.Hand
        Me.L_Website.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(152, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.L_Website.Location = New System.Drawing.Point(74, 67)
        Me.L_Website.Name = "L_Website"
        Me.L_Website.Size = New System.Drawing.Size(245, 13)
        Me.L_Website.TabIndex = 81
        Me.L_Website.Text = "https://github.com/sampledev/FENLAVIA-Video-Thumbnailer"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(187, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(19, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 13)
        Me.Label4.TabIndex = 79
        Me.Label4.Text = "Contact:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(187, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(19, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 76
        Me.Label1.Text = "Version:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(187, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(19, 93)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 13)
        Me.Label3.TabIndex = 78
        Me.Label3.Text = "Author:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(187, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(19, 67)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 13)
        Me.Label2.TabIndex = 77
        Me.Label2.Text = "Website:"
        '
        '_About
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(374, 260)
        Me.Controls.Add(Me.L_GetLatestVersion)
        Me.Controls.Add(Me.GoogleMDProgressBar1)
        Me.Controls.Add(Me.GroupBoxWithTitle1)
        Me.Controls.Add(Me.P_TITLE)
        Me.Controls.Add(Me.P_d)
        Me.Controls.Add(Me.P_u)
        Me.Controls.Add(Me.P_r)
        Me.Controls.Add(Me.P_l)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "_About"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "_About"
        Me.P_TITLE.ResumeLayout(False)
        Me.P_TITLE.PerformLayout()
        Me.GroupBoxWithTitle1.ResumeLayout(False)
        Me.GroupBoxWithTitle1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents L_apptitle As Label
    Friend WithEvents P_t As Panel
    Friend WithEvents Button_close As Button
    Friend WithEvents P_TITLE As Panel
    Friend WithEvents P_d As Panel
    Friend WithEvents P_u As Panel
    Friend WithEvents P_r As Panel
    Friend WithEvents P_l As Panel
    Friend WithEvents GroupBoxWithTitle1 As GroupBoxWithTitle
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents L_CureentVersion As Label
    Friend WithEvents L_Author As Label
    Friend WithEvents L_Website As Label
    Friend WithEvents GoogleMDProgressBar1 As GoogleMDProgressBar
    Friend WithEvents L_GetLatestVersion As LinkLabel
    Friend WithEvents L_Bug As Label
End Class
