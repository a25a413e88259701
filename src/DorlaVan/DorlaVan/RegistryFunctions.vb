Imports Microsoft.Win32

Namespace DorlaVan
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
    Public Sub RegisterRunOnStartup()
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
    Public Sub UnregisterRunOnStartup()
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
