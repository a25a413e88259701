' Passes text and exceptions to the shared logger as Info and Err entries; both calls are skipped
' while SharedState.Logger is Nothing.
Namespace DorlaVan
''' <summary>
''' Writes to the program's log, SharedState.Logger.
''' </summary>
Module Logging
    Public Sub WriteLine(ByVal Message As String)
        If SharedState.Logger IsNot Nothing Then SharedState.Logger.Write(Message, RenvoVan.cLogger.eLogType.Info)
    End Sub

    Public Sub Exception(ByVal ex As System.Exception)
        ' ToString puts the exception's type, message and stack trace in one entry.
        If SharedState.Logger IsNot Nothing Then SharedState.Logger.Write(ex.ToString(), RenvoVan.cLogger.eLogType.Err)
    End Sub
End Module
End Namespace
