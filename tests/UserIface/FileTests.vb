Imports UI = UserIface

' File jobs: prerastered by sw\toraster.exe (stand-in), shown, sent to the per-plotter stand-in.
Public Class UserIfaceFiles
    Implements IClassFixture(Of PltServerStandIn), IDisposable
    ''' <summary>
    ''' Reading UserIfaceStart.Main runs the one-time start-up on first use, so every test in this
    ''' class works against the same main window.
    ''' </summary>
    Private ReadOnly f As UI.FRM0600 = UserIfaceStart.Main
    ''' <summary>
    ''' Port the selected connection had before the constructor repointed it. Dispose puts it back
    ''' so later tests see the configured port.
    ''' </summary>
    Private ReadOnly iOldPort As Integer

    ''' <summary>
    ''' xUnit passes the class fixture, one server process shared by every test of the class. Each
    ''' test instance points the selected connection at that process's port.
    ''' </summary>
    Public Sub New(ByVal srv As PltServerStandIn)
        iOldPort = UI.base.getServers.Actual.getPort
        UI.base.getServers.Actual.setPort(srv.iPort)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        UI.base.getServers.Actual.setPort(iOldPort)
        ' DesactivaAuto is called after each test, as Main does right after showing the window.
        f.DesactivaAuto()
    End Sub

    ' a 100 x 50 mm rectangle (40 HPGL units per mm)
    Private Function Fitxer(ByVal sName As String) As String
        ' Assigning to the function name sets the return value, so the path is returned after the
        ' write below. A file with the same name is overwritten.
        Fitxer = UserIfaceStart.sData & "/" & sName
        File.WriteAllText(Fitxer, "IN;SP1;PU0,0;PD4000,0,4000,2000,0,2000,0,0;PU;")
    End Function

    Private Function Preraster(ByVal sFile As String) As UI.oInfoUp
        Dim o As New UI.oInfoUp
        o.Init(UI.base.getDefPars)
        o.setExtensio(UI.RasterAndTypes.getFileType(sFile, 100))
        ' 4000 / 40 = 100 and 2000 / 40 = 50, which is how F1 gets its 100 x 50 size back.
        o.setDivisor(40)
        o.setName(UI.mData.Path2FileName(sFile))
        o.setLocalPath(sFile)
        ' A failed preraster fails the test here, before any size or preview is read.
        Assert.True(UI.base.NewpreRasteritza(sFile, o))
        Return o
    End Function

    <Fact>
    Public Sub F1_PrerasterSizeAndPreviewStrip()
        Dim o As UI.oInfoUp = Preraster(Fitxer("f1.plt"))
        Dim w As Double, h As Double
        Assert.True(New UI.FRM1400().GetFileSize(o, w, h))
        ' Exact equality on doubles, so the size must come out as whole millimetres.
        Assert.Equal({100.0, 50.0}, {w, h})

        Dim p As New UI.FRM1200
        p.Init(New List(Of UI.oInfoUp) From {o})
        ' The test expects the preview's two track bars at 25 and 80. The third argument is not
        ' checked.
        p.ViewPartialPrint(25, 80, 2)
        Assert.Equal({25, 80}, {p.TRB0600.Value, p.TRB0601.Value})
        ' The name is shown in upper case even though the file was written as f1.plt.
        Assert.Equal("F1.PLT", p.LBL_Name.Text)
        p.Dispose()
    End Sub

    <Fact>
    Public Sub F2_DirectPrintGoesFirstWithTheHighestPriority()
        Assert.Equal(0, UI.sndFile2Print.sendFromDirectPrint(Fitxer("f2.plt")))
        ' Refreshes the queue grid from the server. Column 1 of each row holds the job name.
        UI.trans.Actualitza(f)
        Dim i As Integer = 0
        ' Scans until the name is found. With no match, indexing past the last row throws, so the
        ' test still fails.
        While CStr(f.utl.Rows(i).Cells(1).Value) <> "F2.PLT"
            i += 1
        End While
        ' Rows of getLastPartialInfo line up with grid rows, so index i gives this job's data. Its
        ' priority must equal the configured maximum.
        Assert.Equal(UI.base.getDefPars.getMaxPrio, UI.trans.getLastPartialInfo(i).getPrio)
    End Sub

    <Fact>
    Public Sub F3_HotFolderSendsAStableFileAndEmptiesTheFolder()
        Dim sFile As String = UserIfaceStart.sData & "/incoming/F3.PLT"
        ' The hot folder is sData/incoming. The copy is given an upper-case name there.
        File.Copy(Fitxer("f3.plt"), sFile, True)
        ' first tick notes the size, the second sends the unchanged file
        Assert.Equal(0, UI.sndFile2Print.sendFromIncoming())
        Assert.True(File.Exists(sFile))
        Assert.Equal(0, UI.sndFile2Print.sendFromIncoming())
        ' Once the file has been sent it is no longer in the folder.
        Assert.False(File.Exists(sFile))
        UI.trans.Actualitza(f)
        Dim bTrobat As Boolean = False
        For i As Integer = 0 To f.utl.RowCount - 1
            ' Or does not short-circuit, so every row is checked. One match is enough to pass.
            bTrobat = bTrobat Or CStr(f.utl.Rows(i).Cells(1).Value) = "F3.PLT"
        Next
        Assert.True(bTrobat)
    End Sub

    <Fact>
    Public Sub F4_PatternPrintComposesTheTickedFilesAndSendsThem()
        Dim sDir As String = UserIfaceStart.sData & "/pattern"
        Directory.CreateDirectory(sDir)
        File.Copy(Fitxer("a.plt"), sDir & "/A.PLT", True)
        File.Copy(Fitxer("b.plt"), sDir & "/B.PLT", True)
        Dim sOld As String = UI.base.getServers.Actual.getPatternFolder
        ' The pattern folder is switched to the test directory and restored in Finally, even if an
        ' assertion fails.
        UI.base.getServers.Actual.setPatternFolder(sDir)
        Try
            Dim m As New UI.frmManualComposition
            ' init is expected to report the two files it found in the folder.
            Assert.Equal(2, m.init())
            m.Show()
            ' Unticking index 1 leaves exactly one file ticked, whichever file the list puts at
            ' that index.
            m.CHKList_MarkerName.SetItemChecked(1, False)
            m.Button_ComposeAndPrint.PerformClick()
            ' the unticked file is deleted, the ticked one composed (original deleted) and sent
            Assert.Empty(Directory.GetFiles(sDir))
            UI.trans.Actualitza(f)
            Dim bTrobat As Boolean = False
            For i As Integer = 0 To f.utl.RowCount - 1
                ' The composed job is queued under the connection's autocompose name, not under
                ' the name of either file.
                bTrobat = bTrobat Or CStr(f.utl.Rows(i).Cells(1).Value) = UI.base.getServers.Actual.getAutocomposeName
            Next
            Assert.True(bTrobat)
        Finally
            UI.base.getServers.Actual.setPatternFolder(sOld)
        End Try
    End Sub
End Class
