''' <summary>
''' Preferences: image servers on or off, history, proxy. OK writes them into ReadOnlySettings.opt,
''' which MainForm's close button saves; the close button here leaves opt as it was.
''' </summary>
Public Class _opations

    Private Sub _opations_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = My.Forms.MainForm.Icon
        Dim Drag1 As New DragControl With {.TargetControl = P_TITLE, .MaximiseOnDoubleClick = False}
        Dim Drag2 As New DragControl With {.TargetControl = L_apptitle, .MaximiseOnDoubleClick = False}

        For Each i In ReadOnlySettings.opt.ImageServers
            CLB_Servers.Items.Add(i.Key, i.Value)
        Next
        CB_History.Checked = ReadOnlySettings.opt.ActiveHistory
        CB_Proxy.Checked = ReadOnlySettings.opt.SetProxy
        T_ProxyIP.Text = ReadOnlySettings.opt.ProxyIP
        T_ProxyPort.Text = ReadOnlySettings.opt.ProxyPort
        T_ProxyUsername.Text = ReadOnlySettings.opt.ProxyUsername
        T_ProxyPassword.Text = ReadOnlySettings.opt.ProxyPassword
    End Sub

    Private Sub B_OK_Click(sender As Object, e As EventArgs) Handles B_OK.Click
        ' Servers keep their order; a server switched off loses its toolbar button at the next start.
        Dim dic As New Dictionary(Of String, Boolean)
        For i = 0 To CLB_Servers.Items.Count - 1
            dic.Add(CStr(CLB_Servers.Items(i)), CLB_Servers.GetItemChecked(i))
        Next
        With ReadOnlySettings.opt
            .ImageServers = dic
            .ActiveHistory = CB_History.Checked
            .SetProxy = CB_Proxy.Checked
            .ProxyIP = T_ProxyIP.Text
            .ProxyPort = T_ProxyPort.Text
            .ProxyUsername = T_ProxyUsername.Text
            .ProxyPassword = T_ProxyPassword.Text
        End With
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
