<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class _opations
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
        Me.P_d = New System.Windows.Forms.Panel()
        Me.P_r = New System.Windows.Forms.Panel()
        Me.P_l = New System.Windows.Forms.Panel()
        Me.P_u = New System.Windows.Forms.Panel()
        Me.P_TITLE = New System.Windows.Forms.Panel()
        Me.CloseBtn1 = New ZenvoNex.CloseBtn()
        Me.L_apptitle = New System.Windows.Forms.Label()
        Me.P_t = New System.Windows.Forms.Panel()
        Me.GroupBoxWithTitle1 = New ZenvoNex.GroupBoxWithTitle()
        Me.CLB_Servers = New System.Windows.Forms.CheckedListBox()
        Me.GroupBoxWithTitle2 = New ZenvoNex.GroupBoxWithTitle()
        Me.CB_History = New System.Windows.Forms.CheckBox()
        Me.GroupBoxWithTitle3 = New ZenvoNex.GroupBoxWithTitle()
        Me.CB_Proxy = New System.Windows.Forms.CheckBox()
        Me.L_ProxyIP = New System.Windows.Forms.Label()
        Me.T_ProxyIP = New System.Windows.Forms.TextBox()
        Me.L_ProxyPort = New System.Windows.Forms.Label()
        Me.T_ProxyPort = New System.Windows.Forms.TextBox()
        Me.L_ProxyUsername = New System.Windows.Forms.Label()
        Me.T_ProxyUsername = New System.Windows.Forms.TextBox()
        Me.L_ProxyPassword = New System.Windows.Forms.Label()
        Me.T_ProxyPassword = New System.Windows.Forms.TextBox()
        Me.B_OK = New System.Windows.Forms.Button()
        Me.P_TITLE.SuspendLayout()
        Me.GroupBoxWithTitle1.SuspendLayout()
        Me.GroupBoxWithTitle2.SuspendLayout()
        Me.GroupBoxWithTitle3.SuspendLayout()
        Me.SuspendLayout()
        '
        'P_d
        '
        Me.P_d.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.P_d.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.P_d.Location = New System.Drawing.Point(0, 370)
        Me.P_d.Name = "P_d"
        Me.P_d.Size = New System.Drawing.Size(440, 2)
        Me.P_d.TabIndex = 0
        '
        'P_r
        '
        Me.P_r.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.P_r.Dock = System.Windows.Forms.DockStyle.Right
        Me.P_r.Location = New System.Drawing.Point(438, 0)
        Me.P_r.Name = "P_r"
        Me.P_r.Size = New System.Drawing.Size(2, 370)
        Me.P_r.TabIndex = 1
        '
        'P_l
        '
        Me.P_l.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.P_l.Dock = System.Windows.Forms.DockStyle.Left
        Me.P_l.Location = New System.Drawing.Point(0, 0)
        Me.P_l.Name = "P_l"
        Me.P_l.Size = New System.Drawing.Size(2, 370)
        Me.P_l.TabIndex = 2
        '
        'P_u
        '
        Me.P_u.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.P_u.Dock = System.Windows.Forms.DockStyle.Top
        Me.P_u.Location = New System.Drawing.Point(2, 0)
        Me.P_u.Name = "P_u"
        Me.P_u.Size = New System.Drawing.Size(436, 2)
        Me.P_u.TabIndex = 3
        '
        'P_TITLE
        '
        Me.P_TITLE.BackColor = System.Drawing.Color.White
        Me.P_TITLE.Controls.Add(Me.CloseBtn1)
        Me.P_TITLE.Controls.Add(Me.L_apptitle)
        Me.P_TITLE.Controls.Add(Me.P_t)
        Me.P_TITLE.Dock = System.Windows.Forms.DockStyle.Top
        Me.P_TITLE.Location = New System.Drawing.Point(2, 2)
        Me.P_TITLE.Name = "P_TITLE"
        Me.P_TITLE.Size = New System.Drawing.Size(436, 27)
        Me.P_TITLE.TabIndex = 4
        '
        'CloseBtn1
        '
        Me.CloseBtn1.Location = New System.Drawing.Point(384, 0)
        Me.CloseBtn1.Name = "CloseBtn1"
        '
        'L_apptitle
        '
        Me.L_apptitle.AutoSize = True
        Me.L_apptitle.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_apptitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.L_apptitle.Location = New System.Drawing.Point(10, 4)
        Me.L_apptitle.Name = "L_apptitle"
        Me.L_apptitle.Size = New System.Drawing.Size(91, 19)
        Me.L_apptitle.TabIndex = 2
        Me.L_apptitle.Text = "Preferences"
        '
        'P_t
        '
        Me.P_t.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.P_t.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.P_t.Location = New System.Drawing.Point(0, 26)
        Me.P_t.Name = "P_t"
        Me.P_t.Size = New System.Drawing.Size(436, 1)
        Me.P_t.TabIndex = 12
        '
        'GroupBoxWithTitle1
        '
        Me.GroupBoxWithTitle1.BackColor = System.Drawing.Color.White
        Me.GroupBoxWithTitle1.Controls.Add(Me.CLB_Servers)
        Me.GroupBoxWithTitle1.GroupboxBorderColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.GroupBoxWithTitle1.Location = New System.Drawing.Point(10, 37)
        Me.GroupBoxWithTitle1.MinimumSize = New System.Drawing.Size(136, 50)
        Me.GroupBoxWithTitle1.Name = "GroupBoxWithTitle1"
        Me.GroupBoxWithTitle1.Padding = New System.Windows.Forms.Padding(5, 28, 5, 5)
        Me.GroupBoxWithTitle1.Size = New System.Drawing.Size(180, 280)
        Me.GroupBoxWithTitle1.TabIndex = 5
        Me.GroupBoxWithTitle1.Text = "Image Servers"
        Me.GroupBoxWithTitle1.TitleboxBackgroundColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GroupBoxWithTitle1.TitleboxBorderColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.GroupBoxWithTitle1.TitleForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.GroupBoxWithTitle1.TitleTextAlignment = System.Drawing.StringAlignment.Center
        Me.GroupBoxWithTitle1.TitleTextFont = New System.Drawing.Font("Tahoma", 9.0!)
        '
        'CLB_Servers
        '
        Me.CLB_Servers.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.CLB_Servers.CheckOnClick = True
        Me.CLB_Servers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CLB_Servers.FormattingEnabled = True
        Me.CLB_Servers.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.CLB_Servers.Location = New System.Drawing.Point(5, 28)
        Me.CLB_Servers.Name = "CLB_Servers"
        Me.CLB_Servers.Size = New System.Drawing.Size(170, 247)
        Me.CLB_Servers.TabIndex = 0
        '
        'GroupBoxWithTitle2
        '
        Me.GroupBoxWithTitle2.BackColor = System.Drawing.Color.White
        Me.GroupBoxWithTitle2.Controls.Add(Me.CB_History)
        Me.GroupBoxWithTitle2.GroupboxBorderColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.GroupBoxWithTitle2.Location = New System.Drawing.Point(200, 37)
        Me.GroupBoxWithTitle2.MinimumSize = New System.Drawing.Size(136, 50)
        Me.GroupBoxWithTitle2.Name = "GroupBoxWithTitle2"
        Me.GroupBoxWithTitle2.Padding = New System.Windows.Forms.Padding(5, 28, 5, 5)
        Me.GroupBoxWithTitle2.Size = New System.Drawing.Size(228, 62)
        Me.GroupBoxWithTitle2.TabIndex = 6
        Me.GroupBoxWithTitle2.Text = "History"
        Me.GroupBoxWithTitle2.TitleboxBackgroundColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GroupBoxWithTitle2.TitleboxBorderColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.GroupBoxWithTitle2.TitleForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.GroupBoxWithTitle2.TitleTextAlignment = System.Drawing.StringAlignment.Center
        Me.GroupBoxWithTitle2.TitleTextFont = New System.Drawing.Font("Tahoma", 9.0!)
        '
        'CB_History
        '
        Me.CB_History.AutoSize = True
        Me.CB_History.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.CB_History.Location = New System.Drawing.Point(12, 33)
        Me.CB_History.Name = "CB_History"
        Me.CB_History.Size = New System.Drawing.Size(200, 20)
        Me.CB_History.TabIndex = 0
        Me.CB_History.Text = "Keep created thumbnails in history"
        '
        'GroupBoxWithTitle3
        '
        Me.GroupBoxWithTitle3.BackColor = System.Drawing.Color.White
        Me.GroupBoxWithTitle3.Controls.Add(Me.CB_Proxy)
        Me.GroupBoxWithTitle3.Controls.Add(Me.L_ProxyIP)
        Me.GroupBoxWithTitle3.Controls.Add(Me.T_ProxyIP)
        Me.GroupBoxWithTitle3.Controls.Add(Me.L_ProxyPort)
        Me.GroupBoxWithTitle3.Controls.Add(Me.T_ProxyPort)
        Me.GroupBoxWithTitle3.Controls.Add(Me.L_ProxyUsername)
        Me.GroupBoxWithTitle3.Controls.Add(Me.T_ProxyUsername)
        Me.GroupBoxWithTitle3.Controls.Add(Me.L_ProxyPassword)
        Me.GroupBoxWithTitle3.Controls.Add(Me.T_ProxyPassword)
        Me.GroupBoxWithTitle3.GroupboxBorderColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.GroupBoxWithTitle3.Location = New System.Drawing.Point(200, 107)
        Me.GroupBoxWithTitle3.MinimumSize = New System.Drawing.Size(136, 50)
        Me.GroupBoxWithTitle3.Name = "GroupBoxWithTitle3"
        Me.GroupBoxWithTitle3.Padding = New System.Windows.Forms.Padding(5, 28, 5, 5)
        Me.GroupBoxWithTitle3.Size = New System.Drawing.Size(228, 210)
        Me.GroupBoxWithTitle3.TabIndex = 7
        Me.GroupBoxWithTitle3.Text = "Proxy"
        Me.GroupBoxWithTitle3.TitleboxBackgroundColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GroupBoxWithTitle3.TitleboxBorderColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.GroupBoxWithTitle3.TitleForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.GroupBoxWithTitle3.TitleTextAlignment = System.Drawing.StringAlignment.Center
        Me.GroupBoxWithTitle3.TitleTextFont = New System.Drawing.Font("Tahoma", 9.0!)
        '
        'CB_Proxy
        '
        Me.CB_Proxy.AutoSize = True
        Me.CB_Proxy.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.CB_Proxy.Location = New System.Drawing.Point(12, 33)
        Me.CB_Proxy.Name = "CB_Proxy"
        Me.CB_Proxy.Size = New System.Drawing.Size(200, 20)
        Me.CB_Proxy.TabIndex = 0
        Me.CB_Proxy.Text = "Use a proxy"
        '
        'L_ProxyIP
        '
        Me.L_ProxyIP.AutoSize = True
        Me.L_ProxyIP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.L_ProxyIP.Location = New System.Drawing.Point(12, 63)
        Me.L_ProxyIP.Name = "L_ProxyIP"
        Me.L_ProxyIP.Size = New System.Drawing.Size(70, 15)
        Me.L_ProxyIP.TabIndex = 1
        Me.L_ProxyIP.Text = "Address"
        '
        'T_ProxyIP
        '
        Me.T_ProxyIP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.T_ProxyIP.Location = New System.Drawing.Point(90, 60)
        Me.T_ProxyIP.Name = "T_ProxyIP"
        Me.T_ProxyIP.Size = New System.Drawing.Size(126, 21)
        Me.T_ProxyIP.TabIndex = 2
        '
        'L_ProxyPort
        '
        Me.L_ProxyPort.AutoSize = True
        Me.L_ProxyPort.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.L_ProxyPort.Location = New System.Drawing.Point(12, 99)
        Me.L_ProxyPort.Name = "L_ProxyPort"
        Me.L_ProxyPort.Size = New System.Drawing.Size(70, 15)
        Me.L_ProxyPort.TabIndex = 3
        Me.L_ProxyPort.Text = "Port"
        '
        'T_ProxyPort
        '
        Me.T_ProxyPort.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.T_ProxyPort.Location = New System.Drawing.Point(90, 96)
        Me.T_ProxyPort.Name = "T_ProxyPort"
        Me.T_ProxyPort.Size = New System.Drawing.Size(126, 21)
        Me.T_ProxyPort.TabIndex = 4
        '
        'L_ProxyUsername
        '
        Me.L_ProxyUsername.AutoSize = True
        Me.L_ProxyUsername.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.L_ProxyUsername.Location = New System.Drawing.Point(12, 135)
        Me.L_ProxyUsername.Name = "L_ProxyUsername"
        Me.L_ProxyUsername.Size = New System.Drawing.Size(70, 15)
        Me.L_ProxyUsername.TabIndex = 5
        Me.L_ProxyUsername.Text = "Username"
        '
        'T_ProxyUsername
        '
        Me.T_ProxyUsername.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.T_ProxyUsername.Location = New System.Drawing.Point(90, 132)
        Me.T_ProxyUsername.Name = "T_ProxyUsername"
        Me.T_ProxyUsername.Size = New System.Drawing.Size(126, 21)
        Me.T_ProxyUsername.TabIndex = 6
        '
        'L_ProxyPassword
        '
        Me.L_ProxyPassword.AutoSize = True
        Me.L_ProxyPassword.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.L_ProxyPassword.Location = New System.Drawing.Point(12, 171)
        Me.L_ProxyPassword.Name = "L_ProxyPassword"
        Me.L_ProxyPassword.Size = New System.Drawing.Size(70, 15)
        Me.L_ProxyPassword.TabIndex = 7
        Me.L_ProxyPassword.Text = "Password"
        '
        'T_ProxyPassword
        '
        Me.T_ProxyPassword.UseSystemPasswordChar = True
        Me.T_ProxyPassword.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.T_ProxyPassword.Location = New System.Drawing.Point(90, 168)
        Me.T_ProxyPassword.Name = "T_ProxyPassword"
        Me.T_ProxyPassword.Size = New System.Drawing.Size(126, 21)
        Me.T_ProxyPassword.TabIndex = 8
        '
        'B_OK
        '
        Me.B_OK.BackColor = System.Drawing.Color.White
        Me.B_OK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_OK.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.B_OK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.B_OK.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.B_OK.Location = New System.Drawing.Point(348, 328)
        Me.B_OK.Name = "B_OK"
        Me.B_OK.Size = New System.Drawing.Size(80, 28)
        Me.B_OK.TabIndex = 8
        Me.B_OK.Text = "OK"
        '
        '_opations
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(440, 372)
        Me.Controls.Add(Me.B_OK)
        Me.Controls.Add(Me.GroupBoxWithTitle3)
        Me.Controls.Add(Me.GroupBoxWithTitle2)
        Me.Controls.Add(Me.GroupBoxWithTitle1)
        Me.Controls.Add(Me.P_TITLE)
        Me.Controls.Add(Me.P_u)
        Me.Controls.Add(Me.P_l)
        Me.Controls.Add(Me.P_r)
        Me.Controls.Add(Me.P_d)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "_opations"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Preferences"
        Me.P_TITLE.ResumeLayout(False)
        Me.P_TITLE.PerformLayout()
        Me.GroupBoxWithTitle1.ResumeLayout(False)
        Me.GroupBoxWithTitle1.PerformLayout()
        Me.GroupBoxWithTitle2.ResumeLayout(False)
        Me.GroupBoxWithTitle2.PerformLayout()
        Me.GroupBoxWithTitle3.ResumeLayout(False)
        Me.GroupBoxWithTitle3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents P_d As System.Windows.Forms.Panel
    Friend WithEvents P_r As System.Windows.Forms.Panel
    Friend WithEvents P_l As System.Windows.Forms.Panel
    Friend WithEvents P_u As System.Windows.Forms.Panel
    Friend WithEvents P_TITLE As System.Windows.Forms.Panel
    Friend WithEvents CloseBtn1 As ZenvoNex.CloseBtn
    Friend WithEvents L_apptitle As System.Windows.Forms.Label
    Friend WithEvents P_t As System.Windows.Forms.Panel
    Friend WithEvents GroupBoxWithTitle1 As ZenvoNex.GroupBoxWithTitle
    Friend WithEvents CLB_Servers As System.Windows.Forms.CheckedListBox
    Friend WithEvents GroupBoxWithTitle2 As ZenvoNex.GroupBoxWithTitle
    Friend WithEvents CB_History As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBoxWithTitle3 As ZenvoNex.GroupBoxWithTitle
    Friend WithEvents CB_Proxy As System.Windows.Forms.CheckBox
    Friend WithEvents L_ProxyIP As System.Windows.Forms.Label
    Friend WithEvents T_ProxyIP As System.Windows.Forms.TextBox
    Friend WithEvents L_ProxyPort As System.Windows.Forms.Label
    Friend WithEvents T_ProxyPort As System.Windows.Forms.TextBox
    Friend WithEvents L_ProxyUsername As System.Windows.Forms.Label
    Friend WithEvents T_ProxyUsername As System.Windows.Forms.TextBox
    Friend WithEvents L_ProxyPassword As System.Windows.Forms.Label
    Friend WithEvents T_ProxyPassword As System.Windows.Forms.TextBox
    Friend WithEvents B_OK As System.Windows.Forms.Button
End Class
