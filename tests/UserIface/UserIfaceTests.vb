Imports UI = UserIface

' Start-up as FRM0600 joins it: the paths StartScreen would set, then the main window's Load
' (base.init). The data folder is new and the configured server port has nobody listening.
Public Class UserIfaceStart
    ''' <summary>
    ''' One folder per process under the temp path, so separate runs do not share data.
    ''' </summary>
    Public Shared ReadOnly sData As String = Path.Combine(Path.GetTempPath(), "uiface-tests-" & Process.GetCurrentProcess().Id)
    ''' <summary>
    ''' A port nobody listens on. It is written into config.xml so start-up finds no server.
    ''' </summary>
    Public Shared ReadOnly iPort As Integer = FreePort()
    ''' <summary>
    ''' Set before the start-up steps, so later calls return the window without repeating them.
    ''' </summary>
    Private Shared bStarted As Boolean = False

    Private Shared Function FreePort() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        FreePort = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
    End Function

    ' the built program's folder, where conf, lang, ICO and sw lie next to UserIface.exe
    Private Shared Function AppFolder() As String
        Dim d As New DirectoryInfo(AppContext.BaseDirectory)
        ' Stops at the first ancestor holding UserIface/src. The built program is the first net48
        ' folder under its bin.
        While d IsNot Nothing AndAlso Not Directory.Exists(Path.Combine(d.FullName, "UserIface", "src"))
            d = d.Parent
        End While
        Return Directory.GetDirectories(Path.Combine(d.FullName, "UserIface", "src", "bin"), "net48", SearchOption.AllDirectories)(0)
    End Function

    Public Shared ReadOnly Property Main() As UI.FRM0600
        Get
            If Not bStarted Then
                bStarted = True
                Directory.CreateDirectory(sData & "/conf")
                ' Both paths and the backup folder are set before the window is shown, because its
                ' Load runs base.init.
                UI.base.sAppPath = AppFolder()
                UI.base.sDataPath = sData
                UI.backUp.init(sData & "/BACKUP")
                ' The shipped config.xml is copied into the data folder with its port 9999
                ' replaced by iPort. If the shipped file holds a different port, the copy keeps
                ' that port.
                File.WriteAllText(sData & "/conf/config.xml", File.ReadAllText(UI.base.sAppPath & "/conf/config.xml").Replace("<PORT>9999</PORT>", "<PORT>" & iPort & "</PORT>"))
                ' Showing the default form instance runs its Load. Later calls return the same
                ' instance.
                UI.My.MyProject.Forms.FRM0600.Show()
                UI.My.MyProject.Forms.FRM0600.DesactivaAuto()
            End If
            Return UI.My.MyProject.Forms.FRM0600
        End Get
    End Property

    Public Shared ReadOnly Property ConfigXml() As String
        Get
            ' Read fresh on every call, so it reflects the last save.
            Return File.ReadAllText(sData & "/conf/config.xml")
        End Get
    End Property
End Class

Public Class UserIfaceJobs

    <Fact>
    Public Sub J1_StartUpMakesDataFoldersAndOneTabAndReportsNoServer()
        Dim f As UI.FRM0600 = UserIfaceStart.Main
        ' Folders expected after start-up. The pattern folder sits under the default server's
        ' name.
        For Each s As String In {"/incoming", "/tmp", "/conf", "/composition", "/incoming/UWP-DEFAULT/pattern"}
            Assert.True(Directory.Exists(UserIfaceStart.sData & s), s)
        Next
        ' the preraster program stays in tmp after the clean-up of the temporary folder
        Assert.True(File.Exists(UserIfaceStart.sData & "/tmp/toraster.exe"))
        Assert.Equal(1, f.TTB0600.TabPages.Count)
        Assert.Equal("UWP-DEFAULT", f.TTB0600.TabPages(0).Text)
        ' 6 is the default priority in the shipped defaults.
        Assert.Equal(6, UI.base.getDefPars.getDefPrio)
        ' nobody listens: the refresh returns an error and the window stays usable
        Assert.NotEqual(0, UI.trans.Actualitza(f))
        Assert.True(f.MenuStrip1.Enabled)
        f.DesactivaAuto()

        ' an old version's servers file goes into config.xml field by field, then is removed
        Dim sXml As String = UserIfaceStart.ConfigXml
        Dim sOld As String = UserIfaceStart.sData & "/conf/servidors.txt"
        ' One line in the old semicolon-separated form. The assertion below reads back seven of
        ' its fields.
        File.WriteAllText(sOld, "OLD;127.0.0.1;9100;op;pw;2121;\;33333;" & UserIfaceStart.sData & "/q;" & vbCrLf)
        Try
            Using d As New Dialogs("OK")
                UI.mData.FirstUse()
                ' Answered stays empty, so the conversion is expected to finish without asking
                ' anything.
                Assert.Empty(d.Answered)
            End Using
            Dim c As New UI.oConnections
            UI.XMLDataFiles.NEWreadServers(c, UserIfaceStart.sData & "/conf/config.xml")
            With c.GetThisConnection(0)
                Assert.Equal({"OLD", "127.0.0.1", "9100", "op", "pw", "2121", "33333"}, {.getNom, .getHost, CStr(.getPort), .getFTPUser, .getFTPPass, CStr(.getFTPPort), .getCodePlotter})
            End With
            Assert.False(File.Exists(sOld))
        Finally
            ' config.xml is restored whatever happens, so later tests see the servers from before.
            File.WriteAllText(UserIfaceStart.sData & "/conf/config.xml", sXml)
        End Try
    End Sub

    <Fact>
    Public Sub J2_ConnectionsEditorAddsModifiesDeletesAndTabsFollow()
        Dim f As UI.FRM0600 = UserIfaceStart.Main
        Dim d As New UI.FRM0800
        d.Init(UI.base.getServers)
        d.Show()
        d.TXT_Name.Text = "second"
        d.TXT_Port.Text = "9998"
        d.TXT_Key.Text = "22222"
        ' Add is expected to save config.xml, rebuild the tabs and create the server's
        ' incoming/pattern folder, with the name in upper case.
        d.ButtonAdd.PerformClick()
        Assert.Equal(2, UI.base.getServers.Quants)
        Assert.Equal(2, f.TTB0600.TabPages.Count)
        Assert.Equal("SECOND", f.TTB0600.TabPages(1).Text)
        Assert.Contains("<KEY>22222</KEY>", UserIfaceStart.ConfigXml)
        Assert.True(Directory.Exists(UserIfaceStart.sData & "/incoming/SECOND/pattern"))

        ' Modify acts on the entry selected in the list.
        d.LST_Servers.SelectedIndex = 1
        d.TXT_Name.Text = "third"
        d.TXT_Host.Text = "127.0.0.2"
        d.ButtonModify.PerformClick()
        Assert.Contains("<NAME>THIRD</NAME>", UserIfaceStart.ConfigXml)
        Assert.Contains("<HOST>127.0.0.2</HOST>", UserIfaceStart.ConfigXml)
        Assert.Equal("THIRD", f.TTB0600.TabPages(1).Text)
        d.Close()

        ' delete (the dialog asks first; this is what it runs on OK)
        Assert.Equal(0, UI.base.getServers.Delete(1))
        UI.base.getServers.Guardar("delete")
        f.serverTabInit(UI.base.getServers)
        Assert.Equal(1, f.TTB0600.TabPages.Count)
        Assert.DoesNotContain("THIRD", UserIfaceStart.ConfigXml)
        ' the last server cannot go
        Assert.Equal(38, UI.base.getServers.Delete(0))
    End Sub

    <Fact>
    Public Sub J3_DefaultsAndExtensionsAreSavedAndReadBack()
        UserIfaceStart.Main.Equals(Nothing)
        Dim d As New UI.FRM0500
        d.Init(UI.base.getDefPars)
        d.Show()
        d.TXT_DefPrio.Text = "7"
        d.TXT_MaxCopy.Text = "50"
        d.CHK_Split.Checked = True
        ' Accepting saves the values. A fresh oDefaultPars read with Init shows they reached the
        ' file.
        d.ButtonAccept.PerformClick()
        Dim p As New UI.oDefaultPars
        Assert.Equal(0, p.Init())
        Assert.Equal(7, p.getDefPrio)
        Assert.Equal(50, p.getMaxCopy)
        Assert.True(p.getSplit)

        Dim e As New UI.FRM0700
        e.Init(UI.base.getDefPars.getExtensions)
        e.Show()
        ' Lower-case, comma-separated extensions come back upper case with a trailing ", ".
        e.TXT_Ext1.Text = "iso, nc"
        e.TXT_Div1.Text = "100"
        e.ButtonAccept.PerformClick()
        Dim x As New UI.oExtensions
        Assert.Equal(0, x.Init())
        ' Consulta(1) is the slot edited through TXT_Ext1 and TXT_Div1.
        Assert.Equal("ISO, NC, ", x.Consulta(1).getPoss)
        Assert.Equal(100, x.Consulta(1).getMagnitud)
    End Sub

    <Fact>
    Public Sub J4_LanguageUnitsAndTestMode()
        UserIfaceStart.Main.Equals(Nothing)
        Dim d As New UI.FRM0400
        d.Show()
        Assert.Contains("ENGLISH.LANG", d.CBLanguage.Items.Cast(Of String))
        ' Index 1 gives inch and index 0 gives mm, as the assertions show.
        d.CBUnits.SelectedIndex = 1
        ' the CAD setting, kept in the file only, is still there after the save
        File.WriteAllText(UserIfaceStart.sData & "/conf/config.xml", Text.RegularExpressions.Regex.Replace(UserIfaceStart.ConfigXml, "<CAD>\s*</CAD>", "<CAD>QCAD</CAD>"))
        d.ButtonAccept.PerformClick()
        ' unitConverter follows the new units at once.
        Assert.Equal("inch", UI.base.getProgSettings.getUnits)
        Assert.Contains("<UNITS>inch</UNITS>", UserIfaceStart.ConfigXml)
        Assert.Contains("<CAD>QCAD</CAD>", UserIfaceStart.ConfigXml)
        Assert.Equal("inch", UI.unitConverter.getUnitats(0))
        Dim d2 As New UI.FRM0400
        d2.Show()
        d2.CBUnits.SelectedIndex = 0
        d2.ButtonAccept.PerformClick()
        Assert.Equal("mm", UI.base.getProgSettings.getUnits)
        ' with two languages the one in use is shown, whatever the order of the files
        Dim sCopy As String = UI.base.sAppPath & "/lang/prog/ZTEST.LANG"
        File.Copy(UI.base.sAppPath & "/lang/prog/ENGLISH.LANG", sCopy, True)
        Try
            Dim d3 As New UI.FRM0400
            d3.Show()
            ' The last entry in the list, whichever language file that turns out to be.
            Dim sLast As String = CStr(d3.CBLanguage.Items(d3.CBLanguage.Items.Count - 1))
            d3.Close()
            UI.base.getProgSettings.setLanguage(sLast)
            Dim d4 As New UI.FRM0400
            d4.Show()
            Assert.Equal(sLast, CStr(d4.CBLanguage.SelectedItem))
            d4.Close()
        Finally
            ' Restores ENGLISH.LANG and removes the copy even when an assertion fails.
            UI.base.getProgSettings.setLanguage("ENGLISH.LANG")
            File.Delete(sCopy)
        End Try
        ' both language files are read to their last line
        Assert.Equal("Incident 31", UI.base.getLang.getFormLang(13).getNom(31))
        Assert.Equal("Unknown error", UI.mMsgs.getText(200, False))

        Dim t As New UI.SetModeTest
        t.Show()
        t.CHK_Test.Checked = True
        t.ButtonAccept.PerformClick()
        ' SET_TEST is reset so later tests do not run in test mode.
        Assert.True(UI.cte.MODE_TEST)
        UI.cte.SET_TEST = False
    End Sub

    <Fact>
    Public Sub J5_HistoryListsTheHistoryFile()
        UserIfaceStart.Main.Equals(Nothing)
        ' Fields are separated by ';'. The first two lines name this program's server (iPort), and
        ' the third names another host and port.
        File.WriteAllLines(UserIfaceStart.sData & "/tmp/hist.dat", {
            "103;b1;PART1.PLT;15/12/2026 10:00:00;0;127.0.0.1;" & UserIfaceStart.iPort,
            "104;b2;PART2.PLT;15/12/2026 10:05:00;-2;127.0.0.1;" & UserIfaceStart.iPort,
            "105;b3;PART3.PLT;15/12/2026 10:10:00;-4;10.0.0.5;9998"})
        ' Reloads the history from hist.dat before the form reads it.
        UI.JobList.Init()
        Dim h As New UI.FRM1000
        h.Show()
        Assert.Equal(3, h.DTG1000.RowCount)
        Assert.Equal("PART2.PLT", h.DTG1000.Rows(1).Cells(0).Value)
        ' The server column shows "host: port".
        Assert.Equal("10.0.0.5: 9998", h.DTG1000.Rows(2).Cells(1).Value)
        ' The state -2 on the second line is shown as the print-error message.
        Assert.Equal(UI.mMsgs.getText(UI.mMsgs.INF_PRINT_ERR_PRINT, False), h.DTG1000.Rows(1).Cells(3).Value)
        ' a job of another server is grey, the current server's black
        Assert.Equal(Color.Gray, h.DTG1000.Rows(2).Cells(0).Style.ForeColor)
        Assert.Equal(Color.Black, h.DTG1000.Rows(0).Cells(0).Style.ForeColor)
        h.Close()
    End Sub

    <Fact>
    Public Sub J6_AboutShowsVersionAndDealer()
        UserIfaceStart.Main.Equals(Nothing)
        Dim a As New UI.About
        a.Show()
        Assert.Equal("Version " & UI.cte.VERSION, a.LBL0002.Text)
        Assert.Contains("sampledealer", a.LBL0003.Text)
        a.Close()
    End Sub
End Class

Public Class UserIfaceRules

    <Fact>
    Public Sub ServersRoundTripThroughConfigXml()
        UserIfaceStart.Main.Equals(Nothing)
        Dim sFile As String = UserIfaceStart.sData & "/servers.xml"
        Dim c As New UI.oConnections
        Dim k As New UI.oConnection
        ' Each field gets a distinct value, so any swapped field would show up in the read-back.
        k.Add("A", "10.1.2.3", 1234, "u", "p", 2121, "\", "777", "q", "", 2000, "FZ_TRANSFER", True, 5, 6, 7, "pf", "AUTO", "an", True, False)
        c.Add(k)
        Assert.Equal(0, UI.XMLDataFiles.NEWsaveServers(c, sFile))
        Dim r As New UI.oConnections
        Assert.Equal(0, UI.XMLDataFiles.NEWreadServers(r, sFile))
        With r.GetThisConnection(0)
            Assert.Equal({"A", "10.1.2.3", "777", "FZ_TRANSFER", "pf", "AUTO", "an"}, {.getNom, .getHost, .getCodePlotter, .getFTPSystem, .getPatternFolder, .getCompMode, .getAutocomposeName})
            Assert.Equal({1234, 2121, 2000, 5, 6, 7}, {.getPort, .getFTPPort, .getTimerQueue, .getPatternTimer, .getPatternMaxSize, .getPatternMaxDimension})
            Assert.True(.getPatternRecog And .getHPGLseparation And Not .getFolderStatus)
        End With
        ' no SERVER: -2, and the built-in default connection is used
        File.WriteAllText(sFile, "<RENNEREN_UIFACE><SERVERS/></RENNEREN_UIFACE>")
        ' With no SERVER element, NEWreadServers returns -2.
        Assert.Equal(-2, UI.XMLDataFiles.NEWreadServers(New UI.oConnections, sFile))
    End Sub

    <Fact>
    Public Sub DefaultsKeepMinAndMaxAttributes()
        UserIfaceStart.Main.Equals(Nothing)
        Dim sFile As String = UserIfaceStart.sData & "/defaults.xml"
        File.WriteAllText(sFile, "<RENNEREN_UIFACE><DEFAULT><PRIO min=""1"" max=""10"">5</PRIO><SCALE min=""20"" max=""300"">100</SCALE>" &
                          "<WIDTH min=""1"" max=""4"">2</WIDTH><SPEED min=""1"" max=""4"">3</SPEED><COPIES min=""1"" max=""9"">1</COPIES>" &
                          "<SPACE min=""0"" max=""50"">20</SPACE><ROTATE>3</ROTATE><AUTOROTATE>True</AUTOROTATE></DEFAULT></RENNEREN_UIFACE>")
        Dim o As New UI.oDefaultPars
        Assert.Equal(0, UI.XMLDataFiles.readDefaults(o, sFile))
        ' The maximum separation comes from SPACE's max attribute (50), not its value (20).
        Assert.Equal({1, 5, 10, 20, 300, 1, 9, 50}, {o.getMinPrio, o.getDefPrio, o.getMaxPrio, o.getMinEscala, o.getMaxEscala, o.getMinCopy, o.getMaxCopy, o.getMaxSeparation})
        Assert.Equal(3, o.getRotate)
        Assert.True(o.getAutoRotate)
        o.setMaxPrio(12)
        UI.XMLDataFiles.NEWsaveDefaults(o, sFile)
        ' Only max changes on save. min and the value stay as read.
        Assert.Contains("<PRIO min=""1"" max=""12"">5</PRIO>", File.ReadAllText(sFile))
        ' a ranged value without its attributes cannot be read
        File.WriteAllText(sFile, "<RENNEREN_UIFACE><DEFAULT><PRIO>5</PRIO></DEFAULT></RENNEREN_UIFACE>")
        ' Without min and max attributes, readDefaults returns -1.
        Assert.Equal(-1, UI.XMLDataFiles.readDefaults(New UI.oDefaultPars, sFile))
    End Sub

    <Fact>
    Public Sub ExtensionFiltersAndFileTypes()
        UserIfaceStart.Main.Equals(Nothing)
        Dim x As New UI.oExtFormat
        ' Each possibility ends with ", ". They become *.PLT;*.HPG;*.HGL in the filter.
        x.Init("HPGL", "PLT, HPG, HGL, ", 0, 40)
        UI.base.getDefPars.getExtensions.Modifica(UI.cte.TYPE_HPGL, x)
        x.Init("ISO", "ISO, ", 0, 40)
        UI.base.getDefPars.getExtensions.Modifica(UI.cte.TYPE_ISO, x)
        Dim d As New OpenFileDialog
        UI.base.setFilter2Dialog(d, UI.cte.TYPE_HPGL)
        ' With True, the ISO entry is appended after the HPGL one, separated by "|".
        UI.base.setFilter2Dialog(d, UI.cte.TYPE_ISO, True)
        Assert.Equal("HPGL|*.PLT;*.HPG;*.HGL|ISO|*.ISO", d.Filter)

        Dim sDir As String = UserIfaceStart.sData & "/types"
        Directory.CreateDirectory(sDir)
        File.WriteAllText(sDir & "/a.hgl", "")
        File.WriteAllText(sDir & "/b.iso", "")
        ' For an unknown extension the content decides: HPGL commands give HPGL and G-code gives
        ' ISO.
        File.WriteAllText(sDir & "/c.xyz", "IN;SP1;PU0,0;PD100,100;")
        File.WriteAllText(sDir & "/d.xyz", "G00 X0 Y0" & vbLf & "G01 X10 Y10")
        Assert.Equal(UI.cte.TYPE_HPGL, UI.RasterAndTypes.getFileType(sDir & "/a.hgl", 100))
        Assert.Equal(UI.cte.TYPE_ISO, UI.RasterAndTypes.getFileType(sDir & "/b.iso", 100))
        ' font.tmp is never created, so its extension alone gives TYPE_TMP.
        Assert.Equal(UI.cte.TYPE_TMP, UI.RasterAndTypes.getFileType(sDir & "/font.tmp", 100))
        Assert.Equal(UI.cte.TYPE_HPGL, UI.RasterAndTypes.getFileType(sDir & "/c.xyz", 100))
        Assert.Equal(UI.cte.TYPE_ISO, UI.RasterAndTypes.getFileType(sDir & "/d.xyz", 100))
    End Sub

    <Fact>
    Public Sub UnitConversionFollowsTheProgramUnits()
        UserIfaceStart.Main.Equals(Nothing)
        Dim p As UI.oProgSettings = UI.base.getProgSettings
        Dim sOld As String = p.getUnits
        Try
            p.setUnits("mm")
            ' In mm, kind 0 shows 254 unchanged, while kind 1 turns 3000 into 3.
            Assert.Equal("254", UI.unitConverter.showValue(254, 0))
            Assert.Equal("3", UI.unitConverter.showValue(3000, 1))
            p.setUnits("inch")
            ' 254 mm is 10 inches, formatted with two decimals and the current culture's
            ' separators.
            Assert.Equal((10.0).ToString("##,##0.00"), UI.unitConverter.showValue(254, 0))
            ' 2 inches is 50.8 mm, returned as 51.
            Assert.Equal(51, UI.unitConverter.inchs2mm(2))
            Assert.Equal(10.0!, UI.unitConverter.mm2inchs(254))
        Finally
            p.setUnits(sOld)
        End Try
    End Sub
End Class
