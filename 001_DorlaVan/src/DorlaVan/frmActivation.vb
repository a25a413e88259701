Namespace DorlaVan
''' <summary>
''' Takes the purchased code in four parts, txtCode1 to txtCode4. btnActivate is the AcceptButton,
''' so Enter starts activation.
''' </summary>
Public Class frmActivation

    Private mActivationSuccessful As Boolean

    Private Sub UpdateInfo()
    End Sub

    Private Sub frmActivation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub btnActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivate.Click
    End Sub

    ''' <summary>
    ''' KeyPreview is set, so this sees keys before the code boxes do.
    ''' </summary>
    Private Sub frmActivation_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    End Sub

    Private Sub btnBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub lbBuyCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub AddCode()
    End Sub

    Private Sub frmActivation_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
    End Sub

    Private Sub txtCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

End Class
End Namespace
