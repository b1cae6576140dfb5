Imports UI = UserIface

' The per-plotter server stand-in (stubs/pltserver), started by the tests on a port of its own;
' each test points the selected connection at it and back.
Public Class PltServerStandIn
    Implements IDisposable
    ''' <summary>
    ''' The port is chosen before the process starts and is passed to it through pars.xml.
    ''' </summary>
    Public ReadOnly iPort As Integer = UserIfacePorts.Free()
    Private ReadOnly oProc As Process

    Public Sub New()
        Dim sRoot As String = UserIfacePorts.RepoRoot()
        ' Each instance gets its own folder named by its port, so two servers (as in J8) do not
        ' share files.
        Dim sFolder As String = UserIfaceStart.sData & "/srv" & iPort
        Directory.CreateDirectory(sFolder & "/CONF")
        ' Key 11111 matches the key J8 gives its second connection. Width 1600 is what Q1 expects
        ' in the state panel.
        File.WriteAllText(sFolder & "/CONF/pars.xml", "<RENNEREN><CONFIG><KEY>11111</KEY><PORT>" & iPort & "</PORT><WIDTH>1600</WIDTH></CONFIG></RENNEREN>")
        ' Starts the first pltserver.exe found under that bin folder, with the folder and 0 as
        ' arguments. Both paths are quoted in case they contain spaces.
        Dim p As New ProcessStartInfo("mono", """" & Directory.GetFiles(Path.Combine(sRoot, "stubs", "pltserver", "bin"), "pltserver.exe", SearchOption.AllDirectories)(0) & """ """ & sFolder & """ 0")
        p.UseShellExecute = False
        p.EnvironmentVariables("PLTSERVER_SECS") = "600"
        oProc = Process.Start(p)
        ' Waits up to 50 × 100 ms = 5 s for the port to accept. If it never does, the loop just
        ' ends and the tests fail at their first request.
        For i As Integer = 1 To 50
            Try
                Using c As New TcpClient("127.0.0.1", iPort)
                End Using
                Exit For
            Catch ex As SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Kill is skipped when the process has already exited.
        If Not oProc.HasExited Then oProc.Kill()
    End Sub
End Class

Public Class UserIfacePorts
    Public Shared Function Free() As Integer
        ' The system picks a free loopback port. The listener is then stopped so the caller can
        ' bind the port.
        Dim l As New TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Free = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
    End Function

    Public Shared Function RepoRoot() As String
        Dim d As New DirectoryInfo(AppContext.BaseDirectory)
        ' Walks up one parent at a time until it reaches a directory that holds stubs.
        While Not Directory.Exists(Path.Combine(d.FullName, "stubs"))
            d = d.Parent
        End While
        Return d.FullName
    End Function
End Class

Public Class UserIfaceQueue
    Implements IClassFixture(Of PltServerStandIn), IDisposable
    Private ReadOnly f As UI.FRM0600 = UserIfaceStart.Main
    Private ReadOnly iOldPort As Integer

    Public Sub New(ByVal srv As PltServerStandIn)
        iOldPort = UI.base.getServers.Actual.getPort
        UI.base.getServers.Actual.setPort(srv.iPort)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        UI.base.getServers.Actual.setPort(iOldPort)
        f.DesactivaAuto()
    End Sub

    ' a file sent as Print sends it, after FRM0200
    Private Function Envia(ByVal sName As String) As Integer
        ' The same rectangle Fitxer writes. The type is set here rather than detected, and MaxX
        ' 100 is the width in mm (4000 / 40).
        Dim sFile As String = UserIfaceStart.sData & "/" & sName
        File.WriteAllText(sFile, "IN;SP1;PU0,0;PD4000,0,4000,2000,0,2000,0,0;PU;")
        Dim o As New UI.oInfoUp
        o.Init(UI.base.getDefPars)
        o.setExtensio(UI.cte.TYPE_HPGL)
        o.setDivisor(40)
        o.setMaxX(100)
        o.setName(UI.mData.Path2FileName(sFile))
        o.setLocalPath(sFile)
        ' Returns the code from enviaFitxer. Every test expects 0.
        Return UI.trans.enviaFitxer(o)
    End Function

    Private Function Fila(ByVal sName As String) As Integer
        For i As Integer = 0 To f.utl.RowCount - 1
            ' Returns the row whose column 1 holds the name, or -1 below when none does.
            If CStr(f.utl.Rows(i).Cells(1).Value) = sName Then Return i
        Next
        Return -1
    End Function

    Private Sub Selecciona(ByVal i As Integer)
        ' Cleared first so exactly one row is selected, the one ChkTall or the zoom icon acts on.
        f.utl.ClearSelection()
        f.utl.Rows(i).Selected = True
    End Sub

    <Fact>
    Public Sub Q1_RefreshFillsQueueAndStatePanel()
        Assert.Equal(0, Envia("q1.plt"))
        Assert.Equal(0, UI.trans.Actualitza(f))
        Assert.True(Fila("Q1.PLT") >= 0)
        ' 1600 is the WIDTH written to the server's pars.xml.
        Assert.Equal(1600, UI.base.getEstat.getWidth)
        Assert.Equal(UI.unitConverter.showValue(1600, 0), f.PaperSize.Text)
    End Sub

    <Fact>
    Public Sub Q2_DeleteMoveAndModifyQueuedJobs()
        Assert.Equal(0, Envia("q2a.plt"))
        Assert.Equal(0, Envia("q2b.plt"))
        Assert.Equal(0, UI.trans.Actualitza(f))
        Dim a As Integer = Fila("Q2A.PLT"), b As Integer = Fila("Q2B.PLT")
        ' q2b was sent after q2a and lands one row below it.
        Assert.True(a >= 0 And b = a + 1)
        ' MesPrio takes the grid row index, not the job id.
        Assert.Equal(0, UI.trans.MesPrio(b))
        UI.trans.Actualitza(f)
        Assert.True(Fila("Q2B.PLT") < Fila("Q2A.PLT"))

        ' FRM0200 in modify mode sends CHANGE
        Dim o As New UI.oInfoUp
        Dim iRow As Integer = Fila("Q2A.PLT")
        ' Fills o from the queued row, so FRM0200 opens with the job's current values.
        Assert.Equal(0, UI.trans.GetInfo(o, iRow))
        Dim d As New UI.FRM0200
        d.setPars(o)
        d.Init(1)
        d.Show()
        d.TXT_Scale.Text = "50"
        d.ButtonAccept.PerformClick()
        UI.trans.Actualitza(f)
        ' Column 5 of the grid shows the scale.
        Assert.Equal("50", CStr(f.utl.Rows(Fila("Q2A.PLT")).Cells(5).Value))

        ' Takes the job id from the row data. Q3 instead passes -1 with True to act on the
        ' printing job.
        Assert.Equal(0, UI.trans.Elimina(UI.trans.getLastPartialInfo(Fila("Q2A.PLT")).getJob, False))
        UI.trans.Actualitza(f)
        Assert.Equal(-1, Fila("Q2A.PLT"))
    End Sub

    <Fact>
    Public Sub Q4_MarkersAfterSelectedJobAndFirst()
        Assert.Equal(0, Envia("q4.plt"))
        UI.trans.Actualitza(f)
        Dim iRow As Integer = Fila("Q4.PLT")
        Selecciona(iRow)
        Assert.Equal(0, UI.trans.ChkTall())
        UI.trans.Actualitza(f)
        ' The marker lands in the row right after the selected job.
        Assert.Equal(UI.cte.TIPUS_MARCADA_TALL, UI.trans.getLastPartialInfo(Fila("Q4.PLT") + 1).getTipusMarcada)

        ' a marker row is edited in FRM0300
        Dim m As New UI.FRM0300
        m.setPars(UI.trans.getLastPartialInfo(Fila("Q4.PLT") + 1))
        m.Show()
        ' Index 3 of the marker list gives TIPUS_MARCADA_CLEAN, as the next assertion checks.
        m.CMB_Marker.SelectedIndex = 3
        m.ButtonAccept.PerformClick()
        UI.trans.Actualitza(f)
        Assert.Equal(UI.cte.TIPUS_MARCADA_CLEAN, UI.trans.getLastPartialInfo(Fila("Q4.PLT") + 1).getTipusMarcada)

        f.utl.ClearSelection()
        Dim n As Integer = f.utl.RowCount
        ' With nothing selected, ChkFirstAdd still adds exactly one row.
        Assert.Equal(0, UI.trans.ChkFirstAdd())
        UI.trans.Actualitza(f)
        Assert.Equal(n + 1, f.utl.RowCount)
    End Sub

    <Fact>
    Public Sub Q3_PauseResumeAndCancelPrinting()
        Dim s As String = ""
        Dim iJob As Integer = -1
        Assert.Equal(0, Envia("q3.plt"))
        ' Polls up to 25 × 200 ms = 5 s until the server reports a job in play.
        For i As Integer = 1 To 25
            UI.trans.Actualitza(f)
            iJob = UI.trans.jobEnPlay(s)
            If iJob > 0 Then Exit For
            Threading.Thread.Sleep(200)
        Next
        Assert.True(iJob > 0)
        Assert.Equal(0, UI.trans.CanviEstatPlayPause(UI.cte.ORDRE_PAUSE))
        ' 10 is the state the test expects while paused. After play it must differ.
        Assert.Equal(10, UI.base.getEstat.estat)
        Assert.Equal(0, UI.trans.CanviEstatPlayPause(UI.cte.ORDRE_PLAY))
        Assert.NotEqual(10, UI.base.getEstat.estat)
        Assert.Equal(0, UI.trans.Elimina(-1, True))
        UI.trans.Actualitza(f)
        ' After the cancel, the job in play is another one or none.
        Assert.NotEqual(iJob, UI.trans.jobEnPlay(s))
    End Sub

    <Fact>
    Public Sub Q5_HistoryStatesArePolled()
        Assert.Equal(0, Envia("q5.plt"))
        Assert.Equal(0, UI.trans.Estats2())
        Dim sPath As String = "", sName As String = ""
        UI.trans.Actualitza(f)
        Dim iJob As Integer = UI.trans.getLastPartialInfo(Fila("Q5.PLT")).getJob
        ' Looks the job up by id, host and port. The port is the fixture's.
        Assert.True(UI.JobList.Job2Name(iJob, "127.0.0.1", UI.base.getServers.Actual.getPort, sPath, sName))
        Assert.Equal("Q5.PLT", sName)
        ' Polling the states adds the job's name to tmp/hist.dat.
        Assert.Contains("Q5.PLT", File.ReadAllText(UserIfaceStart.sData & "/tmp/hist.dat"))
    End Sub

    <Fact>
    Public Sub Q7_EachQueuedJobViewReplacesTheLastOne()
        Assert.Equal(0, Envia("q7a.plt"))
        Assert.Equal(0, Envia("q7b.plt"))
        UI.trans.Actualitza(f)
        ' a release on the zoom icon, as the mouse gives it
        Dim m As New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)
        ' OnMouseUp is protected, so the test calls it through reflection on the PictureBox.
        Dim up As Reflection.MethodInfo = GetType(PictureBox).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Selecciona(Fila("Q7A.PLT"))
        up.Invoke(f.icon_ZOOM, {m})
        ' actFormShow holds the preview opened by the first release.
        Dim v1 As UI.FRM1200 = f.actFormShow
        Selecciona(Fila("Q7B.PLT"))
        up.Invoke(f.icon_ZOOM, {m})
        Assert.True(v1.IsDisposed)
        ' Only one FRM1200 is left open, the one for the second job.
        Assert.Equal({"Q7B.PLT"}, Application.OpenForms.OfType(Of UI.FRM1200).Select(Function(p) p.LBL_Name.Text))
        f.actFormShow.Close()
    End Sub

    <Fact>
    Public Sub Q6_ServerVersionAndCalibration()
        Dim s As String = ""
        Assert.Equal(0, UI.trans.GetVersion(s))
        Assert.NotEqual("", s.Trim)
        Assert.Equal(0, UI.trans.Calibration(1.01!, 0.99!))
        Assert.Equal(0, UI.trans.DefaultCalibration())
        UI.trans.Actualitza(f)
        ' once calibrated to default, a new calibration is followed from the plotter: the first
        ' tick of the form's poll does not end on the default state kept from before
        Threading.Thread.Sleep(3200)
        UI.trans.Actualitza(f)
        ' 3 is the calibration state the test expects once the new calibration is followed.
        Assert.Equal(3, UI.base.getEstat.getCalibrationState)
        Dim c As New UI.frmCalibrate
        c.Show()
        c.WidthDesired.Text = "1000" : c.WidthMeasured.Text = "995"
        c.HeightDesired.Text = "1000" : c.HeightMeasured.Text = "1004"
        c.Button_Calibrate.PerformClick()
        ' The form's timer tick is raised by hand through reflection instead of waiting for the
        ' timer.
        GetType(UI.frmCalibrate).GetMethod("TMR_Calibration_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {Nothing, EventArgs.Empty})
        Assert.Equal(UI.mMsgs.getText(UI.mMsgs.CST_TXT.CALIBRATION_STATE_IN_PROGRESS), c.LBL_CalibrateState.Text)
        c.Close()
    End Sub
End Class
