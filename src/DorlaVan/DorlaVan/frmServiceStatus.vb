Namespace DorlaVan
''' <summary>
''' Cancel and Escape both close the dialog with DialogResult.Cancel.
''' </summary>
Public Class frmServiceStatus

    ''' <summary>
    ''' DialogResult is set before Close, so a caller using ShowDialog reads Cancel once the form
    ''' closes.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub frmServiceStatus_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        ' Only Escape is handled here; every other key passes through with e.Handled left unset.
        If e.KeyCode = Keys.Escape Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If

    End Sub

End Class
End Namespace
