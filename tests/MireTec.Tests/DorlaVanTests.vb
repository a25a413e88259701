''' <summary>
''' DorlaVan's main window and dialogs, on the shared objects its start-up makes.
''' </summary>
Public Class DorlaVanTests

    ''' <summary>
    ''' xunit builds a new instance for each test, so every test gets fresh settings, tools, chart
    ''' and language from StartDorlaVan, and NewWindowsLog points MIRETEC_WINLOG at a new file. A
    ''' test that reads that file therefore sees only its own calls, in the order it made them.
    ''' </summary>
    Public Sub New()
        ProgramState.StartDorlaVan()
        ProgramState.NewWindowsLog()
    End Sub

    ''' <summary>
    ''' Show alone does not run the form's start-up; DoEvents handles the messages that showing the
    ''' form queued, so its controls are filled before the caller reads them.
    ''' </summary>
    Private Shared Function OpenMain() As DorlaVan.frmMain
        Dim l_Main As New DorlaVan.frmMain()
        l_Main.Show()
        Application.DoEvents()
        Return l_Main
    End Function

    <Fact>
    Public Sub Settings_SurviveSaveAndLoad()
        With SharedState.Settings
            .RunMinimized = True
            .Opacity = 60
            .MoneyPerKwh = 0.25
            .CurrencySymbol = "$"
            .Save()
        End With
        ' A second cSettings reads the file the shared one just saved. Its mSavedSettingsPath is
        ' set to the same settings.xml that StartDorlaVan gave the shared object, so Load reads
        ' back what Save wrote.
        Dim l_Loaded As New DorlaVan.cSettings()
        ProgramState.SetField(GetType(DorlaVan.cSettings), l_Loaded, "mSavedSettingsPath", ProgramState.Folder & "settings.xml")
        l_Loaded.Load()
        Assert.True(l_Loaded.RunMinimized)
        Assert.Equal(60, l_Loaded.Opacity)
        Assert.Equal(0.25, l_Loaded.MoneyPerKwh)
        Assert.Equal("$", l_Loaded.CurrencySymbol)
        ' This test never sets LanguageId, yet it comes back as English after the round trip.
        Assert.Equal("English", l_Loaded.LanguageId)
    End Sub

    <Fact>
    Public Sub MainWindow_ShowsSettingsAndClosesToTray()
        SharedState.Settings.Opacity = 70
        SharedState.Settings.CloseToTray = True
        ' Closing the window hides it to the tray while CloseToTray is set. The first Close
        ' therefore leaves it undisposed, and only the second Close, after the checkbox is
        ' cleared, really ends it.
        Dim l_Main = OpenMain()
        Assert.Equal(70, l_Main.sliderOpacity.Value)
        Assert.Equal("Settings", l_Main.tabSettings.Text)
        Assert.Equal("Default Profile", l_Main.lbProfile1.Text)
        l_Main.Close()
        Assert.False(l_Main.IsDisposed)
        l_Main.chkCloseToTray.Checked = False
        ' A Run value for DorlaVan is planted first, so the assert below can show that closing
        ' removes it.
        Dim l_Run As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Run\"
        Using l_Key As RegistryKey = Registry.LocalMachine.CreateSubKey(l_Run)
            l_Key.SetValue("DorlaVan", "d")
        End Using
        ' This Close disposes the form and writes settings.xml, which proves the settings are
        ' saved on a real close.
        l_Main.Close()
        Assert.True(l_Main.IsDisposed)
        Assert.True(File.Exists(ProgramState.Folder & "settings.xml"))
        ' saved settings that do not run on startup take the Run value away
        Assert.Null(Registry.LocalMachine.OpenSubKey(l_Run, True).GetValue("DorlaVan"))
    End Sub

    <Fact>
    Public Sub Language_ChoosingSloveneRelabelsTheWindow()
        Dim l_Main = OpenMain()
        ' The items are sorted before they are compared, so the test checks which languages are
        ' offered and not their order in the combo box.
        Assert.Equal({"English", "Slovene"}, l_Main.cmbLanguage.Items.Cast(Of Object).Select(Function(i) i.ToString()).OrderBy(Function(n) n))
        l_Main.cmbLanguage.SelectedItem = "Slovene"
        Assert.Equal("Nastavitve", l_Main.tabSettings.Text)
        Assert.Equal("Slovene", SharedState.Settings.LanguageId)
        Assert.Equal("Slovene", l_Main.cmbLanguage.SelectedItem)
        ' A key with no translation comes back unchanged rather than empty.
        Assert.Equal("NoSuchKey", SharedState.Language.TranslateString("NoSuchKey"))
        l_Main.Dispose()
    End Sub

    <Fact>
    Public Sub Tray_ToolsReachWindowsAndPauseStopsSaving()
        Dim l_Main = OpenMain()
        l_Main.mnuToolsTurnOffMonitor.PerformClick()
        l_Main.mnuToolsLockComputer.PerformClick()
        ' Both tool items reach Windows only as lines in the MIRETEC_WINLOG file. Because the
        ' constructor made that file fresh, it holds exactly these two calls, in the order they
        ' were clicked.
        Assert.Equal({"SendMessage 65535 274 61808 2", "LockWorkStation"}, File.ReadAllLines(Environment.GetEnvironmentVariable("MIRETEC_WINLOG")))
        Assert.Contains(l_Main.mnuPause, l_Main.TrayMenu.MenuItems.Cast(Of MenuItem))
        ' Pause turns off saving in two places: the flag MireTecProfiles keeps and the
        ' EnableSaving setting. While paused, the current plan reads 1, the same number the
        ' profile test gets for the default key. A second click sets SaveEnabled again.
        l_Main.mnuPause.PerformClick()
        Assert.False(MireTecProfiles.SaveEnabled)
        Assert.False(SharedState.Settings.EnableSaving)
        Assert.Equal(1, MireTecProfiles.GetCurrentPowerPlan())
        l_Main.mnuPause.PerformClick()
        Assert.True(MireTecProfiles.SaveEnabled)
        l_Main.Dispose()
    End Sub

    <Fact>
    Public Sub AboutAndServiceStatus_CloseWithTheirButtons()
        Dim l_Main = OpenMain()
        l_Main.mnuAbout.PerformClick()
        ' Single fails unless exactly one About window is open, so clicking the menu item must
        ' open one and only one.
        Dim l_About As DorlaVan.frmAbout = Application.OpenForms.OfType(Of DorlaVan.frmAbout)().Single()
        Assert.True(l_About.Visible)
        l_About.btnClose.PerformClick()
        Assert.Equal(DialogResult.OK, l_About.DialogResult)
        ' The status dialog is disposed by Using even when an assert fails, so it does not stay
        ' open for later tests.
        Using l_Status As New DorlaVan.frmServiceStatus
            l_Status.Show()
            l_Status.btnCancel.PerformClick()
            Assert.Equal(DialogResult.Cancel, l_Status.DialogResult)
        End Using
        l_Main.Dispose()
    End Sub

    <Fact>
    Public Sub Profiles_CurrentPlanFollowsTheWeekGrid()
        Dim l_Manager = MireTecProfiles.ProfileManager()
        ' Weekday with Monday as the first day gives 1 for Monday through 7 for Sunday, the day
        ' numbers the week grid uses. Setting the slot for today and this hour therefore changes
        ' what GetCurrentPowerPlan reads now.
        Dim l_Day As Integer = Weekday(Now, FirstDayOfWeek.Monday)
        l_Manager.SetProfile(l_Day, Now.Hour, "maxsaver")
        Assert.Equal(3, MireTecProfiles.GetCurrentPowerPlan())
        Dim l_Name As String = ""
        MireTecProfiles.GetPowerPlanString(3, l_Name, "")
        Assert.Equal("Intensive Saving", l_Name)
        ' The slot is put back to default, so later tests that read the current plan start from
        ' it.
        l_Manager.SetProfile(l_Day, Now.Hour, "default")
        Assert.Equal(1, MireTecProfiles.GetCurrentPowerPlan())
    End Sub

    <Fact>
    Public Sub Statistics_ShowTheRecordedTimeAndItsSavings()
        Dim l_Stats = ProgramState.ClearStats()
        Dim l_Day As New Date(2020, 5, 6, 8, 0, 0)
        Dim l_Log As New MireTecStats.MachineStateLogStat()
        ' There are two hours of saving and two hours of activity. With 1000 W, two saved hours
        ' give 2.00 kWh, which appears twice in the Energy row. At 0.25 per kWh this is 0.50 € in
        ' row 3, and raising the price to 0.5 doubles it to 1.00 €.
        l_Log.UpdateStatistics("saving", l_Day, l_Day.AddHours(2))
        l_Log.UpdateStatistics("active", l_Day.AddHours(2), l_Day.AddHours(4))
        With SharedState.Settings
            .WattsPerHour = 1000
            .MoneyPerKwh = 0.25
            .CurrencySymbol = "€"
        End With
        Dim l_Main = OpenMain()
        Assert.Equal({"Energy", "2.00 kWh", "2.00 kWh"}, l_Main.dgvSavingInfo.Rows(0).Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value)))
        Assert.Equal("0.50 €", l_Main.dgvSavingInfo.Rows(3).Cells(1).Value)
        ' Changing the price control refreshes the grid at once and writes the new price back to
        ' the shared settings.
        l_Main.numMoneyPerKwh.Value = 0.5
        Assert.Equal("1.00 €", l_Main.dgvSavingInfo.Rows(3).Cells(1).Value)
        Assert.Equal(0.5, SharedState.Settings.MoneyPerKwh)
        Assert.NotNull(l_Main.picStatistics.Image)
        l_Main.Dispose()
    End Sub

    <Fact>
    Public Sub Chart_SlicesShareTheWholeCircle()
        Dim l_Pies As New ArrayList
        For Each l_Value As Double In {1, 1, 1}
            l_Pies.Add(New DorlaVan.cPie("p", l_Value, New Pen(Color.Black), New SolidBrush(Color.Red)))
        Next
        ' Three equal values share the full 360 degrees, so each gets 120. DrawPie stores each
        ' slice's SweepAngle on the objects passed to it, which lets the test read the angles
        ' after the bitmap is disposed.
        Using l_Bitmap = SharedState.Chart.DrawPie(300, 200, l_Pies, 3, Color.White)
            Assert.Equal(300, l_Bitmap.Width)
        End Using
        Assert.Equal({120, 120, 120}, l_Pies.Cast(Of DorlaVan.cPie).Select(Function(p) p.SweepAngle))
    End Sub

    <Fact>
    Public Sub Applications_RemovingOneSavesTheListAndStartsAreReported()
        Dim l_Sensor As New MitaRio.cApplicationSensor(SharedState.Logger)
        l_Sensor.AddApplication(New MitaRio.cApplication(True, "/opt/a.exe", "a", True, ""))
        Dim l_Program As String = ProgramState.Folder & "mtsleep"
        ' The copy of sleep runs under its own name, so GetProcessesByName finds this process and
        ' no other.
        File.Copy("/bin/sleep", l_Program, True)
        l_Sensor.AddApplication(New MitaRio.cApplication(True, l_Program, "mtsleep", True, ""))
        l_Sensor.SaveApplications()
        Dim l_Main = OpenMain()
        Assert.Equal(2, l_Main.dgvApplications.Rows.Count)
        ' Selecting a cell in row 0 enables the remove button. The click removes the first entry,
        ' /opt/a.exe, and saves the list, as reloading the sensor below shows.
        l_Main.dgvApplications.CurrentCell = l_Main.dgvApplications.Rows(0).Cells(1)
        Assert.True(l_Main.btnRemoveApplication.Enabled)
        l_Main.btnRemoveApplication.PerformClick()

        ' with tracking on, the refresh timer reports a tracked application that starts
        ProgramState.Invoke(l_Main, "tmrRefresh_Tick", Nothing, EventArgs.Empty)
        ' With the argument 3 the process lives for three seconds. The loop waits until the
        ' process list shows it, so the second tick cannot run before the start is visible.
        Using l_Process As Process = Process.Start(l_Program, "3")
            While Process.GetProcessesByName("mtsleep").Length = 0
                Threading.Thread.Sleep(50)
            End While
            ProgramState.Invoke(l_Main, "tmrRefresh_Tick", Nothing, EventArgs.Empty)
        End Using
        ' The log is opened with FileShare.ReadWrite so that reading does not clash with the
        ' logger that writes to the same file.
        Using l_Log As New StreamReader(New FileStream(ProgramState.Folder & "dorlavan.log", FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            Assert.Contains("[Applications] Started: " & l_Program, l_Log.ReadToEnd())
        End Using
        l_Sensor.LoadApplications()
        Assert.Equal({l_Program}, l_Sensor.Applications.Cast(Of MitaRio.cApplication).Select(Function(a) a.Name))
        Assert.Equal(l_Program, l_Main.dgvApplications.Rows(0).Cells(1).Value)
        ' The remaining entry is removed and the empty list saved, so later tests start with no
        ' tracked applications.
        l_Sensor.RemoveApplication(0)
        l_Sensor.SaveApplications()
        l_Main.Dispose()
    End Sub

    <Fact>
    Public Sub ProfileDialog_SavesMinutesAsSeconds()
        Dim l_Manager = MireTecProfiles.ProfileManager()
        Using l_Dialog As New DorlaVan.frmProfileSettings
            ' Profiles(1) is the profile saved to easysaver.xml, as the file read below shows. Its
            ' monitor timeout is shown in minutes.
            l_Dialog.Profile = CType(l_Manager.Profiles(1), MireTecProfiles.cProfile)
            l_Dialog.Show()
            Assert.Equal(10, l_Dialog.numMonitorTimeout.Value)
            l_Dialog.numMonitorTimeout.Value = 0
            ' The dialog turns 0 into 1, the lowest timeout it keeps.
            Assert.Equal(1, l_Dialog.numMonitorTimeout.Value)
            l_Dialog.numSystemTimeout.Value = 45
            l_Dialog.btnOK.PerformClick()
            Assert.Equal(DialogResult.OK, l_Dialog.DialogResult)
        End Using
        Dim l_File As String = File.ReadAllText(ProgramState.Folder & "easysaver.xml")
        ' On OK the dialog saves minutes as seconds: the monitor timeout of 1 minute becomes 60,
        ' and the system timeout of 45 minutes becomes 2700.
        Assert.Contains("<MonitorPowerdownTimeout>60</MonitorPowerdownTimeout>", l_File)
        Assert.Contains("<SystemPowerdownTimeout>2700</SystemPowerdownTimeout>", l_File)
    End Sub

    <Fact>
    Public Sub Activation_ReportsEmptyPartsAndTheServersRefusal()
        ' The licence server script runs as a separate process on this port. The dialog reaches it
        ' through the LicenceServer setting.
        Dim l_Port As Integer = 18765
        SharedState.Settings.LicenceServer = "http://localhost:" & l_Port & "/activate"
        Using l_Server As Process = Process.Start(New ProcessStartInfo("python3", """" & Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/licence-server.py")) & """ " & l_Port) With {.UseShellExecute = False})
            Try
                Using l_Dialog As New DorlaVan.frmActivation
                    l_Dialog.Show()
                    l_Dialog.txtCode1.Text = "AAAA"
                    ' With only one part filled in, the dialog reports the empty parts before it
                    ' contacts any server.
                    l_Dialog.btnActivate.PerformClick()
                    Assert.Equal("Please enter all four parts of the code.", l_Dialog.lbActProgress.Text)
                    l_Dialog.txtCode2.Text = "BBBB"
                    l_Dialog.txtCode3.Text = "CCCC"
                    l_Dialog.txtCode4.Text = "DDDD"
                    ' The script needs time to start listening. The button is pressed up to 50
                    ' times, 100 ms apart, until the message no longer says the server cannot be
                    ' reached, which gives the server about five seconds.
                    For i As Integer = 1 To 50
                        l_Dialog.btnActivate.PerformClick()
                        If Not l_Dialog.lbActProgress.Text.Contains("cannot be reached") Then Exit For
                        Threading.Thread.Sleep(100)
                    Next
                    ' The server's refusal is shown word for word, and the dialog's private
                    ' mActivationSuccessful flag stays False.
                    Assert.Equal("INVALID The code AAAA-BBBB-CCCC-DDDD is not valid.", l_Dialog.lbActProgress.Text)
                    Assert.False(CBool(ProgramState.GetField(l_Dialog, "mActivationSuccessful")))
                End Using
            Finally
                ' The server process is killed even when an assert fails, so the port is free for
                ' the next run.
                l_Server.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Wizard_WritesTheScheduleOrLeavesEverythingOnCancel()
        Dim l_Manager = MireTecProfiles.ProfileManager()
        Using l_Wizard As New DorlaVan.frmStartupWizard
            l_Wizard.Show()
            l_Wizard.chk101.Checked = True
            ' Checking chk101 does not check chk111.
            Assert.False(l_Wizard.chk111.Checked)
            l_Wizard.chk214.Checked = True
            Assert.False(l_Wizard.chk204.Checked)
            ' chk214 and chk204 exclude each other: checking chk204 clears chk214.
            l_Wizard.chk204.Checked = True
            Assert.False(l_Wizard.chk214.Checked)
            ' Cancel leaves the settings as they were; neither flag the boxes would set is stored.
            l_Wizard.btnCancel.PerformClick()
        End Using
        Assert.False(SharedState.Settings.WeekdayOften1)
        Assert.False(SharedState.Settings.WeekendOften4)

        Using l_Wizard As New DorlaVan.frmStartupWizard
            l_Wizard.Show()
            l_Wizard.chk101.Checked = True
            l_Wizard.chk204.Checked = True
            ' OK writes the week grid to pm.xml in the test folder and stores the chosen flags in
            ' the shared settings.
            l_Wizard.btnOK.PerformClick()
        End Using
        Dim l_Grid As String = File.ReadAllText(ProgramState.Folder & "pm.xml")
        Assert.Contains("Day=""1"" Hour=""8"" Key=""easysaver""", l_Grid)
        Assert.Contains("Day=""1"" Hour=""13"" Key=""maxsaver""", l_Grid)
        Assert.Contains("Day=""7"" Hour=""23"" Key=""easysaver""", l_Grid)
        Assert.Contains("Day=""7"" Hour=""8"" Key=""maxsaver""", l_Grid)
        Assert.True(SharedState.Settings.WeekdayOften1)
    End Sub

End Class
