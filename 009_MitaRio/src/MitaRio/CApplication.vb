Imports Microsoft.Win32
Imports RenvoVan

Imports System.Windows.Forms

Namespace MitaRio
<Serializable()> _
Public Class cApplication

#Region "Declaration"
  Private s_bUse As Boolean
  Private s_strAppName As String
  Private s_strProcName As String
  Private s_bCheckActivity As Boolean
  Private s_lState As Long
  Private s_strKill As String
#End Region

#Region "init"
  Public Sub New(ByVal iUse As Boolean, ByVal iName As String, ByVal iProcessName As String, ByVal iCheckActivity As Boolean, ByVal iKill As String)
  End Sub

  Public Sub Dispose()
  End Sub
#End Region

  Public Overrides Function ToString() As String
    Return ""
  End Function

  Public Function IsActive() As Boolean
    Return True
  End Function

#Region "properties"
  Public Property Use() As Boolean
    Get
      Return True
    End Get
    Set(ByVal Value As Boolean)
    End Set
  End Property
  Public Property Name() As String
    Get
      Return ""
    End Get
    Set(ByVal Value As String)
    End Set
  End Property
  Public Property ProcessName() As String
    Get
      Return ""
    End Get
    Set(ByVal Value As String)
    End Set
  End Property
  Public Property CheckActivity() As Boolean
    Get
      Return True
    End Get
    Set(ByVal Value As Boolean)
    End Set
  End Property
  Public Property Kill() As String
    Get
      Return ""
    End Get
    Set(ByVal Value As String)
    End Set
  End Property
#End Region
End Class
End Namespace
