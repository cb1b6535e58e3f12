Namespace My

    ''' <summary>
    ''' The compiler's My.Application (MyType WindowsForms) runs this: the splash screen shows while
    ''' the main window loads.
    ''' </summary>
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Public Sub New()
            ' Windows mode makes My.User report the signed-in Windows account.
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            ' False lets several copies run at once, each with its own windows and settings save.
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            ' My.Settings user values are written back during shutdown.
            Me.SaveMySettingsOnExit = True
            ' The process ends when the form set in OnCreateMainForm closes, even if other forms
            ' are still open.
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Selronex.frm89Main
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateSplashScreen()
            Me.SplashScreen = Global.Selronex.frm89Splash
        End Sub

    End Class

End Namespace
