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

#Region "detection"
  Private Function IsFullscreen(ByVal iProc As Integer) As Boolean
    Return True
  End Function
#End Region

#Region "init"
  Public Overrides Function Initialize() As Boolean
    Return True
  End Function

  Public Overrides Function IsActive() As Boolean
    Return True
  End Function

  Public Overrides Sub Dispose()
  End Sub
#End Region
End Class
End Namespace
