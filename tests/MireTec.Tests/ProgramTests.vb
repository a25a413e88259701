''' <summary>
''' The screen saver's activity check and the clean-up tool, through the HKLM keys they read and write.
''' </summary>
Public Class ProgramTests

    ''' <summary>
    ''' Mono keeps one cached handle per key path string, so the tests open the keys under the same
    ''' strings the programs use.
    ''' </summary>
    Private Shared Sub SetUserActive(ByVal Active As Boolean, ByVal Stamp As Date)
        Using l_Key As RegistryKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\MireTec\")
            l_Key.SetValue("UserActive", Active)
            l_Key.SetValue("UserActiveTimeStamp", Stamp.Ticks)
        End Using
    End Sub

    <Fact>
    Public Sub ScreenSaver_StaysAwayOnlyWhileActivityIsFresh()
        SetUserActive(True, Date.Now)
        Assert.True(MireTecScreenSaver.mPublic.IsUserActive())
        SetUserActive(True, Date.Now.AddHours(-2))
        Assert.False(MireTecScreenSaver.mPublic.IsUserActive())
        SetUserActive(False, Date.Now)
        Assert.False(MireTecScreenSaver.mPublic.IsUserActive())
    End Sub

    <Fact>
    Public Sub CleanUp_RemovesRunValuesOnlyForItsArgument()
        Dim l_Run As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Run\"
        Using l_Key As RegistryKey = Registry.LocalMachine.CreateSubKey(l_Run)
            l_Key.SetValue("MireTecAgent", "a")
            l_Key.SetValue("DorlaVan", "d")
        End Using
        Dim l_Main = GetType(MireTecCleanUp.mMain).GetMethod("Main")
        l_Main.Invoke(Nothing, {New String() {"uninstall"}})
        Assert.Equal("d", Registry.LocalMachine.OpenSubKey(l_Run, True).GetValue("DorlaVan"))
        l_Main.Invoke(Nothing, {New String() {"UninstaLLlll"}})
        Assert.Null(Registry.LocalMachine.OpenSubKey(l_Run, True).GetValue("MireTecAgent"))
        Assert.Null(Registry.LocalMachine.OpenSubKey(l_Run, True).GetValue("DorlaVan"))
    End Sub

End Class
