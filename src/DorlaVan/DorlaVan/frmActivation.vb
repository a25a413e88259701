Namespace DorlaVan
''' <summary>
''' Takes the purchased code in four parts, txtCode1 to txtCode4. btnActivate is the AcceptButton,
''' so Enter starts activation.
''' </summary>
Public Class frmActivation

    Private mActivationSuccessful As Boolean

    ''' <summary>
    ''' The licence server's answer to a valid code starts with this.
    ''' </summary>
    Private Const LICENCE_VALID As String = "VALID"

    Private Function CodeBoxes() As DevComponents.DotNetBar.Controls.TextBoxX()
        Return {txtCode1, txtCode2, txtCode3, txtCode4}
    End Function

    ''' <summary>
    ''' Shows whether this dialog has activated the product.
    ''' </summary>
    Private Sub UpdateInfo()
        lbActProgress.Text = If(mActivationSuccessful, "MireTec is activated.", "")
    End Sub

    Private Sub frmActivation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        For Each l_Box In CodeBoxes()
            AddHandler l_Box.ButtonCustomClick, Sub(s, a) AddCode()
        Next
        UpdateInfo()
    End Sub

    ''' <summary>
    ''' An empty part is reported and nothing is sent; otherwise the licence server at the address in
    ''' the settings says whether the code is valid, and its answer is shown.
    ''' </summary>
    Private Sub btnActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivate.Click
        If CodeBoxes.Any(Function(b) b.Text.Trim() = "") Then
            lbActProgress.Text = "Please enter all four parts of the code."
            Exit Sub
        End If
        Dim l_Code As String = String.Join("-", CodeBoxes.Select(Function(b) b.Text.Trim()))
        Try
            Using l_Client As New Net.WebClient
                Dim l_Answer As String = l_Client.UploadString(SharedState.Settings.LicenceServer, l_Code).Trim()
                mActivationSuccessful = l_Answer.StartsWith(LICENCE_VALID & " ") OrElse l_Answer = LICENCE_VALID
                lbActProgress.Text = l_Answer
            End Using
        Catch ex As Exception
            mActivationSuccessful = False
            lbActProgress.Text = "The licence server cannot be reached: " & ex.Message
            Logging.Exception(ex)
        End Try
    End Sub

    ''' <summary>
    ''' KeyPreview is set, so this sees keys before the code boxes do.
    ''' </summary>
    Private Sub frmActivation_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then btnCancel.PerformClick()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub lbBuyCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Spreads a copied code over the four boxes: its dash-separated parts, or four equal pieces.
    ''' </summary>
    Private Sub AddCode()
        Dim l_Code As String = Clipboard.GetText().Trim().Replace(" ", "")
        Dim l_Parts() As String = l_Code.Split("-"c)
        If l_Parts.Length <> 4 Then
            Dim l_Size As Integer = CInt(Math.Ceiling(l_Code.Length / 4))
            l_Parts = Enumerable.Range(0, 4).Select(Function(i) l_Code.Substring(Math.Min(i * l_Size, l_Code.Length), Math.Max(0, Math.Min(l_Size, l_Code.Length - i * l_Size)))).ToArray()
        End If
        For i As Integer = 0 To 3
            CodeBoxes(i).Text = l_Parts(i)
        Next
    End Sub

    Private Sub frmActivation_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        txtCode1.Focus()
    End Sub

    Private Sub txtCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

End Class
End Namespace
