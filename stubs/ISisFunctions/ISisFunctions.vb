' Stand-in for the outside library ISisFunctions, which cannot be had. Written from its callers in
' ZenvoNex: TokenContextMenu (the link menu of _About's L_Bug, L_Author, L_Website) and, in
' ISisFunctions.Controlz, ClearAllControls (_AddUrls).
Imports System.Diagnostics

Public Module Functions

    ''' <summary>
    ''' Shows under the control a menu for the link: the app's name as its caption, "Open link"
    ''' (the desktop's default handler, xdg-open) and "Copy link" (to the clipboard).
    ''' </summary>
    Public Sub TokenContextMenu(url As String, control As Control, app As String)
        Dim menu As New ContextMenuStrip
        menu.Items.Add(New ToolStripLabel(app) With {.Font = New Font(menu.Font, FontStyle.Bold)})
        menu.Items.Add(New ToolStripSeparator)
        menu.Items.Add("Open link", Nothing, Sub() OpenLink(url))
        menu.Items.Add("Copy link", Nothing, Sub() Clipboard.SetText(url))
        AddHandler menu.Closed, Sub() menu.BeginInvoke(New MethodInvoker(AddressOf menu.Dispose))
        menu.Show(control, New Point(0, control.Height))
    End Sub

    Private Sub OpenLink(url As String)
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then
            Process.Start(url)
        Else
            ' Mono's shell execute does not reach a handler for URLs, so the handler is named.
            Process.Start(New ProcessStartInfo("xdg-open", """" & url & """") With {.UseShellExecute = False})
        End If
    End Sub

End Module

Namespace Controlz
    Public Module ControlHelpers
        ''' <summary>Removes and disposes every child control of the container.</summary>
        Public Sub ClearAllControls(container As Control)
            While container.Controls.Count > 0
                Dim c = container.Controls(0)
                container.Controls.Remove(c)
                c.Dispose()
            End While
        End Sub
    End Module
End Namespace
