' Sets up the Visual Basic application framework with Windows authentication, multiple instances
' allowed, visual styles and settings saved on exit. The framework calls the two overrides to
' build the main form and splash screen, while Shared Main shows the same two forms one after
' another.
Namespace My

    Partial Friend Class MyApplication


        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)

            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            ' The application ends when the main form closes, even if other forms are still open.
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses

        End Sub


        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = New Global.Teldalor.MainForm
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateSplashScreen()
            Me.SplashScreen = New Global.Teldalor.SplashScreen
        End Sub



        Private Sub MyApplication_Startup( _
           ByVal sender As Object, _
           ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs _
           )


        End Sub


        <STAThread()> _
      Shared Sub Main()
            System.Windows.Forms.Application.EnableVisualStyles()

            System.Windows.Forms.Application.Run(New Global.Teldalor.SplashScreen)

            ' This starts only after the splash screen closes, because Application.Run blocks
            ' until its form's message loop ends.
            System.Windows.Forms.Application.Run(New Global.Teldalor.MainForm)
        End Sub

    End Class


End Namespace
