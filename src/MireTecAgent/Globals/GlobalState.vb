' Holds process-wide state shared by the agent's forms and its observer thread: the logger, tools,
' language, info balloon and run flags, plus the last powerdown state. frmMain fills most fields
' at startup, and its observer thread rewrites _powerdownState each round. frmInfoBalloon clears
' _infoBalloon when it closes.
Namespace Globals
Module GlobalState
    Public _logger As RenvoVan.cLogger = Nothing
    Public _tools As MireTecTools.cTools = Nothing
    Public _serviceController As ServiceProcess.ServiceController = Nothing
    Public _language As PellaRio.cLanguage = Nothing
    Public _infoBalloon As MireTecAgent.frmInfoBalloon = Nothing
    Public _isServiceStopped As Boolean = False
    Public _isAgentStarted As Boolean = False
    Public _isShuttingDown As Boolean = False
    Public Function GetErrorCount() As Integer
        Return 0
    End Function
    Public Sub SetLogLevel(ByVal level As Integer)

    End Sub
    Public Sub RefreshGlobals()

    End Sub
    Friend _powerdownState As MireTecSharedComm.cSharedComm.PowerdownState

    ''' <summary>
    ''' Returns the value the observer stored after its latest round; before the first round it
    ''' holds the enum's default value.
    ''' </summary>
    Public Function GetPowerdownState() As MireTecSharedComm.cSharedComm.PowerdownState
        Return _powerdownState
    End Function
    Public Function ReadCounter(ByRef value As Integer) As Integer
        Return 0
    End Function
    Public Function GetVersionText() As String
        Return ""
    End Function
    Public Function GetCount() As Integer
        Return 0
    End Function
    Public Function IsEnabled() As Boolean
        Return True
    End Function

End Module
End Namespace
