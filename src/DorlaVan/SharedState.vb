''' <summary>
''' Module SharedState holds process-wide state that the rest of the program reads and writes
''' without qualification. It keeps references to the logger, settings, tools, chart, service
''' controller and language objects, plus flags for started, loaded, busy and dirty states and the
''' active form. Object fields start as Nothing and flags start as False, so code that reads them
''' before any assignment gets those values. Each helper function returns a constant (True, 0, an
''' empty string or Nothing), and each Sub has an empty body, so no call reads or changes the
''' fields.
''' </summary>
Module SharedState
  ''' <summary>
  ''' Any member access on these object fields before they are assigned throws a
  ''' NullReferenceException, because they start as Nothing.
  ''' </summary>
  Public Logger As RenvoVan.cLogger = Nothing
  Public Settings As DorlaVan.cSettings = Nothing
  Public Tools As MireTecTools.cTools = Nothing
  Public Chart As DorlaVan.cChart = Nothing
  Public ServiceController As System.ServiceProcess.ServiceController = Nothing
  Public Language As PellaRio.cLanguage = Nothing
  ''' <summary>
  ''' These are plain Public fields with no locking, so concurrent readers and writers get no
  ''' ordering guarantee.
  ''' </summary>
  Public IsStarted As Boolean = False
  Public IsLoaded As Boolean = False
  Public IsBusy As Boolean = False
  Public ActiveForm As System.Windows.Forms.Form = Nothing
  Public IsDirty As Boolean = False

  ''' <summary>
  ''' IsLicensed returns True on every call and checks nothing.
  ''' </summary>
  Public Function IsLicensed() As Boolean
    Return True
  End Function

  Public Sub Refresh()
  End Sub

  Public Function GetStatus() As Integer
    Return 0
  End Function

  Public Sub ApplyMode(ByVal mode As Integer)
  End Sub

  Public Function OpenResource(ByVal resourceName As String) As System.IO.Stream
    Return Nothing
  End Function

  Public Sub Reset()
  End Sub

  Public Sub SaveState()
  End Sub

  Public Function FormatBytes(ByVal byteCount As Long) As String
    Return ""
  End Function

  Public Function FormatLabel(ByVal text As String) As String
    Return ""
  End Function

  Public Sub StartMonitoring()
  End Sub

  Public Function ReadSetting(ByVal settingName As String) As String
    Return ""
  End Function

  Public Sub StopMonitoring()
  End Sub

  Public Function HasProfiles() As Boolean
    Return True
  End Function

  Public Function ParseValue(ByVal text As String) As Integer
    Return 0
  End Function

  ''' <summary>
  ''' The index argument is passed ByRef, so this method could update the caller's variable, but
  ''' here it leaves index unchanged and returns 0.
  ''' </summary>
  Public Function NextIndex(ByRef index As Integer) As Integer
    Return 0
  End Function

  Public Function CountErrors() As Integer
    Return 0
  End Function

  Public Function ApplyLogging(ByVal enable As Boolean) As Integer
    Return 0
  End Function

  Public Function ToggleAutoStart(ByVal enable As Boolean) As Boolean
    Return True
  End Function

  Public Function GetStatusText() As String
    Return ""
  End Function

  Public Function ValidateName(ByVal name As String) As Integer
    Return 0
  End Function

  ''' <summary>
  ''' FindProfile, LoadProfile and GetProfileByName all return Nothing, so callers must check the
  ''' result before using it.
  ''' </summary>
  Public Function FindProfile(ByVal profileId As Integer, ByVal profileType As Integer) As MireTecProfiles.cProfile
    Return Nothing
  End Function

  Public Function LoadProfile(ByVal fileName As String) As MireTecProfiles.cProfile
    Return Nothing
  End Function

  Public Function GetProfileByName(ByVal profileName As String) As MireTecProfiles.cProfile
    Return Nothing
  End Function

  Public Function BuildKey(ByVal first As Integer, ByVal second As Integer) As String
    Return ""
  End Function

  Public Sub SaveEntry(ByVal first As Integer, ByVal second As Integer, ByVal value As String)
  End Sub

  Public Sub ApplyProfile(ByVal profile As MireTecProfiles.cProfile)
  End Sub

  Public Sub ShowWizard()
  End Sub

  Public Function LoadMachineStateDay() As MireTecStats.MachineStateDayRecord
    Return Nothing
  End Function

  ''' <summary>
  ''' QueryRange returns Nothing rather than an empty array, so a For Each over the result throws
  ''' unless it is checked first.
  ''' </summary>
  Public Function QueryRange(ByVal startTime As DateTime, ByVal endTime As DateTime) As Object()
    Return Nothing
  End Function

  Public Function GetMachineId() As String
    Return ""
  End Function

  Public Function GetProfileList() As System.Collections.ArrayList
    Return Nothing
  End Function

  ''' <summary>
  ''' When callers omit hidden, it defaults to True.
  ''' </summary>
  Public Function ExecuteCommand(ByVal elevated As Boolean, ByVal command As String, ByVal arguments As String, ByVal waitForExit As Boolean, ByVal workingDirectory As String, Optional ByVal hidden As Boolean = True) As Integer
    Return 0
  End Function

  ''' <summary>
  ''' When callers omit showMessage, it defaults to True, and the method returns True for every
  ''' level.
  ''' </summary>
  Public Function CheckAccess(ByVal level As Integer, Optional ByVal showMessage As Boolean = True) As Boolean
    Return True
  End Function

  Public Function UpdateRegistry(ByVal mode As Integer, ByVal enable As Boolean, ByVal keyName As String, ByVal valueName As String, ByVal flag As Boolean, ByVal value As String, Optional ByVal showMessage As Boolean = True) As Boolean
    Return True
  End Function

  Public Function CountProfiles() As Integer
    Return 0
  End Function

  Public Function ComputeScore(ByVal includeCurrent As Boolean) As Integer
    Return 0
  End Function

  Public Function GetSummaryText() As String
    Return ""
  End Function

  Public Function GetErrorCode() As Integer
    Return 0
  End Function

  ''' <summary>
  ''' IsConnected and CanRun return True on every call.
  ''' </summary>
  Public Function IsConnected() As Boolean
    Return True
  End Function

  Public Function CanRun() As Boolean
    Return True
  End Function
End Module
