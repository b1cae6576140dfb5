Imports Update

''' <summary>
''' Update's jobs, run on a stand-in install media folder laid out by stubs/update/media.sh. The
''' registry is Mono's file registry under MONO_REGISTRY_PATH (set by test.sh); settings live
''' under XDG_DATA_HOME, pointed at the media folder.
''' </summary>
Public Class UpdateTests
    ''' <summary>
    ''' The repository root is four levels above the folder of the test assembly; CodeBase is a file
    ''' URI, so its LocalPath gives a file-system path.
    ''' </summary>
    Private Shared ReadOnly sRepo As String = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(New Uri(GetType(UpdateTests).Assembly.CodeBase).LocalPath), "..", "..", "..", ".."))
    ''' <summary>
    ''' The "N" format gives 32 hex digits with no hyphens, so each test instance lays out its own
    ''' media folder.
    ''' </summary>
    Private ReadOnly sMedia As String = Path.Combine(Path.GetTempPath(), "update-media-" & Guid.NewGuid.ToString("N"))

    Public Sub New()
        Dim p As Process = Process.Start("sh", """" & sRepo & "/stubs/update/media.sh"" """ & sMedia & """ 64")
        p.WaitForExit()
        ' The current directory is process-wide; it makes relative names such as standins.log
        ' resolve inside this media folder.
        Environment.CurrentDirectory = sMedia
        ' Putting media/bin first in PATH means a program started by bare name is found there
        ' before anywhere else.
        Environment.SetEnvironmentVariable("PATH", sMedia & "/bin:" & Environment.GetEnvironmentVariable("PATH"))
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", sMedia & "/share")
        ' ProgramFiles(x86) points at media/pf, where a "Filezilla Server" folder later makes
        ' InstallAll report it as already installed.
        Environment.SetEnvironmentVariable("ProgramFiles(x86)", sMedia & "/pf")
        Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\NET Framework Setup\NDP\v4")
        ' Every test starts with a 64-bit CPU identifier; the driver test switches it and sets it
        ' back.
        SetCpu("Intel64 Family 6 Model 85")
    End Sub

    Private Shared Sub SetCpu(ByVal sId As String)
        Registry.LocalMachine.CreateSubKey("HARDWARE\DESCRIPTION\SYSTEM\CentralProcessor\0").SetValue("Identifier", sId)
    End Sub

    Private Function StandIns() As String
        ' An empty string when nothing wrote the log, so tests can assert that no program ran.
        Return If(File.Exists("standins.log"), File.ReadAllText("standins.log"), "")
    End Function

    Private Shared Function Items(ByVal lb As ListBox) As String
        Return String.Join("|", lb.Items.Cast(Of Object).Select(Function(o) o.ToString.Trim))
    End Function

    ''' Runs the wizard from step 0 to step 3 with the given option and sub-option.
    Private Function Wizard(ByVal rb As RadioButton, ByVal w As Global.Update.Update, ByVal iSub As Integer) As String
        ' The option must be checked before step 1's Next and the sub-option index set before step
        ' 2's Next, which runs the job whose lines LB_InstallProcess then holds.
        w.Button_Next_step0.PerformClick()
        rb.Checked = True
        w.Button_Next_step1.PerformClick()
        w.CMB_Option.SelectedIndex = iSub
        w.Button_Next_step2.PerformClick()
        Return Items(w.LB_InstallProcess)
    End Function

    <Fact>
    Public Sub StartShowsProgramAndVersion()
        Dim f As New Start
        f.Show()
        Assert.Equal("Update plotter software", f.Text)
        Assert.Equal("version 3.3    by lordator", f.Lbl_version.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub InstallAllRunsSixStepsWithoutFileZilla()
        Dim f As New InstallAll
        ' With False, init reports the Filezilla Server step as not used and nothing for it runs;
        ' it is expected to return True with progress at 100.
        Assert.True(f.init(False))
        Assert.Equal("No errors", f.Lbl_errors.Text)
        Assert.Equal(100, f.ProgressInstall.Value)
        ' Replace and Trim fold empty list entries away so only the step texts remain, in order.
        Assert.Equal("Windows Framework version installed. v4|Windows C++ Redistributable installed|Filezilla Server not used|UserIface installed|PloterServ installed|Certificate installed|Driver RENNEREN and DFU installed",
                     Items(f.List_step).Replace("||", "|").Trim("|"c))
        Dim log As String = StandIns()
        Assert.Contains("vcredist_x86.exe|", log)
        Assert.Contains("msiexec.exe|/package " & sMedia & "\useriface\SetupUserIface.msi /passive /norestart", log)
        Assert.Contains("msiexec.exe|/package " & sMedia & "\ploterserv\SetupPloterServ.msi /passive /norestart", log)
        Assert.Contains("64bit/DPinst.exe|/a /lm /se /sw", log)
        Assert.DoesNotContain("FileZilla_Server", log)
        f.Close()
    End Sub

    <Fact>
    Public Sub InstallAllInstallsFileZillaOnlyWhenMissing()
        Dim f As New InstallAll
        ' init(True) raises a box when it installs, answered OK; the second run below has none to
        ' answer.
        Using d As New Dialogs("OK")
            f.init(True)
        End Using
        Assert.Contains("Filezilla Server installed", Items(f.List_step))
        Assert.Contains("FileZilla_Server-0_9_40.exe|", StandIns())
        f.Close()

        ' The log is cleared so the second run's assertions see only its own entries.
        File.Delete("standins.log")
        Directory.CreateDirectory(sMedia & "/pf/Filezilla Server")
        f = New InstallAll
        f.init(True)
        Assert.Contains("Filezilla Server already installed", Items(f.List_step))
        Assert.DoesNotContain("FileZilla_Server", StandIns())
        f.Close()
    End Sub

    <Fact>
    Public Sub WizardInstallsTheServerThroughItsSetup()
        Dim w As New Global.Update.Update
        w.Show()
        Assert.Equal("UserIface is not installed", w.Lbl_UserCheck.Text)
        Dim log As String = Wizard(w.RB_install, w, 1)
        ' The wizard ends with "not installed" even though its setup.exe ran once, as the log
        ' check below shows.
        Assert.Equal("Checking to install Server...|Ploterserv installing...|PloterServ not installed.", log)
        Assert.Equal(sMedia & "\PloterServ\setup.exe|" & vbLf, StandIns())
        w.Close()
    End Sub

    <Fact>
    Public Sub WizardUninstallsAndRemovesSettings()
        Directory.CreateDirectory(sMedia & "/share/Lordator/UserIface/1.0")
        Dim w As New Global.Update.Update
        w.Show()
        ' back from the options to the start and on again, uninstall is still the choice
        w.Button_Next_step0.PerformClick()
        w.RB_uninstall.Checked = True
        w.Button_Next_step1.PerformClick()
        w.Button_Back_step2.PerformClick()
        w.Button_Back_step1.PerformClick()
        w.Button_Next_step0.PerformClick()
        Assert.True(w.RB_uninstall.Checked)
        Dim log As String
        ' OK and Yes are supplied for the boxes the uninstall raises.
        Using d As New Dialogs("OK", "Yes")
            log = Wizard(w.RB_uninstall, w, 2)
        End Using
        Assert.Equal("Uninstalling User...|UserIface uninstalling finished.|UserIface settings removed.", log)
        Assert.Equal("msiexec.exe|/uninstall {1FADEE1B-C95A-4032-9666-5A5C78364B57} /passive /norestart" & vbLf, StandIns())
        ' The whole UserIface settings folder goes, not just its 1.0 subfolder.
        Assert.False(Directory.Exists(sMedia & "/share/Lordator/UserIface"))
        w.Close()
    End Sub

    <Fact>
    Public Sub WizardDeletesTheSettingsFolderItFindsFirst()
        ' Of the two settings folders, the wizard removes share/PloterServ only; a direct
        ' DelSettingsPloterServ then removes the other and returns True, and a further call with
        ' none left returns False.
        Directory.CreateDirectory(sMedia & "/share/PloterServ")
        Directory.CreateDirectory(sMedia & "/share/Lordator/PloterServ")
        Dim w As New Global.Update.Update
        w.Show()
        Assert.Equal("Deleting Server settings...|PloterServ settings removed.", Wizard(w.RB_settings, w, 1))
        Assert.False(Directory.Exists(sMedia & "/share/PloterServ"))
        Assert.True(Directory.Exists(sMedia & "/share/Lordator/PloterServ"))
        Assert.True(AuxFunctionsSettings.DelSettingsPloterServ())
        Assert.False(AuxFunctionsSettings.DelSettingsPloterServ())
        w.Close()
    End Sub

    <Fact>
    Public Sub WizardInstallsCertificateAndDriver()
        Dim w As New Global.Update.Update
        w.Show()
        Assert.Equal("Certificate installed|Installing driver...", Wizard(w.RB_driver, w, 0))
        Assert.Equal(sMedia & "/Plotter driver/64bit/DPinst.exe|/a /lm /se /sw" & vbLf, StandIns())
        w.Close()
    End Sub

    <Fact>
    Public Sub DriverNeedsBothArchitectureChecksToAgree()
        ' The x86 identifier disagrees with the " (x86)" folder the media script made, so nothing
        ' runs and the log stays empty.
        SetCpu("x86 Family 6 Model 85")
        Assert.False(InstallDriver.ExecDPInst())
        Assert.Equal("", StandIns())
        ' With the folder gone both checks say 32-bit and the 32bit DPinst runs; back on a 64-bit
        ' identifier they disagree again and the result is False.
        Directory.Delete(sMedia & "/ (x86)")
        Assert.True(InstallDriver.ExecDPInst())
        Assert.Equal(sMedia & "/Plotter driver/32bit/DPinst.exe|/a /lm /se /sw" & vbLf, StandIns())
        SetCpu("Intel64 Family 6 Model 85")
        Assert.False(InstallDriver.ExecDPInst())
    End Sub

    <Fact>
    Public Sub DriverCountsOnlyTheSuccessCodes()
        ' A DPinst that exits 1 counts as failure; once it is deleted the launch fails, a box is
        ' answered OK, and the result is still False.
        File.WriteAllText(sMedia & "/Plotter driver/64bit/DPinst.exe", "#!/bin/sh" & vbLf & "exit 1" & vbLf)
        Assert.False(InstallDriver.ExecDPInst())
        File.Delete(sMedia & "/Plotter driver/64bit/DPinst.exe")
        Using d As New Dialogs("OK")
            Assert.False(InstallDriver.ExecDPInst())
        End Using
    End Sub

    ''' Under Mono, Program Files is "", so without a " (x86)" folder in the current folder the
    ''' install folders are looked for at the root.
    <Fact>
    Public Sub InstallStateCodesFollowTheFirstFolderFound()
        ' Removing " (x86)" sends the lookups to the root, so the folders made below sit under /
        ' and are deleted in Finally.
        Directory.Delete(sMedia & "/ (x86)")
        Dim roots() As String = {"/Ultra Wide Printer", "/RENNEREN Plotter", "/RENNEREN-Plt"}
        Try
            ' With no install folder the code is 4; one subfolder under the third root gives 0,
            ' and four give 3.
            Assert.Equal(4, AuxFunctionsInstall.UserIfaceInstalled())
            Directory.CreateDirectory("/RENNEREN-Plt/Plotter UserIface/a")
            Assert.Equal(0, AuxFunctionsInstall.UserIfaceInstalled())
            For Each s As String In {"b", "c", "d"}
                Directory.CreateDirectory("/RENNEREN-Plt/Plotter UserIface/" & s)
            Next
            Assert.Equal(3, AuxFunctionsInstall.UserIfaceInstalled())
            For Each s As String In {"a", "b", "c", "d"}
                Directory.CreateDirectory("/RENNEREN Plotter/Plotter UserIface/" & s)
                Directory.CreateDirectory("/Ultra Wide Printer/UWP Server manager/" & s)
            Next
            ' Four subfolders under the second root make the code 2, the matching folders under
            ' the first root make PloterServInstalled 1, and adding "UWP manager" under the first
            ' root then gives 0.
            Assert.Equal(2, AuxFunctionsInstall.UserIfaceInstalled())
            Assert.Equal(1, AuxFunctionsInstall.PloterServInstalled())
            Directory.CreateDirectory("/Ultra Wide Printer/UWP manager")
            Assert.Equal(0, AuxFunctionsInstall.UserIfaceInstalled())
        Finally
            ' These roots lie outside the temp media folder, so they must be removed here or they
            ' would outlive the test.
            For Each s As String In roots
                If Directory.Exists(s) Then Directory.Delete(s, True)
            Next
        End Try
    End Sub
End Class
