' Defines a power-saving profile record and a manager that keeps a list of profiles and a 7×24
' grid mapping each weekday hour to a profile key. The manager builds a built-in "default"
' profile, fills every grid cell with its key, and returns that object whenever a key, file or
' grid lookup fails. Load reads an index XML file of profile keys and grid cells, then
' deserializes each profile from its own "<key>.xml" file in the same folder. Save writes the
' index and one file per non-default profile. Most file and grid errors are written to the logger
' and swallowed rather than thrown.
Imports System.ComponentModel
Imports System.Xml.Serialization

#Region "cProfile"

#Region "CProfile Class"
''' <summary>
''' Round-tripped by XmlSerializer under a &lt;Profile&gt; root element. The attributes on its
''' properties also drive how a property grid groups, labels and locks them.
''' </summary>
<Serializable()> _
<System.Xml.Serialization.XmlRoot(ElementName:="Profile")> _
Public Class cProfile
#Region "Member Variables"
    Private p_Name As String = Nothing
    Private p_Key As String = Nothing
    ''' <summary>
    ''' Color is kept as a packed ARGB Integer so it can be serialized. ScheduleColor converts it to
    ''' and from System.Drawing.Color.
    ''' </summary>
    Private p_Color As Integer = 0
    'Powerdown options
    Private p_MonitorPowerdown As Boolean = False
    ''' <summary>
    ''' Timeouts are in seconds according to the property descriptions, and no range is checked. The
    ''' built-in default profile stores -1 in all four.
    ''' </summary>
    Private p_MonitorPowerdownTimeout As Integer = 0
    Private p_SystemPowerdown As Boolean = False
    Private p_SystemPowerdownTimeout As Integer = 0
    ''' <summary>
    ''' Stays Unknown (0) unless a constructor, a setter or the serializer sets it.
    ''' </summary>
    Private p_ShutdownMode As ProfileShutdownMode = cProfile.ProfileShutdownMode.Unknown
    Private p_Editable As Boolean = False
    Private p_MonitorPowerdownTimeoutAcOffline As Integer = 0
    Private p_SystemPowerdownTimeoutAcOffline As Integer = 0
#End Region

#Region "Constructors"
    ''' <summary>
    ''' XmlSerializer needs this parameterless constructor. It creates the instance here and then
    ''' assigns properties, so fields missing from a file keep the defaults declared above.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' All arguments are positional and several are Integers. Swapping two timeouts at a call site
    ''' still compiles, so keep the calls in cProfileManager in this order.
    ''' </summary>
    Public Sub New(ByVal pName As String, ByVal pKey As String, ByVal pColor As Integer, ByVal pMonitorPowerdown As Boolean, ByVal pMonitorPowerdownTimeout As Integer, ByVal pSystemPowerdown As Boolean, ByVal pSystemPowerdownTimeout As Integer, ByVal pShutdownMode As ProfileShutdownMode, ByVal pEditable As Boolean, ByVal pMonitorPowerdownTimeoutAcOffline As Integer, ByVal pSystemPowerdownTimeoutAcOffline As Integer)
        p_Name = pName
        p_Key = pKey
        p_Color = pColor
        p_MonitorPowerdown = pMonitorPowerdown
        p_MonitorPowerdownTimeout = pMonitorPowerdownTimeout
        p_SystemPowerdown = pSystemPowerdown
        p_SystemPowerdownTimeout = pSystemPowerdownTimeout
        p_ShutdownMode = pShutdownMode
        p_Editable = pEditable
        p_MonitorPowerdownTimeoutAcOffline = pMonitorPowerdownTimeoutAcOffline
        p_SystemPowerdownTimeoutAcOffline = pSystemPowerdownTimeoutAcOffline
    End Sub
#End Region

#Region "eProfileShutdownMode Enum"
    ''' <summary>
    ''' XmlSerializer writes enum member names, not numbers, so renaming a member breaks existing
    ''' profile files. The default profile uses Run (-1).
    ''' </summary>
    Public Enum ProfileShutdownMode As Integer
        Run = -1
        Unknown = 0
        Hibernate = 1
        Standby = 2
        Shutdown = 3
    End Enum
#End Region

    ''' <summary>
    ''' Returns the name, or Nothing when unset, so anything that displays the object through
    ''' ToString shows the profile name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return p_Name
    End Function

#Region "Properties"
    ''' <summary>
    ''' ReadOnly(True) only locks the field in a property grid. Code and the serializer can still
    ''' set it.
    ''' </summary>
    <Category("Basic")> _
    <Description("Name of current profile configuration.")> _
    <DisplayName("Name")> _
    <[ReadOnly](True)> _
    <Browsable(True)> _
    <System.Xml.Serialization.XmlElement(ElementName:="Name")> _
    Public Property Name() As String
        Get
            Return p_Name
        End Get
        Set(ByVal Value As String)
            p_Name = Value
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the grid. The key is what week-grid cells store and what names the profile's
    ''' file ("&lt;Key&gt;.xml"). The key "default" is reserved for the built-in profile.
    ''' </summary>
    <Browsable(False)> _
    <System.Xml.Serialization.XmlElement(ElementName:="Key")> _
    Public Property Key() As String
        Get
            Return p_Key
        End Get
        Set(ByVal Value As String)
            p_Key = Value
        End Set
    End Property

    ''' <summary>
    ''' This is the serialized form of the color and is hidden from the grid. ScheduleColor is the
    ''' editable view of the same field.
    ''' </summary>
    <Browsable(False)> _
    <System.Xml.Serialization.XmlElement(ElementName:="Color")> _
    Public Property ColorInt() As Integer
        Get
            Return p_Color
        End Get
        Set(ByVal Value As Integer)
            p_Color = Value
        End Set
    End Property

    ''' <summary>
    ''' Excluded from XML and backed by p_Color. FromArgb drops the named-color identity, so
    ''' Color.Red becomes -65536 and returns as an unnamed color that does not Equals Color.Red.
    ''' Compare such colors with ToArgb.
    ''' </summary>
    <Category("Basic")> _
    <Description("Color of current profile configuration in schedule grid.")> _
    <DisplayName("Color")> _
    <XmlIgnore()> _
    <Browsable(True)> _
    <[ReadOnly](False)> _
    Public Property ScheduleColor() As System.Drawing.Color
        Get
            Return System.Drawing.Color.FromArgb(p_Color)
        End Get
        Set(ByVal Value As System.Drawing.Color)
            p_Color = Value.ToArgb
        End Set
    End Property

    <Category("Options")> _
    <DisplayName("Monitor Powerdown")> _
    <Description("If set to True, current profile will powerdown monitor after given interval.")> _
    <[ReadOnly](False)> _
    <Browsable(True)> _
    <System.Xml.Serialization.XmlElement(ElementName:="MonitorPowerdown")> _
    Public Property MonitorPowerdown() As Boolean
        Get
            Return p_MonitorPowerdown
        End Get
        Set(ByVal Value As Boolean)
            p_MonitorPowerdown = Value
        End Set
    End Property

    <Category("Options")> _
    <DisplayName("Monitor Powerdown Timeout")> _
    <Description("Monitor powerdown interval (in seconds).")> _
    <System.Xml.Serialization.XmlElement(ElementName:="MonitorPowerdownTimeout")> _
    <Browsable(True)> _
    <[ReadOnly](False)> _
    Public Property MonitorPowerdownTimeout() As Integer
        Get
            Return p_MonitorPowerdownTimeout
        End Get
        Set(ByVal Value As Integer)
            p_MonitorPowerdownTimeout = Value
        End Set
    End Property

    <Category("Options")> _
    <System.Xml.Serialization.XmlElement(ElementName:="MonitorPowerdownTimeoutAcOffline")> _
    <[ReadOnly](False)> _
    <Description("Monitor powerdown interval (in seconds) when AC offline.")> _
    <DisplayName("Monitor Powerdown Timeout AC offline")> _
    <Browsable(True)> _
    Public Property MonitorPowerdownTimeoutAcOffline() As Integer
        Get
            Return p_MonitorPowerdownTimeoutAcOffline
        End Get
        Set(ByVal Value As Integer)
            p_MonitorPowerdownTimeoutAcOffline = Value
        End Set
    End Property

    <Category("Options")> _
    <DisplayName("System Powerdown")> _
    <Description("If set to True, current profile will powerdown system after given interval.")> _
    <[ReadOnly](False)> _
    <Browsable(True)> _
    <System.Xml.Serialization.XmlElement(ElementName:="SystemPowerdown")> _
    Public Property SystemPowerdown() As Boolean
        Get
            Return p_SystemPowerdown
        End Get
        Set(ByVal Value As Boolean)
            p_SystemPowerdown = Value
        End Set
    End Property

    <Category("Options")> _
    <DisplayName("System Powerdown Timeout")> _
    <Description("System powerdown interval (in seconds).")> _
    <Browsable(True)> _
    <[ReadOnly](False)> _
    <System.Xml.Serialization.XmlElement(ElementName:="SystemPowerdownTimeout")> _
    Public Property SystemPowerdownTimeout() As Integer
        Get
            Return p_SystemPowerdownTimeout
        End Get
        Set(ByVal Value As Integer)
            p_SystemPowerdownTimeout = Value
        End Set
    End Property

    <Category("Options")> _
    <System.Xml.Serialization.XmlElement(ElementName:="SystemPowerdownTimeoutAcOffline")> _
    <Description("System powerdown interval (in seconds) when AC offline.")> _
    <[ReadOnly](False)> _
    <Browsable(True)> _
    <DisplayName("System Powerdown Timeout AC Offline")> _
    Public Property SystemPowerdownTimeoutAcOffline() As Integer
        Get
            Return p_SystemPowerdownTimeoutAcOffline
        End Get
        Set(ByVal Value As Integer)
            p_SystemPowerdownTimeoutAcOffline = Value
        End Set
    End Property

    <Category("Options")> _
    <DisplayName("Shutdown Mode")> _
    <Description("Select shutdown mode (system powerdown) for current profile.")> _
    <[ReadOnly](False)> _
    <Browsable(True)> _
    <System.Xml.Serialization.XmlElement(ElementName:="ShutdownMode")> _
    Public Property ShutdownMode() As ProfileShutdownMode
        Get
            Return p_ShutdownMode
        End Get
        Set(ByVal Value As ProfileShutdownMode)
            p_ShutdownMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the grid. The built-in default is created non-editable and the two built-in
    ''' saving profiles editable, but nothing in this class enforces the flag.
    ''' </summary>
    <Browsable(False)> _
    <System.Xml.Serialization.XmlElement(ElementName:="Editable")> _
    Public Property Editable() As Boolean
        Get
            Return p_Editable
        End Get
        Set(ByVal Value As Boolean)
            p_Editable = Value
        End Set
    End Property
#End Region
End Class
#End Region

#End Region

#Region "cProfileManager"
''' <summary>
''' After the constructor, ResetProfiles or Load, pm_DefaultProfile sits at index 0 of the list.
''' RemoveProfile refuses to delete any profile keyed "default".
''' </summary>
Public Class cProfileManager
#Region "Member Variables"
    Private pm_Logger As RenvoVan.cLogger = Nothing
    Private pm_SettingsFolder As String = Nothing
    Private pm_SettingsFile As String = Nothing
    Private pm_Profiles As ArrayList = Nothing
    ''' <summary>
    ''' VB array bounds are inclusive, so this gives 7×24 cells. Public methods take Day 1–7 and
    ''' Hour 0–23 and index the grid as (Day - 1, Hour).
    ''' </summary>
    Private pm_WeekGrid(6, 23) As String
    ''' <summary>
    ''' Fallback object returned by every failed lookup. ResetProfiles replaces it, so references
    ''' kept from before no longer match it with Is.
    ''' </summary>
    Private pm_DefaultProfile As cProfile = Nothing
#End Region

#Region "Constructors"
    ''' <summary>
    ''' The logger is created first because the folder-creation catch block writes to it.
    ''' ResetProfiles must run before the grid fill, which reads pm_DefaultProfile.Key. Load is not
    ''' called here.
    ''' </summary>
    Public Sub New()
        'Create Log Instance
        Dim pm_LogFile As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\MireTec\profilemanager.log"
        pm_Logger = New RenvoVan.cLogger(pm_LogFile, RenvoVan.cLogger.eLogType.All)

        pm_SettingsFolder = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\MireTec\"
        ' If creation fails, the error is only logged. Later Load and Save calls then fail inside
        ' their own catch blocks.
        If System.IO.Directory.Exists(pm_SettingsFolder) = False Then
            Try
                System.IO.Directory.CreateDirectory(pm_SettingsFolder)
            Catch ex As System.Exception
                pm_Logger.Write("MireTecProfiles", "cProfileManager", "New", 10, ex.Message, RenvoVan.cLogger.eLogType.All)
            End Try
        End If
        pm_SettingsFile = pm_SettingsFolder & "pm.xml"

        ResetProfiles()

        'Set Default WeekGrid values
        For i As Integer = 0 To 6
            For j As Integer = 0 To 23
                pm_WeekGrid(i, j) = pm_DefaultProfile.Key
            Next
        Next
    End Sub
#End Region

#Region "Methods"

    ''' <summary>
    ''' A plain method, not an IDisposable implementation. After it runs, any member that touches
    ''' the profile list or the logger throws NullReferenceException.
    ''' </summary>
    Public Sub Dispose()
        pm_Profiles.Clear()
        pm_Profiles = Nothing
        pm_Logger.Dispose()
        pm_Logger = Nothing
    End Sub

    ''' <summary>
    ''' Clears the existing list in place, so a list already obtained from Profiles stays current.
    ''' The week grid is left alone, and cells naming removed profiles resolve to the new default
    ''' through GetProfile.
    ''' </summary>
    Public Sub ResetProfiles()
        If pm_Profiles Is Nothing = False Then
            pm_Profiles.Clear()
        Else
            pm_Profiles = New ArrayList
        End If

        ' Red, both powerdowns off, every timeout -1, Run mode, not editable.
        pm_DefaultProfile = New cProfile("Default Profile", "default", System.Drawing.Color.Red.ToArgb, False, -1, False, -1, cProfile.ProfileShutdownMode.Run, False, -1, -1)
        pm_Profiles.Add(pm_DefaultProfile)
    End Sub

    ''' <summary>
    ''' No duplicate-key check. If two profiles share a key, GetProfile returns the earlier one in
    ''' list order.
    ''' </summary>
    Public Sub AddProfile(ByVal p As cProfile)
        pm_Profiles.Add(p)
    End Sub

    Public Sub RemoveProfile(ByVal p As cProfile)
        ' A Nothing argument throws here. Removal otherwise matches by reference, because cProfile
        ' does not override Equals.
        If p.Key = "default" Then Exit Sub
        pm_Profiles.Remove(p)
    End Sub

    ''' <summary>
    ''' Linear search. An unknown key returns pm_DefaultProfile rather than Nothing, so callers
    ''' detect "not found" by comparing the result with pm_DefaultProfile using Is.
    ''' </summary>
    Public Function GetProfile(ByVal Key As String) As cProfile
        For Each _p As cProfile In pm_Profiles
            If _p.Key = Key Then Return _p
        Next
        Return pm_DefaultProfile
    End Function

    ''' <summary>
    ''' Out-of-range input is caught, logged and answered with the default. For example, Day 0
    ''' indexes row -1, and Day 8 or Hour 24 also fall outside the array.
    ''' </summary>
    Public Function GetProfile(ByVal Day As Integer, ByVal Hour As Integer) As cProfile
        Try
            Return GetProfile(pm_WeekGrid(Day - 1, Hour))
        Catch ex As System.Exception
            pm_Logger.Write("MireTecProfiles", "cProfileManager", "GetProfile", 10, ex.Message, RenvoVan.cLogger.eLogType.All)
            Return pm_DefaultProfile
        End Try
    End Function

    ''' <summary>
    ''' Out-of-range cells are logged and ignored. The key is not checked against the profile list,
    ''' and unknown keys later resolve to the default.
    ''' </summary>
    Public Sub SetProfile(ByVal Day As Integer, ByVal Hour As Integer, ByVal Key As String)
        Try
            pm_WeekGrid(Day - 1, Hour) = Key
        Catch ex As System.Exception
            pm_Logger.Write("MireTecProfiles", "cProfileManager", "SetProfile", 10, ex.Message, RenvoVan.cLogger.eLogType.All)
        End Try
    End Sub

    ''' <summary>
    ''' Steps to the previous list entry and wraps at the start. With [default, easysaver,
    ''' maxsaver], easysaver gives default, and default gives -1, which wraps to maxsaver. A profile
    ''' missing from the list (IndexOf -1) also yields the last entry, and an empty list throws.
    ''' </summary>
    Public Function GetNextProfile(ByVal Day As Integer, ByVal Hour As Integer) As cProfile
        Dim CurrentIndex As Integer = Profiles.IndexOf(GetProfile(Day, Hour))
        CurrentIndex -= 1
        If CurrentIndex < 0 Then CurrentIndex = Profiles.Count - 1
        Return CType(Profiles(CurrentIndex), cProfile)
    End Function

    ''' <summary>
    ''' Returns new instances with the same values as CreateDefaultProfiles, so change both
    ''' together. Unlike GetProfile, an unknown key returns Nothing.
    ''' </summary>
    Public Function GetProfileWithDefaultValues(ByVal Key As String) As cProfile
        Select Case Key
            Case "easysaver"
                Return New cProfile("Normal Saving", "easysaver", System.Drawing.Color.LightGreen.ToArgb, True, 600, True, 1800, cProfile.ProfileShutdownMode.Hibernate, True, 300, 900)
            Case "maxsaver"
                Return New cProfile("Intensive Saving", "maxsaver", System.Drawing.Color.Green.ToArgb, True, 420, True, 900, cProfile.ProfileShutdownMode.Hibernate, True, 180, 420)
        End Select

        Return Nothing
    End Function

    ''' <summary>
    ''' The grid is not reset first, so cells absent from the file keep their current values. A
    ''' missing or empty index file only adds the built-in profiles and writes nothing to disk.
    ''' </summary>
    Public Sub Load()
        pm_Profiles.Clear()
        ' Re-adding the default first keeps it at index 0 and keeps fallback results inside the
        ' list.
        pm_Profiles.Add(pm_DefaultProfile)

        If System.IO.File.Exists(pm_SettingsFile) = False Then
            CreateDefaultProfiles()
            Exit Sub
        Else
            Try
                Dim SF As New System.IO.FileInfo(pm_SettingsFile)
                ' If FileInfo throws, the error is logged and parsing is still attempted below.
                If SF.Length < 1 Then
                    CreateDefaultProfiles()
                    Exit Sub
                End If
            Catch ex As System.Exception
                pm_Logger.Write("MireTecProfiles", "cProfileManager", "Load", 10, ex.Message, RenvoVan.cLogger.eLogType.All)
            End Try
        End If

        Try
            Dim _p As cProfile = Nothing
            Dim _Key As String = Nothing

            'Read Profiles and Week Grid
            Dim readerSettings As New System.Xml.XmlReaderSettings()
            ' With DTDs prohibited and no resolver, parsing neither processes a DTD nor fetches
            ' external resources.
            readerSettings.DtdProcessing = System.Xml.DtdProcessing.Prohibit
            readerSettings.XmlResolver = Nothing
            Dim xPathDoc As System.Xml.XPath.XPathDocument = Nothing
            Using xmlReader As System.Xml.XmlReader = System.Xml.XmlReader.Create(pm_SettingsFile, readerSettings)
                xPathDoc = New System.Xml.XPath.XPathDocument(xmlReader)
            End Using
            Dim nav As System.Xml.XPath.XPathNavigator = xPathDoc.CreateNavigator()
            Dim nodeIter As System.Xml.XPath.XPathNodeIterator = Nothing
            Dim oneNodeIter As System.Xml.XPath.XPathNodeIterator = Nothing

            'Read Profiles
            nodeIter = nav.Select("/ProfileManager/Profile")
            ' XPath positions are 1-based, which is why the loop runs from 1 to Count and selects
            ' [i].
            For i As Integer = 1 To nodeIter.Count
                oneNodeIter = nav.Select("/ProfileManager/Profile[" & i.ToString & "]")
                If oneNodeIter.Count > 0 Then
                    oneNodeIter.MoveNext()
                    _Key = oneNodeIter.Current.GetAttribute("Key", "")
                    ' The Key attribute may be missing or its file unreadable, and LoadProfile
                    ' then returns pm_DefaultProfile. That adds a second reference to the default
                    ' to the list. A profile's own key comes from its file, not from this
                    ' attribute.
                    _p = LoadProfile(_Key)
                    pm_Profiles.Add(_p)
                End If
            Next

            'WeekGrid
            Dim _Day As Integer = 0
            Dim _Hour As Integer = 0
            nodeIter = nav.Select("/ProfileManager/WeekGrid")
            For i As Integer = 1 To nodeIter.Count
                oneNodeIter = nav.Select("/ProfileManager/WeekGrid[" & i.ToString & "]")
                If oneNodeIter.Count > 0 Then
                    oneNodeIter.MoveNext()
                    ' Val returns 0 for missing or non-numeric text. A missing Day therefore
                    ' becomes -1, which throws in the assignment below and ends the read in the
                    ' catch. A missing Hour becomes 0.
                    _Day = CInt(Val(oneNodeIter.Current.GetAttribute("Day", "")) - 1)
                    _Hour = CInt(Val(oneNodeIter.Current.GetAttribute("Hour", "")))
                    _Key = oneNodeIter.Current.GetAttribute("Key", "")
                    ' Keys are stored without checking that a matching profile was loaded.
                    pm_WeekGrid(_Day, _Hour) = _Key
                End If
            Next

            nav = Nothing
            xPathDoc = Nothing
        Catch ex As System.Exception
            pm_Logger.Write("MireTecProfiles", "cProfileManager", "Load", 20, ex.Message, RenvoVan.cLogger.eLogType.All)
            ' Built-in profiles not already read are appended after them. Grid cells read before
            ' the failure keep their loaded keys.
            CreateDefaultProfiles()
        End Try
    End Sub

    ''' <summary>
    ''' FileMode.Create truncates the index before writing, and the index is written as UTF-16. The
    ''' default profile is skipped because the constructor and Load rebuild it.
    ''' </summary>
    Public Sub Save()
        Try
            Using _fs As New System.IO.FileStream(pm_SettingsFile, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
                Dim _xtw As New System.Xml.XmlTextWriter(_fs, System.Text.Encoding.Unicode)

                _xtw.Formatting = Xml.Formatting.Indented
                _xtw.WriteStartDocument()
                _xtw.WriteStartElement("ProfileManager")

                'Save profiles
                For Each _p As cProfile In Profiles
                    ' If two profiles share a key, both index entries are written and the second
                    ' profile's file overwrites the first's.
                    If _p.Key <> "default" Then
                        _xtw.WriteStartElement("Profile")
                        _xtw.WriteAttributeString("Name", "", _p.Name)
                        _xtw.WriteAttributeString("Key", "", _p.Key)
                        _xtw.WriteEndElement()

                        ' SaveProfile logs its own errors, so one failed profile file does not
                        ' stop the index from being written.
                        SaveProfile(_p)
                    End If
                Next

                'Save weekgrid
                For i As Integer = 0 To 6
                    For j As Integer = 0 To 23
                        _xtw.WriteStartElement("WeekGrid")
                        ' Days are written 1-based, which Load reverses with its "- 1". All 168
                        ' cells are written on every save.
                        _xtw.WriteAttributeString("Day", "", (i + 1).ToString)
                        _xtw.WriteAttributeString("Hour", "", j.ToString)
                        _xtw.WriteAttributeString("Key", "", pm_WeekGrid(i, j))
                        _xtw.WriteEndElement()
                    Next
                Next

                _xtw.WriteEndElement()
                _xtw.WriteEndDocument()

                _xtw.Flush()
                _xtw.Close()
            End Using
        Catch ex As System.Exception
            pm_Logger.Write("MireTecProfiles", "cProfileManager", "Save", 10, ex.Message, RenvoVan.cLogger.eLogType.All)
        End Try
    End Sub

    ''' <summary>
    ''' A built-in profile is added only if its key is absent, which shows up as GetProfile
    ''' returning pm_DefaultProfile. The values duplicate GetProfileWithDefaultValues.
    ''' </summary>
    Private Sub CreateDefaultProfiles()
        Dim _easysaver As cProfile = New cProfile("Normal Saving", "easysaver", System.Drawing.Color.LightGreen.ToArgb, True, 600, True, 1800, cProfile.ProfileShutdownMode.Hibernate, True, 300, 900)
        If GetProfile(_easysaver.Key) Is pm_DefaultProfile Then AddProfile(_easysaver)

        Dim _maxsaver As cProfile = New cProfile("Intensive Saving", "maxsaver", System.Drawing.Color.Green.ToArgb, True, 420, True, 900, cProfile.ProfileShutdownMode.Hibernate, True, 180, 420)
        If GetProfile(_maxsaver.Key) Is pm_DefaultProfile Then AddProfile(_maxsaver)
    End Sub

    ''' <summary>
    ''' Every failure path returns pm_DefaultProfile, never Nothing, so Load always adds some
    ''' profile for each index entry.
    ''' </summary>
    Private Function LoadProfile(ByVal Key As String) As cProfile
        Dim _F As String = pm_SettingsFolder & Key & ".xml"
        If System.IO.File.Exists(_F) = False Then Return pm_DefaultProfile

        Try
            Dim SF As New System.IO.FileInfo(_F)
            If SF.Length < 1 Then Return pm_DefaultProfile
        Catch ex As System.Exception
            pm_Logger.Write("MireTecProfiles", "cProfileManager", "LoadProfile", 10, ex.Message, RenvoVan.cLogger.eLogType.All)
            Return pm_DefaultProfile
        End Try

        Try
            Using FS As New System.IO.FileStream(_F, IO.FileMode.Open, IO.FileAccess.Read)

                'XmlSerializer serializer
                Dim s As New XmlSerializer(GetType(cProfile))
                Dim readerSettings As New System.Xml.XmlReaderSettings()
                readerSettings.DtdProcessing = System.Xml.DtdProcessing.Prohibit
                readerSettings.XmlResolver = Nothing
                ' The file's root element must be <Profile>, matching the XmlRoot attribute on
                ' cProfile, or deserialization throws and the default is returned.
                Return CType(s.Deserialize(System.Xml.XmlReader.Create(FS, readerSettings)), cProfile)
            End Using
        Catch ex As System.Exception
            pm_Logger.Write("MireTecProfiles", "cProfileManager", "LoadProfile", 20, ex.Message, RenvoVan.cLogger.eLogType.All)
            Return pm_DefaultProfile
        End Try
    End Function

    ''' <summary>
    ''' The key is used directly as the file name. Characters that are invalid in a path throw, and
    ''' the error is logged. ScheduleColor is left out because of XmlIgnore.
    ''' </summary>
    Private Sub SaveProfile(ByVal p As cProfile)
        Try
            Using FS As New System.IO.FileStream(pm_SettingsFolder & p.Key & ".xml", IO.FileMode.Create, IO.FileAccess.Write)
                Dim s As New XmlSerializer(GetType(cProfile))

                s.Serialize(FS, p)
            End Using
        Catch ex As System.Exception
            pm_Logger.Write("MireTecProfiles", "cProfileManager", "SaveProfile", 10, ex.Message, RenvoVan.cLogger.eLogType.All)
        End Try
    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' Returns the live list. Callers who change it directly bypass AddProfile and RemoveProfile,
    ''' including the guard on the default profile.
    ''' </summary>
    Public ReadOnly Property Profiles() As ArrayList
        Get
            Return pm_Profiles
        End Get
    End Property

    ''' <summary>
    ''' Forwards to the logger, so it throws after Dispose.
    ''' </summary>
    Public Property LogType() As RenvoVan.cLogger.eLogType
        Get
            Return pm_Logger.LogType
        End Get
        Set(ByVal Value As RenvoVan.cLogger.eLogType)
            pm_Logger.LogType = Value
        End Set
    End Property
#End Region
End Class
#End Region
