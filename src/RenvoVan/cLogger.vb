''' <summary>
''' Appends timestamped, tab-separated log lines to one file, filtered by a configured level. The
''' constructor creates the folder if needed and opens the file for appending, with other readers
''' allowed, keeping a single writer over a synchronized stream. Each Write flushes at once, so
''' lines reach disk right away. Dispose must come last, because it sets the writer to Nothing and
''' any later Write would throw.
''' </summary>
<Serializable()> _
Public Class cLogger

#Region "Enumerators"
Public Enum eLogType
    Debug = 0
    Info = 1
    Err = 2
    All = 3
End Enum
#End Region

#Region "Local Variables"
Private l_Path As String = Nothing
Private l_Data As ArrayList = Nothing

Private l_FStream As System.IO.FileStream = Nothing
Private l_SWriter As System.IO.StreamWriter = Nothing

Private l_LogType As eLogType = eLogType.Debug
#End Region

#Region "Constructor"
Public Sub New(ByVal Path As String, ByVal LogType As eLogType)
    l_Path = Path
    l_LogType = LogType
    l_Data = New ArrayList()

    'Check file construction
    Dim Dir As String = System.IO.Path.GetDirectoryName(l_Path)
    ' An empty directory means a bare file name, which is opened relative to the current
    ' directory.
    If Dir <> "" AndAlso Not System.IO.Directory.Exists(Dir) Then
        System.IO.Directory.CreateDirectory(Dir)
    End If

    'Open log file
    l_FStream = New System.IO.FileStream(l_Path, IO.FileMode.Append, IO.FileAccess.Write, IO.FileShare.Read)
    l_SWriter = New System.IO.StreamWriter(System.IO.Stream.Synchronized(l_FStream))
End Sub

Public Sub Dispose()
    l_SWriter.Flush()
    l_SWriter.Close()
    l_SWriter.Dispose()
    l_SWriter = Nothing

    l_FStream.Close()
    l_FStream.Dispose()
    l_FStream = Nothing
End Sub
#End Region

#Region "Public Functions"
Public Sub Write(ByVal Message As String, ByVal MsgType As eLogType)

    ' This is an exact match, not a threshold. With level Info, Debug and Err messages are
    ' dropped, and only All lets every type through.
    If l_LogType <> eLogType.All And l_LogType <> MsgType Then
        Exit Sub
    End If

    Dim Msg As String = System.DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") + vbTab

    'Message prefix
    Select Case MsgType
        Case eLogType.Debug
            Msg += "[DEBUG]" & vbTab
        Case eLogType.Info
            Msg += "[INFO]" & vbTab
        Case eLogType.Err
            Msg += "[ERR]" & vbTab
    End Select

    'Real message
    Msg += Message
    l_SWriter.WriteLine(Msg)
    l_SWriter.Flush()
End Sub


Public Sub Write(ByVal AssemblyName As String, ByVal ClassName As String, ByVal ProcedureName As String, ByVal ProcedureLine As Integer, ByVal Message As String, ByVal MsgType As eLogType)

    If l_LogType <> eLogType.All And l_LogType <> MsgType Then
        Exit Sub
    End If

    Dim Msg As String = System.DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") + vbTab

    'Message prefix
    Select Case MsgType
        Case eLogType.Debug
            Msg += "[DEBUG]" & vbTab
        Case eLogType.Info
            Msg += "[INFO]" & vbTab
        Case eLogType.Err
            ' This overload writes "[ERROR]" where the other writes "[ERR]", so readers must
            ' accept both.
            Msg += "[ERROR]" & vbTab
    End Select

    'Real message
    l_SWriter.WriteLine(Msg + AssemblyName + vbTab + ClassName + vbTab + ProcedureName + vbTab + ProcedureLine.ToString + vbTab + Message.ToString)
    l_SWriter.Flush()
End Sub

Public Property LogType() As eLogType
    Get
        Return l_LogType
    End Get
    Set(ByVal value As eLogType)
        ' The new level applies from the next Write call.
        l_LogType = value
    End Set
End Property
#End Region

End Class
