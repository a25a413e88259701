''' <summary>
''' What DorlaVan's start-up and the agent would set up, pointed at a temporary folder: the settings
''' file, the profile manager's files and the statistics database. The tests run one after another
''' (xunit.runner.json), since the programs keep this state in modules.
''' </summary>
Friend Module ProgramState

    Friend ReadOnly Folder As String = MakeFolder()
    Private Const FLAGS As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Static

    Private Function MakeFolder() As String
        Dim l_Folder As String = Path.Combine(Path.GetTempPath(), "miretec-program-" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(l_Folder)
        SetField(GetType(MireTecStats.cStats), Nothing, "DefaultPath", l_Folder & "stats.db")
        Dim l_Manager = MireTecProfiles.ProfileManager()
        SetField(GetType(MireTecProfiles.cProfileManager), l_Manager, "pm_SettingsFolder", l_Folder)
        SetField(GetType(MireTecProfiles.cProfileManager), l_Manager, "pm_SettingsFile", l_Folder & "pm.xml")
        ' the shared manager's log moves too, so the library tests can open managers of their own
        CType(GetField(l_Manager, "pm_Logger"), RenvoVan.cLogger).Dispose()
        SetField(GetType(MireTecProfiles.cProfileManager), l_Manager, "pm_Logger", New RenvoVan.cLogger(l_Folder & "profilemanager.log", RenvoVan.cLogger.eLogType.All))
        l_Manager.Load()
        Return l_Folder
    End Function

    Friend Sub SetField(ByVal Type As Type, ByVal Target As Object, ByVal Name As String, ByVal Value As Object)
        Type.GetField(Name, FLAGS).SetValue(Target, Value)
    End Sub

    Friend Function GetField(ByVal Target As Object, ByVal Name As String) As Object
        Return Target.GetType().GetField(Name, FLAGS).GetValue(Target)
    End Function

    Friend Function Invoke(ByVal Target As Object, ByVal Name As String, ByVal ParamArray Args() As Object) As Object
        Return Target.GetType().GetMethod(Name, FLAGS).Invoke(Target, Args)
    End Function

    ''' <summary>
    ''' The shared objects as DorlaVan's start-up makes them, with settings kept in the folder.
    ''' </summary>
    Friend Sub StartDorlaVan()
        If SharedState.Logger Is Nothing Then SharedState.Logger = New RenvoVan.cLogger(Folder & "dorlavan.log", RenvoVan.cLogger.eLogType.All)
        SharedState.Settings = New DorlaVan.cSettings()
        SetField(GetType(DorlaVan.cSettings), SharedState.Settings, "mSavedSettingsPath", Folder & "settings.xml")
        SharedState.Tools = New MireTecTools.cTools()
        SharedState.Chart = New DorlaVan.cChart()
        SharedState.Language = New PellaRio.cLanguage()
        PellaRio.LoadLanguage("English")
        MireTecProfiles.SaveEnabled = True
        ' a program has an entry assembly (the version DorlaVan logs); under Mono running the screen
        ' saver with no arguments, which shows nothing, gives the test domain one
        If Reflection.Assembly.GetEntryAssembly() Is Nothing Then AppDomain.CurrentDomain.ExecuteAssembly(GetType(MireTecScreenSaver.mPublic).Assembly.Location)
    End Sub

    ''' <summary>
    ''' Windows' answers come from a fresh state file; calls go to a fresh log.
    ''' </summary>
    Friend Sub NewWindowsLog()
        Environment.SetEnvironmentVariable("MIRETEC_WINLOG", Folder & Guid.NewGuid().ToString("N") & ".log")
        Environment.SetEnvironmentVariable("MIRETEC_WINSTATE", Folder & "state")
        File.Delete(Folder & "state")
    End Sub

    Friend Function ClearStats() As MireTecStats.cStats
        Dim l_Stats As New MireTecStats.cStats(MireTecStats.cStats.DefaultPath, 0, SharedState.Logger)
        Call New System.Data.SQLite.SQLiteCommand("DELETE FROM machine_state_log; DELETE FROM machine_state_day", MireTecStats.mPublic.Conn).ExecuteNonQuery()
        Return l_Stats
    End Function

    Friend Function StateRows() As String()
        Dim l_Rows As New List(Of String)
        Using l_Reader = New System.Data.SQLite.SQLiteCommand("SELECT state FROM machine_state_log ORDER BY id", MireTecStats.mPublic.Conn).ExecuteReader()
            While l_Reader.Read()
                l_Rows.Add(l_Reader.GetString(0))
            End While
        End Using
        Return l_Rows.ToArray()
    End Function

End Module
