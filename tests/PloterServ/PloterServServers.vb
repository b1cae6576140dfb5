Imports PloterServ

''' <summary>
''' PloterServ's jobs with running plotter servers (issue 4), against the pltserver stand-in copied into SW,
''' then the rules they rest on.
''' </summary>
Public Class PloterServServers
    Implements IDisposable

    Private ReadOnly e As New EntornPS

    Public Sub Dispose() Implements IDisposable.Dispose
        e.Dispose()
    End Sub

    <Fact>
    Public Sub StartAndStopFromIconPopupAndMenu()
        e.PortLliure(0)
        e.Selecciona(0)
        e.Main.MNU_RunServer.PerformClick()
        Assert.Equal(10, EntornPS.Espera(Base.getServer(0), 10))
        e.Main.PPU0111.PerformClick()
        Assert.Contains("Server is already running", EntornPS.Log)
        e.Main.PPU0112.PerformClick()
        Assert.Equal(-10, Base.getServer(0).isAlive(0))
        Assert.Contains("UWP-DEFAULT: stopping", EntornPS.Log)
    End Sub

    <Fact>
    Public Sub StartRefusesMixedMultiplotterAndSharedPort()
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
        Base.RefrescaTaula()
        Assert.Contains("UWP-DEFAULT: connected", EntornPS.Log)
        Base.getServer(0).StopServer()
        Base.RefrescaTaula()
        Assert.Contains("UWP-DEFAULT: 0.stopped", EntornPS.Log)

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
            l.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub TwoMultiplotterServersRunTogether()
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
        Using d As New Dialogs("Yes")
            Assert.False(e.Main.MatarProcs())
        End Using
        Assert.Equal(cte.SERVER_STATE_ENDING, Base.getServerState)
        Dim n As Integer
        Base.ServeisActius(n)
        Assert.Equal(0, n)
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
        File.WriteAllBytes(sFw, New Byte(1499999) {})
        Dim p As New formPhases
        p.Show()
        Dim iCode As Integer = -99
        Dim t As New Threading.Thread(Sub() iCode = New threadControl(p).Run())
        t.Start()
        Dim fw As New fwMan
        fw.SetFirmware("UWP-DEFAULT", sFw, True, True)
        While t.IsAlive
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        Assert.Equal(0, iCode)
        Assert.Equal(1500000, New FileInfo(Base.getServer(0).getPath & "\firmware.bin").Length)
        p.Close()

        Dim sGet As String = Path.Combine(e.sData, "get.eep")
        Dim sSet As String = Path.Combine(e.sData, "set.eep")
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
    Public Sub IsAliveStatesFollowTheProcess()
        Dim s As oServer = Base.getServer(0)
        Assert.Equal(-10, s.isAlive(0))
        File.WriteAllText(s.getPath & "/CONF/pars.xml", "not xml")
        s.StartServer(False)
        Dim iErr As Integer
        Assert.Equal(-1, EntornPS.Espera(s, -1, iErr))
        Assert.Equal(153, iErr)
        e.PortLliure(0)
        s.StartServer(False)
        Assert.Equal(10, EntornPS.Espera(s, 10))
        Assert.Equal(50, s.StartServer(False))
        s.StopServer()
        Assert.Equal(-10, s.isAlive(0))
    End Sub

    <Fact>
    Public Sub MultiplotterAndPortChecksLookOnlyAtRunningServers()
        e.PortLliure(0, True)
        Dim s2 As oServer = e.NouServidor("PLT2", "22222")
        e.PortLliure(1, False)
        Dim n As Integer
        Assert.True(Base.canStartMultiplotter(n))
        Assert.Equal(0, n)
        s2.getoPars.setPort(Base.getServer(0).getoPars.getPort)
        Assert.True(Base.canStartServerDifferentPort())
        Base.getServer(0).StartServer(True)
        EntornPS.Espera(Base.getServer(0), 10)
        Assert.True(Base.canStartMultiplotter(n))
        Assert.Equal(1, n)
        Assert.False(Base.canStartServerDifferentPort())
        e.PortLliure(1, False)
        Assert.True(Base.canStartServerDifferentPort())
        s2.StartServer(False)
        EntornPS.Espera(s2, 10)
        Assert.False(Base.canStartMultiplotter(n))
    End Sub

    <Fact>
    Public Sub ParsXmlRoundTripKeepsEveryField()
        Dim o As New oPars
        o.setName("RT") : o.setIdPlot("4711") : o.setPort(30000) : o.setWidth(1234) : o.setUserAdmin("u")
        o.setPassAdmin("pä;ss<>") : o.setReuse(False) : o.setMultiplotter(True) : o.setConnectionType("ETHERNET")
        o.setIpAddress("10.1.2.3") : o.setIpMask("255.255.0.0") : o.setUdpPort("9000")
        mData.AddPlotter("RT", "4711")
        Dim sDir As String = Base.sDataPath & "\SW\PLOTERS\RT"
        XMLDataFiles.completeConfig(o, sDir)
        Dim l1 As New List(Of oRange) From {New oRange}, l2 As New List(Of oRange)
        l1(0).setRange("1.2.3.0/255.255.255.0")
        XMLDataFiles.saveFilters(l1, l2, sDir)
        Dim r As New oPars
        r.init(sDir)
        Assert.Equal({"RT", "4711", "30000", "1234", "u", "pä;ss<>", "False", "True", "ETHERNET", "10.1.2.3", "255.255.0.0", "9000"},
                     {r.getName, r.getIdPlot, CStr(r.getPort), CStr(r.getWidth), r.getUserAdmin, r.getPassAdmin, CStr(r.getReuse),
                      CStr(r.getMultiPlotter), r.getConnectionType, r.getIpAddress, r.getIpMask, r.getUdpPort})
        Assert.Equal("1.2.3.0/255.255.255.0", r.getAllowList.Single.getRange)
        Assert.Empty(r.getDenyList)
        Assert.DoesNotContain("pä;ss", File.ReadAllText(sDir & "/CONF/pars.xml"))
        Assert.NotEqual(secur.Encripta("abc"), secur.Encripta("abd"))
    End Sub

    <Fact>
    Public Sub FileZillaXmlEditsCreateExtendRenameAndRemoveIds()
        Dim u As New oFZUser
        Assert.Equal(0, u.addServerIdtoFZxml("op", "pw", "100"))
        Assert.Equal(0, u.addServerIdtoFZxml("op", "other", "200"))
        Assert.Equal(0, u.addServerIdtoFZxml("op", "pw", "200"))
        Dim o As New oFZUser
        FZCom.Recuperar("op", o)
        Assert.Equal(FZCom.Encrypt("pw"), o.getPassEncrypt)
        Assert.Equal(2, o.getNumServers)
        Assert.Equal(0, u.changeServerIdinFZxml("100", "300"))
        Assert.Equal(0, u.deleteServerIdtoFZxml("200"))
        o = New oFZUser
        FZCom.Recuperar("op", o)
        Dim sId As String = ""
        Assert.Equal(1, o.getNumServers)
        o.getServerId(0, sId)
        Assert.Equal("300", sId)
        Assert.NotEqual(0, o.getServerId(1, sId))
        Assert.Contains("INCOMING\11111", e.FZXml)
    End Sub

    <Fact>
    Public Sub PipeRecordsDrivePhasesAndGiveTheEndCode()
        Dim p As New formPhases
        p.Show()
        Dim iCode As Integer = -99
        Dim t As New Threading.Thread(Sub() iCode = New threadControl(p).Run())
        t.Start()
        Using c As New NamedPipeClientStream(".", "pltserver_progress", PipeDirection.Out)
            c.Connect(5000)
            Dim m As Byte() = Text.Encoding.ASCII.GetBytes("hello")
            c.Write({103, 2, 1, 40, 250, 9, 101, CByte(m.Length)}, 0, 8)
            c.Write(m, 0, m.Length)
            c.Write({2, 100, 0, 26}, 0, 4)
        End Using
        While t.IsAlive
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Application.DoEvents()
        Assert.Equal(26, iCode)
        Dim fl As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Assert.Equal(100, CType(GetType(formPhases).GetField("myProgressBar", fl).GetValue(p), ProgressBar).Value)
        Assert.Contains("hello", CType(GetType(formPhases).GetField("myListBox", fl).GetValue(p), ListBox).Items.Cast(Of String))
        Assert.Equal("2 / 2", CType(GetType(formPhases).GetField("myLabelSteps", fl).GetValue(p), Label).Text)
        p.Close()
    End Sub
End Class
