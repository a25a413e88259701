''' <summary>
''' MireTecTools and the MitaRio sensors, with the Windows stand-in answering from a state file and
''' logging each call. The stand-in is set through process-wide variables, so its tests share one
''' collection and never run side by side.
''' </summary>
<Collection("Windows stand-in")>
Public Class WindowsTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own folder, call log and
    ''' state file.
    ''' </summary>
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "miretec-win-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(m_Folder)
        ' Both variables are set before any test body runs; the state file is not created here, so
        ' a test that never calls SetState sees the default answers.
        Environment.SetEnvironmentVariable("MIRETEC_WINLOG", Path.Combine(m_Folder, "calls.log"))
        Environment.SetEnvironmentVariable("MIRETEC_WINSTATE", Path.Combine(m_Folder, "state"))
    End Sub

    ''' <summary>
    ''' Replaces the whole file, so any key left out of Lines goes back to its default.
    ''' </summary>
    Friend Shared Sub SetState(ByVal ParamArray Lines() As String)
        File.WriteAllLines(Environment.GetEnvironmentVariable("MIRETEC_WINSTATE"), Lines)
    End Sub

    Friend Shared Function Calls() As String()
        Dim l_Log As String = Environment.GetEnvironmentVariable("MIRETEC_WINLOG")
        ' An empty array when nothing has been logged yet, so an assertion on no calls does not
        ' fail on a missing file.
        Return If(File.Exists(l_Log), File.ReadAllLines(l_Log), New String() {})
    End Function

    <Fact>
    Public Sub Tools_CallWindowsWithTheDeclaredConstants()
        Dim l_Tools As New MireTecTools.cTools()
        Assert.True(l_Tools.TurnOffMonitor())
        Assert.True(l_Tools.ShutdownApi())
        Assert.True(l_Tools.SleepModeApi())
        Assert.True(l_Tools.LockComputer())
        ' The log must match in order and count: the monitor message, then the token and privilege
        ' steps that come before ExitWindowsEx, then the power state and the lock.
        Assert.Equal({"SendMessage 65535 274 61808 2", "GetCurrentProcess", "OpenProcessToken -1 40", "LookupPrivilegeValue SeShutdownPrivilege",
                      "AdjustTokenPrivileges 4 0 1 19 2 16", "ExitWindowsEx 25 0", "SetSystemPowerState 1 0", "LockWorkStation"}, Calls())
    End Sub

    <Fact>
    Public Sub Tools_ReportThePowerStateOfTheStateFile()
        Dim l_Tools As New MireTecTools.cTools()
        ' With no state file these are the defaults; the file set below changes all three answers.
        Assert.Equal(1, l_Tools.GetAcLineStatus())
        Assert.Equal(0, l_Tools.IsBatteryPresent())
        Assert.Equal(0, l_Tools.ScreenSaverRunning())
        SetState("ac_line=0", "battery_flag=9", "screensaver=1")
        Assert.Equal(0, l_Tools.GetAcLineStatus())
        Assert.Equal(1, l_Tools.IsBatteryPresent())
        Assert.Equal(1, l_Tools.ScreenSaverRunning())
    End Sub

    <Fact>
    Public Sub Tools_CommandsRunThroughPathAndReportFailures()
        Dim l_Path As String = Environment.GetEnvironmentVariable("PATH")
        Dim l_Tools As New MireTecTools.cTools()
        Try
            ' PATH holds only the empty test folder, so shutdown.exe cannot be found; HibernateCmd
            ' returns False and leaves a non-empty error message.
            Environment.SetEnvironmentVariable("PATH", m_Folder)
            Assert.False(l_Tools.HibernateCmd())
            Assert.NotEqual("", l_Tools.GetLastErrorMessage)
            ' The stubs folder is found four levels above the build output and put first on PATH
            ' so its commands win; the Finally restores PATH for the tests that follow.
            Dim l_Stubs As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/bin"))
            Environment.SetEnvironmentVariable("PATH", l_Stubs & Path.PathSeparator & l_Path)
            Assert.True(l_Tools.HibernateCmd())
            Assert.True(l_Tools.SetPowerScheme("/tmp/Saver.pow"))
            ' SetPowerScheme imports the file, then activates a scheme named from the file name
            ' without its extension, "Saver" from "/tmp/Saver.pow".
            Assert.Equal({"shutdown.exe /h", "powercfg.exe /import /tmp/Saver.pow", "powercfg.exe /setactive Saver"}, Calls())
        Finally
            Environment.SetEnvironmentVariable("PATH", l_Path)
        End Try
    End Sub

    <Fact>
    Public Sub UserInputSensor_FollowsIdleTimeCursorAndKeys()
        Dim l_Sensor As New MitaRio.cUserInputSensor(Nothing)
        Assert.True(l_Sensor.Initialize())
        ' The default state counts as active; an idle time of 120000 ms makes it inactive.
        Assert.True(l_Sensor.IsActive())
        SetState("idle_ms=120000")
        Assert.False(l_Sensor.IsActive())
        SetState("idle_ms=120000", "cursor_x=40")
        Assert.True(l_Sensor.IsActive())
        ' The same cursor position read a second time no longer counts, because only a change from
        ' the last reading is activity; a key state then makes it active again.
        Assert.False(l_Sensor.IsActive())
        SetState("idle_ms=120000", "cursor_x=40", "keys=65")
        Assert.True(l_Sensor.IsActive())
    End Sub

    <Fact>
    Public Sub FullScreenSensor_NeedsAnotherProgramCoveringTheScreen()
        Dim l_Sensor As New MitaRio.cFullScreenSensor(Nothing)
        Dim l_Screen As Rectangle = Screen.PrimaryScreen.Bounds
        Assert.True(l_Sensor.Initialize())
        ' A window counts only when it belongs to another process and reaches the full
        ' primary-screen bounds; this process's own window and one of half the width both fail.
        Assert.False(l_Sensor.IsActive())
        SetState("foreground=7", "foreground_pid=1", "rect_right=" & l_Screen.Right, "rect_bottom=" & l_Screen.Bottom)
        Assert.True(l_Sensor.IsActive())
        SetState("foreground=7", "foreground_pid=" & Process.GetCurrentProcess().Id, "rect_right=" & l_Screen.Right, "rect_bottom=" & l_Screen.Bottom)
        Assert.False(l_Sensor.IsActive())
        SetState("foreground=7", "foreground_pid=1", "rect_right=" & l_Screen.Right \ 2, "rect_bottom=" & l_Screen.Bottom)
        Assert.False(l_Sensor.IsActive())
    End Sub

    <Fact>
    Public Sub ApplicationSensor_KeepsItsListAndFindsRunningApplications()
        Dim l_Sensor As New MitaRio.cApplicationSensor(Nothing)
        ' The private list-file field is pointed into the test folder through reflection, so the
        ' saved list never touches the default location.
        GetType(MitaRio.cApplicationSensor).GetField("s_strAppFile", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(l_Sensor, Path.Combine(m_Folder, "apps.xml"))
        Assert.True(l_Sensor.Initialize())
        Assert.Empty(l_Sensor.Applications)
        Dim l_Own As String = Process.GetCurrentProcess().ProcessName
        ' AddApplication returns the new index, 0 then 1; removing index 2 fails because only 0
        ' and 1 exist.
        Assert.Equal(0, l_Sensor.AddApplication(New MitaRio.cApplication(True, "Me", l_Own, False, "")))
        Assert.Equal(1, l_Sensor.AddApplication(New MitaRio.cApplication(True, "Gone", "no-such-process", False, "")))
        Assert.False(l_Sensor.RemoveApplication(2))
        Assert.True(l_Sensor.SaveApplications())
        ' A save followed by a load keeps both entries in their order.
        Assert.True(l_Sensor.LoadApplications())
        Assert.Equal({"Me", "Gone"}, l_Sensor.Applications.Cast(Of MitaRio.cApplication).Select(Function(a) a.ToString()))
        ' Active while "Me" names this running process; once that entry is unused, only
        ' "no-such-process" remains and nothing matches.
        Assert.True(l_Sensor.IsActive())
        CType(l_Sensor.Applications(0), MitaRio.cApplication).Use = False
        Assert.False(l_Sensor.IsActive())
    End Sub

    ''' <summary>
    ''' A sensor that exposes the value window it inherits.
    ''' </summary>
    Private Class WindowSensor : Inherits MitaRio.cSensor
        Public Sub New()
            MyBase.New("Window", Nothing)
        End Sub
        ''' <summary>
        ''' Writes each value into the inherited window in order, then returns the window's average.
        ''' </summary>
        Public Function Average(ByVal ParamArray Values() As Single) As Single
            For Each l_Value As Single In Values
                WriteValue(l_Value)
            Next
            Return ReadAvgValue()
        End Function
        Public Overrides Function Initialize() As Boolean
            Return True
        End Function
        Public Overrides Function IsActive() As Boolean
            Return False
        End Function
        Public Overrides Sub Dispose()
        End Sub
    End Class

    <Fact>
    Public Sub Sensor_AveragesOnlyTheLatestValues()
        Dim l_Sensor As New WindowSensor()
        ' No values averages to 0; (1 + 3) / 2 = 2; after five 10s the average is exactly 10, so
        ' the earlier 1 and 3 have left the window, which holds at most five values.
        Assert.Equal(0!, l_Sensor.Average())
        Assert.Equal(2!, l_Sensor.Average(1, 3))
        Assert.Equal(10!, l_Sensor.Average(10, 10, 10, 10, 10))
        ' ToString returns the name handed to the base constructor.
        Assert.Equal("Window", l_Sensor.ToString())
    End Sub

End Class
