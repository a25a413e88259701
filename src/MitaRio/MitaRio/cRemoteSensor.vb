Namespace MitaRio
Partial Public Class cRemoteSensor : Inherits cSensor

  Public Sub New(ByVal Logger As RenvoVan.cLogger)
    MyBase.New("Remote", Logger)
  End Sub

  Public Overrides Sub Dispose()
  End Sub

  Public Overrides Function Initialize() As Boolean
    Return True
  End Function

  ''' <summary>
  ''' Active while the desktop is used through a remote session.
  ''' </summary>
  Public Overrides Function IsActive() As Boolean
    Return SystemInformation.TerminalServerSession
  End Function
End Class
End Namespace
