Imports System.Runtime.InteropServices
Imports RenvoVan

Namespace MitaRio
Partial Public Class cUserInputSensor : Inherits cSensor

#Region "declarations"
  Private Structure NativePoint
    Public X As Integer
    Public Y As Integer
  End Structure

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

#Region "mouse check"
  Private Function CheckMouse() As Integer
    Return 0
  End Function
#End Region
End Class
End Namespace
