' Wraps Windows power, session and status operations in methods that return a Boolean or an
' integer code instead of throwing. Each public method either calls a user32, kernel32 or advapi32
' function through P/Invoke, or runs shutdown.exe or powercfg.exe hidden through RunCommand, which
' treats exit code 0 as success. Every caught exception is stored in the single lastException
' field. GetLastErrorMessage reads that field and Dispose clears it. ShutdownApi must enable the
' shutdown privilege on the process token before calling ExitWindowsEx, and SetPowerScheme imports
' a file before activating the scheme by name.
#Region " Imports "

Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Management
Imports Microsoft.Win32

#End Region

Namespace MireTecTools

Public Class cTools

#Region " Functions "


#Region " API Calls "


    Private Declare Auto Function RegisterWindowMessage Lib "user32.dll" Alias "RegisterWindowMessage" (ByVal lpString As String) As UInteger

    ''' <summary>
    ''' Handles and message parameters are passed as 32-bit Integers; TurnOffMonitor is the only
    ''' caller.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessage", SetLastError:=True)> _
    Private Shared Function SendMessage( _
     ByVal hWnd As Integer, _
     ByVal msg As Integer, _
     ByVal wParam As Integer, _
     ByVal lParam As Integer) As Integer
    End Function

#Region "API Wrappers for user32.dll"
    <DllImport("user32.dll", EntryPoint:="LockWorkStation", SetLastError:=True)> _
     Private Shared Function LockWorkStation() As Boolean
    End Function


#End Region


#Region " API Wrappers for kernel32.dll "
    <DllImport("kernel32.dll", EntryPoint:="GetCurrentProcess", SetLastError:=True)> _
     Private Shared Function GetCurrentProcess() As IntPtr
    End Function
#End Region

#Region "API Wrappers for advapi32.dll"
    <DllImport("advapi32.dll", EntryPoint:="OpenProcessToken", SetLastError:=True)> _
     Private Shared Function OpenProcessToken( _
     ByVal processHandle As IntPtr, _
     ByVal desiredAccess As Integer, _
     ByRef tokenHandle As IntPtr) As Boolean
    End Function

    <DllImport("advapi32.dll", EntryPoint:="LookupPrivilegeValue", SetLastError:=True)> _
     Private Shared Function LookupPrivilegeValue( _
     ByVal systemName As String, _
     ByVal privilegeName As String, _
     ByRef privilegeLuid As Long) As Boolean
    End Function

    ''' <summary>
    ''' previousState and returnLength are passed as IntPtr.Zero, so the earlier privilege state is
    ''' not requested back.
    ''' </summary>
    <DllImport("advapi32.dll", EntryPoint:="AdjustTokenPrivileges", SetLastError:=True)> _
     Private Shared Function AdjustTokenPrivileges( _
     ByVal tokenHandle As IntPtr, _
     ByVal disableAllPrivileges As Boolean, _
     ByRef newState As TokenPrivileges, _
     ByVal bufferLength As Integer, _
     ByVal previousState As IntPtr, _
     ByVal returnLength As IntPtr) As Boolean
    End Function
#End Region

#Region "API Wrapper for user32.dll"
    <DllImport("user32.dll", EntryPoint:="ExitWindowsEx", SetLastError:=True)> _
     Private Shared Function ExitWindowsEx( _
     ByVal flags As Integer, _
     ByVal reason As Integer) As Boolean
    End Function

#End Region

#Region " API Wrappers for kernel32.dll "
    ''' <summary>
    ''' Under the Win32 contract, suspend True requests sleep and False requests hibernation;
    ''' SetSuspendState chooses which one.
    ''' </summary>
    <DllImport("kernel32.dll", EntryPoint:="SetSystemPowerState", SetLastError:=True)> _
     Private Shared Function SetSystemPowerState( _
     ByVal suspend As Boolean, _
     ByVal force As Boolean) As Boolean
    End Function

#End Region

#Region " API Wrappers for user32.dll "
    <DllImport("user32.dll", EntryPoint:="GetDesktopWindow", SetLastError:=True)> _
     Private Shared Function GetDesktopWindow() As Integer
    End Function
    <DllImport("user32.dll", EntryPoint:="GetForegroundWindow", SetLastError:=True)> _
     Private Shared Function GetForegroundWindow() As Integer
    End Function
    ''' <summary>
    ''' The Boolean is passed ByRef as the output buffer that SPI_GETSCREENSAVERRUNNING writes; a
    ''' zero return means the call failed.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SystemParametersInfo", SetLastError:=True)> _
     Private Shared Function SystemParametersInfo( _
     ByVal action As Integer, _
     ByVal param As Integer, _
     ByRef value As Boolean, _
     ByVal winIni As Integer) As Integer
    End Function
#End Region

#Region " API Wrappers for kernel32.dll "
    ''' <summary>
    ''' Fills SystemPowerStatus in place; callers turn a zero return into -1.
    ''' </summary>
    <DllImport("kernel32.dll", EntryPoint:="GetSystemPowerStatus", SetLastError:=True)> _
     Private Shared Function GetSystemPowerStatus( _
     ByRef powerStatus As SystemPowerStatus) As Integer
    End Function
#End Region

#End Region



#Region " Dispose "
    ''' <summary>
    ''' Only clears the stored exception, since the class keeps no other state.
    ''' </summary>
    Public Sub Dispose()
        lastException = Nothing
    End Sub
#End Region

#Region " Screen Functions "
    Public Function TurnOffMonitor() As Boolean
        Try
            ' The SendMessage result is ignored, so True means only that no exception was thrown.
            ' WM_SYSCOMMAND with SC_MONITORPOWER goes to all top-level windows, and lParam 2 asks
            ' the display to power off.
            SendMessage(HWND_BROADCAST, WM_SYSCOMMAND, SC_MONITORPOWER, MONITOR_OFF)
            Return True
        Catch ex As Exception
            lastException = ex
            Return False
        End Try
    End Function
#End Region

#Region " User Functions "

    Public Function LockComputer() As Boolean
        Try
            ' A native failure returns False without setting lastException; only a thrown
            ' exception sets it.
            Return LockWorkStation()
        Catch ex As Exception
            lastException = ex
            Return False
        End Try
    End Function

#End Region

#Region " Power Functions "

    Public Function SleepModeApi() As Boolean
        Return SetSuspendState(PowerState.Suspend)
    End Function

    Public Function HibernateApi() As Boolean
        Return SetSuspendState(PowerState.Hibernate)
    End Function

    Public Function HibernateCmd() As Boolean
        ' shutdown /h hibernates the local machine, and success means the tool exited with 0.
        Return RunCommand("shutdown.exe", "/h")
    End Function

    Public Function SetSuspendState(ByVal state As PowerState) As Boolean
        Try
            ' Suspend maps to True and every other PowerState maps to False (hibernate); force
            ' False does not force the transition.
            Return SetSystemPowerState(state = PowerState.Suspend, False)
        Catch ex As Exception
            lastException = ex
            Return False
        End Try
    End Function

#Region " Shutdown Functions "

    Public Function ShutdownApi() As Boolean
        Try
            ' ExitWindowsEx needs SeShutdownPrivilege enabled on the token, so the privilege is
            ' enabled first and a failure here stops the shutdown.
            If Not EnableShutdownPrivilege() Then Return False
            ' The flags combine as 1 Or 8 Or 16 = 25: shut down, power off, and force-close
            ' applications that stop responding; reason 0 supplies no reason code.
            Return ExitWindowsEx(EWX_SHUTDOWN Or EWX_POWEROFF Or EWX_FORCEIFHUNG, 0)
        Catch ex As Exception
            lastException = ex
            Return False
        End Try
    End Function

    Public Function ShutdownCmd() As Boolean
        ' /s /t 0 shuts down with a zero-second delay.
        Return RunCommand("shutdown.exe", "/s /t 0")
    End Function

#End Region

    Private Function EnableShutdownPrivilege() As Boolean
        Try
            Dim l_Token As IntPtr = IntPtr.Zero
            Dim l_Privileges As New TokenPrivileges
            ' Requests adjust and query rights on the current process token (32 Or 8 = 40).
            If Not OpenProcessToken(GetCurrentProcess(), TOKEN_ADJUST_PRIVILEGES Or TOKEN_QUERY, l_Token) Then Return False
            ' Nothing as the system name means the local machine; the LUID is written directly
            ' into the structure's Luid field.
            If Not LookupPrivilegeValue(Nothing, SE_SHUTDOWN_NAME, l_Privileges.Luid) Then Return False
            l_Privileges.PrivilegeCount = 1
            l_Privileges.Attributes = SE_PRIVILEGE_ENABLED
            ' The structure is 4 + 8 + 4 = 16 bytes under Pack 1, matching TOKEN_PRIVILEGES_SIZE;
            ' False for disableAllPrivileges means only the listed privilege is enabled.
            Return AdjustTokenPrivileges(l_Token, False, l_Privileges, TOKEN_PRIVILEGES_SIZE, IntPtr.Zero, IntPtr.Zero)
        Catch ex As Exception
            lastException = ex
            Return False
        End Try
    End Function

    Public Function EnableHibernation() As Boolean
        ' Returns at once when the registry already reports hibernation on; otherwise the powercfg
        ' call must succeed.
        If CheckHibernation() Then Return True
        Return RunCommand("powercfg.exe", "/hibernate on")
    End Function

    ''' <summary>
    ''' True when Windows reports hibernation as enabled (HKLM ...\Control\Power, HibernateEnabled = 1).
    ''' </summary>
    Private Function CheckHibernation() As Boolean
        Try
            Using l_Key As RegistryKey = Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Control\Power\", False)
                ' A missing key or value counts as disabled because GetValue falls back to 0;
                ' non-numeric data makes CInt throw, which the Catch below handles.
                Return l_Key IsNot Nothing AndAlso CInt(l_Key.GetValue("HibernateEnabled", 0)) = 1
            End Using
        Catch ex As Exception
            lastException = ex
            Return False
        End Try
    End Function
#End Region

#Region " PowerScheme Functions "

    ''' <summary>
    ''' Imports the power scheme file at Path and makes it the active one; the scheme's name is the
    ''' file name without its extension.
    ''' </summary>
    Public Function SetPowerScheme(ByVal Path As String) As Boolean
        ' Quoting the path keeps spaces intact; if the import fails, activation is not attempted.
        If Not RunCommand("powercfg.exe", "/import """ & Path & """") Then Return False
        ' For example, C:\Schemes\Quiet.pow yields the name Quiet, which is passed to /setactive.
        Return ApplyPowerScheme(System.IO.Path.GetFileNameWithoutExtension(Path))
    End Function

    ''' <summary>
    ''' Runs the command hidden and waits for it; True when it exits with 0.
    ''' </summary>
    Private Function RunCommand(ByVal command As String, ByVal arguments As String) As Boolean
        Try
            Dim l_Info As New ProcessStartInfo(command, arguments)
            ' UseShellExecute False starts the executable directly and lets CreateNoWindow take
            ' effect.
            l_Info.UseShellExecute = False
            l_Info.CreateNoWindow = True
            Using l_Process As Process = Process.Start(l_Info)
                ' Blocks the caller with no timeout until the tool ends, so that ExitCode can be
                ' read.
                l_Process.WaitForExit()
                Return l_Process.ExitCode = 0
            End Using
        Catch ex As Exception
            lastException = ex
            Return False
        End Try
    End Function

    Private Function ApplyPowerScheme(ByVal scheme As String) As Boolean
        Return RunCommand("powercfg.exe", "/setactive """ & scheme & """")
    End Function

#End Region

#Region " Information Gathering "

    ''' <summary>
    ''' 1 when a user is logged on, 0 when none, -1 on failure.
    ''' </summary>
    Public Function IsUserLogged() As Integer
        Dim l_Name As String = GetUsername()
        If l_Name Is Nothing Then Return -1
        ' An empty name gives 0 and any other name gives 1; Nothing arises only when GetUsername
        ' caught an exception.
        Return If(l_Name = "", 0, 1)
    End Function

    Public Function GetUsername() As String
        Try
            Return Environment.UserName
        Catch ex As Exception
            lastException = ex
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' 1 while a screen saver runs, 0 when none does, -1 on failure.
    ''' </summary>
    Public Function ScreenSaverRunning() As Integer
        Try
            Dim l_Running As Boolean = False
            ' A zero return from the query is reported as -1 without setting lastException.
            If SystemParametersInfo(SPI_GETSCREENSAVERRUNNING, 0, l_Running, 0) = 0 Then Return -1
            Return If(l_Running, 1, 0)
        Catch ex As Exception
            lastException = ex
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' 0 on battery, 1 on mains, 255 unknown, -1 on failure.
    ''' </summary>
    Public Function GetAcLineStatus() As Integer
        Try
            Dim l_Status As New SystemPowerStatus
            If GetSystemPowerStatus(l_Status) = 0 Then Return -1
            ' The AcLineStatus byte widens to Integer, so an unknown status comes back as 255, not
            ' -1.
            Return l_Status._acLineStatus
        Catch ex As Exception
            lastException = ex
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Whether the program runs with administrator rights.
    ''' </summary>
    Public Function RunsAsAdmin() As Boolean
        Try
            Return New System.Security.Principal.WindowsPrincipal(System.Security.Principal.WindowsIdentity.GetCurrent()).IsInRole(System.Security.Principal.WindowsBuiltInRole.Administrator)
        Catch ex As Exception
            lastException = ex
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The version of the running program.
    ''' </summary>
    Public Function GetVersionfromInstalled() As String
        Return Reflection.Assembly.GetEntryAssembly().GetName().Version.ToString()
    End Function

    ''' <summary>
    ''' 1 with a battery, 0 without, -1 when unknown or on failure.
    ''' </summary>
    Public Function IsBatteryPresent() As Integer
        Try
            Dim l_Status As New SystemPowerStatus
            If GetSystemPowerStatus(l_Status) = 0 Then Return -1
            ' 255 means Windows cannot read the battery state; this is checked before the bit test
            ' because 255 also has the 128 bit set.
            If l_Status._batteryFlag = BatteryFlag.Unknown Then Return -1
            ' Only the 128 bit is tested: a flag of 9 (High plus Charging) gives 1, and 128 gives
            ' 0.
            Return If((l_Status._batteryFlag And BatteryFlag.NoBattery) = BatteryFlag.NoBattery, 0, 1)
        Catch ex As Exception
            lastException = ex
            Return -1
        End Try
    End Function

#End Region

#End Region
#Region " Constants "

    ''' <summary>
    ''' Byte size of TokenPrivileges under Pack 1: a 4-byte count, an 8-byte LUID and 4-byte
    ''' attributes.
    ''' </summary>
    Private Const TOKEN_PRIVILEGES_SIZE As Integer = 16
    Private Const SC_MONITORPOWER As Integer = &HF170    ' 61808
    Private Const HWND_BROADCAST As Integer = &HFFFF  ' 65535
    Private Const MONITOR_OFF As Integer = 2
    Private Const WM_SYSCOMMAND As Integer = &H112    ' 274
    Private Const SE_PRIVILEGE_ENABLED As Integer = 2
    Private Const TOKEN_QUERY As Integer = &H8    ' 8
    Private Const TOKEN_ADJUST_PRIVILEGES As Integer = &H20 '32
    Private Const SE_SHUTDOWN_NAME As String = "SeShutdownPrivilege"
    Private Const EWX_LOGOFF As Integer = &H0     ' 0
    Private Const EWX_SHUTDOWN As Integer = &H1     ' 1
    Private Const EWX_REBOOT As Integer = &H2     ' 2
    Private Const EWX_FORCE As Integer = &H4     ' 4
    Private Const EWX_POWEROFF As Integer = &H8     ' 8
    Private Const EWX_FORCEIFHUNG As Integer = &H10    ' 16
    Private Const EXTRA_SHUTDOWN_FLAG As Integer = &H100   ' 256
    Private Const SPI_GETSCREENSAVERRUNNING As Integer = &H72    ' 114
#End Region

#Region " Fields "

    ''' <summary>
    ''' Shared by every Catch block in the class; it holds only the newest exception and is cleared
    ''' only by Dispose.
    ''' </summary>
    Private lastException As Exception

#End Region

#Region " Structs/Enums "

    ''' <summary>
    ''' Pack 1 places Luid at offset 4, as in a native single-entry TOKEN_PRIVILEGES; default
    ''' alignment would move it to offset 8.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)> Friend Structure TokenPrivileges
        Dim PrivilegeCount As Integer
        Dim Luid As Long
        Dim Attributes As Integer
    End Structure

    ''' <summary>
    ''' Field order and sizes follow the native SYSTEM_POWER_STATUS: four bytes, then two 32-bit
    ''' lifetimes in seconds.
    ''' </summary>
    Private Structure SystemPowerStatus

        Dim _acLineStatus As AcLineStatus
        Dim _batteryFlag As BatteryFlag
        Dim _batteryLifePercent As Byte
        Dim _reserved1 As Byte
        Dim _batteryLifeTime As Integer

        Dim _batteryFullLifeTime As Integer

    End Structure

    Private Enum BatteryFlag As Byte


        High = 1
        Low = 2
        Critical = 4
        Charging = 8
        NoBattery = 128
        Unknown = 255

    End Enum

    Private Enum AcLineStatus As Byte

        Offline = 0
        Online = 1
        UnknownStatus = 255

    End Enum

#End Region

#Region "Propertys Accessors"

    Public ReadOnly Property GetLastErrorMessage() As String
        Get
            ' Returns an empty string, never Nothing, when no exception has been caught or after
            ' Dispose.
            If lastException Is Nothing Then Return ""
            Return lastException.Message
        End Get
    End Property

#End Region

End Class

End Namespace
