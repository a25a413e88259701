' Records a machine's state over time in a SQLite database and reads back daily totals and logged
' intervals. The constructor opens the connection and makes sure the schema exists. UpdateState is
' then called repeatedly with the current state name. It looks at the most recent log record and
' decides whether to extend that record, close it and start a new one, or insert an offline gap
' record. Each branch that closes or extends a record also passes the time span it covered to the
' statistics object. Public methods lock on the instance, and they return Nothing or False after
' logging whenever something throws.
Imports System.Data.SQLite
Imports System.IO
Imports RenvoVan

<Serializable()> _
Public Class cStats
    ''' <summary>
    ''' State names written to the state column; UpdateState compares incoming names with these, and
    ''' saving and offline get their own handling.
    ''' </summary>
    Public Const STATE_ACTIVE = "active"
    Public Const STATE_PASSIVE = "passive"
    Public Const STATE_SAVING = "saving"
    Public Const STATE_OFFLINE = "offline"

    ''' <summary>
    ''' The database the agent records into and DorlaVan reads, under CommonApplicationData\MireTec.
    ''' </summary>
    Public Shared ReadOnly DefaultPath As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\MireTec\stats.db"

    Private s_Factory As SQLiteFactory = Nothing
    ''' <summary>
    ''' Used by UpdateState and its handlers to load the latest record and to save records; the
    ''' query methods create their own peers instead.
    ''' </summary>
    Private s_MachineStateLogPeer As MachineStateLogPeer = Nothing
    ''' <summary>
    ''' Receives, through UpdateStatistics, each time span a state covered, as computed by the
    ''' handlers.
    ''' </summary>
    Private s_Stats As MachineStateLogStat = Nothing

    '==============================================================================
    'Konstruktor
    '==============================================================================
    Public Sub New(Path As String, OfflineThreshold As Integer, Logger As cLogger)
        ' The logger is stored before the connection is opened so that a failure to open is logged
        ' too.
        mPublic.Logger = Logger

        ' Opening errors are logged and swallowed, so construction continues and CreateTables
        ' still runs against whatever Conn holds.
        Try
            Conn = New SQLiteConnection("Data Source=" & Path & "; Version=3; New=True")
            Conn.Open()
        Catch ex As Exception
            mPublic.Logger.Write("MireTecStats", "cStats", "New", 10, ex.Message, cLogger.eLogType.Err)
        End Try

        s_MachineStateLogPeer = New MachineStateLogPeer()
        s_Stats = New MachineStateLogStat()

        ' Runs on every construction; each statement either uses IF NOT EXISTS or has its failure
        ' tolerated, so an existing database keeps its data.
        CreateTables()
    End Sub

    '==============================================================================
    'Dispose
    '==============================================================================
    Public Sub Dispose()
        ' Conn is cleared even when closing fails, so a second Dispose call does nothing.
        If Conn IsNot Nothing Then
            Try
                Conn.Close()
                Conn.Dispose()
            Catch ex As Exception
                Logger.Write("MireTecStats", "cStats", "Dispose", 10, ex.Message, cLogger.eLogType.Err)
            End Try
        End If
        Conn = Nothing
    End Sub

    '==============================================================================
    'CreateCommand
    '==============================================================================
    Protected Function CreateCommand() As SQLiteCommand
        ' Returns a command bound to the shared connection, or Nothing after logging if creation
        ' throws, so callers must check for Nothing.
        Try
            Dim Command As SQLiteCommand = s_Factory.CreateCommand
            Command.Connection = Conn
            Return Command
        Catch ex As Exception
            Logger.Write("MireTecStats", "cStats", "CreateCommand", 10, ex.Message, cLogger.eLogType.Err)
            Return Nothing
        End Try
    End Function

    '==============================================================================
    'Createtables
    '==============================================================================
    Protected Sub CreateTables()
        ' Each schema step has its own Try so that one failing statement does not stop the later
        ' ones; the numbers 10 to 40 passed to the logger tell which step failed.
        Dim Command As New SQLiteCommand(Conn)

        Try
            ' One row per state interval: time_enter is when the state began and time_last is the
            ' latest moment it was confirmed.
            Command.CommandText = "CREATE TABLE IF NOT EXISTS machine_state_log (id INTEGER PRIMARY KEY AUTOINCREMENT, time_enter TIMESTAMP, time_last TIMESTAMP, state TEXT(20))"
            Command.ExecuteNonQuery()
        Catch ex As Exception
            Logger.Write("MireTecStats", "cStats", "CreateTables", 10, ex.Message, cLogger.eLogType.Err)
        End Try

        Try
            Command.CommandText = "CREATE INDEX IF NOT EXISTS state_enter_idx ON machine_state_log (time_enter)"
            Command.ExecuteNonQuery()
        Catch ex As Exception
            Logger.Write("MireTecStats", "cStats", "CreateTables", 20, ex.Message, cLogger.eLogType.Err)
        End Try
        Try
            Command.CommandText = "CREATE INDEX IF NOT EXISTS state_last_idx ON machine_state_log (time_last)"
            Command.ExecuteNonQuery()
        Catch ex As Exception
            Logger.Write("MireTecStats", "cStats", "CreateTables", 30, ex.Message, cLogger.eLogType.Err)
        End Try

        Try
            ' Per-day totals with one column per state name; day is the primary key, so each day
            ' has at most one row.
            Command.CommandText = "CREATE TABLE IF NOT EXISTS machine_state_day (day DATETIME PRIMARY KEY, state_active INTEGER, state_passive INTEGER, state_saving INTEGER, state_offline INTEGER)"
            Command.ExecuteNonQuery()
        Catch ex As Exception
            Logger.Write("MireTecStats", "cStats", "CreateTables", 40, ex.Message, cLogger.eLogType.Err)
        End Try

        ' ADD COLUMN throws when the column already exists, so these two steps add the columns to
        ' older databases and are silently skipped on newer ones.
        Try
            Command.CommandText = "ALTER TABLE machine_state_log ADD COLUMN timezone_offset INTEGER"
            Command.ExecuteNonQuery()
        Catch ex As Exception
            'spalte existiert bereits
        End Try

        Try
            ' The default of 0 means rows that already exist, and new rows saved without a value,
            ' count as not sent.
            Command.CommandText = "ALTER TABLE machine_state_log ADD COLUMN is_sent INTEGER NOT NULL DEFAULT 0"
            Command.ExecuteNonQuery()
        Catch ex As Exception
            'spalte existiert bereits
        End Try
        ' Always reached, because every step above catches its own exception.
        Command.Dispose()
    End Sub

    '==============================================================================
    'UpdateState
    '==============================================================================
    Public Sub UpdateState(State As String, Optional CameFromOffline As Boolean = False)
        ' Locking on the instance keeps reading the last record and saving its successor from
        ' interleaving with another update or with a query.
        SyncLock Me
            Dim LastState As MachineStateLogRecord
            Try
                LastState = s_MachineStateLogPeer.GetLastState()

                ' The order of the checks matters. A saving record is handled first, even when
                ' CameFromOffline is True. CameFromOffline wins over the same-state check. For
                ' example, if the last record is active and the new state is active, the record is
                ' extended; with CameFromOffline it gets an offline gap record instead.
                If LastState IsNot Nothing Then
                    If LastState.state = STATE_SAVING Then
                        HandleStateWasInSaving(LastState, State)
                    ElseIf CameFromOffline Then
                        HandleStateWasOffline(LastState, State)
                    ElseIf LastState.state = State Then
                        HandleStateExtended(LastState)
                    Else
                        HandleStateChanged(LastState, State)
                    End If
                Else
                    ' On an empty log, the first record starts now and no statistics are updated.
                    AppendState(State, GetUtcDate())
                End If
            Catch ex As Exception
                Logger.Write("MireTecStats", "cStats", "UpdateState", 10, ex.Message, cLogger.eLogType.Err)
            End Try
        End SyncLock
    End Sub

    '==============================================================================
    'HandleStateWasInSaving
    '==============================================================================
    Protected Sub HandleStateWasInSaving(ByRef LastState As MachineStateLogRecord, NewStateName As String)
        ' A saving record is always stretched to now before anything else, and a new record starts
        ' at that same instant unless the state is still saving. The intervals therefore touch
        ' without a gap.
        Try
            Dim Now As Date = GetUtcDate()

            ' Only the time since the previous update is credited. For example, a record entered
            ' at 10:00 with time_last 10:05, updated at 10:06, adds 10:05 to 10:06, which is one
            ' minute of saving.
            Me.s_Stats.UpdateStatistics(STATE_SAVING, LastState.time_last, Now)
            LastState.time_last = Now
            s_MachineStateLogPeer.Save(LastState)

            If Not NewStateName = STATE_SAVING Then
                AppendState(NewStateName, LastState.time_last)
            End If

        Catch ex As Exception
            Logger.Write("MireTecStats", "cStats", "HandleStateWasInSaving", 10, ex.Message, cLogger.eLogType.Err)
        End Try
    End Sub

    '==============================================================================
    'HandleStateWasOffline
    '==============================================================================
    Protected Sub HandleStateWasOffline(LastState As MachineStateLogRecord, NewStateName As String)
        ' The gap between the last record's time_last and now becomes a separate offline record,
        ' and the previous record is left untouched. For example, with time_last 08:00 and now
        ' 09:30, an offline record covers 08:00 to 09:30, statistics get 90 minutes offline, and
        ' the new state begins at 09:30.
        Try
            Dim Now As Date = GetUtcDate()
            Dim NewState As New MachineStateLogRecord()
            NewState.time_enter = LastState.time_last
            NewState.time_last = Now
            NewState.state = STATE_OFFLINE
            s_MachineStateLogPeer.Save(NewState)

            ' When the new state is itself offline, only the gap record is written.
            If Not NewStateName = STATE_OFFLINE Then
                AppendState(NewStateName, NewState.time_last)
            End If

            ' Statistics are updated after the saves, so if Save throws, this gap is not credited.
            Me.s_Stats.UpdateStatistics(STATE_OFFLINE, NewState.time_enter, NewState.time_last)
        Catch ex As Exception
            Logger.Write("MireTecStats", "cStats", "HandleStateWasOffline", 10, ex.Message, cLogger.eLogType.Err)
        End Try
    End Sub

    '==============================================================================
    'HandleStateExtended
    '==============================================================================
    Protected Sub HandleStateExtended(ByRef LastState As MachineStateLogRecord)
        Try
            Dim Now As Date = GetUtcDate()
            ' The old time_last is kept before it is overwritten, because the credited span runs
            ' from it to now.
            Dim TimeLast = LastState.time_last

            LastState.time_last = Now
            s_MachineStateLogPeer.Save(LastState)

            Me.s_Stats.UpdateStatistics(LastState.state, TimeLast, LastState.time_last)

        Catch ex As Exception
            Logger.Write("MireTecStats", "cStats", "HandleStateExtended", 10, ex.Message, cLogger.eLogType.Err)
        End Try
    End Sub

    '==============================================================================
    'HandleStateChanged
    '==============================================================================
    Protected Sub HandleStateChanged(ByRef LastState As MachineStateLogRecord, NewStateName As String)
        ' Closes the previous record at now and starts the new one at the same instant. The last
        ' span is credited to the old state, not to the new one.
        Try
            Dim Now As Date = GetUtcDate()
            Dim TimeLast As Date = LastState.time_last

            LastState.time_last = Now
            s_MachineStateLogPeer.Save(LastState)

            ' The new record's time_enter is the moment the old one was closed.
            AppendState(NewStateName, LastState.time_last)

            Me.s_Stats.UpdateStatistics(LastState.state, TimeLast, LastState.time_last)

        Catch ex As Exception
            Logger.Write("MireTecStats", "cStats", "HandleStateChanged", 10, ex.Message, cLogger.eLogType.Err)
        End Try
    End Sub

    '==============================================================================
    'AppendState
    '==============================================================================
    Protected Sub AppendState(NewStateName As String, ByRef time_enter As Date)
        ' time_last comes from a separate GetUtcDate call, so it can be slightly later than
        ' time_enter even when both come from the same update. time_enter is passed ByRef but is
        ' only read.
        Try
            Dim NewState As New MachineStateLogRecord()
            NewState.time_enter = time_enter
            NewState.time_last = GetUtcDate()
            NewState.state = NewStateName
            s_MachineStateLogPeer.Save(NewState)

        Catch ex As Exception
            Logger.Write("MireTecStats", "cStats", "AppendState", 10, ex.Message, cLogger.eLogType.Err)
        End Try
    End Sub

    '==============================================================================
    'GetStatsSumForDay
    '==============================================================================
    Public Function GetStatsSumForDay(ByRef Day As Date) As MachineStateDayRecord
        ' Each query builds its own day peer and shares the instance lock with UpdateState, so
        ' reads never see a half-written update.
        SyncLock Me
            Try
                Dim Peer As New MachineStateDayPeer()
                Return Peer.GetForDay(Day)
            Catch ex As Exception
                Logger.Write("MireTecStats", "cStats", "GetStatsSumForDay", 10, ex.Message, cLogger.eLogType.Err)
                Return Nothing
            End Try
        End SyncLock
    End Function

    '==============================================================================
    'GetStatsSumForDateRange
    '==============================================================================
    Public Function GetStatsSumForDateRange(ByRef FromDay As Date, ByRef ToDay As Date) As MachineStateDayRecord
        SyncLock Me
            Try
                Dim Peer As New MachineStateDayPeer()
                Return Peer.GetSumForDateRange(FromDay, ToDay)
            Catch ex As Exception
                Logger.Write("MireTecStats", "cStats", "GetStatsSumForDateRange", 10, ex.Message, cLogger.eLogType.Err)
                Return Nothing
            End Try
        End SyncLock
    End Function

    '==============================================================================
    'GetStatsForDateRange
    '==============================================================================
    Public Function GetStatsForDateRange(ByRef FromDay As Date, ByRef ToDay As Date) As Object()
        SyncLock Me
            Try
                Dim Peer As New MachineStateDayPeer()

                ' Converts the peer's result to an Object array. On failure, callers get Nothing,
                ' which differs from an empty array.
                Return Peer.GetForDateRange(FromDay, ToDay).ToArray
            Catch ex As Exception
                Logger.Write("MireTecStats", "cStats", "GetStatsSumForDateRange", 10, ex.Message, cLogger.eLogType.Err)
                Return Nothing
            End Try
        End SyncLock
    End Function

    '==============================================================================
    'GetStatIntervalsForDateRange
    '==============================================================================
    Public Function GetStatIntervalsForDateRange(ByRef FromDay As Date) As Object()
        SyncLock Me
            Try
                Dim Peer As New MachineStateLogPeer()

                ' Only a start day is given; the peer decides where the range ends.
                Return Peer.GetForDateRange(FromDay).ToArray
            Catch ex As Exception
                Logger.Write("MireTecStats", "cStats", "GetStatIntervalsForDateRange", 10, ex.Message, cLogger.eLogType.Err)
                Return Nothing
            End Try
        End SyncLock
    End Function
    '==============================================================================
    'GetNotSentStatIntervals
    '==============================================================================
    Public Function GetNotSentStatIntervals() As Object()
        SyncLock Me
            Try
                Dim Peer As New MachineStateLogPeer()

                ' Returns the intervals the peer reports as not yet sent, for the caller to
                ' transmit before calling MarkSentStatIntervals.
                Return Peer.GetNotSent().ToArray
            Catch ex As Exception
                Logger.Write("MireTecStats", "cStats", "GetNotSentStatIntervals", 10, ex.Message, cLogger.eLogType.Err)
                Return Nothing
            End Try
        End SyncLock
    End Function

    '==============================================================================
    'MarkSentStatIntervals
    '==============================================================================
    Public Function MarkSentStatIntervals(LastId As Integer) As Boolean
        ' Returns True when MarkSent finishes without throwing and False after logging otherwise;
        ' which rows LastId covers is decided by the peer.
        SyncLock Me
            Try
                Dim Peer As New MachineStateLogPeer()
                Peer.MarkSent(LastId)
                Return True
            Catch ex As Exception
                Logger.Write("MireTecStats", "cStats", "MarkSentStatIntervals", 10, ex.Message, cLogger.eLogType.Err)
                Return False
            End Try
        End SyncLock
    End Function

    '==============================================================================
    'GetStatsSumTotal
    '==============================================================================
    Public Function GetStatsSumTotal() As MachineStateDayRecord
        ' Sums the daily totals across all stored days through the day peer; returns Nothing after
        ' logging on failure.
        SyncLock Me
            Try
                Dim Peer As New MachineStateDayPeer()
                Return Peer.GetFullSum()
            Catch ex As Exception
                Logger.Write("MireTecStats", "cStats", "GetStatsSumTotal", 10, ex.Message, cLogger.eLogType.Err)
                Return Nothing
            End Try
        End SyncLock
    End Function


End Class
