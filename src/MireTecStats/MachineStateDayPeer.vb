'/////////////////////////////////////////////////////////////////////////////////////////////////////
'
' DEPENDENCIES:         RenvoVan
'                       System.Data.SQLite
'
' MODULE DESCRIPTION:
'
'   This class contains a peer providing database access to
'   machine_state_day table. It also holds functionality for
'   converting from/to MachineStateDayRecord (see)
'
'
' FromReader
'   - <Reader> SQLiteDatareader with current cursor in a desired position
'   Shortcut function for converting current state captured in SQLiteDataReader
'   to MachineStateDayRecord.
'
'
' Insert
'   - <State> valid MachineStateDayRecord record
'   Inserts MachineStateDayRecord object into the database as a new record
'
'
' Update
'   - <State> valid MachineStateDayRecord record
'   Updates existing database record in machine_state_day table with actual
'   MachineStateDayRecord values.
'
'
' UpdateDayForState
'   - <day>: date day [day month year], datetime with time set to 0:00
'   - <state> machine state string
'   - <seconds> how many secconds should be added to the particular state
'
'   This function is used for updating machine_state_day table records. It simply
'   adds a seconds value to the state statistic value in machine_state_day.
'
' GetForDay
'   - <day>: date day [day month year], datetime with time set to 0:00
'
'   Returns machine state statistics for a given day
'
'
' GetSumForDateRange
'   - <dateFrom>: start of date range
'   - <dateTo>: end of date range
'
'   Returns an aggregation of machine states for all days in the datetime range
'   specified by arguments [dateFrom and dateTo]. When dateFrom is the datetime
'   value of the firsst day with data and dateTo is the datetime value of the last day
'   with data, the function will return the same values as GetFullSum().
'
'
'/////////////////////////////////////////////////////////////////////////////////////////////////////
Option Strict On

''' <summary>
''' One row per calendar date. Every lookup and write passes day.Date, so stored days carry no time
''' part and match by equality.
''' </summary>
Public Class MachineStateDayPeer

    ' converts current row of Datareader to MachineStateDayRecord object
    Public Function FromReader(ByRef reader As System.Data.SQLite.SQLiteDataReader) As MachineStateDayRecord

        Try
            Dim Rec As New MachineStateDayRecord()

            If reader.IsDBNull(0) = False Then Rec.day = reader.GetDateTime(0)
            If reader.IsDBNull(1) = False Then Rec.state_active = reader.GetInt64(1)
            If reader.IsDBNull(2) = False Then Rec.state_passive = reader.GetInt64(2)
            If reader.IsDBNull(3) = False Then Rec.state_saving = reader.GetInt64(3)
            If reader.IsDBNull(4) = False Then Rec.state_offline = reader.GetInt64(4)

            Return Rec

        Catch ex As Exception
            Logger.Write("MireTecStats", "MachineStateDayPeer", "FromReader", 10, _
                         ex.Message, RenvoVan.cLogger.eLogType.Err)
            Return Nothing
        End Try

    End Function

    ' Insert new record to machine_state_day table
    Public Sub Insert(ByVal State As MachineStateDayRecord)

        Try

            Dim Command As New SQLite.SQLiteCommand(Conn)

            ' This does not check for an existing row for the day; UpdateStatistics calls
            ' GetForDay first.
            Command.CommandText = _
                "INSERT INTO machine_state_day (day, state_active, state_passive, " & _
                "state_saving, state_offline) VALUES (@day, @state_active, @state_passive, " & _
                "@state_saving, @state_offline)"

            ' Only the date is stored, so GetForDay, Update and UpdateDayForState can match it.
            Command.Parameters.AddWithValue("@day", State.day.Date)
            Command.Parameters.AddWithValue("@state_active", State.state_active)
            Command.Parameters.AddWithValue("@state_offline", State.state_offline)
            Command.Parameters.AddWithValue("@state_passive", State.state_passive)
            Command.Parameters.AddWithValue("@state_saving", State.state_saving)

            Command.ExecuteNonQuery()

        Catch ex As Exception
            Logger.Write("MireTecStats", "MachineStateDayPeer", "Insert", 10, ex.Message, _
                         RenvoVan.cLogger.eLogType.Err)
        End Try

    End Sub

    ' Updates record in machine_state_day table
    Public Sub Update(ByVal State As MachineStateDayRecord)

        Try

            Dim Command As New SQLite.SQLiteCommand(Conn)

            ' Overwrites all four totals; a day with no row is left unchanged without error.
            Command.CommandText = _
                "UPDATE machine_state_day SET state_active = @state_active, " & _
                "state_passive = @state_passive, state_saving = @state_saving, " & _
                "state_offline = @state_offline WHERE day = @day"

            Command.Parameters.AddWithValue("@day", State.day.Date)
            Command.Parameters.AddWithValue("@state_active", State.state_active)
            Command.Parameters.AddWithValue("@state_offline", State.state_offline)
            Command.Parameters.AddWithValue("@state_passive", State.state_passive)
            Command.Parameters.AddWithValue("@state_saving", State.state_saving)

            Command.ExecuteNonQuery()

        Catch ex As Exception
            Logger.Write("MireTecStats", "MachineStateDayPeer", "Update", 10, ex.Message, _
                         RenvoVan.cLogger.eLogType.Err)
        End Try

    End Sub


    ' Adds <seconds> to the time by <state> for a <day>
    ' - day is datetime that must have 0 values for hour, minPause, seconds
    ' - state is one of the following: offline, active, passive, saving
    Public Sub UpdateDayForState(ByVal day As DateTime, ByVal state As String, _
                                 ByVal seconds As Integer)

        Try

            Dim Command As New SQLite.SQLiteCommand(Conn)
            ' The column name is concatenated into the SQL, so it must pass the check below; the
            ' check ignores case.
            Dim StateField As String = "state_" & state

            ' only known state columns may be used in the statement
            Select Case LCase(StateField)
                Case "state_active", "state_passive", "state_saving", "state_offline"
                Case Else
                    ' An unknown state is logged by the Catch and nothing is updated.
                    Throw New ArgumentException("Unknown machine state: " & state)
            End Select

            ' Adds in SQL, so there is no read-modify-write. A day without a row matches nothing
            ' and the seconds are lost, so insert the row first.
            Command.CommandText = "UPDATE machine_state_day SET " & StateField & " = " & _
                StateField & " + @seconds WHERE day = @day"

            Command.Parameters.AddWithValue("@day", day.Date)
            Command.Parameters.AddWithValue("@seconds", seconds)

            Command.ExecuteNonQuery()

        Catch ex As Exception
            Logger.Write("MireTecStats", "MachineStateDayPeer", "UpdateDayForState", 10, _
                         ex.Message, RenvoVan.cLogger.eLogType.Err)
        End Try

    End Sub


    ' Returns sum of all records in machine_state_day table
    Public Function GetFullSum() As MachineStateDayRecord

        Try

            Dim Command As New SQLite.SQLiteCommand(Conn)
            Dim Result As MachineStateDayRecord

            ' An aggregate without GROUP BY always returns one row. Column 0 is the query time, so
            ' the record's day holds that, not a data date.
            Command.CommandText = "SELECT CURRENT_TIMESTAMP, " & _
                "SUM(state_active) as state_active, SUM(state_passive) as state_passive, " & _
                "SUM(state_saving) as state_saving, SUM(state_offline) as state_offline " & _
                "FROM machine_state_day"

            Dim Reader As SQLite.SQLiteDataReader = Command.ExecuteReader(CommandBehavior.SingleRow)
            If Reader.HasRows = True Then
                Result = Nothing
                If Reader.Read = True Then Result = FromReader(Reader)
                Reader.Close()
                Return Result
            Else
                Return Nothing
            End If

        Catch ex As Exception
            Logger.Write("MireTecStats", "MachineStateDayPeer", "GetFullSum", 10, _
                         ex.Message, RenvoVan.cLogger.eLogType.Err)
            Return Nothing
        End Try

    End Function


    ' Returns MachineStateDayRecord for a given day
    ' - day: date day [day month year], datetime with time set to 0:00
    Public Function GetForDay(ByRef day As DateTime) As MachineStateDayRecord

        Try

            Dim Command As New SQLite.SQLiteCommand(Conn)
            Dim Result As MachineStateDayRecord

            Command.CommandText = "SELECT * FROM machine_state_day WHERE day = @day"
            Command.Parameters.AddWithValue("@day", day.Date)

            Dim Reader As SQLite.SQLiteDataReader = Command.ExecuteReader(CommandBehavior.SingleRow)
            If Reader.HasRows = True Then
                Result = Nothing
                If Reader.Read = True Then Result = FromReader(Reader)
                Reader.Close()
                Return Result
            Else
                Reader.Close()
                Return Nothing
            End If

        Catch ex As Exception
            ' Errors are logged under the name GetByDay.
            Logger.Write("MireTecStats", "MachineStateDayPeer", "GetByDay", 10, ex.Message, _
                         RenvoVan.cLogger.eLogType.Err)
            Return Nothing
        End Try

    End Function


    ' Returns sum of all machine state records within the given date interval
    ' - dateFrom: period start as a datetime value
    ' - dateTo: period end as a datetime value
    Public Function GetSumForDateRange(ByVal dateFrom As DateTime, _
                                       ByVal dateTo As DateTime) As MachineStateDayRecord

        Try

            Dim Command As New SQLite.SQLiteCommand(Conn)
            Dim Result As MachineStateDayRecord

            Command.CommandText = "SELECT CURRENT_TIMESTAMP, " & _
                "SUM(state_active) as state_active, SUM(state_passive) as state_passive, " & _
                "SUM(state_saving) as state_saving, SUM(state_offline) as state_offline " & _
                "FROM machine_state_day where day >= @date_from and day <= @date_to"

            ' Bounds are used as given and compared with midnight dates. A dateFrom at 08:00 skips
            ' its own day, while a dateTo at 08:00 still includes its day.
            Command.Parameters.AddWithValue("@date_from", dateFrom)
            Command.Parameters.AddWithValue("@date_to", dateTo)

            Dim Reader As SQLite.SQLiteDataReader = Command.ExecuteReader(CommandBehavior.SingleRow)
            If Reader.HasRows = True Then
                Result = Nothing
                If Reader.Read = True Then Result = FromReader(Reader)
                Reader.Close()
                Return Result
            Else
                Return Nothing
            End If

        Catch ex As Exception
            Logger.Write("MireTecStats", "MachineStateDayPeer", "GetSumForDateRange", 10, _
                         ex.Message, RenvoVan.cLogger.eLogType.Err)
            Return Nothing
        End Try

    End Function

    ' Returns machine state records within the given date interval
    Public Function GetForDateRange(ByVal dateFrom As DateTime, _
                                    ByVal dateTo As DateTime) As ArrayList

        Try

            Dim Command As New SQLite.SQLiteCommand(Conn)

            Command.CommandText = "SELECT * FROM machine_state_day " & _
                "where day >= @date_from and day <= @date_to ORDER BY day"

            ' Same bound rule as GetSumForDateRange.
            Command.Parameters.AddWithValue("@date_from", dateFrom)
            Command.Parameters.AddWithValue("@date_to", dateTo)

            Dim Reader As SQLite.SQLiteDataReader = Command.ExecuteReader()
            Dim Result As New ArrayList()

            If Reader.HasRows = True Then
                While Reader.Read = True
                    ' A row that FromReader cannot convert is added as Nothing.
                    Result.Add(FromReader(Reader))
                End While
            End If
            Reader.Close()

            Return Result

        Catch ex As Exception
            Logger.Write("MireTecStats", "MachineStateDayPeer", "GetForDateRange", 10, _
                         ex.Message, RenvoVan.cLogger.eLogType.Err)
            Return Nothing
        End Try

    End Function


End Class
