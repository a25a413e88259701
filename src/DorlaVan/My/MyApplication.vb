Option Strict Off
Option Explicit On

Namespace My
    
    Partial Friend Class MyApplication
        
        ''' <summary>
        ''' Creates the shared objects; the first start, with no settings file yet, opens the wizard.
        ''' </summary>
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            ' The logger is created first so that a failure in Settings.Load below can be written
            ' to it.
            SharedState.Logger = New RenvoVan.cLogger(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\MireTec\dorlavan.log", RenvoVan.cLogger.eLogType.All)
            SharedState.Settings = New DorlaVan.cSettings()
            ' Captured before Load and Save run, so it reflects whether settings existed at
            ' launch; that value alone decides whether the wizard opens.
            Dim l_FirstRun As Boolean = Not SharedState.Settings.Exists
            ' A failed Load is only logged, and startup continues with whatever values Settings
            ' already holds.
            Try
                SharedState.Settings.Load()
            Catch ex As Exception
                SharedState.Logger.Write(ex.ToString(), RenvoVan.cLogger.eLogType.Err)
            End Try
            SharedState.Tools = New MireTecTools.cTools()
            SharedState.Chart = New DorlaVan.cChart()
            SharedState.Language = New PellaRio.cLanguage()
            SharedState.Language.Initialize("Language.xml")
            ' LanguageId comes from the settings loaded above; on the first run it is read before
            ' the wizard opens.
            PellaRio.LoadLanguage(SharedState.Settings.LanguageId)
            If l_FirstRun Then
                Using l_Wizard As New DorlaVan.frmStartupWizard
                    l_Wizard.ShowDialog()
                End Using
                ' Settings are saved here only on the first run, after the wizard closes.
                SharedState.Settings.Save()
            End If
        End Sub
        
        ''' <summary>
        ''' IsSingleInstance is set, so a second launch raises this event in the running instance
        ''' instead of starting another process.
        ''' </summary>
        Private Sub MyApplication_StartupNextInstance(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            SharedState.Logger.Write("[Startup] Second start: the window comes back", RenvoVan.cLogger.eLogType.Info)
            e.BringToForeground = True
            ' Show plus a Normal window state brings back a main form that was hidden or
            ' minimised.
            MainForm.Show()
            MainForm.WindowState = FormWindowState.Normal
        End Sub

        Private Sub MyApplication_Shutdown(ByVal sender As Object, ByVal e As System.EventArgs)

        End Sub
    End Class
End Namespace
