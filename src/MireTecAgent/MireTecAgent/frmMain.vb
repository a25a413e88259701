Imports System.ServiceProcess
Imports System.Threading
Imports System.Resources
Imports Globals

Namespace MireTecAgent
Public Class frmMain

    ''' <summary>
    ''' The observer runs off the UI thread, so any form or control access from it must be
    ''' marshalled with Invoke.
    ''' </summary>
    Private trmObserver As Thread
    Private SensorsPresent As Boolean
    Dim CurrentSensorCount As Integer


    Dim arrListSensors As ArrayList
    Private PowerDown As MireTecSharedComm.cSharedComm.PowerdownState
    Dim lastUpdate As Date

    ''' <summary>
    ''' Milliseconds between two observing rounds.
    ''' </summary>
    Private Const OBSERVE_INTERVAL As Integer = 1000
    ''' <summary>
    ''' Seconds since the last recorded state after which the time between counts as offline.
    ''' </summary>
    Private Const OFFLINE_THRESHOLD As Integer = 120
    ''' <summary>
    ''' Days the product runs before the trial reminder appears.
    ''' </summary>
    Public Const TRIAL_DAYS As Integer = 30
    Private Const REGISTRY_KEY As String = "SOFTWARE\MireTec\"

    Private m_Stats As MireTecStats.cStats

    ''' <summary>
    ''' Logger, tools, language, the sensors that initialise, the statistics and the profiles.
    ''' </summary>
    Private Sub InitializeAgent()
        Dim l_Folder As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\MireTec\"
        _logger = New RenvoVan.cLogger(l_Folder & "agent.log", RenvoVan.cLogger.eLogType.All)
        _tools = New MireTecTools.cTools()
        _language = New PellaRio.cLanguage()
        _language.Initialize("Language.xml")

        arrListSensors = New ArrayList
        For Each l_Sensor As MitaRio.cSensor In New MitaRio.cSensor() {New MitaRio.cUserInputSensor(_logger), New MitaRio.cCPUSensor(_logger), New MitaRio.cDiskSensor(_logger),
                New MitaRio.cNetworkSensor(_logger), New MitaRio.cPrinterSensor(_logger), New MitaRio.cFullScreenSensor(_logger), New MitaRio.cScreenSaverSensor(_logger),
                New MitaRio.cRemoteSensor(_logger), New MitaRio.cApplicationSensor(_logger)}
            If l_Sensor.Initialize() Then
                arrListSensors.Add(l_Sensor)
            Else
                _logger.Write("Sensor not available: " & l_Sensor.ToString(), RenvoVan.cLogger.eLogType.Info)
            End If
        Next
        CurrentSensorCount = arrListSensors.Count
        SensorsPresent = CurrentSensorCount > 0

        m_Stats = New MireTecStats.cStats(MireTecStats.cStats.DefaultPath, OFFLINE_THRESHOLD, _logger)
        Dim l_Last As MireTecStats.MachineStateLogRecord = New MireTecStats.MachineStateLogPeer().GetLastState()
        If l_Last IsNot Nothing AndAlso (DateTime.UtcNow - l_Last.time_last).TotalSeconds > OFFLINE_THRESHOLD Then
            m_Stats.UpdateState(MireTecStats.cStats.STATE_ACTIVE, True)
        End If
        MireTecProfiles.ProfileManager()

        lastUpdate = Now
        PowerDown = MireTecSharedComm.cSharedComm.PowerdownState.None
        _isAgentStarted = True
    End Sub

    ''' <summary>
    ''' Stops the observer, then disposes the sensors, the statistics and the logger.
    ''' </summary>
    Private Sub DeinitializeAgent()
        _isShuttingDown = True
        If trmObserver IsNot Nothing Then trmObserver.Join(OBSERVE_INTERVAL * 5)
        If arrListSensors IsNot Nothing Then
            For Each l_Sensor As MitaRio.cSensor In arrListSensors
                l_Sensor.Dispose()
            Next
            arrListSensors.Clear()
        End If
        If m_Stats IsNot Nothing Then m_Stats.Dispose()
        If _logger IsNot Nothing Then _logger.Dispose()
        _logger = Nothing
    End Sub

    ''' <summary>
    ''' This always returns True. Re-reads the tracked applications and the profiles, which DorlaVan
    ''' may have changed, so the sensors and the week grid stay current.
    ''' </summary>
    Private Function CheckSensors() As Boolean
        For Each l_Sensor As MitaRio.cSensor In arrListSensors
            If TypeOf l_Sensor Is MitaRio.cApplicationSensor Then CType(l_Sensor, MitaRio.cApplicationSensor).LoadApplications()
        Next
        MireTecProfiles.ProfileManager.Load()
        CurrentSensorCount = arrListSensors.Count
        SensorsPresent = CurrentSensorCount > 0
        Return True
    End Function

    ''' <summary>
    ''' In rounds until the agent shuts down: any active sensor means the user is active; otherwise
    ''' the profile of this hour decides when the monitor goes off and the system powers down.
    ''' </summary>
    Public Sub Observe()
        Do While Not _isShuttingDown
            Try
                CheckSensors()
                Dim l_Active As Boolean = False
                For Each l_Sensor As MitaRio.cSensor In arrListSensors
                    If l_Sensor.IsActive() Then
                        l_Active = True
                        Exit For
                    End If
                Next

                If l_Active Then
                    m_Stats.UpdateState(MireTecStats.cStats.STATE_ACTIVE)
                    WriteUserActive(True)
                    lastUpdate = Now
                    PowerDown = MireTecSharedComm.cSharedComm.PowerdownState.None
                Else
                    WriteUserActive(False)
                    CheckPowerdown()
                End If
                _powerdownState = PowerDown
            Catch ex As Exception
                If _logger IsNot Nothing Then _logger.Write("MireTecAgent", "frmMain", "Observe", 10, ex.Message, RenvoVan.cLogger.eLogType.Err)
            End Try
            Thread.Sleep(OBSERVE_INTERVAL)
        Loop
    End Sub

    ''' <summary>
    ''' While idle: passive, the monitor off once past the profile's monitor timeout, the profile's
    ''' shutdown mode once past its system timeout (the AC-offline timeouts on battery), then saving.
    ''' A Run profile never powers down.
    ''' </summary>
    Private Sub CheckPowerdown()
        If PowerDown = MireTecSharedComm.cSharedComm.PowerdownState.SystemPoweredDown Then
            m_Stats.UpdateState(MireTecStats.cStats.STATE_SAVING)
            Exit Sub
        End If
        m_Stats.UpdateState(MireTecStats.cStats.STATE_PASSIVE)

        Dim l_Profile As MireTecProfiles.cProfile = MireTecProfiles.GetCurrentProfile()
        If l_Profile.ShutdownMode = MireTecProfiles.cProfile.ProfileShutdownMode.Run Then Exit Sub
        Dim l_Idle As Double = (Now - lastUpdate).TotalSeconds
        Dim l_OnBattery As Boolean = _tools.GetAcLineStatus() = 0

        If l_Profile.MonitorPowerdown AndAlso PowerDown = MireTecSharedComm.cSharedComm.PowerdownState.None _
            AndAlso l_Idle > If(l_OnBattery, l_Profile.MonitorPowerdownTimeoutAcOffline, l_Profile.MonitorPowerdownTimeout) Then
            _tools.TurnOffMonitor()
            PowerDown = MireTecSharedComm.cSharedComm.PowerdownState.MonitorOff
        End If

        If l_Profile.SystemPowerdown AndAlso l_Idle > If(l_OnBattery, l_Profile.SystemPowerdownTimeoutAcOffline, l_Profile.SystemPowerdownTimeout) Then
            m_Stats.UpdateState(MireTecStats.cStats.STATE_SAVING)
            PowerDown = MireTecSharedComm.cSharedComm.PowerdownState.SystemPoweredDown
            Select Case l_Profile.ShutdownMode
                Case MireTecProfiles.cProfile.ProfileShutdownMode.Hibernate
                    _tools.HibernateApi()
                Case MireTecProfiles.cProfile.ProfileShutdownMode.Standby
                    _tools.SleepModeApi()
                Case MireTecProfiles.cProfile.ProfileShutdownMode.Shutdown
                    _tools.ShutdownApi()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' HKLM\SOFTWARE\MireTec UserActive, and with activity its time, which the screen saver reads.
    ''' </summary>
    Private Sub WriteUserActive(ByVal Active As Boolean)
        Using l_Key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(REGISTRY_KEY)
            l_Key.SetValue("UserActive", Active)
            If Active Then l_Key.SetValue("UserActiveTimeStamp", Now.Ticks)
        End Using
    End Sub

    Private Sub timSensors_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub CreateObserverThread()
        trmObserver = New Thread(AddressOf Observe)
        trmObserver.IsBackground = True
        trmObserver.Name = "Observer"
        trmObserver.Start()
    End Sub

    ''' <summary>
    ''' The first start records when the trial began. Once the trial period has passed, the reminder
    ''' balloon shows: no activation is recorded anywhere the agent could read, so the product is
    ''' never taken as licensed here.
    ''' </summary>
    Private Sub CheckTrial()
        Try
            Dim l_Start As Long
            Using l_Key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(REGISTRY_KEY)
                l_Start = CLng(Val(l_Key.GetValue("TrialStart", 0)))
                If l_Start = 0 Then
                    l_Start = Now.Ticks
                    l_Key.SetValue("TrialStart", l_Start)
                End If
            End Using
            If Now < New Date(l_Start).AddDays(TRIAL_DAYS) OrElse _infoBalloon IsNot Nothing Then Exit Sub
            _infoBalloon = New frmInfoBalloon()
            _infoBalloon.Show()
        Catch ex As Exception
            _logger.Write("MireTecAgent", "frmMain", "CheckTrial", 10, ex.Message, RenvoVan.cLogger.eLogType.Err)
        End Try
    End Sub

    Private Sub tmrCheckTrial_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrCheckTrial.Tick
        CheckTrial()
    End Sub

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitializeAgent()
        CreateObserverThread()
        CheckTrial()
        tmrCheckTrial.Start()
    End Sub


    Private Sub frmMain_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

    End Sub

    Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        DeinitializeAgent()
    End Sub

End Class
End Namespace
