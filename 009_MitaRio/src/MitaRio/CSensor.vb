Imports System.Collections
Imports RenvoVan

Namespace MitaRio
Public MustInherit Class cSensor
  Protected s_Name As String
  Protected s_Logger As cLogger
  Protected s_Values As ArrayList
  Protected s_ValuesMax As Integer

#Region "init"
  Public MustOverride Function Initialize() As Boolean

  Public MustOverride Function IsActive() As Boolean
  Public MustOverride Sub Dispose()
#End Region

  Protected Sub New(ByVal Name As String, ByVal Logger As cLogger)
  End Sub

#Region "properties"
  Public Overrides Function ToString() As String
    Return ""
  End Function
#End Region

#Region "values"
  Protected Sub WriteValue(ByVal Value As Single)
  End Sub

  Protected Function ReadAvgValue() As Single
  End Function
#End Region
End Class
End Namespace
