Option Explicit On

''' <summary>
''' Borderless, topmost black form; each timer tick moves the picture and quits once recent activity
''' is reported.
''' </summary>
Public Class frmScreenSaver

    '-------------------------------------------------------
    '                       Variables
    '
    ' Description: Store the current state(Mouse moves).
    '-------------------------------------------------------
    Private m_IsActive As Boolean = False


    ' Store the location of the mouse.
    Private m_MouseLocation As Point = New Point

    ' Track the bounding area of the form.
    Private m_VisibleRect As System.Drawing.Rectangle = New System.Drawing.Rectangle

    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf frmScreenSaver_Load
        AddHandler Me.MouseMove, AddressOf frmScreenSaver_MouseMove
    End Sub

    ''' <summary>
    ''' KeyPreview is set, so keys reach the form even when a child control has focus.
    ''' </summary>
    Private Sub frmScreenSaver_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Application.Exit()
    End Sub

    Private Sub frmScreenSaver_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Application.Exit()
    End Sub

    Private Sub frmScreenSaver_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Covers the whole desktop, records the visible rectangle and starts the timer.
    ''' </summary>
    Private Sub frmScreenSaver_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim l_Bounds As System.Drawing.Rectangle = Rectangle.Empty
        For Each l_Screen As Screen In Screen.AllScreens
            l_Bounds = System.Drawing.Rectangle.Union(l_Bounds, l_Screen.Bounds)
        Next
        Me.Bounds = l_Bounds
        m_VisibleRect = l_Bounds
        tmrMain.Start()
    End Sub

    ''' <summary>
    ''' The first event only records where the mouse is; a later move to another position ends the
    ''' program.
    ''' </summary>
    Private Sub frmScreenSaver_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If Not m_IsActive Then
            m_MouseLocation = e.Location
            m_IsActive = True
        ElseIf e.Location <> m_MouseLocation Then
            Application.Exit()
        End If
    End Sub

    Private Sub tmrMain_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrMain.Tick
        Dim r As New Random
        ' Random.Next(n) returns 0 to n-1, so each coordinate stays within the tracked rectangle's
        ' size.
        pictureBox.Location = New Point(r.Next(Me.m_VisibleRect.Width), r.Next(Me.m_VisibleRect.Height))

        ' The registry flag is checked on every tick, every 5000 ms, not only at startup.
        If IsUserActive() Then
            Application.Exit()
        End If
    End Sub
End Class
