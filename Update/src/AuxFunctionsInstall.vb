' Installs and uninstalls two components, UserIface and PloterServ, by running either msiexec or a
' setup executable as a hidden child process and reading its exit code. UserIfaceInstalled and
' PloterServInstalled probe three candidate install folders in turn and return a code. The install
' and uninstall routines use that code to decide whether to act at once or to ask the user first
' with an OK/Cancel box. Command lines are built by SetArgumentsExec and run by ExecProgram, which
' blocks until the child exits. The module-level setup paths and executable name are shared by all
' callers and overwritten on each install call.
Imports System.IO

Module AuxFunctionsInstall

    Dim sInstallerName As String = "msiexec.exe"
    ''' <summary>
    ''' Program the install routines actually launch: msiexec for an .msi package, or the setup path
    ''' itself for setup.exe; it is set just before each ExecProgram call.
    ''' </summary>
    Dim sExecName As String = ""
    ''' <summary>
    ''' Product code given to msiexec /uninstall to remove UserIface, so uninstalling needs no
    ''' package file.
    ''' </summary>
    Dim sUserIfaceNumber As String = "{1FADEE1B-C95A-4032-9666-5A5C78364B57}"
    ''' <summary>
    ''' Full path to the UserIface setup file, passed to AuxPath.GetSetupPath and then checked with
    ''' File.Exists before use.
    ''' </summary>
    Dim sSetupUserPath As String = ""
    ''' <summary>
    ''' Product code given to msiexec /uninstall to remove PloterServ.
    ''' </summary>
    Dim sPloterServNumber As String = "{069B7E0B-6E6B-45F7-B5F9-9AE052A8B4EE}"
    Dim sSetupServerPath As String = ""


    ''' <summary>
    ''' Puts single spaces after the install switch and after the target, but appends the restart
    ''' switch directly, so that switch must carry its own leading space. For example " /uninstall",
    ''' a product code, "/passive" and " /norestart" give " /uninstall &lt;code&gt; /passive
    ''' /norestart"; the extra leading space does not affect the command line.
    ''' </summary>
    Private Function SetArgumentsExec(ByVal sProg As String, ByVal sInstall As String, ByVal sScreen As String, ByVal sRestart As String) As String
        Dim sResult As String = ""

        sResult = sInstall & " " & sProg & " " & sScreen & sRestart

        Return sResult
    End Function


    ''' <summary>
    ''' A package install succeeded when its exit code is 0, or 3010: installed, with the restart that
    ''' /norestart held back still to come.
    ''' </summary>
    Public Function InstallSucceeded(ByVal iExitCode As Double) As Boolean
        Return iExitCode = 0 Or iExitCode = 3010
    End Function

    ''' <summary>
    ''' Starts the installer hidden and blocks until it exits, then returns its exit code, or -1 if
    ''' the process could not be started or waited on.
    ''' </summary>
    Public Function ExecProgram(ByVal sInstaller As String, ByVal sArguments As String) As Double
        Dim procInstall As Process = Nothing
        Dim iExitCode As Double = 0

        Dim psiSetup As ProcessStartInfo = New ProcessStartInfo

        Try
            'Initialize the new ProcessStartInfo structure 
            psiSetup.FileName = sInstaller
            psiSetup.Arguments = sArguments
            psiSetup.WindowStyle = ProcessWindowStyle.Hidden

            'Initialize the new Process 
            procInstall = New Process

            'Start the new process 
            Try
                ' WaitForInputIdle throws for a process without a graphical interface, such as a
                ' console setup; the empty Catch swallows that so the Finally still waits for
                ' exit. If Start itself fails, procInstall is still the unstarted New Process,
                ' WaitForExit throws, and the outer Catch returns -1.
                procInstall = Process.Start(psiSetup)
                procInstall.WaitForInputIdle()
            Catch ex As Exception
            Finally
                'Wait until the process ends
                procInstall.WaitForExit()
            End Try

            ' Reached only after WaitForExit has returned, so ExitCode is available.
            iExitCode = procInstall.ExitCode

        Catch ex As Exception
            iExitCode = -1
        Finally
            ' Runs on every path, including the -1 case, so the process handle is always released.
            If procInstall IsNot Nothing Then procInstall.Dispose()
        End Try


        Return iExitCode
    End Function


    ''' <summary>
    ''' Matches by ProcessName, which carries no .exe extension, and ignores case; any exception
    ''' while scanning makes it report that the program is not running.
    ''' </summary>
    Public Function CheckProgramRunning(ByVal sProgName As String) As Boolean
        Dim aProc() As Process = Process.GetProcesses

        Try
            For i As Integer = 0 To aProc.GetUpperBound(0)
                If aProc(i).ProcessName.ToLower = sProgName.ToLower Then
                    Return True
                End If
            Next

            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same scan as CheckProgramRunning, but it compares main window titles, so it finds an
    ''' installer by its visible title; processes with no window have an empty title.
    ''' </summary>
    Public Function CheckInstallProgramRunning(ByVal sProgName As String) As Boolean
        Dim aProc() As Process = Process.GetProcesses

        Try
            For i As Integer = 0 To aProc.GetUpperBound(0)
                If aProc(i).MainWindowTitle.ToLower = sProgName.ToLower Then
                    Return True
                End If
            Next

            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns 1, 2 or 3 for the first candidate folder that exists with at least four entries, 0
    ''' as soon as an existing candidate holds fewer than four, and 4 when none exists. A later
    ''' candidate is tried only when the earlier folder is missing. For example, a first folder with
    ''' 2 subfolders and 1 file has 3 entries and returns 0 without the others being checked.
    ''' </summary>
    Public Function UserIfaceInstalled() As Integer
        Dim libPath As String = String.Empty

        'Check UserIface
        AuxPath.GetPathFromComputer(libPath, "Ultra Wide Printer", "UWP manager")

        If Directory.Exists(libPath) Then
            If (Directory.GetDirectories(libPath)).Length + (Directory.GetFiles(libPath)).Length < 4 Then
                Return 0
            Else
                Return 1
            End If
        Else
            AuxPath.GetPathFromComputer(libPath, "RENNEREN Plotter", "Plotter UserIface")
            If Directory.Exists(libPath) Then
                If (Directory.GetDirectories(libPath)).Length + (Directory.GetFiles(libPath)).Length < 4 Then
                    Return 0
                Else
                    Return 2
                End If
            Else
                AuxPath.GetPathFromComputer(libPath, "RENNEREN-Plt", "Plotter UserIface")
                If Directory.Exists(libPath) Then
                    If (Directory.GetDirectories(libPath)).Length + (Directory.GetFiles(libPath)).Length < 4 Then
                        Return 0
                    Else
                        Return 3
                    End If
                Else
                    Return 4
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Same search order and return codes as UserIfaceInstalled, using the server folder names.
    ''' </summary>
    Public Function PloterServInstalled() As Integer
        Dim libPath As String = String.Empty

        'Check PloterServ
        AuxPath.GetPathFromComputer(libPath, "Ultra Wide Printer", "UWP Server manager")

        If Directory.Exists(libPath) Then
            If (Directory.GetDirectories(libPath)).Length + (Directory.GetFiles(libPath)).Length < 4 Then
                Return 0
            Else
                Return 1
            End If
        Else
            AuxPath.GetPathFromComputer(libPath, "RENNEREN Plotter", "Plotter PloterServ")
            If Directory.Exists(libPath) Then
                If (Directory.GetDirectories(libPath)).Length + (Directory.GetFiles(libPath)).Length < 4 Then
                    Return 0
                Else
                    Return 2
                End If
            Else
                AuxPath.GetPathFromComputer(libPath, "RENNEREN-Plt", "Plotter PloterServ")
                If Directory.Exists(libPath) Then
                    If (Directory.GetDirectories(libPath)).Length + (Directory.GetFiles(libPath)).Length < 4 Then
                        Return 0
                    Else
                        Return 3
                    End If
                Else
                    Return 4
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Removes UserIface by product code through msiexec. If the folder probe does not return 1,
    ''' the user is asked before trying. Returns True only when msiexec exits with code 0.
    ''' </summary>
    Public Function UninstallUserIface() As Boolean
        Try
            Dim sArguments As String = ""
            Dim iExitCode As Integer = 0

            If UserIfaceInstalled() = 1 Then
                sArguments = SetArgumentsExec(sUserIfaceNumber, " /uninstall", "/passive", " /norestart")
                iExitCode = ExecProgram(sInstallerName, sArguments)
                If iExitCode = 0 Then
                    Return True
                Else
                    Return False
                End If
            Else
                If MsgBox("It seems that the program UserIface is not installed in default path. Try to uninstall anyway?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    sArguments = SetArgumentsExec(sUserIfaceNumber, " /uninstall", "/passive", " /norestart")
                    iExitCode = ExecProgram(sInstallerName, sArguments)
                    If iExitCode = 0 Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Follows UninstallUserIface step for step for PloterServ, with its own product code and
    ''' prompt.
    ''' </summary>
    Public Function UninstallPloterServ() As Boolean
        Try
            Dim sArguments As String = ""
            Dim iExitCode As Integer = 0

            If PloterServInstalled() = 1 Then
                sArguments = SetArgumentsExec(sPloterServNumber, " /uninstall", "/passive", " /norestart")
                iExitCode = ExecProgram(sInstallerName, sArguments)
                If iExitCode = 0 Then
                    Return True
                Else
                    Return False
                End If
            Else
                If MsgBox("It seems that the program PloterServ is not installed in default path. Try to uninstall anyway?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    sArguments = SetArgumentsExec(sPloterServNumber, " /uninstall", "/passive", " /norestart")
                    iExitCode = ExecProgram(sInstallerName, sArguments)
                    If iExitCode = 0 Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Installs UserIface from the setup file named by sProgram, which must be exactly
    ''' "SetupUserIface.msi" or "setup.exe" (the compare is case-sensitive). When no install is
    ''' found it runs at once; when codes 1 to 3 are found it asks the user first and then runs the
    ''' same steps. Returns True for exit code 0 or 3010; otherwise it shows the code and returns
    ''' False.
    ''' </summary>
    Public Function InstallUserIface(ByVal sProgram As String) As Boolean
        Try
            Dim sArguments As String = ""
            Dim iExitCode As Integer = 0

            ' Codes 0 and 4 (too few entries or no folder) count as not installed. And evaluates
            ' all three calls, so the folders are probed three times.
            If UserIfaceInstalled() <> 1 And UserIfaceInstalled() <> 2 And UserIfaceInstalled() <> 3 Then
                AuxPath.GetSetupPath(sSetupUserPath, "UserIface", sProgram)

                If File.Exists(sSetupUserPath) Then
                    If String.Compare(sProgram, "SetupUserIface.msi") = 0 Then
                        ' The path is wrapped in quotes so that spaces survive, giving for example
                        ' " /package "<path>" /passive /norestart" for msiexec.
                        sArguments = SetArgumentsExec("""" & sSetupUserPath & """", " /package", "/passive", " /norestart")
                        sExecName = sInstallerName
                    ElseIf String.Compare(sProgram, "setup.exe") = 0 Then
                        ' setup.exe is itself the executable and is started with no arguments.
                        sArguments = ""
                        sExecName = sSetupUserPath
                    Else
                        MsgBox("Incorrect name in UserIface setup")
                        Return False
                    End If

                    iExitCode = ExecProgram(sExecName, sArguments)
                    If InstallSucceeded(iExitCode) Then
                        Return True
                    Else
                        MsgBox(iExitCode & ":  Error installing UserIface")
                        Return False
                    End If
                Else
                    MsgBox("Incorrect path for UserIface setup: Must be '\Useriface\'")
                    Return False
                End If
            Else
                If MsgBox("It seems that UserIface is already installed. Try to install anyway?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then

                    ' The path is resolved again here because this branch skipped the first
                    ' lookup.
                    AuxPath.GetSetupPath(sSetupUserPath, "UserIface", sProgram)

                    If File.Exists(sSetupUserPath) Then
                        If String.Compare(sProgram, "SetupUserIface.msi") = 0 Then
                            sArguments = SetArgumentsExec("""" & sSetupUserPath & """", " /package", "/passive", " /norestart")
                            sExecName = sInstallerName
                        ElseIf String.Compare(sProgram, "setup.exe") = 0 Then
                            sArguments = ""
                            sExecName = sSetupUserPath
                        Else
                            MsgBox("Incorrect name in UserIface setup")
                            Return False
                        End If

                        iExitCode = ExecProgram(sExecName, sArguments)
                        If InstallSucceeded(iExitCode) Then
                            Return True
                        Else
                            MsgBox(iExitCode & ":  Error installing UserIface")
                            Return False
                        End If
                    Else
                        MsgBox("Incorrect path for UserIface setup: Must be '\Useriface\" & sProgram & "'")
                        Return False
                    End If
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Follows the same flow as InstallUserIface, with the "SetupPloterServ.msi" package name and
    ''' the server path field, except that a failing exit code returns False without a message.
    ''' </summary>
    Public Function InstallPloterServ(ByVal sProgram As String) As Boolean
        Try
            Dim sArguments As String = ""
            Dim iExitCode As Integer = 0

            ' As with UserIface, only codes 0 and 4 lead to an install without asking.
            If PloterServInstalled() <> 1 And PloterServInstalled() <> 2 And PloterServInstalled() <> 3 Then
                AuxPath.GetSetupPath(sSetupServerPath, "PloterServ", sProgram)

                If File.Exists(sSetupServerPath) Then
                    If String.Compare(sProgram, "SetupPloterServ.msi") = 0 Then
                        sArguments = SetArgumentsExec("""" & sSetupServerPath & """", " /package", "/passive", " /norestart")
                        sExecName = sInstallerName
                    ElseIf String.Compare(sProgram, "setup.exe") = 0 Then
                        sArguments = ""
                        sExecName = sSetupServerPath
                    Else
                        MsgBox("Incorrect name in PloterServ setup")
                        Return False
                    End If

                    iExitCode = ExecProgram(sExecName, sArguments)
                    If InstallSucceeded(iExitCode) Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    MsgBox("Incorrect path for PloterServ setup: Must be '\PloterServ\" & sProgram & "'")
                    Return False
                End If
            Else
                If MsgBox("It seems that PloterServ is already installed. Try to install anyway?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then

                    AuxPath.GetSetupPath(sSetupServerPath, "PloterServ", sProgram)

                    If File.Exists(sSetupServerPath) Then
                        If String.Compare(sProgram, "SetupPloterServ.msi") = 0 Then
                            sArguments = SetArgumentsExec("""" & sSetupServerPath & """", " /package", "/passive", " /norestart")
                            sExecName = sInstallerName
                        ElseIf String.Compare(sProgram, "setup.exe") = 0 Then
                            sArguments = ""
                            sExecName = sSetupServerPath
                        Else
                            MsgBox("Incorrect name in PloterServ setup")
                            Return False
                        End If

                        iExitCode = ExecProgram(sExecName, sArguments)
                        If InstallSucceeded(iExitCode) Then
                            Return True
                        Else
                            Return False
                        End If
                    Else
                        MsgBox("Incorrect path for PloterServ setup: Must be '\PloterServ\SetupPloterServ.msi'")
                        Return False
                    End If
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

End Module
