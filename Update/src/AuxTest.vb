' Tests whether prerequisites are present: a .NET Framework 3.5 or 4 entry in the registry, and
' the install folder of a server program. The server check calls GethFZPath, which tries a chain
' of lookups in a fixed order: a per-release registry search chosen from GetOSVersion's label,
' then the default user hive, the current user hive, the default hive again, and finally a folder
' under the 32-bit Program Files from ProgramFilesX86. Each step overwrites the shared ByRef path
' and runs only while the path so far is empty or not an existing folder. Helpers report through a
' ByRef code: 0 from the per-release lookups, 1 from the fallbacks, and 2 when a helper caught an
' exception.
Imports Microsoft.Win32
Imports System.IO


Module AuxTest
    Public Function FrameworkInstalled(ByRef sMaxVer As String) As Boolean
        Dim regaux As Microsoft.Win32.RegistryKey = Nothing
        Dim keylist As String()
        Dim i As Integer

        Try
            ' Subkey names are checked in the order GetSubKeyNames returns them, and the first one
            ' containing "v3.5" or "v4" ends the search, so it is the first match and not
            ' necessarily the highest release. A missing NDP key gives Nothing here, which throws
            ' and is reported as False.
            regaux = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\NET Framework Setup\NDP")
            keylist = regaux.GetSubKeyNames
            For i = 0 To keylist.Length
                If (keylist(i).Contains("v3.5") Or keylist(i).Contains("v4")) Then
                    sMaxVer = keylist(i)
                    Return True
                End If
            Next

            Return False
        Catch ex As Exception
            Return False
        Finally
            ' Runs on every exit, including the early Return True from inside the loop.
            If regaux IsNot Nothing Then regaux.Close()
        End Try
    End Function

    Private Function TestVCRedist() As Boolean

    End Function

    ''' <summary>
    ''' The error code from GethFZPath is ignored; only whether the final path is an existing folder
    ''' decides the result.
    ''' </summary>
    Public Function FilezillaServerInstalled() As Boolean
        Dim sFilezillaPath As String = ""
        Try
            GethFZPath(sFilezillaPath)
            If (Directory.Exists(sFilezillaPath)) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function GethFZPath(ByRef sFilezillaPath As String) As Integer
        Dim err As Integer = 0 ' Not error

        Dim OpSis As String = GetOSVersion()

        Try
            ' Only Vista, 7, 8 and XP get a per-release lookup. Every other label, including
            ' "Unknown", starts with the path still "" and goes straight to the fallbacks.
            Select Case OpSis
                Case "Windows 7", "Windows Vista", "Windows 8"
                    GetFilezillaPath_WayW7(sFilezillaPath, err)
                Case "Windows XP"
                    GetFilezillaPath_WayXP(sFilezillaPath, err)
                Case Else

            End Select

            If (String.Compare(sFilezillaPath, "") = 0) Or Not Directory.Exists(sFilezillaPath) Then
                GetFilezillaPath_Way1(sFilezillaPath, err)
            End If

            ' This test omits the empty-string check used by its neighbours, with the same
            ' outcome, since Directory.Exists is False for "" and Nothing.
            If Not Directory.Exists(sFilezillaPath) Then
                GetFilezillaPath_Way2(sFilezillaPath, err)
            End If

            If (String.Compare(sFilezillaPath, "") = 0) Or Not Directory.Exists(sFilezillaPath) Then
                GetFilezillaPath_Way3(sFilezillaPath, err)
            End If

            ' The length test also forces the Program Files fallback for values shorter than ten
            ' characters, for example "C:\Srv" (6 characters), even when that folder exists.
            If (Len(sFilezillaPath) < 10) Or (String.Compare(sFilezillaPath, "") = 0) Or Not Directory.Exists(sFilezillaPath) Then
                GetFilezillaPath_Way4(sFilezillaPath, err)
            End If
        Catch ex As Exception
            ' An exception here sets err to 1 and reruns a shorter chain without the current-user
            ' step; each helper that runs then overwrites err again.
            err = 1
            If (String.Compare(sFilezillaPath, "") = 0) Or Not Directory.Exists(sFilezillaPath) Then
                GetFilezillaPath_Way1(sFilezillaPath, err)
            End If
            If Not Directory.Exists(sFilezillaPath) Then
                GetFilezillaPath_Way3(sFilezillaPath, err)
            End If
            If (Len(sFilezillaPath) < 10) Or (String.Compare(sFilezillaPath, "") = 0) Or Not Directory.Exists(sFilezillaPath) Then
                GetFilezillaPath_Way4(sFilezillaPath, err)
            End If
        End Try
        Return err
    End Function

    'Find Filezilla Server path in  a Windows XP environment
    Private Sub GetFilezillaPath_WayXP(ByRef _sFilezillaPath As String, ByRef _err As Integer)
        Dim regaux As Microsoft.Win32.RegistryKey
        Try
            ' A missing key makes OpenSubKey return Nothing, so the next call throws and _err
            ' becomes 2 with the path unchanged. On success _err is 0 even when Install_Dir is
            ' absent and the path becomes Nothing.
            regaux = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Filezilla Server", False)
            _sFilezillaPath = regaux.GetValue("Install_Dir")
            regaux.Close()
            _err = 0
        Catch ex As Exception
            _err = 2
        End Try
    End Sub

    'Find Filezilla Server path in  a Windows 7 environment
    Private Sub GetFilezillaPath_WayW7(ByRef _sFilezillaPath As String, ByRef _err As Integer)
        Dim user As String = My.User.Name
        Dim sUserKey As String
        Dim sKey As String
        Dim sValue As String

        Try
            ' Stops at the first hive whose Install_Dir names an existing folder. When none does,
            ' the path holds whatever the last hive gave ("" or Nothing), and _err keeps its
            ' incoming value.
            Dim UserNaN As String() = Registry.Users.GetSubKeyNames()
            For Each sValue In UserNaN
                sUserKey = sValue
                sKey = "HKEY_USERS\" + sUserKey + "\Software\Filezilla Server"
                _sFilezillaPath = Microsoft.Win32.Registry.GetValue(sKey, "Install_Dir", "")
                If (Not String.Compare(_sFilezillaPath, "") = 0) And Directory.Exists(_sFilezillaPath) Then
                    _err = 0
                    Exit For
                End If
            Next sValue
        Catch ex As Exception
            _err = 2
        End Try
    End Sub

    'Find Filezilla Server path way 1. Probando con HKEY_USERS\.DEFAULT Bestway!!!!
    Private Sub GetFilezillaPath_Way1(ByRef _sFilezillaPath As String, ByRef _err As Integer)
        Dim sKey As String = ""

        Try
            sKey = "HKEY_USERS\.DEFAULT\Software\Filezilla Server"
            ' _err becomes 1 whenever the read does not throw, whether the value was found, the
            ' key lacked it (""), or the key was absent (Nothing).
            _sFilezillaPath = Microsoft.Win32.Registry.GetValue(sKey, "Install_Dir", "")
            _err = 1
        Catch ex As Exception
            _err = 2
        End Try
    End Sub

    'Find Filezilla Server path way 2. Probando con HKEY_CURRENT_USER
    Private Sub GetFilezillaPath_Way2(ByRef _sFilezillaPath As String, ByRef _err As Integer)
        Dim sKey As String = ""

        Try
            sKey = "HKEY_CURRENT_USER\Software\Filezilla Server"
            ' Reads the hive of the account running the process, which can differ from the default
            ' hive read by the Way1 and Way3 helpers.
            _sFilezillaPath = Microsoft.Win32.Registry.GetValue(sKey, "Install_Dir", "")
            _err = 1
        Catch ex As Exception
            _err = 2
        End Try
    End Sub

    'Find Filezilla Server path way 3.
    Private Sub GetFilezillaPath_Way3(ByRef _sFilezillaPath As String, ByRef _err As Integer)
        Dim sKey As String = ""
        Dim regaux As Microsoft.Win32.RegistryKey

        Try
            sKey = "HKEY_USERS\.DEFAULT\Software\Filezilla Server"
            regaux = Microsoft.Win32.Registry.Users.OpenSubKey(sKey, False)
            ' Reads the same key and value as the Way1 helper, so it yields the same path.
            _sFilezillaPath = Microsoft.Win32.Registry.GetValue(sKey, "Install_Dir", "")
            _err = 1
        Catch ex As Exception
            _err = 2
        End Try
    End Sub

    'Find Filezilla Server path way 4.
    Private Sub GetFilezillaPath_Way4(ByRef sFilezillaPath As String, ByRef err As Integer)

        Dim sProgramFilesX86 As String
        Try
            sProgramFilesX86 = ProgramFilesX86()
            ' The path ends with a backslash and is assigned even when the folder is missing, in
            ' which case the user only sees a message box and err is still 1.
            sFilezillaPath = sProgramFilesX86 + "\Filezilla Server\"
            If (Not Directory.Exists(sFilezillaPath)) Then
                MsgBox("Error setting Filezilla path.")
            End If
            err = 1
        Catch ex As Exception
            err = 2
        End Try
    End Sub

    Public Function ProgramFilesX86() As String
        Dim sPath As String
        Try
            ' A 64-bit process (pointer size 8), or a 32-bit process on 64-bit Windows where
            ' PROCESSOR_ARCHITEW6432 is set, reads ProgramFiles(x86); otherwise ProgramFiles is
            ' read. An undefined variable yields Nothing, while "" comes only from a caught
            ' exception.
            If 8 = IntPtr.Size _
                    Or (Not String.IsNullOrEmpty(Environment.GetEnvironmentVariable("PROCESSOR_ARCHITEW6432"))) Then
                sPath = Environment.GetEnvironmentVariable("ProgramFiles(x86)")
            Else
                sPath = Environment.GetEnvironmentVariable("ProgramFiles")
            End If
        Catch ex As Exception
            sPath = ""
        End Try
        Return sPath
    End Function

End Module
