Imports System.Diagnostics
Imports RenvoVan
Namespace MitaRio
Partial Public Class cPrinterSensor : Inherits cSensor
  Private s_sensor1 As PerformanceCounter
  Private s_sensor2 As PerformanceCounter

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
