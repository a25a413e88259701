Imports System.Diagnostics
Imports RenvoVan
Namespace MitaRio
Partial Public Class cNetworkSensor : Inherits cSensor
  ''' <summary>
  ''' Each entry is a PerformanceCounter for one network interface instance, fixed when Initialize
  ''' runs.
  ''' </summary>
  Private s_sensors As ArrayList

  ''' <summary>
  ''' Average traffic over all interfaces, in bytes per second, above which the machine counts as in
  ''' use.
  ''' </summary>
  Private Const NETWORK_THRESHOLD As Single = 50000

  Public Sub New(ByVal Logger As cLogger)
    MyBase.New("Network", Logger)
  End Sub

#Region "init"
  ''' <summary>
  ''' One counter per network interface.
  ''' </summary>
  Public Overrides Function Initialize() As Boolean
    Try
      s_sensors = New ArrayList
      ' Interfaces that appear after Initialize are not watched until Initialize runs again.
      For Each l_Interface As String In New PerformanceCounterCategory("Network Interface").GetInstanceNames()
        Dim l_Counter As New PerformanceCounter("Network Interface", "Bytes Total/sec", l_Interface)
        l_Counter.NextValue()
        s_sensors.Add(l_Counter)
      Next
      ' A host with no network interface instances makes this sensor fail to initialize.
      Return s_sensors.Count > 0
    Catch ex As Exception
      LogError("Initialize", ex)
      Return False
    End Try
  End Function

  Public Overrides Function IsActive() As Boolean
    Try
      ' All interfaces are summed into one sample before averaging: readings of 30000 and 25000
      ' make 55000, which is above the threshold if the other stored samples are similar.
      Dim l_Total As Single = 0
      For Each l_Counter As PerformanceCounter In s_sensors
        l_Total += l_Counter.NextValue()
      Next
      WriteValue(l_Total)
      Return ReadAvgValue() > NETWORK_THRESHOLD
    Catch ex As Exception
      LogError("IsActive", ex)
      Return False
    End Try
  End Function

  Public Overrides Sub Dispose()
    ' If Initialize never ran, or Dispose already ran, there is nothing to free.
    If s_sensors Is Nothing Then Exit Sub
    For Each l_Counter As PerformanceCounter In s_sensors
      ' If Initialize stopped part-way, the counters created before the failure are still in the
      ' list and are freed here.
      l_Counter.Dispose()
    Next
    s_sensors = Nothing
  End Sub
#End Region
End Class
End Namespace
