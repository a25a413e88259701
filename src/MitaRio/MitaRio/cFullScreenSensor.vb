Imports System
Imports System.Drawing

Imports System.Runtime.InteropServices

Imports MireTecTools
Imports RenvoVan

Namespace MitaRio
Partial Public Class cFullScreenSensor : Inherits cSensor

#Region "windows api"
  <DllImport("user32.dll", EntryPoint:="SystemParametersInfo", SetLastError:=True)> _
  Private Shared Function SystemParametersInfo(ByVal arg1 As Integer, ByVal arg2 As Integer, ByRef arg3 As Boolean, ByVal arg4 As Integer) As Integer
  End Function

  <DllImport("user32.dll", EntryPoint:="GetForegroundWindow", SetLastError:=True)> _
  Private Shared Function GetForegroundWindow() As Integer
  End Function
  <DllImport("user32.dll", EntryPoint:="GetWindowRect", SetLastError:=True)> _
  Private Shared Function GetWindowRect(ByVal hWnd As IntPtr, ByRef xMyRect As NativeRect) As Boolean
  End Function
  <DllImport("user32.dll", EntryPoint:="GetWindowThreadProcessId", SetLastError:=True)> _
  Private Shared Function GetWindowThreadProcessId(ByVal hwnd As IntPtr, ByRef lpdwProcessId As Int32) As Int32
  End Function
  <DllImport("user32.dll", EntryPoint:="GetDesktopWindow", SetLastError:=True)> _
  Private Shared Function GetDesktopWindow() As Integer
  End Function

  Private Structure NativeRect
    Public Left As Int32
    Public Top As Int32
    Public Right As Int32
    Public Bottom As Int32
  End Structure
#End Region

#Region "declarations"
  Private s_xTools As cTools
  Private s_iProc As Integer

  Private s_dOffset As Double
#End Region

  ''' <summary>
  ''' Pixels a window may fall short of each screen edge and still count as covering it.
  ''' </summary>
  Private Const FULLSCREEN_OFFSET As Double = 2

  Public Sub New(ByVal Logger As cLogger)
    MyBase.New("FullScreen", Logger)
  End Sub

#Region "detection"
  ''' <summary>
  ''' True when the foreground window belongs to another process than iProc, is not the desktop and
  ''' covers the whole primary screen.
  ''' </summary>
  Private Function IsFullscreen(ByVal iProc As Integer) As Boolean
    Dim l_Window As Integer = GetForegroundWindow()
    If l_Window = 0 OrElse l_Window = GetDesktopWindow() Then Return False

    Dim l_Proc As Int32 = 0
    GetWindowThreadProcessId(New IntPtr(l_Window), l_Proc)
    If l_Proc = iProc Then Return False

    Dim l_Rect As New NativeRect
    If Not GetWindowRect(New IntPtr(l_Window), l_Rect) Then Return False
    Dim l_Screen As Rectangle = System.Windows.Forms.Screen.PrimaryScreen.Bounds
    Return l_Rect.Left <= l_Screen.Left + s_dOffset AndAlso l_Rect.Top <= l_Screen.Top + s_dOffset _
      AndAlso l_Rect.Right >= l_Screen.Right - s_dOffset AndAlso l_Rect.Bottom >= l_Screen.Bottom - s_dOffset
  End Function
#End Region

#Region "init"
  Public Overrides Function Initialize() As Boolean
    s_xTools = New cTools
    s_iProc = Process.GetCurrentProcess().Id
    s_dOffset = FULLSCREEN_OFFSET
    Return True
  End Function

  ''' <summary>
  ''' Active while another program fills the screen (a film, a presentation, a game), unless it is a
  ''' screen saver.
  ''' </summary>
  Public Overrides Function IsActive() As Boolean
    Try
      Return IsFullscreen(s_iProc) AndAlso s_xTools.ScreenSaverRunning() <> 1
    Catch ex As Exception
      LogError("IsActive", ex)
      Return False
    End Try
  End Function

  Public Overrides Sub Dispose()
    If s_xTools IsNot Nothing Then s_xTools.Dispose()
    s_xTools = Nothing
  End Sub
#End Region
End Class
End Namespace
