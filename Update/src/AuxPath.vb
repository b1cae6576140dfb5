' Builds the file-system paths the updater works with and names the running Windows release.
' GetOSVersion turns Environment.OSVersion into a text label, and the registry and Program Files
' lookups branch on that exact text. Each path getter writes its result into the ByRef sAppPath
' argument and reports through its return value, catching exceptions instead of throwing.
' GetSetupPath and InstallFoldersExists resolve against the process's current working directory,
' so their answers depend on where the program was started.
Imports System.IO

Module AuxPath
    Public Function GetOSVersion() As String
        'Set up an operating system varible
        Dim OsVersion As String = "Unknown"
        ' Platform picks the family, then Version.Major and Version.Minor pick the release; for
        ' example NT 6.1 takes Case 6, then Minor 1, and yields "Windows 7". Any combination with
        ' no matching case, such as NT 6.3 or 10.0, keeps "Unknown".
        Select Case Environment.OSVersion.Platform

            Case PlatformID.Win32S
                OsVersion = "Windows 3.1"

            Case PlatformID.Win32Windows
                'This covers 95, 98 and ME 

                Select Case Environment.OSVersion.Version.Minor
                    Case 0
                        OsVersion = "Windows 95"

                    Case 10
                        Select Case Environment.OSVersion.Version.Revision.ToString
                            Case "2222A"
                                OsVersion = "Windows 98 Second Edition"

                            Case Else
                                OsVersion = "Windows 98"

                        End Select

                    Case 90
                        OsVersion = "Windows ME"

                End Select


            Case PlatformID.Win32NT
                'This covers all the NT platforms... NT 3.51 / NT4 /2K /XP /.NET

                Select Case Environment.OSVersion.Version.Major
                    Case 3
                        OsVersion = "Windows NT 3.51"

                    Case 4
                        OsVersion = "Windows NT 4.0"

                    Case 5
                        Select Case Environment.OSVersion.Version.Minor
                            Case 0
                                OsVersion = "Windows 2000"

                            Case 1
                                OsVersion = "Windows XP"

                            Case 2
                                OsVersion = "Windows 2003"

                        End Select

                    Case 6
                        Select Case Environment.OSVersion.Version.Minor
                            Case 0
                                OsVersion = "Windows Vista"

                            Case 1
                                OsVersion = "Windows 7"

                            Case 2
                                OsVersion = "Windows 8"

                        End Select

                End Select

            Case PlatformID.WinCE
                OsVersion = "Windows CE"

            Case PlatformID.Unix
                OsVersion = "Unix"

        End Select

        ' Callers here and in the other modules compare this text with literal strings in their
        ' Select Case lists, so renaming a label silently changes which branch they take.
        Return OsVersion
    End Function

    ''' <summary>
    ''' Always returns 0, also after a caught exception; sAppPath then keeps whatever it held
    ''' before. On Vista, 7 and 8 every loaded user hive is scanned, and the loop stops at the first
    ''' result that is neither Nothing nor empty. Other systems leave sAppPath untouched.
    ''' </summary>
    Public Function GetPathFromRegistry(ByRef sAppPath As String, ByVal sProgName As String) As Integer
        Dim err As Integer = 0
        Dim OsVersion As String = GetOSVersion()
        Dim regaux As Microsoft.Win32.RegistryKey
        Dim sValue As String
        Dim user As String
        Dim sUserKey As String
        Dim sKey As String
        Try
            user = My.User.Name
            Select Case OsVersion
                Case "Windows 7", "Windows Vista", "Windows 8"
                    ' Each subkey of HKEY_USERS is a loaded user hive, and Install_Dir is read
                    ' from Software\<sProgName> under each one. Registry.GetValue gives "" when
                    ' the key exists without that value and Nothing when the key itself is absent,
                    ' and both keep the loop going.
                    Dim UserNaN As String() = Microsoft.Win32.Registry.Users.GetSubKeyNames()
                    For Each sValue In UserNaN
                        sUserKey = sValue
                        sKey = "HKEY_USERS\" + sUserKey + "\Software\" + sProgName

                        sAppPath = Microsoft.Win32.Registry.GetValue(sKey, "Install_Dir", "")
                        If String.IsNullOrEmpty(sAppPath) Then
                        Else
                            Exit For
                        End If
                    Next sValue
                Case "Windows XP"
                    ' In this branch the key path is fixed and sProgName is not used; a missing
                    ' key makes OpenSubKey return Nothing, so the next line throws.
                    regaux = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Filezilla Server", False)
                    sAppPath = regaux.GetValue("Install_Dir")
                    regaux.Close()
            End Select

            err = 0 ' Not error
        Catch ex As Exception
        End Try
        Return err
    End Function
    Public Function GetPathFromStart(ByRef sAppPath As String, ByVal sProgName As String) As Boolean
        Dim sAux As String()
        Dim sFile As String = ""
        sFile = Application.StartupPath
        sAux = Split(sFile, "bin")
    End Function
    ''' <summary>
    ''' The result is Program Files (or its " (x86)" sibling), then sFolder, then sProgName, joined
    ''' with backslashes. The path is only built and never checked for existence, and the Integer 1
    ''' and 0 returned convert to True and False.
    ''' </summary>
    Public Function GetPathFromComputer(ByRef sAppPath As String, ByVal sFolder As String, ByVal sProgName As String) As Boolean
        Dim sFileName As String
        Dim sAux As String
        Dim OsVersion As String
        Try
            sFileName = ""
            OsVersion = GetOSVersion()
            sAux = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
            ' The " (x86)" sibling folder exists only on 64-bit Windows. Example: "C:\Program
            ' Files" with folder "Lordator" and name "X" gives "C:\Program Files (x86)\Lordator\X".
            If Directory.Exists(sAux + " (x86)") Then
                If String.Compare(OsVersion, "Windows 7") Or String.Compare(OsVersion, "Windows Vista") Or String.Compare(OsVersion, "Windows XP") Or String.Compare(OsVersion, "Windows 2008") Then
                    sAux = sAux + " (x86)"
                End If
            End If
            sAppPath = sAux + "\" + sFolder + "\" + sProgName
            Return 1
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Prefers "&lt;LocalAppData&gt;\&lt;sProgName&gt;". If that folder is missing it falls back to
    ''' "&lt;LocalAppData&gt;\Lordator\&lt;sProgName&gt;", without checking that the fallback exists.
    ''' </summary>
    Public Function GetDataPathFromComputer(ByRef sAppPath As String, ByVal sProgName As String) As Boolean
        Dim sFileName As String
        Dim sAux As String
        Try
            sFileName = ""
            sAux = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
            Directory.GetParent(sAux)
            sAppPath = sAux + "\" + sProgName
            If Not (Directory.Exists(sAppPath)) Then
                sAppPath = sAux + "\Lordator\" + sProgName
            End If
            Return 1
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Joins the Windows system folder and sProgName without checking that the file exists; the
    ''' result is True unless GetFolderPath throws.
    ''' </summary>
    Public Function GetInstallerPathFromComputer(ByRef sAppPath As String, ByVal sProgName As String) As Boolean
        Try

            sAppPath = Environment.GetFolderPath(Environment.SpecialFolder.System) + "\" + sProgName
            Return 1
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Resolves against the current working directory rather than the executable's folder. Passing
    ''' "" for sSetupname leaves a trailing backslash, which Directory.Exists accepts, and
    ''' InstallFoldersExists relies on that.
    ''' </summary>
    Public Function GetSetupPath(ByRef sAppPath As String, ByVal sProgFolder As String, ByVal sSetupname As String) As Boolean
        Try
            sAppPath = Directory.GetCurrentDirectory() + "\" + sProgFolder + "\" + sSetupname

            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' True only when both the UserIface and PloterServ folders exist under the current directory.
    ''' The first failed build or missing folder returns False at once, so the second folder is
    ''' never checked.
    ''' </summary>
    Public Function InstallFoldersExists() As Boolean
        Dim sUserIfacePath As String = ""
        Dim sPlotterServer As String = ""

        If Not GetSetupPath(sUserIfacePath, "UserIface", "") Then
            Return (False)
        End If
        If Not Directory.Exists(sUserIfacePath) Then
            Return (False)
        End If

        If Not GetSetupPath(sPlotterServer, "PloterServ", "") Then
            Return (False)
        End If
        If Not Directory.Exists(sPlotterServer) Then
            Return (False)
        End If

        Return (True)
    End Function
End Module
