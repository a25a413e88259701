'/////////////////////////////////////////////////////////////////////////////////////////////////////
'
' DEPENDENCIES:         RenvoVan
'                       System.Data.SQLite
'
'
' This class is Machine State Log Peer.
'
' It provides functionality for dealing with database recors saved in
' machine_state_log table.
'
'
' FromReader
'   <Reader> current reader object positioned at correct row of
'   machine_state_log table
'
'   Returns the state object from current reader row.
'
'
' GetLastState
'   Returns last machine state object based on the highest id
'   of records in machine_state_log table
'
'
' Save
'   <State> MachineStateRecord object
'
'   Saves current State database. If the <state> object has filled in ID
'   value, it is updated. Otherwise New record is inserted.
'
'
' GetNotSent
'   Gets machine state log records that have not been sent to server
'
' MarkSent
'   <LastId> ID of last item successfully sent to server
'
' GetForDateRange
'   - starting datettme
'   returns arraylist of state log records greater than datetime start
'   argument. We try to get all machine_state_log table rows having
'   time_enter date GREATER than or EQUALS to <dateFrom> argument.
'
'/////////////////////////////////////////////////////////////////////////////////////////////////////
Option Strict On

''' <summary>
''' Access to machine_state_log; every method logs errors and then returns Nothing or does nothing
''' instead of throwing.
''' </summary>
Public Class MachineStateLogPeer

    ''' <summary>
    ''' Reads columns by position: id, time_enter, time_last, state, timezone_offset, so the table's
    ''' column order matters. Returns Nothing on failure.
    ''' </summary>
    Public Function FromReader(ByRef Reader As System.Data.SQLite.SQLiteDataReader) As Object

        Try
            Dim Rec As New MachineStateLogRecord()
            Rec.id = Reader.GetInt64(0)

            Rec.time_enter = Reader.GetDateTime(1)

            Rec.time_last = Reader.GetDateTime(2)

            Rec.state = Reader.GetString(3)

            Try
                ' An offset that cannot be read as Int32, such as NULL, becomes -9999.
                Rec.offset = Reader.GetInt32(4)
            Catch ex As Exception
                Rec.offset = -9999
            End Try
            Return Rec

        Catch ex As Exception
            Logger.Write("MireTecStats", "MachineStateLogPeer", "FromReader", 10, _
                         ex.Message, RenvoVan.cLogger.eLogType.Err)
            Return Nothing
        End Try

    End Function

    ' 
    ' Gets last Machine State record
    '
    Public Function GetLastState() As MachineStateLogRecord

        Try

            Dim Command As New SQLite.SQLiteCommand(Conn)
            ' The highest id is the most recently inserted entry.
            Command.CommandText = "SELECT * FROM machine_state_log ORDER BY id DESC LIMIT 1"
            Dim Reader As SQLite.SQLiteDataReader = Command.ExecuteReader(CommandBehavior.SingleRow)

            If Reader.HasRows = True Then

                Reader.Read()
                Dim State As Object = FromReader(Reader)
                Reader.Close()

                Return CType(State, MachineStateLogRecord)
            Else
                Reader.Close()
                Return Nothing
            End If

        Catch ex As Exception
            Logger.Write("MireTecStats", "MachineStateLogPeer", "GetLastState", 10, _
                         ex.Message, RenvoVan.cLogger.eLogType.Err)
            Return Nothing
        End Try

    End Function

    '
    ' Saves state
    '   - updates if Id is not zero 
    '   - inserts otherwise
    '
    Public Sub Save(ByVal State As MachineStateLogRecord)

        Try

            Dim Command As New SQLite.SQLiteCommand(Conn)
            Dim Par As SQLite.SQLiteParameter

            ' An id of 0 means the record has not been stored yet.
            If State.id <> 0 Then

                Command.CommandText = "UPDATE machine_state_log SET time_enter = @time_enter, " _
                & "time_last = @time_last, state = @state, timezone_offset = @timezone_offset WHERE id = @id"

                Par = New SQLite.SQLiteParameter("@id")
                Command.Parameters.Add(Par)
                Par.Value = State.id
            Else

                ' New entries start unsent so GetNotSent picks them up.
                Command.CommandText = "INSERT INTO machine_state_log (time_enter, time_last, " _
                & "state, timezone_offset, is_sent) VALUES (@time_enter, @time_last, " _
                & "@state, @timezone_offset, 0)"

            End If

            Dim ParEnter As New SQLite.SQLiteParameter("@time_enter")
            Command.Parameters.Add(ParEnter)
            ParEnter.Value = State.time_enter

            Dim ParTimeLast As New SQLite.SQLiteParameter("@time_last")
            Command.Parameters.Add(ParTimeLast)
            ParTimeLast.Value = State.time_last

            Dim ParState As New SQLite.SQLiteParameter("@state")
            Command.Parameters.Add(ParState)
            ParState.Value = State.state

            Dim ParOffset As New SQLite.SQLiteParameter("@timezone_offset")
            Command.Parameters.Add(ParOffset)
            ' The offset is taken at save time and State.offset is ignored, so an update rewrites
            ' it.
            ParOffset.Value = mPublic.GetUtcOffset()

            Command.ExecuteNonQuery()

        Catch ex As Exception
            Logger.Write("MireTecStats", "MachineStateLogPeer", "Save", 10, _
                ex.Message, RenvoVan.cLogger.eLogType.Err)
        End Try

    End Sub


    '
    ' Loads records for machine_state_log db table by date
    '
    ' <dateFrom> - all records of time_enter greater or equals to <dateFrom> are loaded
    '
    ' The last record is removed as its time_last value doesn't represent duration of
    ' the state and it is not final.
    '
    Public Function GetForDateRange(ByVal dateFrom As DateTime) As ArrayList

        Try

            Dim Command As New SQLite.SQLiteCommand(Conn)

            ' Ordered by time_enter, so the entry removed below is the latest one.
            Command.CommandText = "SELECT * FROM machine_state_log " _
                & "WHERE time_enter >= @date_from ORDER BY time_enter ASC"

            Command.Parameters.AddWithValue("@date_from", dateFrom)
            Dim Reader As SQLite.SQLiteDataReader = Command.ExecuteReader()

            Dim Result As New ArrayList()

            If Reader.HasRows = True Then
                Dim State As Object
                While Reader.Read() = True
                    State = FromReader(Reader)
                    Result.Add(State)
                End While
            End If

            Reader.Close()

            If Result.Count > 0 Then
                ' The newest entry is still open and its time_last keeps changing.
                Result.RemoveAt(Result.Count - 1)
            End If

            Return Result

        Catch ex As Exception
            Logger.Write("MireTecStats", "MachineStateLogPeer", "GetForDateRange", 10, _
                         ex.Message, RenvoVan.cLogger.eLogType.Err)
            Return Nothing
        End Try

    End Function

    '
    ' Gets all machine state records not sent yet to server
    '
    ' The last record is removed from the list as we want the time_last value of
    ' a state to be final and not changing value when updated in machine_state_log
    '
    ' i.e. active from 13:27 to 14:29. 14:29 is the last time captured when the state
    ' was running. If the last collected record (is_sent = 0) 14:29 would be sent to
    ' the server and the time_last value is immediately saved into db, it wouldn't
    ' be anymore the final value for the state active duration...
    '
    Public Function GetNotSent() As ArrayList

        Try
            Dim Command As New SQLite.SQLiteCommand(Conn)

            ' Ascending id with a limit of 50 keeps batches in insert order. After the removal
            ' below, at most 49 entries are returned, and a single unsent entry gives an empty
            ' list.
            Command.CommandText = "SELECT * FROM machine_state_log " _
                & "WHERE is_sent = 0 ORDER BY id ASC LIMIT 50"

            Dim Reader As SQLite.SQLiteDataReader = Command.ExecuteReader()

            Dim Result As New ArrayList()

            If Reader.HasRows = True Then
                Dim State As Object
                While Reader.Read() = True
                    State = FromReader(Reader)
                    Result.Add(State)
                End While
            End If
            Reader.Close()

            If Result.Count > 0 Then
                Result.RemoveAt(Result.Count - 1)
            End If

            Return Result

        Catch ex As Exception
            Logger.Write("MireTecStats", "MachineStateLogPeer", "GetNotSent", 10, _
                         ex.Message, RenvoVan.cLogger.eLogType.Err)
            Return Nothing
        End Try

    End Function

    '
    ' Marks records as already sent
    '
    Public Sub MarkSent(ByVal LastId As Integer)

        Try
            Dim Command As New SQLite.SQLiteCommand(Conn)

            ' Pass the id of the last record GetNotSent returned. Unsent ids below it were all in
            ' that batch, so exactly the batch is marked. The open entry removed there has a
            ' higher id and stays unsent.
            Command.CommandText = "UPDATE machine_state_log SET is_sent = 1 WHERE id <= @id"
            Command.Parameters.AddWithValue("@id", LastId)

            Command.ExecuteNonQuery()
        Catch ex As Exception
            Logger.Write("MireTecStats", "MachineStateLogPeer", "MarkSent", 10, _
                         ex.Message, RenvoVan.cLogger.eLogType.Err)
        End Try

    End Sub

End Class
