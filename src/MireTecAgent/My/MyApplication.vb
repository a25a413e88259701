' Configures the application framework to run one instance at a time, with frmMain as the main
' form and the application ending when that form closes. The startup and shutdown events set the
' shared _isShuttingDown flag, which frmMain's observer loop checks each round.
Option Strict On
Option Explicit On


Namespace My
    
    Partial Friend Class MyApplication
        Inherits Global.Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase
        
        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>  _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            ' A second launch hands over to the running instance instead of starting a second
            ' agent.
            Me.IsSingleInstance = true
            Me.EnableVisualStyles = true
            Me.SaveMySettingsOnExit = true
            ' Closing frmMain therefore runs its DeinitializeAgent and then ends the process.
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Global.Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            Global.Globals._isShuttingDown = False
        End Sub

        Private Sub MyApplication_Shutdown(ByVal sender As Object, ByVal e As Global.System.EventArgs) Handles Me.Shutdown
            Global.Globals._isShuttingDown = True
        End Sub
        
        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>  _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.My.Forms.frmMain
        End Sub
    End Class
End Namespace
