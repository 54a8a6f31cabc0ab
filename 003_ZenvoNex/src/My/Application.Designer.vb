Option Strict On
Option Explicit On

Namespace My

    ''' <summary>
    ''' The compiler's My template (MyType WindowsForms) supplies the rest of MyApplication, its Main
    ''' and My.Application, My.Computer and My.Forms; this part gives the start settings and the main
    ''' form.
    ''' </summary>
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.ZenvoNex.MainForm
        End Sub
    End Class
End Namespace
