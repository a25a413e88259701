Imports System.Diagnostics
Imports RenvoVan
Namespace MitaRio
Partial Public Class cPrinterSensor : Inherits cSensor
  Private s_sensor1 As PerformanceCounter
  Private s_sensor2 As PerformanceCounter

  ''' <summary>
  ''' One category name serves the existence check and both counters.
  ''' </summary>
  Private Const PRINT_CATEGORY As String = "Print Queue"

  Public Sub New(ByVal Logger As cLogger)
    MyBase.New("Printer", Logger)
  End Sub

#Region "init"
  ''' <summary>
  ''' False, and logged, where the host has no print queue counters.
  ''' </summary>
  Public Overrides Function Initialize() As Boolean
    Try
      If Not PerformanceCounterCategory.Exists(PRINT_CATEGORY) Then
        ' A missing category is logged as information, not as an error, since the sensor is just
        ' unusable on this host.
        s_Logger.Write("MitaRio", s_Name, "Initialize", 10, "No performance counter category " & PRINT_CATEGORY, cLogger.eLogType.Info)
        Return False
      End If
      ' Both counters are plain counts of jobs, not rates, so no first read is needed to prime
      ' them.
      s_sensor1 = New PerformanceCounter(PRINT_CATEGORY, "Jobs", "_Total")
      s_sensor2 = New PerformanceCounter(PRINT_CATEGORY, "Jobs Spooling", "_Total")
      Return True
    Catch ex As Exception
      LogError("Initialize", ex)
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Active while any print job is queued or spooling.
  ''' </summary>
  Public Overrides Function IsActive() As Boolean
    Try
      ' Since the sum is only compared with 0, a job counted by both counters still gives the same
      ' answer; if Initialize failed, the counters are Nothing and the call throws, which is
      ' logged and returned as False.
      Return s_sensor1.NextValue() + s_sensor2.NextValue() > 0
    Catch ex As Exception
      LogError("IsActive", ex)
      Return False
    End Try
  End Function

  Public Overrides Sub Dispose()
    ' Each counter is checked separately because Initialize can fail after creating only the
    ' first.
    If s_sensor1 IsNot Nothing Then s_sensor1.Dispose()
    If s_sensor2 IsNot Nothing Then s_sensor2.Dispose()
    s_sensor1 = Nothing
    s_sensor2 = Nothing
  End Sub
#End Region
End Class
End Namespace
