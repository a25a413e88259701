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

  ''' <summary>
  ''' How many of the latest values the average is taken over.
  ''' </summary>
  Protected Const VALUES_MAX As Integer = 5

  Protected Sub New(ByVal Name As String, ByVal Logger As cLogger)
    s_Name = Name
    s_Logger = Logger
    s_Values = New ArrayList
    s_ValuesMax = VALUES_MAX
  End Sub

#Region "properties"
  Public Overrides Function ToString() As String
    Return s_Name
  End Function
#End Region

#Region "values"
  ''' <summary>
  ''' Keeps at most s_ValuesMax values; the oldest goes first.
  ''' </summary>
  Protected Sub WriteValue(ByVal Value As Single)
    s_Values.Add(Value)
    While s_Values.Count > s_ValuesMax
      s_Values.RemoveAt(0)
    End While
  End Sub

  Protected Function ReadAvgValue() As Single
    If s_Values.Count = 0 Then Return 0
    Dim l_Sum As Single = 0
    For Each l_Value As Single In s_Values
      l_Sum += l_Value
    Next
    Return l_Sum / s_Values.Count
  End Function

  ''' <summary>
  ''' Logs a failure through the sensor's logger, named after the sensor.
  ''' </summary>
  Protected Sub LogError(ByVal Procedure As String, ByVal ex As Exception)
    If s_Logger IsNot Nothing Then s_Logger.Write("MitaRio", s_Name, Procedure, 10, ex.Message, cLogger.eLogType.Err)
  End Sub
#End Region
End Class
End Namespace
