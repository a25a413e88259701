Imports System
Imports System.Collections
Imports RenvoVan
Imports Microsoft.Win32

Namespace MitaRio
Partial Public Class cApplicationSensor : Inherits cSensor

  ''' <summary>
  ''' Entries are cApplication objects in file order, and the index that RemoveApplication and
  ''' ChangeApplication take is the position in this list.
  ''' </summary>
  Public Applications As ArrayList
  Private s_strAppFile As String

  ''' <summary>
  ''' The tracked-application list, under CommonApplicationData\MireTec, read by the agent and
  ''' written by DorlaVan.
  ''' </summary>
  Public Sub New(ByVal Logger As cLogger)
    MyBase.New("Application", Logger)
    Applications = New ArrayList
    ' The path is fixed here, so LoadApplications and SaveApplications always read and write the
    ' same file.
    s_strAppFile = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\MireTec\applications.xml"
  End Sub

#Region "init"
  Public Overrides Function Initialize() As Boolean
    ' This is false only when the file exists but cannot be loaded; a missing file still
    ' initializes with an empty list.
    Return LoadApplications()
  End Function

  ''' <summary>
  ''' Active while any tracked application in use is running.
  ''' </summary>
  Public Overrides Function IsActive() As Boolean
    ' The loop stops at the first active entry, so later entries are not sampled that round and
    ' their stored processor time is not updated.
    For Each a As cApplication In Applications
      If a.IsActive() Then Return True
    Next
    Return False
  End Function
  Public Overrides Sub Dispose()
    ' Clearing also drops the processor times kept for each process, so activity tracking starts
    ' over after a reload.
    Applications.Clear()
  End Sub
#End Region

  ''' <summary>
  ''' A missing file is an empty list. A process already in the list keeps the processor time seen
  ''' for it, so reloading each round does not lose what IsActive compares against.
  ''' </summary>
  Public Function LoadApplications() As Boolean
    ' The previous entries are copied before the list is cleared, so their processor times can be
    ' handed to the reloaded entries with the same process name.
    Dim l_Old As New ArrayList(Applications)
    ' The list is cleared before the Try, so a load that fails part-way leaves only the entries
    ' read before the failure.
    Applications.Clear()
    Try
      ' If the file is missing, the result is true and the old entries are dropped without
      ' carrying their state.
      If Not System.IO.File.Exists(s_strAppFile) Then Return True
      Dim l_Xml As New System.Xml.XmlDocument
      l_Xml.Load(s_strAppFile)
      For Each l_Node As System.Xml.XmlElement In l_Xml.SelectNodes("/Applications/Application")
        ' Only the exact text "True" sets Use or CheckActivity, which matches what
        ' Boolean.ToString writes in SaveApplications; a missing attribute or any other text reads
        ' as False.
        Dim l_App As New cApplication(l_Node.GetAttribute("Use") = "True", l_Node.GetAttribute("Name"), l_Node.GetAttribute("ProcessName"), l_Node.GetAttribute("CheckActivity") = "True", l_Node.GetAttribute("Kill"))
        For Each a As cApplication In l_Old
          ' There is no Exit For, so if several old entries share a process name, the last one's
          ' state wins.
          If a.ProcessName = l_App.ProcessName Then l_App.s_lState = a.s_lState
        Next
        Applications.Add(l_App)
      Next
      Return True
    Catch ex As Exception
      LogError("LoadApplications", ex)
      Return False
    End Try
  End Function
  ''' <summary>
  ''' The whole file is rewritten from the current list, in list order, and any entry that was
  ''' removed disappears from it.
  ''' </summary>
  Public Function SaveApplications() As Boolean
    Try
      Dim l_Xml As New System.Xml.XmlDocument
      Dim l_Root As System.Xml.XmlElement = l_Xml.CreateElement("Applications")
      l_Xml.AppendChild(l_Root)
      For Each a As cApplication In Applications
        Dim l_Node As System.Xml.XmlElement = l_Xml.CreateElement("Application")
        l_Node.SetAttribute("Use", a.Use.ToString())
        l_Node.SetAttribute("Name", a.Name)
        l_Node.SetAttribute("ProcessName", a.ProcessName)
        l_Node.SetAttribute("CheckActivity", a.CheckActivity.ToString())
        l_Node.SetAttribute("Kill", a.Kill)
        l_Root.AppendChild(l_Node)
      Next
      ' The folder is created first because the save fails if it is missing; the call does nothing
      ' when the folder already exists.
      System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(s_strAppFile))
      l_Xml.Save(s_strAppFile)
      Return True
    Catch ex As Exception
      LogError("SaveApplications", ex)
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Returns the new application's index.
  ''' </summary>
  Public Function AddApplication(ByVal a As cApplication) As Integer
    ' ArrayList.Add returns the previous count: with three entries, the new one gets index 3.
    Return Applications.Add(a)
  End Function
  Public Function RemoveApplication(ByVal Index As Integer) As Boolean
    ' An out-of-range index is refused with false instead of letting RemoveAt throw.
    If Index < 0 OrElse Index >= Applications.Count Then Return False
    Applications.RemoveAt(Index)
    Return True
  End Function
  Public Function ChangeApplication(ByVal Index As Integer, ByVal a As cApplication) As Boolean
    If Index < 0 OrElse Index >= Applications.Count Then Return False
    ' The replacement keeps its own stored state: one built with New starts at -1, so its next
    ' check cannot count as activity.
    Applications(Index) = a
    Return True
  End Function

End Class
End Namespace
