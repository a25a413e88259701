Imports System
Imports System.Collections
Imports RenvoVan
Imports Microsoft.Win32

Namespace MitaRio
Partial Public Class cApplicationSensor : Inherits cSensor

  Public Applications As ArrayList
  Private s_strAppFile As String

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

  Public Function LoadApplications() As Boolean
    Return True
  End Function
  Public Function SaveApplications() As Boolean
    Return True
  End Function

  Public Function AddApplication(ByVal a As cApplication) As Integer
    Return 0
  End Function
  Public Function RemoveApplication(ByVal Index As Integer) As Boolean
    Return True
  End Function
  Public Function ChangeApplication(ByVal Index As Integer, ByVal a As cApplication) As Boolean
    Return True
  End Function

End Class
End Namespace
