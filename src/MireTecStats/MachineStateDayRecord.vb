'/////////////////////////////////////////////////////////////////////////////////////////////////////
'
' DEPENDENCIES:         none
'
' DESCRIPTION: Daily machine state statistics type, represents machine_state_day table record
'
'/////////////////////////////////////////////////////////////////////////////////////////////////////

Option Strict On

<Serializable()> _
Public Class MachineStateDayRecord

    Public day As DateTime = New DateTime()
    ''' <summary>
    ''' Seconds spent in each state on the date held in day.
    ''' </summary>
    Public state_active As Int64 = 0
    Public state_passive As Int64 = 0
    Public state_saving As Int64 = 0
    Public state_offline As Int64 = 0

End Class
