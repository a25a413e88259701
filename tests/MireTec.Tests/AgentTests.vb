''' <summary>
''' The agent's main form as its start-up runs it: InitializeAgent, the observer, the trial check and
''' the stop. Only the user-input sensor is kept, so the machine's own load cannot count as activity.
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
            If Not TypeOf l_Sensor Is MitaRio.cUserInputSensor Then l_Sensors.Remove(l_Sensor)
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

    <Fact>
    Public Sub Observer_TurnsOffTheMonitorThenHibernatesAndRecordsIt()
        UseProfile(1, 2, MireTecProfiles.cProfile.ProfileShutdownMode.Hibernate)
        ProgramState.Invoke(m_Agent, "CreateObserverThread")
        Threading.Thread.Sleep(5000)
        Assert.Equal({"SendMessage 65535 274 61808 2", "SetSystemPowerState 0 0"}, PowerCalls())
        Assert.Equal({"passive", "saving"}, ProgramState.StateRows())
        Assert.Equal(MireTecSharedComm.cSharedComm.PowerdownState.SystemPoweredDown, Globals.GetPowerdownState())

        WindowsTests.SetState("idle_ms=0")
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

    <Fact>
    Public Sub Trial_ShowsTheBalloonOnlyOnceThePeriodHasPassed()
        SetTrialStart(Now.AddDays(-MireTecAgent.frmMain.TRIAL_DAYS + 1))
        ProgramState.Invoke(m_Agent, "CheckTrial")
        Assert.Null(Globals._infoBalloon)
        SetTrialStart(Now.AddDays(-MireTecAgent.frmMain.TRIAL_DAYS - 1))
        ProgramState.Invoke(m_Agent, "CheckTrial")
        Dim l_Balloon = Globals._infoBalloon
        Assert.NotNull(l_Balloon)
        Assert.Equal("MireTec trial period has expired", l_Balloon.lbCaption.Text)
        l_Balloon.Close()
        Assert.Null(Globals._infoBalloon)
    End Sub

    Private Shared Sub SetTrialStart(ByVal Start As Date)
        Using l_Key As RegistryKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\MireTec\")
            l_Key.SetValue("TrialStart", Start.Ticks)
        End Using
    End Sub

End Class
