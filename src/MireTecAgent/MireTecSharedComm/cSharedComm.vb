Namespace MireTecSharedComm
''' <summary>
''' What the agent shares about its state.
''' </summary>
Public Class cSharedComm

    ''' <summary>
    ''' How far the agent has powered down: nothing, the monitor, or the whole system.
    ''' </summary>
    Public Enum PowerdownState
        None = 0
        MonitorOff = 1
        SystemPoweredDown = 2
    End Enum

End Class
End Namespace
