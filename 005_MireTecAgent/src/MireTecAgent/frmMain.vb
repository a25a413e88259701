Imports System.ServiceProcess
Imports System.Threading
Imports System.Resources

Namespace MireTecAgent
Public Class frmMain

    ''' <summary>
    ''' The observer runs off the UI thread, so any form or control access from it must be
    ''' marshalled with Invoke.
    ''' </summary>
    Private trmObserver As Thread
    Private SensorsPresent As Boolean
    Dim CurrentSensorCount As Integer


    Dim arrListSensors As ArrayList
    Private PowerDown As MireTecSharedComm.cSharedComm.PowerdownState
    Dim lastUpdate As Date

    Private Sub InitializeAgent()
    End Sub

    Private Sub DeinitializeAgent()
    End Sub

    ''' <summary>
    ''' This always returns True.
    ''' </summary>
    Private Function CheckSensors() As Boolean
        Return True
    End Function

    Public Sub Observe()
    End Sub

    Private Sub timSensors_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub CreateObserverThread()

    End Sub

    Private Sub CheckTrial()

    End Sub

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub


    Private Sub frmMain_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

    End Sub

    Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)

    End Sub

End Class
End Namespace
