' Loads the timeouts, on/off flags and shutdown mode from a cProfile into the controls, turning
' stored seconds into whole minutes. On OK it writes them back as minutes times 60, puts the
' profile into ProfileManager.Profiles and saves. Escape and Cancel close without writing
' anything. The four numeric boxes share two handlers: one turns a zero into one, the other
' selects the first digit on focus.
Imports DevComponents.DotNetBar
Imports MireTecProfiles

Namespace DorlaVan
''' <summary>
''' Edits Profile in place: the mains values and the battery (AC offline) timeouts. The form shows
''' minutes; the profile keeps seconds.
''' </summary>
Public Class frmProfileSettings

#Region " Profile "

    ''' <summary>
    ''' Must be set before the form loads, or Load throws.
    ''' </summary>
    Public Profile As cProfile

#End Region

#Region " Form "

    Public Sub New()

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Integer division drops leftover seconds, so a stored 150 seconds shows as 2 minutes, and
    ''' pressing OK then stores 120.
    ''' </summary>
    Private Sub frmProfileSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Values outside 0 to 999 minutes throw on assignment. A stored 0 still shows as 0, because
        ' assigning the control's current value raises no ValueChanged, so checknull does not run.
        numMonitorTimeout.Value = Me.Profile.MonitorPowerdownTimeout \ 60
        chkTurnOffMonitor.Checked = Me.Profile.MonitorPowerdown
        numSystemTimeout.Value = Me.Profile.SystemPowerdownTimeout \ 60
        chkTurnOffSystem.Checked = Me.Profile.SystemPowerdown
        rbHibernate.Checked = Me.Profile.ShutdownMode = cProfile.ProfileShutdownMode.Hibernate
        ' rbSleep is the negation of the Hibernate test, so any mode other than Hibernate shows as
        ' Sleep, and OK then writes Standby.
        rbSleep.Checked = Not Me.Profile.ShutdownMode = cProfile.ProfileShutdownMode.Hibernate

        numMonitorTimeoutAcOffline.Value = Me.Profile.MonitorPowerdownTimeoutAcOffline \ 60
        numSystemTimeoutAcOffline.Value = Me.Profile.SystemPowerdownTimeoutAcOffline \ 60

    End Sub

    Private Sub frmProfileSettings_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        If e.KeyCode = Keys.Escape Then
            ' Escape matches Cancel: nothing is copied back to Profile or saved.
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If

    End Sub

#End Region

#Region " Items "

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Minutes are turned back into seconds here, for example 5 in the box becomes 300.
        Me.Profile.MonitorPowerdownTimeout = CInt(numMonitorTimeout.Value) * 60
        Me.Profile.MonitorPowerdown = chkTurnOffMonitor.Checked
        Me.Profile.SystemPowerdownTimeout = CInt(numSystemTimeout.Value) * 60
        Me.Profile.SystemPowerdown = chkTurnOffSystem.Checked
        Me.Profile.ShutdownMode = If(rbHibernate.Checked, cProfile.ProfileShutdownMode.Hibernate, cProfile.ProfileShutdownMode.Standby)

        Me.Profile.MonitorPowerdownTimeoutAcOffline = CInt(numMonitorTimeoutAcOffline.Value) * 60
        Me.Profile.SystemPowerdownTimeoutAcOffline = CInt(numSystemTimeoutAcOffline.Value) * 60

        ' The manager's entry with the same Key is overwritten with this form's object, not
        ' updated field by field. After btnDefault, the object returned by
        ' GetProfileWithDefaultValues is therefore what gets stored.
        With MireTecProfiles.ProfileManager
            .Profiles(.Profiles.IndexOf(.GetProfile(Me.Profile.Key))) = Me.Profile
            .Save()
        End With
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

#End Region

    Private Sub btnDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefault.Click

        If MessageBox.Show( _
           Language.TranslateString("save_msg1"), _
           Language.TranslateString("save_msg_title1"), _
           MessageBoxButtons.OKCancel, _
           MessageBoxIcon.Warning _
        ) = Windows.Forms.DialogResult.OK Then

            ' Nothing is saved here; the change reaches ProfileManager only through OK. The
            ' shutdown-mode radio buttons are not reset, so OK writes their current choice over
            ' the default mode.
            Me.Profile = MireTecProfiles.ProfileManager.GetProfileWithDefaultValues(Me.Profile.Key)
            Me.Profile.MonitorPowerdownTimeout = 10 * 60
            Me.Profile.MonitorPowerdownTimeoutAcOffline = 10 * 60
            Me.Profile.SystemPowerdownTimeout = 60 * 60
            Me.Profile.SystemPowerdownTimeoutAcOffline = 60 * 60
            Me.Profile.SystemPowerdown = True
            Me.Profile.MonitorPowerdown = True

            ' These control values match the seconds set above, for example 10 minutes for 600
            ' seconds. They are nonzero, so checknull leaves them unchanged.
            numMonitorTimeout.Value = 10
            numMonitorTimeoutAcOffline.Value = 10
            numSystemTimeout.Value = 60
            numSystemTimeoutAcOffline.Value = 60
            chkTurnOffMonitor.Checked = True
            chkTurnOffSystem.Checked = True

        End If

    End Sub

    ''' <summary>
    ''' Setting 1 raises ValueChanged once more, but the value is no longer 0, so the handler stops.
    ''' Because of this, a timeout can't be saved as 0 seconds from the boxes.
    ''' </summary>
    Private Sub checknull(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numSystemTimeout.ValueChanged, numMonitorTimeout.ValueChanged, numMonitorTimeoutAcOffline.ValueChanged, numSystemTimeoutAcOffline.ValueChanged
        If CType(sender, NumericUpDown).Value = 0 Then
            CType(sender, NumericUpDown).Value = 1
        End If
    End Sub

    Private Sub SelectFirstDigit(ByVal sender As Object, ByVal e As System.EventArgs) Handles numMonitorTimeout.Enter, numMonitorTimeout.GotFocus, _
                                                                                     numSystemTimeout.Enter, numSystemTimeout.GotFocus, _
                                                                                     numMonitorTimeoutAcOffline.Enter, numMonitorTimeoutAcOffline.GotFocus, _
                                                                                     numSystemTimeoutAcOffline.Enter, numSystemTimeoutAcOffline.GotFocus
        ' With the first character selected, a typed digit replaces the leading digit, for example
        ' 60 becomes 30 when 3 is typed.
        CType(sender, NumericUpDown).Select(0, 1)
    End Sub
    
End Class
End Namespace
