' A first-run setup form in which the user marks, for each of four times of day on weekdays and on
' weekends, whether the computer is used often or rarely, plus whether to use the screen saver.
' Each checkbox change is written straight into the shared settings, so the settings always
' reflect the visible choices. OK expands those eight choices into a seven-day, 24-hour profile
' grid and saves both the grid and the settings. Cancel writes back the snapshot taken at load, so
' the load handler must have run before Cancel can work.
Namespace DorlaVan
Public Class frmStartupWizard

#Region "Private Methods"

    ''' <summary>
    ''' The hours of each time of day: morning, afternoon, evening, night.
    ''' </summary>
    Private Shared ReadOnly s_Hours()() As Integer = {New Integer() {6, 7, 8, 9, 10, 11}, New Integer() {12, 13, 14, 15, 16, 17},
                                                      New Integer() {18, 19, 20, 21}, New Integer() {22, 23, 0, 1, 2, 3, 4, 5}}
    ''' <summary>
    ''' Often used: the lighter saving profile; rarely used: the stronger one.
    ''' </summary>
    Private Const KEY_OFTEN As String = "easysaver"
    ''' <summary>
    ''' SaveSchedule gives every hour of the week exactly one of these two profile keys.
    ''' </summary>
    Private Const KEY_RARELY As String = "maxsaver"

    ''' <summary>
    ''' The choices as they were when the wizard opened, restored by Cancel.
    ''' </summary>
    Private m_Saved() As Boolean

    ''' <summary>
    ''' Shows the choices kept in the settings: often, or else rarely, per time of day.
    ''' </summary>
    Private Sub RestoreCheckboxes()
        With SharedState.Settings
            ' The snapshot order is fixed: indices 0-3 are the weekday times, 4-7 the weekend
            ' times and 8 the screen saver. The loop below and btnCancel_Click both depend on this
            ' order.
            m_Saved = {.WeekdayOften1, .WeekdayOften2, .WeekdayOften3, .WeekdayOften4, .WeekendOften1, .WeekendOften2, .WeekendOften3, .WeekendOften4, .UseMireTecScreenSaver}
        End With
        ' Index i pairs the often box and the rarely box for the same slot, in snapshot order; for
        ' example, i = 4 is chk201/chk211 and WeekendOften1.
        Dim l_Often() As CheckBox = {chk101, chk102, chk103, chk104, chk201, chk202, chk203, chk204}
        Dim l_Rarely() As CheckBox = {chk111, chk112, chk113, chk114, chk211, chk212, chk213, chk214}
        For i As Integer = 0 To 7
            ' Setting Checked raises CheckedChanged, which runs KeepChoice. KeepChoice writes back
            ' the same value just read, so loading the boxes leaves the settings unchanged.
            l_Often(i).Checked = m_Saved(i)
            l_Rarely(i).Checked = Not m_Saved(i)
        Next
        chkUseMireTecScreenSaver.Checked = m_Saved(8)
    End Sub

    ''' <summary>
    ''' Writes each time of day's profile into the week grid, weekdays Monday to Friday and weekends
    ''' Saturday and Sunday, and saves the grid.
    ''' </summary>
    Private Sub SaveSchedule()
        With SharedState.Settings
            ' The schedule is read from the settings rather than from the checkboxes; KeepChoice
            ' keeps the two in step.
            Dim l_Often()() As Boolean = {New Boolean() {.WeekdayOften1, .WeekdayOften2, .WeekdayOften3, .WeekdayOften4}, New Boolean() {.WeekendOften1, .WeekendOften2, .WeekendOften3, .WeekendOften4}}
            For l_Day As Integer = 1 To 7
                ' Days 1-5 use the weekday row and days 6-7 the weekend row; for example, day 6
                ' picks index 1.
                Dim l_Choices() As Boolean = l_Often(If(l_Day <= 5, 0, 1))
                For l_Time As Integer = 0 To 3
                    ' The four hour lists hold 6 + 6 + 4 + 8 = 24 hours and cover 0-23 once each,
                    ' so every day gets 24 SetProfile calls, 168 in all.
                    For Each l_Hour As Integer In s_Hours(l_Time)
                        ' For example, day 3 with WeekdayOften3 False sets hours 18-21 of day 3 to
                        ' KEY_RARELY.
                        MireTecProfiles.ProfileManager.SetProfile(l_Day, l_Hour, If(l_Choices(l_Time), KEY_OFTEN, KEY_RARELY))
                    Next
                Next
            Next
        End With
        MireTecProfiles.ProfileManager.Save()
        Settings.SaveSettings()
    End Sub

    ''' <summary>
    ''' Keeps one time of day's choice: often checked unchecks rarely, and the other way round.
    ''' </summary>
    Private Sub KeepChoice(ByVal Weekend As Boolean, ByVal Time As Integer, ByVal Often As CheckBox, ByVal Rarely As CheckBox, ByVal Sender As Object)
        ' Only the box that became checked acts. Unchecking its partner below raises that
        ' partner's CheckedChanged, which stops here and so prevents a loop.
        If Not CType(Sender, CheckBox).Checked Then Exit Sub
        If Sender Is Often Then Rarely.Checked = False Else Often.Checked = False
        With SharedState.Settings
            ' Time runs 1-4 and matches s_Hours index Time - 1. Weekend adds 4, so a weekend
            ' evening (Time 3) gives 7, which is WeekendOften3.
            Select Case If(Weekend, 4, 0) + Time
                ' Often.Checked is stored in every case, so checking the rarely box stores False.
                Case 1 : .WeekdayOften1 = Often.Checked
                Case 2 : .WeekdayOften2 = Often.Checked
                Case 3 : .WeekdayOften3 = Often.Checked
                Case 4 : .WeekdayOften4 = Often.Checked
                Case 5 : .WeekendOften1 = Often.Checked
                Case 6 : .WeekendOften2 = Often.Checked
                Case 7 : .WeekendOften3 = Often.Checked
                Case 8 : .WeekendOften4 = Often.Checked
            End Select
        End With
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The schedule is built from the settings that the checkbox handlers have already updated.
        SaveSchedule()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

#End Region


    ' close without changes
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        With SharedState.Settings
            ' The checkbox handlers changed the settings while the form was open, so Cancel must
            ' put the snapshot back; nothing is saved here.
            .WeekdayOften1 = m_Saved(0) : .WeekdayOften2 = m_Saved(1) : .WeekdayOften3 = m_Saved(2) : .WeekdayOften4 = m_Saved(3)
            .WeekendOften1 = m_Saved(4) : .WeekendOften2 = m_Saved(5) : .WeekendOften3 = m_Saved(6) : .WeekendOften4 = m_Saved(7)
            .UseMireTecScreenSaver = m_Saved(8)
        End With
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmStartupWizard_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        ' Escape goes through the Cancel button, so it restores the settings in the same way.
        If e.KeyCode = Keys.Escape Then btnCancel.PerformClick()
    End Sub

    ' this form is called when porgram is first installed
    ' it sets calendar and helps user with the setup
    Private Sub frmStartupWizard_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This fills m_Saved, which btnCancel_Click reads.
        RestoreCheckboxes()
    End Sub


    ' auto save checkbox options once they are clicked
    ' weekdays
    Private Sub chk101_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk101.CheckedChanged
        ' The chk10x boxes are the weekday often choices and chk11x the matching rarely choices.
        ' Both boxes of a pair pass the same arguments, so the sender decides which box wins.
        KeepChoice(False, 1, chk101, chk111, sender)
    End Sub
    Private Sub chk102_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk102.CheckedChanged
        KeepChoice(False, 2, chk102, chk112, sender)
    End Sub
    Private Sub chk103_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk103.CheckedChanged
        KeepChoice(False, 3, chk103, chk113, sender)
    End Sub
    Private Sub chk104_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk104.CheckedChanged
        KeepChoice(False, 4, chk104, chk114, sender)
    End Sub
    Private Sub chk111_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk111.CheckedChanged
        KeepChoice(False, 1, chk101, chk111, sender)
    End Sub
    Private Sub chk112_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk112.CheckedChanged
        KeepChoice(False, 2, chk102, chk112, sender)
    End Sub
    Private Sub chk113_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk113.CheckedChanged
        KeepChoice(False, 3, chk103, chk113, sender)
    End Sub
    Private Sub chk114_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk114.CheckedChanged
        KeepChoice(False, 4, chk104, chk114, sender)
    End Sub

    ' weekends
    Private Sub chk201_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk201.CheckedChanged
        ' Weekend pairs follow the same pattern, with chk20x for often and chk21x for rarely.
        KeepChoice(True, 1, chk201, chk211, sender)
    End Sub
    Private Sub chk202_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk202.CheckedChanged
        KeepChoice(True, 2, chk202, chk212, sender)
    End Sub
    Private Sub chk203_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk203.CheckedChanged
        KeepChoice(True, 3, chk203, chk213, sender)
    End Sub
    Private Sub chk204_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk204.CheckedChanged
        KeepChoice(True, 4, chk204, chk214, sender)
    End Sub
    Private Sub chk211_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk211.CheckedChanged
        KeepChoice(True, 1, chk201, chk211, sender)
    End Sub
    Private Sub chk212_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk212.CheckedChanged
        KeepChoice(True, 2, chk202, chk212, sender)
    End Sub
    Private Sub chk213_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk213.CheckedChanged
        KeepChoice(True, 3, chk203, chk213, sender)
    End Sub
    Private Sub chk214_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk214.CheckedChanged
        KeepChoice(True, 4, chk204, chk214, sender)
    End Sub

    ' handle use gp screensaver
    Private Sub chkUseMireTecScreenSaver_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseMireTecScreenSaver.CheckedChanged
        ' This is written immediately; Cancel restores it from m_Saved(8).
        SharedState.Settings.UseMireTecScreenSaver = chkUseMireTecScreenSaver.Checked
    End Sub

    ' set anonymous statistics
    Private Sub chkSendAnonymousStatistics_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSendAnonymousStatistics.CheckedChanged

    End Sub

End Class
End Namespace
