Imports PloterServ

''' <summary>
''' PloterServ's jobs that need no running plotter server, each through the code frmMain joins it to.
''' </summary>
Public Class PloterServJobs
    Implements IDisposable

    ''' <summary>
    ''' Each test gets a new EntornPS, built before the test body runs, so every test starts from
    ''' its own temporary data folder with Base.Init already done: one default server, its folders
    ''' and an empty log.
    ''' </summary>
    Private ReadOnly e As New EntornPS

    ''' <summary>
    ''' Dispose runs after each test; it stops the active servers and deletes the data folder, so
    ''' nothing carries over to the next test.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        e.Dispose()
    End Sub

    <Fact>
    Public Sub StartUpCreatesDefaultServerWithFtpPermissionAndStartsTimer()
        ' These checks read what Base.Init left behind: the default server's pars.xml, its
        ' incoming folder named after id 11111, a copied library, one row in the table, the FTP
        ' permission, the running timer and the log line.
        Assert.True(File.Exists(e.SW("PLOTERS/UWP-DEFAULT/CONF/pars.xml")))
        Assert.True(Directory.Exists(e.SW("INCOMING/11111")))
        Assert.True(File.Exists(e.SW("xerces.dll")))
        Assert.Equal(1, Base.getNumServers)
        Assert.Equal("UWP-DEFAULT", e.Main.DGV0100.Rows(0).Cells(1).Value)
        ' The FTP XML may quote attribute values with either quote sign; turning single quotes
        ' into double ones lets one Contains check that the path ends the quoted value.
        Assert.Contains("INCOMING\11111""", e.FZXml.Replace("'", """"))
        Assert.True(e.Main.TMR0100.Enabled)
        Assert.Contains("Servers loaded", EntornPS.Log)
    End Sub

    <Fact>
    Public Sub NewAndConfiguredServerIsSavedAndReadBack()
        Dim o As New oPars
        mData.initPars(o)
        Dim f As New FRM0200
        ' False opens the form for a new server, with the defaults mData.initPars put in o; the
        ' configure step below passes True instead.
        f.Init(o, False)
        f.Show()
        Dim r0 As New oRange
        r0.setRange("10.0.0.0/255.0.0.0")
        ' The allow list is a private field of the form, so a range is added through reflection
        ' before saving; the end of the test reads it back from disk.
        CType(GetType(FRM0200).GetField("lAllow", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), List(Of oRange)).Add(r0)
        f.TXT0200.Text = "PLT2" : f.TXT0201.Text = "9602" : f.TXT0202.Text = "22222" : f.TXT0203.Text = "1600"
        f.TXT0204.Text = "boss" : f.TXT0205.Text = "s3cret" : f.CHK0200.Checked = False : f.CHK0201.Checked = True
        f.CMB0200.SelectedItem = "ETHERNET" : f.TXT0206.Text = "10.0.0.7" : f.TXT0207.Text = "255.0.0.0" : f.TXT0208.Text = "8100"
        ' Saving adds the second server; the checks show that the unchecked CHK0200 is stored as
        ' the NOREUSE flag and that the admin password does not appear as plain text in pars.xml,
        ' although it is read back in plain form below.
        f.CMD0200.PerformClick()
        Assert.Equal(2, Base.getNumServers)
        Dim sXml As String = File.ReadAllText(e.SW("PLOTERS/PLT2/CONF/pars.xml"))
        Assert.Contains("<PORT>9602</PORT>", sXml)
        Assert.Contains("<FLAGS>NOREUSE</FLAGS>", sXml)
        Assert.Contains("<IP>10.0.0.0</IP>", sXml)
        Assert.DoesNotContain("s3cret", sXml)
        Assert.True(Directory.Exists(e.SW("INCOMING/22222")))

        ' Configure: rename and new id move both folders.
        Dim g As New FRM0200
        ' Configure mode on the saved server: changing both name and id must move PLOTERS\PLT2 to
        ' PLT3 and the incoming folder to the new id.
        g.Init(Base.getServer(1).getoPars, True)
        g.Show()
        g.TXT0200.Text = "PLT3" : g.TXT0202.Text = "33333"
        g.CMD0200.PerformClick()
        Assert.True(Directory.Exists(e.SW("PLOTERS/PLT3/CONF")))
        Assert.False(Directory.Exists(e.SW("PLOTERS/PLT2")))
        Assert.True(Directory.Exists(e.SW("INCOMING/33333")))

        ' Reloading the table rereads every server from disk, so the getters below prove the
        ' values survived a save and a load, not just the object in memory.
        Base.LoadPlotterTable()
        Dim r As oPars = Base.getServerParsByName("PLT3")
        Assert.Equal("33333", r.getIdPlot)
        Assert.Equal(9602, r.getPort)
        Assert.Equal("s3cret", r.getPassAdmin)
        Assert.True(r.getMultiPlotter)
        Assert.Equal("ETHERNET", r.getConnectionType)
        Assert.Equal("10.0.0.7", r.getIpAddress)
        Assert.Equal("10.0.0.0/255.0.0.0", r.getAllowList(0).getRange)
    End Sub

    <Fact>
    Public Sub ServerFormRefusesDuplicateNameAndBadPort()
        Dim o As New oPars
        mData.initPars(o)
        o.setName("UWP-DEFAULT")
        ' Two saves must each be refused with one message box: first the name the default server
        ' already has, then port 70000, above the TCP limit of 65535. Dialogs presses OK and
        ' counts the boxes, so two answers means neither attempt got through.
        Using d As New Dialogs("OK")
            Dim f As New FRM0200
            f.Init(o, False)
            f.Show()
            f.CMD0200.PerformClick()
            f.TXT0200.Text = "OTHER" : f.TXT0201.Text = "70000"
            f.CMD0200.PerformClick()
            Assert.Equal(2, d.Answered.Count)
        End Using
        Assert.Equal(1, Base.getNumServers)
        Assert.False(Directory.Exists(e.SW("PLOTERS/OTHER")))
    End Sub

    <Fact>
    Public Sub DeleteServerRemovesFoldersAndFtpPermission()
        ' A second server plus an FTP user granted its folder; row 1 is selected because row 0 is
        ' the default, and after the confirmation only that server's folders and permission must
        ' be gone.
        e.NouServidor("PLT2", "22222")
        Dim u As New oFZUser
        u.addServerIdtoFZxml("user", "user", "22222")
        Base.RefrescaTaula()
        e.Selecciona(1)
        Using d As New Dialogs("OK")
            e.Main.MNU_DeleteServer.PerformClick()
        End Using
        Assert.Equal(1, Base.getNumServers)
        Assert.False(Directory.Exists(e.SW("PLOTERS/PLT2")))
        Assert.False(Directory.Exists(e.SW("INCOMING/22222")))
        Assert.DoesNotContain("INCOMING\22222", e.FZXml)
        Assert.Contains("INCOMING\11111", e.FZXml)
    End Sub

    <Fact>
    Public Sub CleanQueueAndTemporaryFilesAndViewPrinted()
        ' The clean-queue item must delete the .renneren file and keep keep.txt; the
        ' temporary-files item must empty TMP.
        File.WriteAllText(e.SW("INCOMING/11111/job1.renneren"), "x")
        File.WriteAllText(e.SW("INCOMING/11111/keep.txt"), "x")
        File.WriteAllText(e.SW("PLOTERS/UWP-DEFAULT/TMP/a.tmp"), "x")
        Dim sBin As String = Path.Combine(e.sData, "bin")
        Directory.CreateDirectory(sBin)
        ' A shell script called explorer.exe, put first on PATH, receives the launch the
        ' view-printed item makes and writes its arguments to a file the test can read.
        File.WriteAllText(Path.Combine(sBin, "explorer.exe"), "#!/bin/sh" & vbLf & "printf '%s' ""$*"" > """ & sBin & "/args""" & vbLf)
        Process.Start("chmod", "+x """ & sBin & "/explorer.exe""").WaitForExit()
        Dim sPath As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", sBin & ":" & sPath)
        e.Selecciona(0)
        e.Main.PPU011141.PerformClick()
        e.Main.PPU011142.PerformClick()
        e.Main.PPU0116.PerformClick()
        ' PATH is put back before the checks so later tests see the usual one.
        Environment.SetEnvironmentVariable("PATH", sPath)
        Assert.False(File.Exists(e.SW("INCOMING/11111/job1.renneren")))
        Assert.True(File.Exists(e.SW("INCOMING/11111/keep.txt")))
        Assert.Empty(Directory.GetFiles(e.SW("PLOTERS/UWP-DEFAULT/TMP")))
        ' The script runs as a separate process, so its file can appear after the click returns;
        ' this waits up to 50 times 100 ms.
        For i As Integer = 1 To 50
            If File.Exists(Path.Combine(sBin, "args")) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Equal(e.sData & "\SW\PLOTERS\UWP-DEFAULT\TMP", File.ReadAllText(Path.Combine(sBin, "args")))
    End Sub

    <Fact>
    Public Sub SetDefaultSettingsRecreatesDefaultServer()
        ' Espera polls isAlive up to 50 times every 200 ms, about 10 s, and returns the last
        ' state, so a server that never reaches 10 fails here with its real state.
        Dim s As oServer = e.NouServidor("PLT2", "22222")
        Dim iPort As Integer = e.PortLliure(1)
        s.StartServer(False)
        Assert.Equal(10, EntornPS.Espera(s, 10))
        Using d As New Dialogs("Yes")
            ' Yes confirms the reset, which removes all servers and recreates the default one.
            e.Main.MNU_SetDefSettings.PerformClick()
        End Using
        ' its running server is shut down with the folders
        Threading.Thread.Sleep(500)
        Try
            ' A refused connection on the saved port shows the reset stopped PLT2's server;
            ' Finally stops it anyway so a failed check leaves no listener behind.
            Assert.Throws(Of SocketException)(Function() New TcpClient("127.0.0.1", iPort))
        Finally
            s.StopServer()
        End Try
        Assert.False(Directory.Exists(e.SW("PLOTERS/PLT2")))
        Assert.True(File.Exists(e.SW("PLOTERS/UWP-DEFAULT/CONF/pars.xml")))
        Assert.Equal(1, Base.getNumServers)
    End Sub

    <Fact>
    Public Sub StartUpLogsTheMissingUsbDriver()
        Assert.Contains("USB driver not installed", EntornPS.Log)
        ' Creating this key under LocalMachine makes a second Base.Init stop logging the missing
        ' driver; the log is cleared first so only that run's lines count, and the key is removed
        ' in Finally.
        Dim sKey As String = "SYSTEM\CurrentControlSet\Control\DeviceClasses\{42CA71EC-CE1C-44c2-82DE-87D8D8FF6C1E}"
        Registry.LocalMachine.CreateSubKey(sKey).Close()
        Try
            e.Main.LST0100.Items.Clear()
            Base.Init()
            Assert.DoesNotContain("USB driver not installed", EntornPS.Log)
        Finally
            Registry.LocalMachine.DeleteSubKeyTree(sKey)
        End Try
    End Sub

    <Fact>
    Public Sub SecondPloterServClosesAtStart()
        Dim sHome As String = Path.Combine(e.sData, "home")
        Dim lp As New List(Of Process)
        ' Both runs of PloterServ.exe under mono get HOME inside the test folder, with
        ' XDG_DATA_HOME removed, so they share one data folder apart from the user's.
        Dim Inicia As Func(Of Process) = Function()
                                              Dim ps As New ProcessStartInfo("mono", """" & Path.Combine(Base.sAppPath, "PloterServ.exe") & """") With {.UseShellExecute = False}
                                              ps.EnvironmentVariables("HOME") = sHome
                                              ps.EnvironmentVariables.Remove("XDG_DATA_HOME")
                                              lp.Add(Process.Start(ps))
                                              Return lp.Last
                                          End Function
        Try
            Dim p1 As Process = Inicia()
            ' the first is past its own check once it has made its SW folder
            For i As Integer = 1 To 150
                If Directory.Exists(sHome) AndAlso Directory.GetDirectories(sHome, "SW", SearchOption.AllDirectories).Any Then Exit For
                Threading.Thread.Sleep(200)
            Next
            Dim p2 As Process = Inicia()
            ' The second instance must exit on its own within 30 s while the first keeps running;
            ' every process started is killed in Finally.
            Assert.True(p2.WaitForExit(30000))
            Assert.False(p1.HasExited)
        Finally
            For Each p As Process In lp
                If Not p.HasExited Then p.Kill()
            Next
        End Try
    End Sub

    <Fact>
    Public Sub FileZillaUsersAddModifyDeleteApply()
        Dim f As New FRM0500
        f.init()
        f.Show()
        f.TXT0500.Text = "op1" : f.TXT0501.Text = "pw1" : f.TXT0502.Text = "pw1"
        f.LST0500.SelectedIndex = 0
        f.SelectServer.PerformClick()
        ' The stored password must be FZCom.Encrypt of the typed one; after the rename below the
        ' same value must still be there, so renaming keeps the password.
        f.CMD0500.PerformClick()
        Assert.Contains("<User Name=""op1"">", e.FZXml)
        Assert.Contains(FZCom.Encrypt("pw1"), e.FZXml)

        Dim o As New oFZUser
        FZCom.Recuperar("op1", o)
        Dim g As New FRM0500
        g.init(o)
        g.Show()
        g.TXT0500.Text = "op2"
        g.CMD0500.PerformClick()
        Assert.DoesNotContain("""op1""", e.FZXml)
        Assert.Contains("<User Name=""op2"">", e.FZXml)
        Assert.Contains(FZCom.Encrypt("pw1"), e.FZXml)

        Assert.Equal(0, FZCom.Eliminar("op2"))
        Assert.DoesNotContain("op2", e.FZXml)
        ' RestartServer returning 0 is not enough: the log written by the FTP server exe in the
        ' folder must show the reload request.
        Assert.Equal(0, FZCom.RestartServer())
        Assert.Contains("reload-config", File.ReadAllText(Path.Combine(e.sFZ, "FileZilla Server.log")))
    End Sub

    <Fact>
    Public Sub FileZillaFolderIsAskedWhenNoneIsFound()
        ' The folder form appears during Base.Init inside the EntornPS constructor, so this timer
        ' must already run to fill in sChosen and confirm.
        Dim t As New Timer With {.Interval = 200}
        Dim sChosen As String = Path.Combine(Path.GetTempPath(), "ps-fz-" & Guid.NewGuid.ToString("N"), "FileZilla Server")
        AddHandler t.Tick, Sub()
                               Dim f As frmFilezillaPath = Application.OpenForms.OfType(Of frmFilezillaPath).FirstOrDefault
                               If f IsNot Nothing Then
                                   f.TXT0001.Text = sChosen
                                   f.CMD0001.PerformClick()
                               End If
                           End Sub
        t.Start()
        Directory.Delete(e.sFZ, True)
        Directory.CreateDirectory(sChosen)
        File.Copy(Path.Combine(EntornPS.sRepo, "stubs/filezilla/FileZilla Server/FileZilla Server.xml"), Path.Combine(sChosen, "FileZilla Server.xml"))
        ' An empty string is not Nothing, so If(sFZPath, sFZ) keeps it and config.xml gets an
        ' empty FTP path; with the default folder deleted, Init finds none and asks.
        Using e2 As New EntornPS("")
            t.Stop()
            Assert.Contains("<FILEZILLAPATH>" & sChosen & "</FILEZILLAPATH>", File.ReadAllText(e2.SW("config.xml")))
            Assert.Contains("INCOMING\11111", File.ReadAllText(Path.Combine(sChosen, "FileZilla Server.xml")))
        End Using
        Directory.Delete(Path.GetDirectoryName(sChosen), True)
    End Sub

    <Fact>
    Public Sub LanguageSelectionSavesNameAndReloadsMainTexts()
        Dim f As New frm0300
        f.Show()
        Assert.Contains("ENGLISH.LANG", f.CBLanguage.Items.Cast(Of String))
        f.CBLanguage.SelectedItem = "ENGLISH.LANG"
        ' Setting "?" first proves the main texts were reloaded when the menu shows "File" again.
        e.Main.MNU0110.Text = "?"
        f.CMD0300.PerformClick()
        Assert.Contains("<LANGUAGE>ENGLISH.LANG</LANGUAGE>", File.ReadAllText(e.SW("config.xml")))
        Assert.Equal("File", e.Main.MNU0110.Text)
        Assert.Equal("Server Manager", e.Main.Text)
    End Sub

    <Fact>
    Public Sub LanguageIconOpensTheLanguageForm()
        Dim bVist As Boolean = False
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As frm0300 In Application.OpenForms.OfType(Of frm0300).ToList
                                   bVist = True
                                   f.Close()
                               Next
                           End Sub
        t.Start()
        ' a press and a release on the icon, as the mouse gives them
        Dim m As New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)
        Dim fl As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        ' OnMouseDown and OnMouseUp are protected, so reflection raises a full press and release
        ' on the icon; the timer closes any language form it finds and records that one opened.
        GetType(PictureBox).GetMethod("OnMouseDown", fl).Invoke(e.Main.icon_LANG, {m})
        GetType(PictureBox).GetMethod("OnMouseUp", fl).Invoke(e.Main.icon_LANG, {m})
        t.Stop()
        Assert.True(bVist)
    End Sub

    <Fact>
    Public Sub TestModeNeedsTheTestPassword()
        ' A wrong password gets a message box, answered with OK, and leaves test mode off; only
        ' the right one turns it on.
        Using d As New Dialogs("OK")
            Dim f As New SetModeTest
            f.Show()
            f.TXT0001.Text = "wrong"
            f.CMD0001.PerformClick()
            Assert.False(cte.MODE_TEST)
            f.TXT0001.Text = "CHANGE_ME"
            f.CMD0001.PerformClick()
        End Using
        Assert.True(cte.MODE_TEST)
    End Sub

    <Fact>
    Public Sub ExportHistoryWritesWorkbookWithValidLines()
        ' One malformed line and one complete line of 14 fields separated by semicolons; the file
        ' is named for the day, month and year passed to openExcelReport.
        File.WriteAllText(e.SW("PLOTERS/UWP-DEFAULT/TMP/20261215.txt"), "bad;line" & vbLf &
                          "2026-12-15 10:00:00;2026-12-15 10:05:00;plano1.plt;operator;101;1;900;1200;55;100;2;100;0;1" & vbLf)
        Dim sDir As String = Path.Combine(Path.GetTempPath(), "ExcelStandIn", CStr(Process.GetCurrentProcess().Id))
        Directory.CreateDirectory(sDir)
        ' Files already in the folder are taken away, so Single finds the one new workbook.
        Dim lAbans() As String = Directory.GetFiles(sDir)
        xlsExport.openExcelReport("UWP-DEFAULT", 15, 12, 2026)
        Dim ss As XNamespace = "urn:schemas-microsoft-com:office:spreadsheet"
        Dim rows = XDocument.Load(Directory.GetFiles(sDir).Except(lAbans).Single).Descendants(ss + "Row").ToArray
        ' A header row and the single valid line: the malformed line is dropped; columns three and
        ' four hold file and user.
        Assert.Equal(2, rows.Length)
        Assert.Equal({"File", "User"}, rows(0).Elements.Skip(2).Take(2).Select(Function(c) c.Value))
        Assert.Equal({"plano1.plt", "operator"}, rows(1).Elements.Skip(2).Take(2).Select(Function(c) c.Value))
    End Sub

    <Fact>
    Public Sub ExitTrayAndAbout()
        Assert.True(e.Main.MatarProcs())
        e.PortLliure(0)
        Dim fl As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        e.Main.WindowState = FormWindowState.Minimized
        ' The Resize handler is called directly with the form minimized; it must hide the form and
        ' show the tray icon.
        GetType(frmMain).GetMethod("FRM0100_Resize", fl).Invoke(e.Main, {Nothing, EventArgs.Empty})
        Assert.False(e.Main.Visible)
        Assert.True(e.Main.NTF0100.Visible)
        ' Mono raises Resize (minimized) again when a hidden minimized form is shown, so restore from the normal state.
        e.Main.WindowState = FormWindowState.Normal
        ' Double-clicking the tray icon must show the form again in the normal state.
        GetType(frmMain).GetMethod("NTF0100_DoubleClick", fl).Invoke(e.Main, {Nothing, EventArgs.Empty})
        Application.DoEvents()
        Assert.True(e.Main.Visible)
        Assert.Equal(FormWindowState.Normal, e.Main.WindowState)
        e.Main.Hide()
        Dim a As New About
        a.Show()
        Assert.Equal("Version " & cte.VERSION, a.LBL0002.Text)
        Assert.Equal("Example Dealer", a.LBL0003.Text)
        a.Close()
    End Sub
End Class
