Imports System
Imports Microsoft.Win32
Imports MireTecTools
Imports RenvoVan


Namespace MitaRio
Partial Public Class cScreenSaverSensor : Inherits cSensor

  Private s_xTools As cTools
  Private s_bScreenSaverOnDelay As Boolean

  Private Function IsScreensaverRunning() As Boolean
    Return True
  End Function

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
