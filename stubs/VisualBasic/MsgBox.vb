' Stand-in for Microsoft.VisualBasic's MsgBox, built into CyteTec so that its unqualified MsgBox calls
' bind here. Under Mono the box is a managed form, and showing it installs a WinForms
' synchronization context on the calling thread; on a pool thread that never pumps messages, the
' awaits after the box would wait on it for ever. This shows the same box and, once it closes,
' gives the thread back the context it had before.
Imports System.Threading

Friend Module MessageBoxStandIn

    Friend Function MsgBox(Prompt As Object, Optional Buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional Title As Object = Nothing) As MsgBoxResult
        Dim before = SynchronizationContext.Current
        Try
            Return Microsoft.VisualBasic.Interaction.MsgBox(Prompt, Buttons, Title)
        Finally
            SynchronizationContext.SetSynchronizationContext(before)
        End Try
    End Function

End Module
