Imports RenvoVan
Namespace MitaRio
Partial Public Class cNetworkSensor : Inherits cSensor
  Private s_sensors As ArrayList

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
