Imports System.Diagnostics
Imports RenvoVan
Namespace MitaRio
Partial Public Class cDiskSensor : Inherits cSensor
  Private s_sensor As PerformanceCounter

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
