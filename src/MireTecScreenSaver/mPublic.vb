Option Explicit On

Imports Microsoft.Win32

Module mPublic

    '--------------------------------------------------------------
    '                           Procedures
    '---------------------------------------------------------------
    <STAThread()> _
    Public Sub Main(ByVal args() As String)
        ' With no arguments the mode stays empty and Main returns without showing anything.
        Dim strMode As String = ""

        ' Retrieve the first two characters of the first argument (if
        ' any) and convert them to lower-case; then determine what
        ' we are supposed to do.
        If args.Length > 0 Then

            ' Only the first two lower-case characters count, so "/S" and "/s 1234" both become
            ' "/s".
            strMode = Left(args(0).ToLower.Trim, 2)
            If strMode = "" Then strMode = "/c"

            If strMode = "/c" Then

                ' Some users think that if you click "Settings"
                ' that it will bring up some kind of settings
                ' dialog; it doesn't, it just starts the screen
                ' saver; we may not be able to help them, but
                ' we can prevent them from thinking that the
                ' screen saver is really heavily broken....

                MessageBox.Show( _
                 "MireTec screen saver has no options you can set.", _
                 "MireTec Screen Saver", MessageBoxButtons.OK, _
                 MessageBoxIcon.Exclamation)

            ElseIf strMode = "/s" Then
                ' Either check ends the program before the screen saver is shown.
                If PrevInstance() OrElse IsUserActive() Then 'If active do not show
                    Exit Sub
                End If
                ' This begins *actually* running the screen saver,
                ' and we simply show our main form. When it shuts
                ' down, we'll end the running of this application.
                ' We could just use "Application.Run" which
                ' invokes the "Sub Main" in the startup object,
                ' but by using "Sub Main" instead we can get at
                ' the command-line arguments.
                Dim frm As New frmScreenSaver
                frm.ShowDialog()
            End If

        End If

    End Sub

    Private Function PrevInstance() As Boolean
        Dim AllProcs() As Process

        'Return if another process is already running
        AllProcs = Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName)
        ' The list includes this process, so an upper bound above 0 means another process with the
        ' same name is running.
        If UBound(AllProcs) > 0 Then
            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' True only when the key exists, UserActive is set and its timestamp lies within an hour;
    ''' every other case, errors included, lets the screen saver run.
    ''' </summary>
    Public Function IsUserActive() As Boolean

        Dim MyKey As RegistryKey
        Dim MireTecKey As RegistryKey
        Dim UserActive As Boolean
        Dim UserActiveTimeStamp As Long
        Dim LastActivity As Long

        Try

            MyKey = Registry.LocalMachine
            MireTecKey = MyKey.OpenSubKey("SOFTWARE\MireTec\", False)

            If MireTecKey Is Nothing Then
                Return False
            Else

                UserActive = MireTecKey.GetValue("UserActive")

                ' Val gives 0 for a missing or non-numeric value; the number is read as ticks, so
                ' 0 means the year 1 and counts as inactive.
                UserActiveTimeStamp = Val(MireTecKey.GetValue("UserActiveTimeStamp"))
                ' Closed at once, so the next tick reads the values the agent has written since.
                MireTecKey.Close()

                If UserActive Then

                    ' Abs makes a timestamp an hour ahead count the same as one an hour behind.
                    LastActivity = Math.Abs(DateDiff(DateInterval.Second, _
                        New Date(UserActiveTimeStamp), Date.Now))

                    If LastActivity < 3600 Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return False ' User is inactive. Keep lights ON
                End If
            End If

        Catch ex As Exception
            Return False ' Problems, keep lights ON
        End Try

    End Function
End Module
