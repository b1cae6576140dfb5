' Installs the plotter's device drivers and a certificate. ExecDPInst needs getArq to settle on a
' bit width, which it accepts only when the CPU identifier in the registry and the Program Files
' layout agree. It then runs the matching bundled installer from the current directory and maps
' the installer's exit code to a Boolean and, for some codes, a message. InstallCertificate adds a
' certificate file to the local machine's third-party root store.
Imports Microsoft.Win32
Imports System.IO

Module InstallDriver

    Private sClassGuid As String = "{36FC9E60-C465-11CF-8056-444553540000}"
    Private sDeviceInterface As String = "{42CA71EC-CE1C-44c2-82DE-87D8D8FF6C1E}"

    Private Function getArq(ByRef sArq As String) As Boolean
        Dim sArqByReg As String = ""
        Dim sArqByProgPath As String = ""

        Try
            getArqByRegister(sArqByReg)
            getArqByProgramPath(sArqByProgPath)
            ' The Boolean results of both helpers are ignored. A helper that fails leaves its
            ' string "", so failure on both sides compares "" with "" and returns True with sArq
            ' empty, which ExecDPInst then rejects with a message.
            If sArqByReg = sArqByProgPath Then
                sArq = sArqByReg
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    Private Function getArqByRegister(ByRef sArq As String) As Boolean
        Dim HWinfo As Microsoft.Win32.RegistryKey
        Dim sIdentifier As String = ""

        Try
            HWinfo = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("HARDWARE\DESCRIPTION\SYSTEM\CentralProcessor\0", False)
            sIdentifier = HWinfo.GetValue("Identifier")
            HWinfo.Close()
            ' "x86" is tested before "64", so an identifier containing both counts as 32. A
            ' missing Identifier value leaves sIdentifier as Nothing, Contains throws, and the
            ' result is False.
            If sIdentifier.Contains("x86") Then
                sArq = "32"
                Return True
            End If
            If sIdentifier.Contains("64") Then
                sArq = "64"
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
    Private Function getArqByProgramPath(ByRef sArq As String) As Boolean
        Dim sFileName As String = ""
        Dim sAux As String
        Dim OsVersion As String = GetOSVersion()

        Try
            sAux = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
            ' A 32-bit process on 64-bit Windows sees Program Files already ending in " (x86)",
            ' while a 64-bit process finds the " (x86)" sibling folder; either case means 64, and
            ' anything else means 32.
            If sAux.EndsWith(" (x86)") OrElse Directory.Exists(sAux + " (x86)") Then
                sArq = "64"
                Return True
            Else
                sArq = "32"
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function InstallCertificate(ByVal cerFileName As String) As Boolean
        Try
            Dim myCertificate As New Security.Cryptography.X509Certificates.X509Certificate2(cerFileName)
            ' Writing to the LocalMachine AuthRoot store needs rights to that store. A missing or
            ' unreadable file, or a lack of rights, throws and returns False.
            Dim myStore As New Security.Cryptography.X509Certificates.X509Store(System.Security.Cryptography.X509Certificates.StoreName.AuthRoot, Security.Cryptography.X509Certificates.StoreLocation.LocalMachine)
            myStore.Open(Security.Cryptography.X509Certificates.OpenFlags.ReadWrite)
            myStore.Add(myCertificate)
            myStore.Close()
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Public Function ExecDPInst() As Boolean
        Dim sCurrentDir As String = ""
        Dim sParameters As String = ""
        Dim sArq As String = ""
        Dim result As Double

        Try
            If Not getArq(sArq) Then
                Return False
            End If
            sCurrentDir = Environment.CurrentDirectory
            If String.Compare(sArq, "32") = 0 Then
                ' Joins the parts with forward slashes, e.g. "C:\Setup" becomes "C:\Setup/Plotter
                ' driver/64bit/DPinst.exe"; Windows file APIs accept the mixed separators.
                sCurrentDir = sCurrentDir + "/Plotter driver/32bit/DPinst.exe"
            Else
                If String.Compare(sArq, "64") = 0 Then
                    sCurrentDir = sCurrentDir + "/Plotter driver/64bit/DPinst.exe"
                Else
                    MsgBox("Error finding Operative System  processor arquitecture. Try to install manually excuting DPinst.exe")
                    Return False
                End If
            End If

            If Not File.Exists(sCurrentDir) Then
                MsgBox("Error in driver folder names. Must be 'Plotter driver/32bit' or 'Plotter driver/64bit'.")
                Return False
            End If

            ' The switches are passed exactly as built here, and the value returned by
            ' AuxFunctionsInstall.ExecProgram is handled as the installer's exit code.
            sParameters = "/a"
            sParameters = sParameters + " /lm"
            sParameters = sParameters + " /se"
            sParameters = sParameters + " /sw"
            result = 0
            result = AuxFunctionsInstall.ExecProgram(sCurrentDir, sParameters)
            ' Only 512 and 2 count as success. 131071 and 65792 show their message and return
            ' False, and any other code returns False without a message.
            If result = 512 Then
                MsgBox("RENNEREN and DFU drivers added to driver store.Will be installed when connect the device.")
                Return True
                'To many time after (>3 min) Windows Installer fails the first request, after connect and disconnect de device, is better.
                'We can run Windows Device Installation, but I think we are not allowed. It's not released by Microsoft.

            ElseIf result = 2 Then
                Return True
            ElseIf result = 131071 Then
                MsgBox("2 drivers can't be installed")
                Return False
            ElseIf result = 65792 Then
                MsgBox("Only one driver installed")
                Return False
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

End Module
