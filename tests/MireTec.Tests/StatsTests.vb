''' <summary>
''' cStats keeps its connection in a module, so these tests share one database and run in one class,
''' one after another.
''' </summary>
Public Class StatsTests

    ''' <summary>
    ''' Built once for the class; every test locks this same instance, so the tests that share the
    ''' module connection and its one database never overlap.
    ''' </summary>
    Private Shared ReadOnly s_Stats As MireTecStats.cStats = OpenStats()

    ''' <summary>
    ''' A new folder named from a fresh GUID gives each run an empty database file and its own log,
    ''' so rows left by an earlier run never reach the counts below.
    ''' </summary>
    Private Shared Function OpenStats() As MireTecStats.cStats
        Dim l_Folder As String = Path.Combine(Path.GetTempPath(), "miretec-stats-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(l_Folder)
        Dim l_Logger As New RenvoVan.cLogger(Path.Combine(l_Folder, "stats.log"), RenvoVan.cLogger.eLogType.All)
        Return New MireTecStats.cStats(Path.Combine(l_Folder, "stats.db"), 60, l_Logger)
    End Function

    ''' <summary>
    ''' Reads the table straight through the module connection, ordered by id so index 0 is the
    ''' oldest row; tests call it again after each update to see the current rows.
    ''' </summary>
    Private Shared Function Rows() As List(Of MireTecStats.MachineStateLogRecord)
        Dim l_Rows As New List(Of MireTecStats.MachineStateLogRecord)
        Dim l_Command As New System.Data.SQLite.SQLiteCommand("SELECT * FROM machine_state_log ORDER BY id", MireTecStats.mPublic.Conn)
        Using l_Reader = l_Command.ExecuteReader()
            While l_Reader.Read()
                l_Rows.Add(CType(New MireTecStats.MachineStateLogPeer().FromReader(l_Reader), MireTecStats.MachineStateLogRecord))
            End While
        End Using
        Return l_Rows
    End Function

    <Fact>
    Public Sub UpdateState_ExtendsChangesAbsorbsAndRecordsOffline()
        SyncLock s_Stats
            ' Clearing the table first makes the row counts independent of which test ran before.
            Call New System.Data.SQLite.SQLiteCommand("DELETE FROM machine_state_log", MireTecStats.mPublic.Conn).ExecuteNonQuery()
            s_Stats.UpdateState("active")
            ' A second update with an unchanged state extends the open row instead of adding one,
            ' so the count stays 1.
            s_Stats.UpdateState("active")
            Assert.Equal(1, Rows().Count)
            s_Stats.UpdateState("passive")
            Assert.Equal({"active", "passive"}, Rows().Select(Function(r) r.state))
            ' The new row starts exactly where the previous row was last touched, so intervals
            ' join without a gap.
            Assert.Equal(Rows()(0).time_last, Rows()(1).time_enter)

            s_Stats.UpdateState("saving")
            ' The pause makes a real gap before the next update, so the offline handling has time
            ' to absorb.
            Threading.Thread.Sleep(50)
            s_Stats.UpdateState("active", True)
            ' saving wins over CameFromOffline: the saving row absorbs the gap, no offline row
            Assert.Equal({"active", "passive", "saving", "active"}, Rows().Select(Function(r) r.state))

            Threading.Thread.Sleep(50)
            ' After an active row, the same offline return inserts an offline row covering the
            ' gap, which starts where row 3 was last touched.
            s_Stats.UpdateState("active", True)
            Dim l_Rows = Rows()
            Assert.Equal({"active", "passive", "saving", "active", "offline", "active"}, l_Rows.Select(Function(r) r.state))
            Assert.Equal(l_Rows(3).time_last, l_Rows(4).time_enter)

            ' the newest row is open and kept back; marking sends the rest
            Dim l_NotSent() As Object = s_Stats.GetNotSentStatIntervals()
            Assert.Equal(5, l_NotSent.Length)
            ' Of six rows the open sixth is held back, so five come back; marking passes the id of
            ' the fifth, after which nothing is left unsent.
            Assert.True(s_Stats.MarkSentStatIntervals(CInt(CType(l_NotSent(4), MireTecStats.MachineStateLogRecord).id)))
            Assert.Empty(s_Stats.GetNotSentStatIntervals())
        End SyncLock
    End Sub

    <Fact>
    Public Sub Statistics_SplitAStateAtMidnight()
        SyncLock s_Stats
            Dim l_Start As New DateTime(2001, 3, 4, 22, 0, 0)
            ' A passive spell from 22:00 lasting 3.5 hours ends at 01:30 the next day: 2 hours
            ' (7200 s) fall on the first day, 1.5 hours (5400 s) on the second, and the range over
            ' both days sums to 12600 s.
            Call New MireTecStats.MachineStateLogStat().UpdateStatistics("passive", l_Start, l_Start.AddHours(3.5))
            Assert.Equal(7200, s_Stats.GetStatsSumForDay(l_Start.Date).state_passive)
            Assert.Equal(5400, s_Stats.GetStatsSumForDay(l_Start.Date.AddDays(1)).state_passive)
            Assert.Equal(12600, s_Stats.GetStatsSumForDateRange(l_Start.Date, l_Start.Date.AddDays(1)).state_passive)
        End SyncLock
    End Sub

End Class
