' Shows a small reminder window in the bottom-right corner of the screen, with language texts
' about the trial and a label that opens the buy page. frmMain creates it once the trial has run
' out. The form closes itself on its timer or on the close icon, and on closing clears the shared
' reference so frmMain can show it again later.
Namespace MireTecAgent
Public Class frmInfoBalloon

    ''' <summary>
    ''' Where the product can be bought.
    ''' </summary>
    Private Const BUY_URL As String = "http://www.energy-portal.example/buy"

    ''' <summary>
    ''' Texts of the language, at the bottom right of the screen, closing on its timer.
    ''' </summary>
    Private Sub frmInfoBalloon_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lbCaption.Text = Globals._language.GetLanguageValue(1)
        ' Text 2 takes the trial day count as its argument, so TRIAL_DAYS of 30 fills in "30".
        lbInfo.Text = Globals._language.GetLanguageValue(2, MireTecAgent.frmMain.TRIAL_DAYS.ToString())
        lbBuyCode.Text = Globals._language.GetLanguageValue(3)
        Dim l_Area As Rectangle = Screen.PrimaryScreen.WorkingArea
        ' WorkingArea leaves out the taskbar, so subtracting the form size from its right and
        ' bottom edges sets the form flush in that corner.
        Me.Location = New Point(l_Area.Right - Me.Width, l_Area.Bottom - Me.Height)
        AddHandler picCloseIcon.Click, AddressOf picCloseIcon_Click
        AddHandler tmrClose.Tick, AddressOf tmrClose_Tick
        AddHandler lbBuyCode.Click, AddressOf lbBuyCode_Click
        tmrClose.Start()
    End Sub

    Private Sub frmInfoBalloon_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        tmrClose.Stop()
        ' With this cleared, frmMain.CheckTrial may create a new balloon on a later tick; while it
        ' is set, CheckTrial shows none.
        Globals._infoBalloon = Nothing
    End Sub

    Private Sub picCloseIcon_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub tmrClose_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub lbInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Opens the buy page in the default browser.
    ''' </summary>
    Private Sub lbBuyCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' A failure to start the browser is logged, not raised, so the click does not end the
            ' form.
            Process.Start("explorer.exe", BUY_URL)
        Catch ex As Exception
            Globals._logger.Write("MireTecAgent", "frmInfoBalloon", "lbBuyCode_Click", 10, ex.Message, RenvoVan.cLogger.eLogType.Err)
        End Try
    End Sub

    Private Sub lbCaption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
End Namespace
