' Shows text in a fresh Notepad window. It starts Notepad, waits until the window exists, retitles
' it, then finds the child Edit control and sends the message into it. An empty title or message
' is skipped.
Imports System.Runtime.InteropServices

Module NotepadHelper

#Region "Extern"

    <DllImport("user32.dll")>
    Private Function SetWindowText(ByVal hWnd As IntPtr, ByVal text As String) As Integer
    End Function

    <DllImport("user32.dll")>
    Private Function FindWindowEx(ByVal hwndParent As IntPtr, ByVal hwndChildAfter As IntPtr, ByVal lpszClass As String, ByVal lpszWindow As String) As IntPtr
    End Function

    <DllImport("User32.dll")>
    Private Function SendMessage(ByVal hWnd As IntPtr, ByVal uMsg As Integer, ByVal wParam As Integer, ByVal lParam As String) As Integer
    End Function

#End Region

    Public Sub ShowMessage(Optional message As String = Nothing, Optional title As String = Nothing)

        Dim notepad = Process.Start(New ProcessStartInfo("notepad.exe"))
        If notepad IsNot Nothing Then
            ' Blocks until Notepad has finished starting up; before that, MainWindowHandle can
            ' still be zero.
            notepad.WaitForInputIdle()
            If Not String.IsNullOrEmpty(title) Then SetWindowText(notepad.MainWindowHandle, title)

            If Not String.IsNullOrEmpty(message) Then
                Dim editorWindowHandle = FindWindowEx(notepad.MainWindowHandle,
                                     IntPtr.Zero,
                                     "Edit",
                                     Nothing)

                ' &HC is WM_SETTEXT, which replaces the whole text of the Edit control with the
                ' message.
                SendMessage(editorWindowHandle, &HC, 0, message)
            End If
            ' Only frees this Process object; Notepad itself stays open.
            notepad.Dispose()
        End If
    End Sub
End Module
