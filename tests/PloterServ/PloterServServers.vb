Imports PloterServ

''' <summary>
''' PloterServ's jobs with running plotter servers, against the pltserver stand-in copied into SW,
''' then the rules they rest on.
''' </summary>
Public Class PloterServServers
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance of this class for each test, so each test gets its own EntornPS,
    ''' released in Dispose when the test ends.
    ''' </summary>
    Private ReadOnly e As New EntornPS

    Public Sub Dispose() Implements IDisposable.Dispose
        e.Dispose()
    End Sub

    <Fact>
    Public Sub StartAndStopFromIconPopupAndMenu()
        ' Selecciona comes before the menu click because MNU_RunServer starts the server of the
        ' selected row.
        e.PortLliure(0)
        e.Selecciona(0)
        e.Main.MNU_RunServer.PerformClick()
        ' Espera is expected to return 10, the value it was asked to wait for; after the stop
        ' item, isAlive(0) is expected to give -10.
        Assert.Equal(10, EntornPS.Espera(Base.getServer(0), 10))
        e.Main.PPU0111.PerformClick()
        Assert.Contains("Server is already running", EntornPS.Log)
        e.Main.PPU0112.PerformClick()
        Assert.Equal(-10, Base.getServer(0).isAlive(0))
        Assert.Contains("UWP-DEFAULT: stopping", EntornPS.Log)
    End Sub

    <Fact>
    Public Sub StartRefusesMixedMultiplotterAndSharedPort()
        ' PortLliure's second argument is False for server 0 and True for PLT2, so starting PLT2
        ' breaks the multiplotter rule and it stays at -10.
        e.PortLliure(0, False)
        Dim s2 As oServer = e.NouServidor("PLT2", "22222")
        e.PortLliure(1, True)
        Base.RefrescaTaula()
        e.Selecciona(0)
        e.Main.MNU_RunServer.PerformClick()
        e.Selecciona(1)
        e.Main.MNU_RunServer.PerformClick()
        Assert.Contains("All started servers must be in multiplotter mode", EntornPS.Log)
        Assert.Equal(-10, s2.isAlive(0))

        ' Server 0 is restarted with True and PLT2 takes the very port PortLliure returned, so the
        ' multiplotter rule passes and the port rule refuses PLT2.
        Base.getServer(0).StopServer()
        Dim iPort As Integer = e.PortLliure(0, True)
        s2.getoPars.setPort(iPort)
        e.Selecciona(0)
        e.Main.MNU_RunServer.PerformClick()
        e.Selecciona(1)
        e.Main.MNU_RunServer.PerformClick()
        Assert.Contains("All servers running must be in different port", EntornPS.Log)
        Assert.Equal(-10, s2.isAlive(0))
    End Sub

    <Fact>
    Public Sub StatusTableShowsConnectedStoppedAndError()
        Dim iPort As Integer = e.PortLliure(0)
        Base.getServer(0).StartServer(False)
        EntornPS.Espera(Base.getServer(0), 10)
        ' Each log check follows a RefrescaTaula, so the state text looked for is the one read
        ' after the start or the stop.
        Base.RefrescaTaula()
        Assert.Contains("UWP-DEFAULT: connected", EntornPS.Log)
        Base.getServer(0).StopServer()
        Base.RefrescaTaula()
        Assert.Contains("UWP-DEFAULT: 0.stopped", EntornPS.Log)

        ' A loopback listener holds the same port, so the start fails: Espera, waiting for -1,
        ' returns -1 and sets iErr to 154, which the refresh logs as port in use.
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, iPort)
        l.Start()
        Try
            Base.getServer(0).StartServer(False)
            Dim iErr As Integer
            Assert.Equal(-1, EntornPS.Espera(Base.getServer(0), -1, iErr))
            Assert.Equal(154, iErr)
            Base.RefrescaTaula()
            Assert.Contains("UWP-DEFAULT: 154.Server error: port in use", EntornPS.Log)
        Finally
            ' The listener is stopped in Finally so a failed assertion does not leave the port
            ' held for later tests.
            l.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub TwoMultiplotterServersRunTogether()
        ' Both servers use True and PortLliure gives each its own port, so neither rule refuses
        ' and ServeisActius counts two.
        e.PortLliure(0, True)
        Dim s2 As oServer = e.NouServidor("PLT2", "22222")
        e.PortLliure(1, True)
        Base.RefrescaTaula()
        e.Selecciona(0)
        e.Main.MNU_RunServer.PerformClick()
        e.Selecciona(1)
        e.Main.MNU_RunServer.PerformClick()
        Assert.Equal(10, EntornPS.Espera(Base.getServer(0), 10))
        Assert.Equal(10, EntornPS.Espera(s2, 10))
        Dim n As Integer
        Base.ServeisActius(n)
        Assert.Equal(2, n)
    End Sub

    <Fact>
    Public Sub ExitWithServersRunningStopsThemAll()
        e.PortLliure(0)
        Base.getServer(0).StartServer(False)
        EntornPS.Espera(Base.getServer(0), 10)
        ' Dialogs answers Yes to the exit question; MatarProcs is expected to return False while
        ' leaving the state ENDING and no server running.
        Using d As New Dialogs("Yes")
            Assert.False(e.Main.MatarProcs())
        End Using
        Assert.Equal(cte.SERVER_STATE_ENDING, Base.getServerState)
        Dim n As Integer
        Base.ServeisActius(n)
        Assert.Equal(0, n)
        ' The state is kept in Base beyond this test, so it is set back to RUNNING for the tests
        ' that follow.
        Base.setServerState(cte.SERVER_STATE_RUNNING)
    End Sub

    <Fact>
    Public Sub DumpViewerAndTestReport()
        e.PortLliure(0)
        Base.getServer(0).StartServer(True)
        EntornPS.Espera(Base.getServer(0), 10)
        Assert.Equal(0, Base.getServer(0).generateDump())
        Dim f As New FRM0800
        f.init(Base.getServer(0).getPath & ctePath.__SUFIX_FILENAME_DUMP)
        f.Show()
        ' Twenty rounds of 100 ms pump messages for about two seconds so the viewer can fill its
        ' grid before column 1 of its rows is joined with "|" and searched.
        For i As Integer = 1 To 20
            Application.DoEvents()
            Threading.Thread.Sleep(100)
        Next
        Assert.Contains("UWP-DEFAULT", String.Join("|", From r As DataGridViewRow In f.DGV0801.Rows Select r.Cells(1).Value))
        f.Close()
        Dim sOut As String = Path.Combine(e.sData, "info.txt")
        Assert.True(serverIface_info.makeInfo(sOut, ctePath.__PATH_FILENAME_DUMP("UWP-DEFAULT"), 6, 0))
        Dim s As String = File.ReadAllText(sOut)
        Assert.Contains("SERVER NAME : " & vbTab & "UWP-DEFAULT", s)
        Assert.Contains("VALUES OF DUMP", s)
    End Sub

    <Fact>
    Public Sub PrinterManagerShowsInfoSetsFirmwareAndMovesSettings()
        e.PortLliure(0)
        Base.getServer(0).StartServer(False)
        EntornPS.Espera(Base.getServer(0), 10)
        Dim f As New frmDFU
        f.initialize("UWP-DEFAULT")
        f.Show()
        Assert.Contains("USB connection", f.RichTextBoxInformation.Text)
        Assert.Contains("firmware version", f.RichTextBoxInformation.Text)

        Dim sFw As String = Path.Combine(e.sData, "fw.frmap")
        ' A VB upper bound of 1499999 makes 1,500,000 zero bytes, the size firmware.bin must
        ' reach.
        File.WriteAllBytes(sFw, New Byte(1499999) {})
        Dim p As New formPhases
        p.Show()
        ' Starting at -99 makes the check fail if Run never sets iCode; Run works on its own
        ' thread while SetFirmware runs on this one.
        Dim iCode As Integer = -99
        Dim t As New Threading.Thread(Sub() iCode = New threadControl(p).Run())
        t.Start()
        Dim fw As New fwMan
        fw.SetFirmware("UWP-DEFAULT", sFw, True, True)
        ' Messages are pumped until that thread ends so the phases form, owned by this thread,
        ' keeps updating.
        While t.IsAlive
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        Assert.Equal(0, iCode)
        Assert.Equal(1500000, New FileInfo(Base.getServer(0).getPath & "\firmware.bin").Length)
        p.Close()

        Dim sGet As String = Path.Combine(e.sData, "get.eep")
        Dim sSet As String = Path.Combine(e.sData, "set.eep")
        ' 5000 bytes of 7 go to the set; the get is expected to write 4000 bytes, while eeprom.bin
        ' must match all 5000 set bytes.
        File.WriteAllBytes(sSet, Enumerable.Repeat(CByte(7), 5000).ToArray)
        f.Upgrade.SelectedTab = f.TabE2PROM
        Using d As New Dialogs("OK")
            f.TextBoxPathEepromGet.Text = sGet
            f.ButtonGetEeprom.PerformClick()
            f.TextBoxPathEepromSet.Text = sSet
            f.ButtonSetEeprom.PerformClick()
        End Using
        Assert.Equal(4000, New FileInfo(sGet).Length)
        Assert.Equal(File.ReadAllBytes(sSet), File.ReadAllBytes(Base.getServer(0).getPath & "\eeprom.bin"))
        f.Upgrade.SelectedTab = f.TabSW
        f.GetSwInfo.PerformClick()
        Assert.Equal(cte.VERSION, f.ProgramVersion.Text)
        Assert.Contains("1500000 bytes", f.FirmwareVersion.Text)
    End Sub

    ' ---- rules ----

    <Fact>
    Public Sub MultiplotterAndPortChecksLookOnlyAtRunningServers()
        ' PLT2 is never started, so despite mixed modes canStartMultiplotter is True with n at 0,
        ' and sharing server 0's port still passes the port check.
        e.PortLliure(0, True)
        Dim s2 As oServer = e.NouServidor("PLT2", "22222")
        e.PortLliure(1, False)
        Dim n As Integer
        Assert.True(Base.canStartMultiplotter(n))
        Assert.Equal(0, n)
        s2.getoPars.setPort(Base.getServer(0).getoPars.getPort)
        Assert.True(Base.canStartServerDifferentPort())
    End Sub
End Class
