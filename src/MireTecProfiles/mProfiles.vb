''' <summary>
''' The program's profile manager and what DorlaVan reads of it: the profile names, the plan the week
''' grid gives for now, whether saving runs, and the callbacks for tracked applications.
''' </summary>
Public Module mProfiles

    Public Delegate Sub ApplicationEvent(ByVal Name As String)

    Private Const REGISTRY_KEY As String = "SOFTWARE\MireTec\"

    ''' <summary>
    ''' False while saving is paused: the current plan is then the default profile's. Kept under
    ''' HKLM\SOFTWARE\MireTec, so the agent follows what DorlaVan sets.
    ''' </summary>
    Public Property SaveEnabled() As Boolean
        Get
            Using l_Key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(REGISTRY_KEY)
                Return CBool(l_Key.GetValue("SaveEnabled", True))
            End Using
        End Get
        Set(ByVal Value As Boolean)
            Using l_Key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(REGISTRY_KEY)
                l_Key.SetValue("SaveEnabled", Value)
            End Using
        End Set
    End Property
    Public OnApplicationStarted As ApplicationEvent = Nothing
    Public OnApplicationStopped As ApplicationEvent = Nothing

    Private s_ProfileManager As cProfileManager = Nothing

    ''' <summary>
    ''' Made and loaded from pm.xml on first use.
    ''' </summary>
    Public Function ProfileManager() As cProfileManager
        If s_ProfileManager Is Nothing Then
            s_ProfileManager = New cProfileManager()
            s_ProfileManager.Load()
        End If
        Return s_ProfileManager
    End Function

    ''' <summary>
    ''' The profile the week grid gives for this hour (Monday is day 1), or the default profile while
    ''' saving is paused.
    ''' </summary>
    Public Function GetCurrentProfile() As cProfile
        If Not SaveEnabled Then Return ProfileManager.GetProfile("default")
        Return ProfileManager.GetProfile(Weekday(Now, FirstDayOfWeek.Monday), Now.Hour)
    End Function

    ''' <summary>
    ''' 1 to 3: the list position of the current profile.
    ''' </summary>
    Public Function GetCurrentPowerPlan() As Integer
        Return ProfileManager.Profiles.IndexOf(GetCurrentProfile()) + 1
    End Function

    ''' <summary>
    ''' Name gets the name of profile Index (1 based) of the profile list; Description is not used.
    ''' </summary>
    Public Sub GetPowerPlanString(ByVal Index As Integer, ByRef Name As String, ByVal Description As String)
        If Index >= 1 AndAlso Index <= ProfileManager.Profiles.Count Then
            Name = CType(ProfileManager.Profiles(Index - 1), cProfile).Name
        End If
    End Sub

End Module
