Imports System.Diagnostics
Imports RenvoVan
Namespace MitaRio
Partial Public Class cDiskSensor : Inherits cSensor
  ''' <summary>
  ''' This is Nothing before a successful Initialize, so any read before then falls into the catch
  ''' and gives False.
  ''' </summary>
  Private s_sensor As PerformanceCounter

  ''' <summary>
  ''' Average disk time, in percent, above which the machine counts as in use.
  ''' </summary>
  Private Const DISK_THRESHOLD As Single = 20

  Public Sub New(ByVal Logger As cLogger)
    MyBase.New("Disk", Logger)
  End Sub

#Region "init"
  Public Overrides Function Initialize() As Boolean
    Try
      s_sensor = New PerformanceCounter("PhysicalDisk", "% Disk Time", "_Total")
      ' A rate counter needs an earlier sample, so this discarded read lets the first IsActive
      ' give a real value.
      s_sensor.NextValue()
      Return True
    Catch ex As Exception
      LogError("Initialize", ex)
      Return False
    End Try
  End Function

  Public Overrides Function IsActive() As Boolean
    Try
      ' The average smooths out short bursts: readings of 0, 0, 0, 50 and 60 give 22, just above
      ' the threshold.
      WriteValue(s_sensor.NextValue())
      Return ReadAvgValue() > DISK_THRESHOLD
    Catch ex As Exception
      LogError("IsActive", ex)
      Return False
    End Try
  End Function

  Public Overrides Sub Dispose()
    ' Disposing twice or without initializing does not throw.
    If s_sensor IsNot Nothing Then s_sensor.Dispose()
    s_sensor = Nothing
  End Sub
#End Region
End Class
End Namespace
