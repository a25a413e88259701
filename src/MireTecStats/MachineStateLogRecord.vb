'/////////////////////////////////////////////////////////////////////////////////////////////////////
'
' DEPENDENCIES:         none
'
' DESCRIPTION: Generic machine state type, represents machine_state_log table record
'
'/////////////////////////////////////////////////////////////////////////////////////////////////////

Option Strict On

<Serializable()> _
Public Class MachineStateLogRecord

    Public id As Int64
    Public time_enter As DateTime
    Public time_last As DateTime
    Public state As String
    ''' <summary>
    ''' Timezone offset in seconds when read; -9999 if unreadable.
    ''' </summary>
    Public offset As Integer

End Class
