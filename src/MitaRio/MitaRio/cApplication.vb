Imports Microsoft.Win32
Imports RenvoVan

Imports System.Windows.Forms

Namespace MitaRio
''' <summary>
''' Holds one tracked program's settings and the processor time last seen for it, so repeated
''' IsActive calls can tell whether it did any work in between.
''' </summary>
<Serializable()> _
Public Class cApplication

#Region "Declaration"
  Private s_bUse As Boolean
  Private s_strAppName As String
  Private s_strProcName As String
  Private s_bCheckActivity As Boolean
  ''' <summary>
  ''' This is Friend so cApplicationSensor.LoadApplications can copy it from an old entry into its
  ''' reloaded twin.
  ''' </summary>
  Friend s_lState As Long
  ''' <summary>
  ''' Kill is stored as given and written back to the file by SaveApplications.
  ''' </summary>
  Private s_strKill As String
#End Region

#Region "init"
  Public Sub New(ByVal iUse As Boolean, ByVal iName As String, ByVal iProcessName As String, ByVal iCheckActivity As Boolean, ByVal iKill As String)
    s_bUse = iUse
    s_strAppName = iName
    s_strProcName = iProcessName
    s_bCheckActivity = iCheckActivity
    s_strKill = iKill
    ' Starting at -1 means that, with CheckActivity on, the first call only records a baseline and
    ' returns False even while the program is busy.
    s_lState = -1
  End Sub

  ''' <summary>
  ''' This holds no unmanaged resources, so there is nothing to release.
  ''' </summary>
  Public Sub Dispose()
  End Sub
#End Region

  ''' <summary>
  ''' Lists and logs that show this object display its application name.
  ''' </summary>
  Public Overrides Function ToString() As String
    Return s_strAppName
  End Function

  ''' <summary>
  ''' True while the application is tracked and running; with CheckActivity it must also have used
  ''' processor time since the last call (s_lState keeps the total seen then, -1 before the first).
  ''' </summary>
  Public Function IsActive() As Boolean
    If Not s_bUse Then Return False
    ' All processes with this name are summed, so a program running several instances counts as
    ' one application.
    Dim l_Procs() As Process = Process.GetProcessesByName(s_strProcName)
    If l_Procs.Length = 0 Then
      ' The baseline is reset so a restarted process is compared only with its own time and not
      ' with the exited one's.
      s_lState = -1
      Return False
    End If
    If Not s_bCheckActivity Then Return True

    Dim l_Ticks As Long = 0
    For Each l_Proc As Process In l_Procs
      ' Reading the time of a process that has exited or cannot be accessed throws; that process
      ' then adds nothing.
      Try
        l_Ticks += l_Proc.TotalProcessorTime.Ticks
      Catch ex As Exception
      End Try
    Next
    ' If the last total was 1000 ticks and now it is 1500, the result is True; at 1000 again it is
    ' False, and if an instance exits and the total falls to 800, the result is also False.
    Dim l_Used As Boolean = s_lState >= 0 AndAlso l_Ticks > s_lState
    s_lState = l_Ticks
    Return l_Used
  End Function

#Region "properties"
  Public Property Use() As Boolean
    Get
      Return s_bUse
    End Get
    Set(ByVal Value As Boolean)
      s_bUse = Value
    End Set
  End Property
  Public Property Name() As String
    Get
      Return s_strAppName
    End Get
    Set(ByVal Value As String)
      s_strAppName = Value
    End Set
  End Property
  Public Property ProcessName() As String
    Get
      Return s_strProcName
    End Get
    Set(ByVal Value As String)
      ' Changing the name keeps s_lState, so the next check compares the new process with the old
      ' one's total.
      s_strProcName = Value
    End Set
  End Property
  Public Property CheckActivity() As Boolean
    Get
      Return s_bCheckActivity
    End Get
    Set(ByVal Value As Boolean)
      s_bCheckActivity = Value
    End Set
  End Property
  Public Property Kill() As String
    Get
      Return s_strKill
    End Get
    Set(ByVal Value As String)
      s_strKill = Value
    End Set
  End Property
#End Region
End Class
End Namespace
