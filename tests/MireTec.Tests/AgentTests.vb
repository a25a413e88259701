''' <summary>
''' The agent's main form as its start-up runs it: InitializeAgent, the observer, the trial check and
''' the stop. Only the sensors that read the state file or the application list are kept, so the
''' machine's own load cannot count as activity.
''' </summary>
Public Class AgentTests : Implements IDisposable

    Private ReadOnly m_Agent As New MireTecAgent.frmMain()

    Public Sub Dispose() Implements IDisposable.Dispose
        ProgramState.Invoke(m_Agent, "DeinitializeAgent")
    End Sub

    Public Sub New()
        ProgramState.NewWindowsLog()
        Globals._isShuttingDown = False
        ProgramState.Invoke(m_Agent, "InitializeAgent")
        Dim l_Sensors As ArrayList = CType(ProgramState.GetField(m_Agent, "arrListSensors"), ArrayList)
        For Each l_Sensor In l_Sensors.ToArray()
            If Not (TypeOf l_Sensor Is MitaRio.cUserInputSensor OrElse TypeOf l_Sensor Is MitaRio.cScreenSaverSensor OrElse TypeOf l_Sensor Is MitaRio.cApplicationSensor) Then l_Sensors.Remove(l_Sensor)
        Next
        ProgramState.StartDorlaVan()
        ProgramState.ClearStats()
        WindowsTests.SetState("idle_ms=600000")
    End Sub

    Private Shared Sub UseProfile(ByVal Monitor As Integer, ByVal System As Integer, ByVal Mode As MireTecProfiles.cProfile.ProfileShutdownMode)
        Dim l_Manager = MireTecProfiles.ProfileManager()
        l_Manager.RemoveProfile(l_Manager.GetProfile("test"))
        l_Manager.AddProfile(New MireTecProfiles.cProfile("Test", "test", 0, True, Monitor, True, System, Mode, True, Monitor + 100, System + 100))
        l_Manager.SetProfile(Weekday(Now, FirstDayOfWeek.Monday), Now.Hour, "test")
        l_Manager.Save()
    End Sub

    Private Function PowerCalls() As String()
        Return WindowsTests.Calls().Where(Function(c) c.StartsWith("SendMessage") OrElse c.StartsWith("SetSystemPowerState")).ToArray()
    End Function

    ''' <summary>
    ''' A running screen saver is no sign of a user: the agent powers down meanwhile.
    ''' </summary>
    <Fact>
    Public Sub Observer_TurnsOffTheMonitorThenHibernatesWhileAScreenSaverRunsAndRecordsIt()
        WindowsTests.SetState("idle_ms=600000", "screensaver=1")
        UseProfile(1, 2, MireTecProfiles.cProfile.ProfileShutdownMode.Hibernate)
        ProgramState.Invoke(m_Agent, "CreateObserverThread")
        Threading.Thread.Sleep(5000)
        Assert.Equal({"SendMessage 65535 274 61808 2", "SetSystemPowerState 0 0"}, PowerCalls())
        Assert.Equal({"passive", "saving"}, ProgramState.StateRows())
        Assert.Equal(MireTecSharedComm.cSharedComm.PowerdownState.SystemPoweredDown, Globals.GetPowerdownState())

        WindowsTests.SetState("idle_ms=0", "screensaver=1")
        Threading.Thread.Sleep(2500)
        Assert.Equal({"passive", "saving", "active"}, ProgramState.StateRows())
        Using l_Key As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\MireTec\")
            Assert.True(CBool(l_Key.GetValue("UserActive")))
            Assert.InRange(CLng(l_Key.GetValue("UserActiveTimeStamp")), Now.AddMinutes(-1).Ticks, Now.Ticks)
        End Using

        ProgramState.Invoke(m_Agent, "CreateHandle")
        m_Agent.Close()
        Assert.False(CType(ProgramState.GetField(m_Agent, "trmObserver"), Threading.Thread).IsAlive)
    End Sub

    ''' <summary>
    ''' One round of the idle branch, as if the user left Idle seconds ago.
    ''' </summary>
    Private Sub IdleRound(ByVal Idle As Integer)
        ProgramState.SetField(GetType(MireTecAgent.frmMain), m_Agent, "lastUpdate", Now.AddSeconds(-Idle))
        ProgramState.Invoke(m_Agent, "CheckPowerdown")
    End Sub

    <Fact>
    Public Sub Powerdown_FollowsTheProfileRules()
        UseProfile(10, 20, MireTecProfiles.cProfile.ProfileShutdownMode.Standby)
        IdleRound(5)
        Assert.Empty(PowerCalls())
        IdleRound(15)
        IdleRound(16)
        Assert.Equal({"SendMessage 65535 274 61808 2"}, PowerCalls())
        WindowsTests.SetState("idle_ms=600000", "ac_line=0")
        IdleRound(25)
        Assert.Equal({"SendMessage 65535 274 61808 2"}, PowerCalls())
        IdleRound(125)
        Assert.Equal({"SendMessage 65535 274 61808 2", "SetSystemPowerState 1 0"}, PowerCalls())

        ProgramState.SetField(GetType(MireTecAgent.frmMain), m_Agent, "PowerDown", MireTecSharedComm.cSharedComm.PowerdownState.None)
        UseProfile(1, 2, MireTecProfiles.cProfile.ProfileShutdownMode.Run)
        IdleRound(10000)
        Assert.Equal(2, PowerCalls().Length)
    End Sub

    ''' <summary>
    ''' A tracked application that keeps using the processor, started apart from this process as a
    ''' user starts it, keeps the user active over the rounds; once it ends, the agent powers down.
    ''' </summary>
    <Fact>
    Public Sub TrackedApplication_KeepsTheUserActiveWhileItUsesTheProcessor()
        UseProfile(1, 2, MireTecProfiles.cProfile.ProfileShutdownMode.Hibernate)
        Dim l_Program As String = ProgramState.Folder & "mtbusy"
        File.Copy("/bin/sh", l_Program, True)
        Dim l_List As New MitaRio.cApplicationSensor(Nothing)
        l_List.AddApplication(New MitaRio.cApplication(True, l_Program, "mtbusy", True, ""))
        l_List.SaveApplications()
        Dim l_Busy As Process = Nothing
        Try
            Process.Start(New ProcessStartInfo("/bin/sh", "-c """ & l_Program & " -c 'while :; do :; done' &""") With {.UseShellExecute = False}).WaitForExit()
            l_Busy = Process.GetProcessesByName("mtbusy")(0)
            ProgramState.SetField(GetType(MireTecAgent.frmMain), m_Agent, "lastUpdate", Now)
            ProgramState.Invoke(m_Agent, "CreateObserverThread")
            Threading.Thread.Sleep(4000)
            Assert.Empty(PowerCalls())
            Assert.Equal("active", ProgramState.StateRows().Last())
            l_Busy.Kill()
            Threading.Thread.Sleep(4000)
            Assert.Equal({"SendMessage 65535 274 61808 2", "SetSystemPowerState 0 0"}, PowerCalls())
        Finally
            If l_Busy IsNot Nothing AndAlso Not l_Busy.HasExited Then l_Busy.Kill()
            l_List.RemoveApplication(0)
            l_List.SaveApplications()
        End Try
    End Sub

    ''' <summary>
    ''' Pause in DorlaVan's tray is kept in the key the programs share; while it is set, the default
    ''' (Run) profile rules the agent.
    ''' </summary>
    <Fact>
    Public Sub Pause_ReachesTheAgentThroughTheSharedKey()
        UseProfile(1, 2, MireTecProfiles.cProfile.ProfileShutdownMode.Hibernate)
        Try
            Using l_Key As RegistryKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\MireTec\")
                l_Key.SetValue("SaveEnabled", False)
            End Using
            IdleRound(10000)
            Assert.Empty(PowerCalls())
        Finally
            MireTecProfiles.SaveEnabled = True
        End Try
        IdleRound(10000)
        Assert.Equal({"SendMessage 65535 274 61808 2", "SetSystemPowerState 0 0"}, PowerCalls())
    End Sub

    ''' <summary>
    ''' The form runs as the program runs it. The balloon shows only once the trial period has passed;
    ''' after it the form's timers still tick (the trial check shows it again) and the observer powers
    ''' down. The machine's trial start is put back as it was.
    ''' </summary>
    <Fact>
    Public Sub Trial_ShowsTheBalloonOnlyOnceThePeriodHasPassedAndTheAgentGoesOn()
        Dim l_Trial As Object = Registry.LocalMachine.CreateSubKey("SOFTWARE\MireTec\").GetValue("TrialStart")
        Try
            SetTrialStart(Now.AddDays(-MireTecAgent.frmMain.TRIAL_DAYS + 1))
            ProgramState.Invoke(m_Agent, "CheckTrial")
            Assert.Null(Globals._infoBalloon)

            SetTrialStart(Now.AddDays(-MireTecAgent.frmMain.TRIAL_DAYS - 1))
            UseProfile(1, 2, MireTecProfiles.cProfile.ProfileShutdownMode.Hibernate)
            Dim l_Input As New MitaRio.cUserInputSensor(Nothing)
            l_Input.Initialize()
            ' the form's Load initialises the agent again, as the start-up runs it
            ProgramState.Invoke(m_Agent, "DeinitializeAgent")
            Globals._isShuttingDown = False
            m_Agent.tmrCheckTrial.Interval = 500
            AddHandler m_Agent.Load, Sub() ProgramState.SetField(GetType(MireTecAgent.frmMain), m_Agent, "arrListSensors", New ArrayList({l_Input}))
            Dim l_Run As New Threading.Thread(Sub() Application.Run(m_Agent))
            l_Run.Start()
            Dim l_First As MireTecAgent.frmInfoBalloon = WaitForBalloon(Nothing)
            l_First.Invoke(New MethodInvoker(AddressOf l_First.Close))
            Dim l_Second As MireTecAgent.frmInfoBalloon = WaitForBalloon(l_First)
            Assert.NotNull(l_Second)
            Assert.True(l_First.IsDisposed)
            Assert.Equal("MireTec trial period has expired", l_First.lbCaption.Text)
            Threading.Thread.Sleep(3000)
            Assert.Equal({"SendMessage 65535 274 61808 2", "SetSystemPowerState 0 0"}, PowerCalls())
            l_Second.Invoke(New MethodInvoker(AddressOf l_Second.Close))
            m_Agent.Invoke(New MethodInvoker(AddressOf m_Agent.Close))
            Assert.True(l_Run.Join(10000))
        Finally
            Using l_Key As RegistryKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\MireTec\")
                If l_Trial Is Nothing Then l_Key.DeleteValue("TrialStart", False) Else l_Key.SetValue("TrialStart", l_Trial)
            End Using
        End Try
    End Sub

    ''' <summary>
    ''' The next balloon the agent shows after Previous, or Nothing after ten seconds.
    ''' </summary>
    Private Shared Function WaitForBalloon(ByVal Previous As MireTecAgent.frmInfoBalloon) As MireTecAgent.frmInfoBalloon
        For l_Try As Integer = 1 To 100
            Dim l_Balloon As MireTecAgent.frmInfoBalloon = Globals._infoBalloon
            If l_Balloon IsNot Nothing AndAlso l_Balloon IsNot Previous Then Return l_Balloon
            Threading.Thread.Sleep(100)
        Next
        Return Nothing
    End Function

    Private Shared Sub SetTrialStart(ByVal Start As Date)
        Using l_Key As RegistryKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\MireTec\")
            l_Key.SetValue("TrialStart", Start.Ticks)
        End Using
    End Sub

End Class
