Namespace MitaRio
Partial Public Class cRemoteSensor : Inherits cSensor

  Public Overrides Sub Dispose()
  End Sub

  Public Overrides Function Initialize() As Boolean
    Return True
  End Function

  Public Overrides Function IsActive() As Boolean
    Return True
  End Function
End Class
End Namespace
