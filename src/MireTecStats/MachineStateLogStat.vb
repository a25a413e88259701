'/////////////////////////////////////////////////////////////////////////////////////////////////////
'
' DEPENDENCIES:         RenvoVan
'                       System.Data.SQLite
'
'
' This class is used to update statistics by state into machine_state_day
'
'
' UpdateStatistics
'   - players state name (active, passive, ...)
'   - players State start time
'   - players State end time
'
' BreakDateInterval
'   This function goes through State interval day by day
'   and breaks it on individual day intervals. This is
'   required for better statistics grouped by day.
'
'   It returns ArrayLIst filled with pairs - one Day datetime
'   followed by it's End datetime of that day's part of
'   State interval.
'
'/////////////////////////////////////////////////////////////////////////////////////////////////////
Option Strict On

''' <summary>
''' Splits a state interval into calendar-day parts and adds each part's seconds to that day's row.
''' </summary>
Public Class MachineStateLogStat

    '
    ' Day state peer
    '
    Private Stats As New MachineStateDayPeer


    '
    ' Updates statistics for a given period
    '
    Public Sub UpdateStatistics(ByVal state As String, ByVal time_start As DateTime, ByVal time_end As DateTime)

        Try

            ' The list holds start/end pairs; if it is Nothing, Days.Count throws into the Catch
            ' below.
            Dim Days As ArrayList = BreakDateInterval(time_start, time_end)
            Dim TmpTimeStart As DateTime
            Dim TmpTimeEnd As DateTime

            While Days.Count > 0

                TmpTimeStart = CType(Days.Item(0), DateTime)
                Days.RemoveAt(0)

                TmpTimeEnd = CType(Days.Item(0), DateTime)
                Days.RemoveAt(0)

                ' get record in machine_state_day or create new one
                Dim DayRecord As MachineStateDayRecord = Stats.GetForDay(TmpTimeStart)
                ' The row must exist first, because UpdateDayForState only adds to an existing
                ' row.
                If DayRecord Is Nothing Then
                    DayRecord = New MachineStateDayRecord()
                    DayRecord.day = TmpTimeStart.Date
                    DayRecord.state_active = 0
                    DayRecord.state_offline = 0
                    DayRecord.state_passive = 0
                    DayRecord.state_saving = 0
                    Stats.Insert(DayRecord)
                End If

                ' Update statistic
                Dim TSpan As TimeSpan = TmpTimeEnd.Subtract(TmpTimeStart)
                ' E.g. 22:00 to 01:30 next day gives 7200 s, then 5400 s.
                Stats.UpdateDayForState(TmpTimeStart, state, CInt(TSpan.TotalSeconds))

            End While

        Catch ex As Exception
            Logger.Write("MireTecStats", "MachineStateLogStat", "UpdateStatistics", 10, _
                         ex.Message, RenvoVan.cLogger.eLogType.Err)
        End Try

    End Sub

    '
    ' Returns ArrayList with pairs of Start and End of days included
    ' in time interval given as arguments
    '
    Protected Function BreakDateInterval(ByVal TimeStart As DateTime, ByVal TimeEnd As DateTime) As ArrayList

        Try

            Dim Result As New ArrayList()

            ' State days loop
            While TimeStart.CompareTo(TimeEnd) < 0

                If TimeStart.Date.CompareTo(TimeEnd.Date) = 0 Then
                    Result.Add(TimeStart)
                    Result.Add(TimeEnd)
                    Return Result
                End If

                ' A day part ends at the next midnight, where the next part starts.
                Dim TmpDate As DateTime = TimeStart.Date.AddDays(1)

                Result.Add(TimeStart)
                Result.Add(TmpDate)

                TimeStart = TmpDate
            End While

            Return Result

        Catch ex As Exception
            Logger.Write("MireTecStats", "MachineStateLogStat", "BreakDateInterval", 10, _
                         ex.Message, RenvoVan.cLogger.eLogType.Err)
            Return Nothing
        End Try

    End Function

End Class
