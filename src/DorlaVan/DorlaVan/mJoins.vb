Imports Microsoft.Win32

Namespace DorlaVan

''' <summary>
''' Writes to the program's log, SharedState.Logger.
''' </summary>
Module Logging
    Public Sub WriteLine(ByVal Message As String)
        If SharedState.Logger IsNot Nothing Then SharedState.Logger.Write(Message, RenvoVan.cLogger.eLogType.Info)
    End Sub

    Public Sub Exception(ByVal ex As System.Exception)
        If SharedState.Logger IsNot Nothing Then SharedState.Logger.Write(ex.ToString(), RenvoVan.cLogger.eLogType.Err)
    End Sub
End Module

''' <summary>
''' Saving SharedState.Settings.
''' </summary>
Module Settings
    ''' <summary>
    ''' True when the settings were saved.
    ''' </summary>
    Public Function SaveSettings() As Boolean
        Try
            SharedState.Settings.Save()
            Return True
        Catch ex As System.Exception
            Logging.Exception(ex)
            Return False
        End Try
    End Function
End Module

''' <summary>
''' The HKLM Run value "DorlaVan" that starts the program with Windows (and that MireTecCleanUp
''' deletes), following cSettings.RunOnStartup.
''' </summary>
Module RegistryFunctions
    Private Const RUN_KEY As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Run\"
    Private Const RUN_VALUE As String = "DorlaVan"

    ''' <summary>
    ''' Writes the Run value when the program is to run on startup.
    ''' </summary>
    Public Sub RunSplashScreen()
        Try
            If Not SharedState.Settings.RunOnStartup Then Exit Sub
            Using l_Key As RegistryKey = Registry.LocalMachine.CreateSubKey(RUN_KEY)
                l_Key.SetValue(RUN_VALUE, """" & Application.ExecutablePath & """")
            End Using
        Catch ex As System.Exception
            Logging.Exception(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the Run value when the program is not to run on startup.
    ''' </summary>
    Public Sub UnregisterSplashAndStart()
        Try
            If SharedState.Settings.RunOnStartup Then Exit Sub
            Using l_Key As RegistryKey = Registry.LocalMachine.OpenSubKey(RUN_KEY, True)
                If l_Key IsNot Nothing Then l_Key.DeleteValue(RUN_VALUE, False)
            End Using
        Catch ex As System.Exception
            Logging.Exception(ex)
        End Try
    End Sub
End Module

End Namespace

Namespace DorlaVan.Web
''' <summary>
''' Opens web pages in the user's browser.
''' </summary>
Module BrowserHost
    ''' <summary>
    ''' Opens URL in the default browser through explorer.exe; Target names the caller's link and is
    ''' not used.
    ''' </summary>
    Public Sub NavLaunchURL(ByVal Target As String, ByVal URL As String)
        Process.Start("explorer.exe", URL)
    End Sub
End Module
End Namespace
