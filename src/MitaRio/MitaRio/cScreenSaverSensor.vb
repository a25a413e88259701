Imports System
Imports Microsoft.Win32
Imports MireTecTools
Imports RenvoVan


Namespace MitaRio
Partial Public Class cScreenSaverSensor : Inherits cSensor

  Private s_xTools As cTools
  Private s_bScreenSaverOnDelay As Boolean

  Public Sub New(ByVal Logger As cLogger)
    MyBase.New("ScreenSaver", Logger)
  End Sub

  Private Function IsScreensaverRunning() As Boolean
    Return s_xTools.ScreenSaverRunning() = 1
  End Function

#Region "init"
  Public Overrides Function Initialize() As Boolean
    s_xTools = New cTools
    s_bScreenSaverOnDelay = False
    Return s_xTools.ScreenSaverRunning() >= 0
  End Function

  ''' <summary>
  ''' A running screen saver is a sign that the user is away, never of activity: the sensor keeps
  ''' whether one runs and is never active.
  ''' </summary>
  Public Overrides Function IsActive() As Boolean
    s_bScreenSaverOnDelay = IsScreensaverRunning()
    Return False
  End Function

  Public Overrides Sub Dispose()
    If s_xTools IsNot Nothing Then s_xTools.Dispose()
    s_xTools = Nothing
  End Sub
#End Region
End Class
End Namespace
