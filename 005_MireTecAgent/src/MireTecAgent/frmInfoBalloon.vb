Namespace MireTecAgent
Public Class frmInfoBalloon

    Private Sub frmInfoBalloon_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub frmInfoBalloon_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

    End Sub

    ''' <summary>
    ''' These handlers have no Handles clause, so they run only if they are attached with
    ''' AddHandler.
    ''' </summary>
    Private Sub picCloseIcon_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub tmrClose_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub lbInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub lbBuyCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub lbCaption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
End Namespace
