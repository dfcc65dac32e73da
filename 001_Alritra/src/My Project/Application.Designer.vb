Namespace My

    ''' <summary>
    ''' The start of the program: the login form is the main form, and it closes, ending the
    ''' program, when the main window it opens is closed.
    ''' </summary>
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
            ' Under Mono a service call made on the window thread can be held up for the whole
            ' timeout when the web client's continuations wait for that (blocked) thread's WinForms
            ' context; without it they run on the thread pool.
            Global.System.Windows.Forms.WindowsFormsSynchronizationContext.AutoInstall = False
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Alritra.frmLogin
        End Sub
    End Class

End Namespace
