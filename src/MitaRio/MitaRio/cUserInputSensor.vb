Imports System.Runtime.InteropServices
Imports RenvoVan

Namespace MitaRio
Partial Public Class cUserInputSensor : Inherits cSensor

#Region "declarations"
  Private Structure NativePoint
    Public X As Integer
    Public Y As Integer
  End Structure

  ''' <summary>
  ''' This is the cursor position from the last check; CheckMouse measures movement from here and
  ''' then replaces it.
  ''' </summary>
  Private s_xPt As NativePoint
#End Region

#Region "windows api"
  <DllImport("user32.dll", EntryPoint:="GetCursorPos", SetLastError:=True)> _
  Private Shared Function GetCursorPos(ByRef xPoint As NativePoint) As Int16
  End Function

  <DllImport("user32.dll", EntryPoint:="GetAsyncKeyState", SetLastError:=True)> _
  Private Shared Function GetAsyncKeyState(ByVal arg1 As Integer) As Int16
  End Function

  <StructLayout(LayoutKind.Sequential)> _
  Public Structure LASTINPUTINFO
    <MarshalAs(UnmanagedType.U4)> _
    Public cbSize As Integer
    <MarshalAs(UnmanagedType.U4)> _
    Public dwTime As Integer
  End Structure

  <DllImport("user32.dll", EntryPoint:="GetLastInputInfo")> _
  Public Shared Function GetLastInputInfo( _
    ByRef plii As LASTINPUTINFO) As Boolean
  End Function
#End Region

  ''' <summary>
  ''' Milliseconds without input after which the user no longer counts as present.
  ''' </summary>
  Private Const IDLE_THRESHOLD As Integer = 60000
  ''' <summary>
  ''' The high bit of GetAsyncKeyState's result is set while the key is down.
  ''' </summary>
  Private Const KEY_DOWN As Int16 = &H8000S
  ''' <summary>
  ''' The scan starts above the mouse-button key codes, so only keyboard keys are polled.
  ''' </summary>
  Private Const KEY_FIRST As Integer = &H8
  Private Const KEY_LAST As Integer = &HFE

  Public Sub New(ByVal Logger As cLogger)
    MyBase.New("UserInput", Logger)
  End Sub

#Region "init"
  Public Overrides Function Initialize() As Boolean
    Try
      ' This sets the baseline, so the first CheckMouse measures real movement and not the
      ' distance from (0, 0).
      GetCursorPos(s_xPt)
      Return True
    Catch ex As Exception
      LogError("Initialize", ex)
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Active after recent input, a mouse move since the last round or a key held down.
  ''' </summary>
  Public Overrides Function IsActive() As Boolean
    Try
      Dim l_Info As New LASTINPUTINFO
      ' cbSize has to be filled in before the call, or GetLastInputInfo fails.
      l_Info.cbSize = Marshal.SizeOf(l_Info)
      ' TickCount wraps to a negative value after about 24.9 days; widening to Long and masking to
      ' 32 bits gives the elapsed time modulo 2^32. For example, a tick count of -2147483000 and
      ' dwTime 2147483000 give -4294966000, which masks to 1296 ms.
      If GetLastInputInfo(l_Info) AndAlso ((CLng(Environment.TickCount) - l_Info.dwTime) And &HFFFFFFFFL) < IDLE_THRESHOLD Then Return True
      ' This runs only when no recent input was found, so the stored cursor position is not
      ' updated in rounds that return early above.
      If CheckMouse() > 0 Then Return True
      ' The method returns at the first key found down; otherwise it asks about every code up to
      ' KEY_LAST.
      For l_Key As Integer = KEY_FIRST To KEY_LAST
        If (GetAsyncKeyState(l_Key) And KEY_DOWN) = KEY_DOWN Then Return True
      Next
      Return False
    Catch ex As Exception
      LogError("IsActive", ex)
      Return False
    End Try
  End Function

  ''' <summary>
  ''' This holds no counters or handles, so there is nothing to release.
  ''' </summary>
  Public Overrides Sub Dispose()
  End Sub
#End Region

#Region "mouse check"
  ''' <summary>
  ''' How far, in pixels, the cursor moved since the last check.
  ''' </summary>
  Private Function CheckMouse() As Integer
    Dim l_Pt As New NativePoint
    GetCursorPos(l_Pt)
    ' Movement is measured as the sum of the horizontal and vertical distances: going from (100,
    ' 100) to (103, 96) gives 3 + 4 = 7.
    Dim l_Moved As Integer = Math.Abs(l_Pt.X - s_xPt.X) + Math.Abs(l_Pt.Y - s_xPt.Y)
    s_xPt = l_Pt
    Return l_Moved
  End Function
#End Region
End Class
End Namespace
