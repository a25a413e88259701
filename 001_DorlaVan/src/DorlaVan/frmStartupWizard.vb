Namespace DorlaVan
''' <summary>
''' First-run wizard where the user marks, for weekdays and for weekends, the times of day the
''' computer is used, and opts in to the screensaver and anonymous statistics before confirming or
''' cancelling.
''' </summary>
Public Class frmStartupWizard

#Region "Private Methods"

    Private Sub RestoreCheckboxes()

    End Sub

    Private Sub SaveSchedule()

    End Sub

#End Region


    ' close without changes
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

    End Sub

    ''' <summary>
    ''' A form-level KeyUp only reaches this handler while a child control has focus if the form's
    ''' KeyPreview is True.
    ''' </summary>
    Private Sub frmStartupWizard_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp

    End Sub

    ' this form is called when porgram is first installed
    ' it sets calendar and helps user with the setup
    Private Sub frmStartupWizard_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub


    ' auto save checkbox options once they are clicked
    ' weekdays
    Private Sub chk101_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk101.CheckedChanged

    End Sub
    Private Sub chk102_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk102.CheckedChanged

    End Sub
    Private Sub chk103_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk103.CheckedChanged

    End Sub
    Private Sub chk104_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk104.CheckedChanged

    End Sub
    Private Sub chk111_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk111.CheckedChanged

    End Sub
    Private Sub chk112_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk112.CheckedChanged

    End Sub
    Private Sub chk113_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk113.CheckedChanged

    End Sub
    Private Sub chk114_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk114.CheckedChanged

    End Sub

    ' weekends
    Private Sub chk201_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk201.CheckedChanged

    End Sub
    Private Sub chk202_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk202.CheckedChanged

    End Sub
    Private Sub chk203_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk203.CheckedChanged

    End Sub
    Private Sub chk204_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk204.CheckedChanged

    End Sub
    Private Sub chk211_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk211.CheckedChanged

    End Sub
    Private Sub chk212_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk212.CheckedChanged

    End Sub
    Private Sub chk213_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk213.CheckedChanged

    End Sub

    ' handle use gp screensaver
    Private Sub chkUseMireTecScreenSaver_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseMireTecScreenSaver.CheckedChanged

    End Sub

    ' set anonymous statistics
    Private Sub chkSendAnonymousStatistics_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSendAnonymousStatistics.CheckedChanged

    End Sub

End Class
End Namespace
