''' <summary>
''' RenvoVan, PellaRio, MireTecProfiles and MireTecStats through their own classes.
''' </summary>
Public Class LibraryTests

    ''' <summary>
    ''' Each call makes a new folder under the system temp path with a unique name. The path ends in
    ''' a separator, so callers can append a file name directly.
    ''' </summary>
    Private Shared Function TempFolder() As String
        Dim l_Path As String = Path.Combine(Path.GetTempPath(), "miretec-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(l_Path)
        Return l_Path & Path.DirectorySeparatorChar
    End Function

    <Fact>
    Public Sub Logger_WritesOnlyTheChosenLevelOrAll()
        ' The sub folder does not exist yet. Reading the file below shows that the logger creates
        ' it.
        Dim l_File As String = TempFolder() & "sub/test.log"
        Dim l_Logger As New RenvoVan.cLogger(l_File, RenvoVan.cLogger.eLogType.Err)
        ' At the Err level an Info message is dropped. After LogType becomes All, the next Info
        ' message is kept, which leaves exactly two lines.
        l_Logger.Write("skipped", RenvoVan.cLogger.eLogType.Info)
        l_Logger.Write("A", "C", "P", 7, "kept", RenvoVan.cLogger.eLogType.Err)
        l_Logger.LogType = RenvoVan.cLogger.eLogType.All
        l_Logger.Write("info", RenvoVan.cLogger.eLogType.Info)
        ' The logger is disposed before File.ReadAllLines, so everything it wrote is in the file.
        l_Logger.Dispose()
        Dim l_Lines() As String = File.ReadAllLines(l_File)
        Assert.Equal(2, l_Lines.Length)
        ' The tagged form writes its four fields and the message after the level tag, separated by
        ' tabs.
        Assert.Contains("[ERROR]" & vbTab & "A" & vbTab & "C" & vbTab & "P" & vbTab & "7" & vbTab & "kept", l_Lines(0))
        Assert.Contains("[INFO]" & vbTab & "info", l_Lines(1))

        ' a bare file name logs in the current folder
        Dim l_Current As String = Environment.CurrentDirectory
        ' The current directory belongs to the whole process. It is restored in Finally because
        ' relative paths elsewhere, such as Language.xml below, depend on it.
        Try
            Environment.CurrentDirectory = TempFolder()
            Call New RenvoVan.cLogger("bare.log", RenvoVan.cLogger.eLogType.All).Dispose()
            Assert.True(File.Exists("bare.log"))
        Finally
            Environment.CurrentDirectory = l_Current
        End Try
    End Sub

    <Fact>
    Public Sub Language_FillsPlaceholdersAndMarksMissingTexts()
        Dim l_Lang As New PellaRio.cLanguage()
        ' Before Initialize, any lookup gives #ERROR.
        Assert.Equal("#ERROR", l_Lang.GetLanguageValue(1))
        Assert.True(l_Lang.Initialize("Language.xml"))
        ' The argument 30 fills the placeholder in text 2. An id with no text gives #EMPTY.
        Assert.Equal("Your trial period of 30 days has ended." & vbNewLine & "Buy a code to keep saving energy.", l_Lang.GetLanguageValue(2, "30"))
        Assert.Equal("#EMPTY", l_Lang.GetLanguageValue(999))
        l_Lang.Id = "SI"
        Assert.Equal("Kupite kodo", l_Lang.GetLanguageValue(3))
        ' An unknown language id still gives the English text. FindText and ReplaceText swap code
        ' for key, and the test swaps it back before comparing.
        l_Lang.Id = "xx"
        Assert.Equal("Buy a code", l_Lang.GetLanguageValue(3, FindText:="code", ReplaceText:="key").Replace("key", "code"))
        Assert.Equal("€", l_Lang.GetCurrencySymbol("EUR"))
        ' An unknown currency code gives the same #EMPTY marker as a missing text.
        Assert.Equal("#EMPTY", l_Lang.GetCurrencySymbol("XYZ"))
    End Sub

    ''' <summary>
    ''' Each manager holds its log file open, so a test disposes one before it makes the next.
    ''' </summary>
    Private Shared Function NewManager(ByVal Folder As String) As MireTecProfiles.cProfileManager
        Dim l_Manager As New MireTecProfiles.cProfileManager()
        Dim l_Flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        ' The private folder and file fields are set before Load, so this manager reads and writes
        ' only in the given folder.
        GetType(MireTecProfiles.cProfileManager).GetField("pm_SettingsFolder", l_Flags).SetValue(l_Manager, Folder)
        GetType(MireTecProfiles.cProfileManager).GetField("pm_SettingsFile", l_Flags).SetValue(l_Manager, Folder & "pm.xml")
        Return l_Manager
    End Function

    <Fact>
    Public Sub ProfileManager_SaveAndLoadKeepProfilesAndWeekGrid()
        Dim l_Folder As String = TempFolder()
        Dim l_Manager = NewManager(l_Folder)
        ' Loading from an empty folder gives three profiles.
        l_Manager.Load()
        Assert.Equal(3, l_Manager.Profiles.Count)
        l_Manager.GetProfile("maxsaver").MonitorPowerdownTimeout = 77
        l_Manager.SetProfile(7, 23, "maxsaver")
        l_Manager.Save()
        ' The manager is disposed before the next one is made, as NewManager requires. Each
        ' profile is saved in its own file named after its key, such as maxsaver.xml.
        l_Manager.Dispose()
        Assert.True(File.Exists(l_Folder & "maxsaver.xml"))

        Dim l_Loaded = NewManager(l_Folder)
        l_Loaded.Load()
        Assert.Equal(3, l_Loaded.Profiles.Count)
        Assert.Equal("maxsaver", l_Loaded.GetProfile(7, 23).Key)
        ' The second manager gets back both the grid slot and the changed timeout, while a slot
        ' that was never set still holds default.
        Assert.Equal(77, l_Loaded.GetProfile(7, 23).MonitorPowerdownTimeout)
        Assert.Equal("default", l_Loaded.GetProfile(1, 0).Key)
        l_Loaded.Dispose()
    End Sub

    <Fact>
    Public Sub ProfileManager_WeekGridBoundsAndNextProfileWrap()
        Dim l_Manager = NewManager(TempFolder())
        l_Manager.Load()
        ' Day 0 and hour 24 fall outside the grid, and neither call changes any slot. A read for
        ' day 8 also gives default.
        l_Manager.SetProfile(0, 5, "maxsaver")
        l_Manager.SetProfile(1, 24, "maxsaver")
        Assert.Equal("default", l_Manager.GetProfile(1, 5).Key)
        Assert.Equal("default", l_Manager.GetProfile(8, 0).Key)
        ' default is first in the list, so the step back wraps to the last profile
        Assert.Equal("maxsaver", l_Manager.GetNextProfile(1, 5).Key)
        ' With easysaver in the slot, the step lands on default, so easysaver comes right after
        ' default in the list.
        l_Manager.SetProfile(1, 5, "easysaver")
        Assert.Equal("default", l_Manager.GetNextProfile(1, 5).Key)
        ' RemoveProfile on default leaves the count at three, the number Load gave. For the
        ' default key, GetProfileWithDefaultValues gives Nothing.
        l_Manager.RemoveProfile(l_Manager.GetProfile("default"))
        Assert.Equal(3, l_Manager.Profiles.Count)
        Assert.Null(l_Manager.GetProfileWithDefaultValues("default"))
        l_Manager.Dispose()
    End Sub

End Class
