' Stand-in for the outside library ISisFunctions, which cannot be had. Written from its callers:
' TokenContextMenu (the link menu of ZenvoNex's _About: L_Bug, L_Author, L_Website),
' Bytes_To_KbMbGb.SetBytes (_Cache's size column, CyteTec's JSON_Imgur_data.size),
' Seconds_To_MinHrsDay.SetSeconds (CyteTec's JSON_Imgur rate-limit reset) and, in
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

''' <summary>Size text for a byte count.</summary>
Public Class Bytes_To_KbMbGb
    ''' <summary>
    ''' Each step up is 1024 of the one below: 512 gives "512 B", 1536 gives "1.5 KB",
    ''' 1572864 gives "1.5 MB". At most two decimals are kept.
    ''' </summary>
    Public Shared Function SetBytes(Bytes As Double) As String
        Dim units() As String = {"B", "KB", "MB", "GB", "TB"}
        Dim i As Integer = 0
        While Math.Abs(Bytes) >= 1024 AndAlso i < units.Length - 1
            Bytes /= 1024
            i += 1
        End While
        Return Math.Round(Bytes, 2).ToString(Globalization.CultureInfo.InvariantCulture) & " " & units(i)
    End Function
End Class

''' <summary>Duration text for a number of seconds.</summary>
Public Class Seconds_To_MinHrsDay
    ''' <summary>
    ''' 90061 gives "1 day 1 hr 1 min 1 sec"; parts that are zero are left out, 0 gives "0 sec".
    ''' </summary>
    Public Shared Function SetSeconds(Seconds As Double) As String
        Dim t = TimeSpan.FromSeconds(Math.Floor(Seconds))
        Dim parts As New List(Of String)
        If t.Days > 0 Then parts.Add(t.Days & If(t.Days = 1, " day", " days"))
        If t.Hours > 0 Then parts.Add(t.Hours & If(t.Hours = 1, " hr", " hrs"))
        If t.Minutes > 0 Then parts.Add(t.Minutes & " min")
        If t.Seconds > 0 OrElse parts.Count = 0 Then parts.Add(t.Seconds & " sec")
        Return String.Join(" ", parts)
    End Function
End Class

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
