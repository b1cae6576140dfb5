' Stand-in for the Windows installers that Update runs from the install media: the two setup.exe,
' vcredist_x86.exe, the FileZilla Server installer and DPinst.exe. It installs nothing: it writes
' its own path and arguments to standins.log in the current folder, so a run can be checked, and
' ends with the code the real program gives on success (DPinst: 2 = drivers installed, since a
' Linux exit code cannot carry 512; the others: 0).
Module Installer

    Function Main(ByVal args() As String) As Integer
        Dim sExe As String = System.Reflection.Assembly.GetExecutingAssembly().Location
        IO.File.AppendAllText("standins.log", sExe & "|" & String.Join(" ", args) & vbLf)
        If IO.Path.GetFileName(sExe).ToLower = "dpinst.exe" Then
            Return 2
        End If
        Return 0
    End Function

End Module
