Namespace My

    'Form1 の既定のインスタンスをメイン フォームとして起動します。
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Gahajiki.Form1
            'Mono's Application.Exit leaves the main form undisposed, and the finalizer of its tray icon
            'then keeps the process from ending: the icon is disposed while the message loop still runs.
            Dim tray = Global.Gahajiki.Form1.NotifyIcon1
            AddHandler System.Windows.Forms.Application.ApplicationExit, Sub() tray.Dispose()
        End Sub
    End Class
End Namespace
