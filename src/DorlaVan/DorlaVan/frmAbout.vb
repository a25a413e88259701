' About dialog: the close button ends it with OK and the Escape key with Cancel, so a caller using
' ShowDialog can tell the two apart; the other handlers do nothing.
Namespace DorlaVan
Public Class frmAbout

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmAbout_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Escape Then
            ' Marking the key handled stops it going further, and DialogResult is set before Close
            ' so the caller reads Cancel.
            e.Handled = True
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If
    End Sub

    Private Sub frmAbout_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

    End Sub

    Private Sub rlbAppName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rlbAppName.Click
    End Sub

    Private Sub lbInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub lbMail_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub lbUrl_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub lbInfo_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbInfo.Click

    End Sub

    Private Sub lbBuild_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
End Class
End Namespace
