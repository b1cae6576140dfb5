Imports UI = UserIface

' Presses a button of a form in ShowDialog: the WinForms timer ticks inside the modal loop.
Public Class Prem
    Implements IDisposable
    ''' <summary>
    ''' A WinForms Timer ticks through the message loop, so it still fires while ShowDialog blocks
    ''' the caller; the Prem must therefore exist before the call that opens the dialog.
    ''' </summary>
    Private WithEvents tmr As New Timer With {.Interval = 150}
    Private ReadOnly sForm As String, sBoto As String
    Public Vegades As Integer

    Public Sub New(ByVal form As String, ByVal boto As String)
        sForm = form
        sBoto = boto
        tmr.Start()
    End Sub

    Private Sub tmr_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmr.Tick
        Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.GetType.Name = sForm And x.Modal And x.Visible)
        If f Is Nothing Then Return
        ' The timer is stopped during the click so a tick cannot press twice while the button's
        ' handler runs, and restarted so each later dialog of that type is pressed too, which
        ' Composicio relies on.
        tmr.Stop()
        Vegades += 1
        CType(f.Controls.Find(sBoto, True)(0), Button).PerformClick()
        tmr.Start()
    End Sub

    ' a control's event raised, so the form's Handles clause runs
    Public Shared Sub Dispara(ByVal c As Control, ByVal sOn As String, ByVal e As EventArgs)
        ' The protected On method is found by name on Control and called by reflection; Invoke
        ' dispatches to any override, so the control raises its event and the form's handlers run.
        GetType(Control).GetMethod(sOn, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {e})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        tmr.Dispose()
    End Sub
End Class

' File jobs and the rules they rest on.
Public Class UserIfaceFileJobs
    Implements IClassFixture(Of PltServerStandIn), IDisposable
    Private ReadOnly f As UI.FRM0600 = UserIfaceStart.Main
    ''' <summary>
    ''' Field initializers run before the constructor body, so this keeps the port from before the
    ''' fixture's port is set; Dispose puts it back.
    ''' </summary>
    Private ReadOnly iOldPort As Integer = UI.base.getServers.Actual.getPort
    Private Shared ReadOnly D As String = UserIfaceStart.sData

    Public Sub New(ByVal s As PltServerStandIn)
        ' IClassFixture gives every test of this class the same PltServerStandIn, and each test
        ' points the current server at its port.
        UI.base.getServers.Actual.setPort(s.iPort)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        UI.base.getServers.Actual.setPort(iOldPort)
        f.DesactivaAuto()
        ' ToList takes a copy because closing a form removes it from OpenForms during the loop.
        For Each p As UI.FRM1200 In Application.OpenForms.OfType(Of UI.FRM1200).ToList
            p.Close()
        Next
    End Sub

    ' an HPGL frame, 40 units per mm
    Public Shared Function Fitxer(ByVal sName As String, ByVal iW As Integer, ByVal iH As Integer, Optional ByVal iX As Integer = 0) As String
        Fitxer = D & "/" & sName
        ' For example Fitxer("a", 100, 50) writes PU0,0;PD4000,0,4000,2000,0,2000,0,0, a 4000 by
        ' 2000 unit frame; iX shifts every corner by the same amount on both axes.
        File.WriteAllText(Fitxer, String.Format("IN;SP1;PU{2},{2};PD{0},{2},{0},{1},{2},{1},{2},{2};PU;", iW * 40 + iX, iH * 40 + iX, iX))
    End Function

    Public Shared Function Hi(ByVal sName As String) As Boolean
        UI.trans.Actualitza(UserIfaceStart.Main)
        ' The queue is refreshed first, then column 1 of a row must equal the name exactly; names
        ' are expected in upper case, e.g. DD1.PLT for dd1.plt.
        Return UserIfaceStart.Main.utl.Rows.Cast(Of DataGridViewRow).Any(Function(r) CStr(r.Cells(1).Value) = sName)
    End Function

    Private Shared Function Mides(ByVal sPreraster As String, ByVal pic As PictureBox) As Long()
        Dim w As Long, h As Long
        UI.fotografia.Init(pic)
        Assert.True(UI.fotografia.DibuixaFigura(sPreraster))
        UI.fotografia.getMides(w, h)
        Return {w, h}
    End Function

    ' FRM1400 with the files typed in and added (FRM1100, the units, accepted)
    Private Shared Function Composicio(ByVal sPaper As String, ByVal sName As String, ByVal ParamArray fitxers() As String) As UI.FRM1400
        Dim c As New UI.FRM1400
        Assert.Equal(0, c.init())
        c.Show()
        c.PaperSize.Text = sPaper
        c.CB_separation.Text = "10"
        c.CompositionName.Text = sName
        Using p As New Prem("FRM1100", "ButtonAccept")
            For Each s As String In fitxers
                c.TXT1400.Text = s
                c.Button_AddSingle.PerformClick()
            Next
            ' One FRM1100 is accepted for each file added, so the count must equal the number of
            ' files.
            Assert.Equal(fitxers.Length, p.Vegades)
        End Using
        Return c
    End Function

    <Fact>
    Public Sub J4_CompositionAddPreviewAndPrintReachesTheQueue()
        ' Frames of 100 by 50 and 60 by 30 mm on paper 1600; the preview below is expected to
        ' leave one composition file for each.
        Dim c As UI.FRM1400 = Composicio("1600", "COMPO4", Fitxer("c4a.plt", 100, 50), Fitxer("c4b.plt", 60, 30))
        ' Print with no separation asks for one and keeps the form
        c.CB_separation.Text = ""
        Using d As New Dialogs("OK")
            c.ButtonPrint.PerformClick()
            Assert.Single(d.Answered)
        End Using
        Assert.False(c.IsDisposed)
        c.CB_separation.Text = "10"
        ' Preview: fusio composes both, FRM1200 shows it
        Prem.Dispara(c.PBPreview, "OnClick", EventArgs.Empty)
        Assert.Contains(Application.OpenForms.OfType(Of UI.FRM1200), Function(p) p.LBL_Name.Text = "COMPO4")
        Assert.Equal(2, Directory.GetFiles(D & "/composition").Length)
        Using p As New Prem("FRM0200", "ButtonAccept")
            c.ButtonPrint.PerformClick()
            Assert.Equal(1, p.Vegades)
        End Using
        Assert.True(Hi("COMPO4"))
    End Sub

    <Fact>
    Public Sub J6_RennerenFileGoesAsNewRaster()
        ' A VB upper bound of getSizeState - 1 gives exactly getSizeState bytes, handed to the
        ' ServidorProva through Llista.
        Dim buit(UI.base.getEstat.getSizeState - 1) As Byte
        Using fals As New ServidorProva With {.Resta = ServidorProva.Llista(buit)}
            UI.base.getServers.Actual.setPort(fals.iPort)
            File.WriteAllBytes(D & "/t.renneren", {1, 2, 3, 250, 0, 7})
            Using p As New Prem("FRM0200", "ButtonAccept")
                UI.sndRENNERENFile.sndRENNEREN(D & "/t.renneren")
                Assert.Equal(1, p.Vegades)
            End Using
            ' The last word the ServidorProva received must end in NEW_RASTER, and the uploaded
            ' bytes must match the file byte for byte.
            Assert.Equal("11111 NEW_RASTER", fals.Paraules.Last)
            Assert.Equal(File.ReadAllBytes(D & "/t.renneren"), fals.Pujat)
        End Using
    End Sub

    <Fact>
    Public Sub J7_FilesDroppedOnTheQueueAreSent()
        Dim d As New DataObject(DataFormats.FileDrop, New String() {Fitxer("dd1.plt", 30, 20), Fitxer("dd2.plt", 40, 20)})
        Using p As New Prem("FRM0200", "ButtonAccept")
            ' The drop is raised through OnDragDrop on the queue grid with both paths; a single
            ' send dialog is accepted for the two files.
            Prem.Dispara(f.utl, "OnDragDrop", New DragEventArgs(d, 0, 10, 10, DragDropEffects.All, DragDropEffects.All))
            Assert.Equal(1, p.Vegades)
        End Using
        Assert.True(Hi("DD1.PLT") And Hi("DD2.PLT"))
    End Sub

    <Fact>
    Public Sub J8_UploadThroughFileZillaLandsInTheKeyFolder()
        ' a private copy of the stand-in: user "user", home INCOMING, may write INCOMING/11111
        Dim sFz As String = D & "/fz", sIn As String = D & "/fz/INCOMING"
        Directory.CreateDirectory(sIn & "/11111")
        For Each s As String In Directory.GetFiles(Path.Combine(UserIfacePorts.RepoRoot, "stubs", "filezilla", "bin", "FileZilla Server"), "*.exe*")
            File.Copy(s, sFz & "/" & Path.GetFileName(s), True)
        Next
        Dim sPerm As String = "<Permission Dir=""{0}""><Option Name=""FileWrite"">{1}</Option><Option Name=""IsHome"">{2}</Option></Permission>"
        ' The home INCOMING has FileWrite 0 and IsHome 1, while INCOMING/11111 has FileWrite 1 and
        ' IsHome 0, the only folder where a write is allowed.
        File.WriteAllText(sFz & "/FileZilla Server.xml", "<FileZillaServer><Users><User Name=""user""><Option Name=""Pass"">ee11cbb19052e40b07aac0ca060c23ee</Option><Permissions>" &
                          String.Format(sPerm, sIn, 0, 1) & String.Format(sPerm, sIn & "/11111", 1, 0) & "</Permissions></User></Users></FileZillaServer>")
        Dim ps As New ProcessStartInfo("mono", """" & sFz & "/FileZilla Server.exe""") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        ' A free port goes to the process through an environment variable and is read back from
        ' the same dictionary as the connection's port.
        ps.EnvironmentVariables("FZ_STANDIN_PORT") = CStr(UserIfacePorts.Free())
        Dim oFz As Process = Process.Start(ps)
        Dim k As New UI.oConnection
        k.Add("FZ", "127.0.0.1", UI.base.getServers.Actual.getPort, "user", "user", CInt(ps.EnvironmentVariables("FZ_STANDIN_PORT")), "\", "11111", "", "", 2000, "FZ_TRANSFER", False, 0, 0, 0, "", "", "", False, False)
        Try
            ' ReadLine blocks until the process prints its first line, so the upload starts only
            ' after it reports listening.
            Assert.Contains("listening", oFz.StandardOutput.ReadLine)
            Dim o As New UI.oInfoUp
            o.Init(UI.base.getDefPars)
            o.setName("FZ8.PLT")
            o.setLocalPath(Fitxer("fz8.plt", 20, 10))
            Assert.Equal(0, UI.trans.enviaFitxerGeneric(o, k))
            Dim l() As String = Directory.GetFiles(sIn & "/11111")
            ' Exactly one file must arrive, named after the job number, with the same bytes as the
            ' local file.
            Assert.Equal({CStr(o.getJob)}, l.Select(Function(x) Path.GetFileName(x)).ToArray)
            Assert.Equal(File.ReadAllBytes(o.getLocalPath), File.ReadAllBytes(l(0)))
        Finally
            oFz.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub CompositionRefusesAFileThatOverflowsBothWaysAndTurnsAWideOne()
        ' On 80 mm paper the 100 by 100 mm frame fits neither way and is refused with one box; the
        ' 100 by 50 frame fits only when turned.
        Dim c As UI.FRM1400 = Composicio("80", "FIT", Fitxer("big.plt", 100, 100), Fitxer("wide.plt", 100, 50))
        Using d As New Dialogs("OK")
            c.makeOutput(True)
            Assert.Single(d.Answered)   ' "too large", the first file
        End Using
        ' only the wide file is composed, turned to fit the 80 mm paper
        Assert.Single(Directory.GetFiles(D & "/composition"))
        ' Turned, its extents are 50 x 40 = 2000 units wide and 100 x 40 = 4000 high.
        Assert.Equal({50 * 40L, 100 * 40L}, Mides(D & "/tmp/FIT.tmp", New PictureBox))
        c.Close()
    End Sub

    <Fact>
    Public Sub PrerasterExtentsAreTheSpanAndThePenDownLinesAreDrawn()
        Dim o As New UI.oInfoUp
        o.Init(UI.base.getDefPars)
        o.setDivisor(40)
        ' The frame is 25 by 100 mm shifted by 1000 units, with corners at 1000,1000 and
        ' 2000,5000.
        Assert.True(UI.base.NewpreRasteritza(Fitxer("off.plt", 25, 100, 1000), o))
        ' a 25 x 100 mm frame away from the origin
        Dim pic As New PictureBox With {.Width = 200, .Height = 200}
        ' The extents are the span, 2000 - 1000 = 1000 and 5000 - 1000 = 4000, not the largest
        ' coordinates.
        Assert.Equal({1000L, 4000L}, Mides(D & "/tmp/" & UI.cte.FONT & UI.cte.EXTENSION_PRERASTER, pic))
        ' the frame is drawn, its inside stays empty
        Dim bmp As Bitmap = CType(pic.BackgroundImage, Bitmap)
        ' 40000 = 200 x 200 pixels, walked as x = i Mod 200 and y = i \ 200; between 200 and 1000
        ' DarkCyan pixels means an outline rather than a filled box.
        Assert.InRange(Enumerable.Range(0, 40000).Count(Function(i) bmp.GetPixel(i Mod 200, i \ 200).ToArgb = Color.DarkCyan.ToArgb), 200, 1000)
        Assert.NotEqual(Color.DarkCyan.ToArgb, bmp.GetPixel(100, 100).ToArgb)
    End Sub
End Class
