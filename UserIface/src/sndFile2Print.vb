
''' <summary>
''' Enviaments sense el diàleg de fitxers: impressió directa, carpeta calenta (incoming i la cua
''' de la connexió 0), carpeta de patrons i arrossegar i deixar anar sobre la taula.
''' </summary>
Module sndFile2Print

    Private Const EXT_ERROR As String = ".err"

    'prepara un fitxer amb els paràmetres per defecte i el prerasteritza
    Private Function file2InfoUp(ByVal sFile As String, ByRef o As oInfoUp) As Boolean
        Dim divisor As Integer, magni As Integer, ftype As Integer

        o = New oInfoUp
        o.Init(getDefPars)
        ftype = getFileType(sFile, 100)
        getDefPars.getExtensions().UnitatMagnitud(ftype, magni, divisor)
        o.setExtensio(ftype)
        o.setUnitat(magni)
        o.setDivisor(divisor)
        o.setMinX(0)
        o.setMaxX(100)
        o.setName(Path2FileName(sFile))
        o.setLocalPath(sFile)
        Return NewpreRasteritza(sFile, o)
    End Function

    'Enviament directe: passa davant de la cua amb la prioritat màxima
    Public Function sendFromDirectPrint(ByVal sFile As String) As Integer
        Dim o As oInfoUp = Nothing
        Dim iErr As Integer

        If Not file2InfoUp(sFile, o) Then
            MsgBox(mMsgs.getErr(ERR_RASTER, True), MsgBoxStyle.Information, mMsgs.getText(52, False))
            Return ERR_RASTER
        End If
        o.setPrio(getDefPars.getMaxPrio)
        iErr = trans.enviaFitxer(o)
        If iErr <> cte.OK Then
            MsgBox(mMsgs.getErr(iErr, True), MsgBoxStyle.Information, mMsgs.getText(52, False))
        End If
        Return iErr
    End Function

    'el primer fitxer d'una carpeta s'envia quan la seva mida no canvia entre dos tics
    Private Function sendFromFolder(ByVal sDir As String, ByVal oTest As oFileStability, ByVal oConn As oConnection) As Integer
        Dim o As oInfoUp = Nothing
        Dim sFile As String = ""
        Dim iSize As Integer
        Dim iErr As Integer = 0

        If Not Directory.Exists(sDir) Then Return 0

        For Each f As String In Directory.GetFiles(sDir)
            If Not f.EndsWith(EXT_ERROR) Then sFile = f : Exit For
        Next
        If sFile = "" Then
            oTest.ResetFile()
            Return 0
        End If

        iSize = CInt(New FileInfo(sFile).Length)
        If Not oTest.IsFileOnTest Or oTest.getFileOnTest <> sFile Or Not oTest.IsFileStable(iSize) Then
            oTest.setFileOnTest(sFile, iSize)
            Return 0
        End If
        oTest.ResetFile()

        If file2InfoUp(sFile, o) Then
            iErr = trans.enviaFitxerGeneric(o, oConn)
        Else
            iErr = ERR_RASTER
        End If

        'enviat: l'original ja té còpia a BACKUP; si no, l'apartem perquè no bloquegi la carpeta
        If iErr = cte.OK Then
            File.Delete(sFile)
        Else
            File.Move(sFile, sFile & EXT_ERROR)
        End If
        Return iErr
    End Function

    Public Function sendFromIncoming() As Integer
        Dim oConn As oConnection = getServers.GetThisConnection(0)
        Dim iErr As Integer = 0

        Try
            iErr = sendFromFolder(sDataPath & cte.INCOMING, oConn.getIncomingTest, oConn)
            If iErr = 0 Then iErr = sendFromFolder(oConn.getQueuePath, oConn.getQueueTest, oConn)
        Catch ex As Exception
            iErr = ERR_SND_FTP
        End Try
        Return iErr
    End Function

    'composició automàtica dels patrons quan el nombre de fitxers no canvia entre dos tics
    Public Function compositionAndSendFormPatternFolder() As Integer
        Dim oConn As oConnection = getServers.GetThisConnection(0)
        Dim oTest As oFolderStability = oConn.getFolderTest
        Dim sDir As String = oConn.getPatternFolder
        Dim n As Integer

        Try
            If Not oConn.getPatternRecog Or Not Directory.Exists(sDir) Then Return 0
            n = Directory.GetFiles(sDir).Length
            If n = 0 Then
                oTest.ResetFolder()
                Return 0
            End If
            If Not oTest.IsFolderOnTest Or Not oTest.IsFolderStable(n) Then
                oTest.setFolderOnTest(sDir, n)
                Return 0
            End If
            oTest.ResetFolder()

            Dim F As New FRM1400
            compositionAndSendFormPatternFolder = F.makeOutputFromFolder(sDir, getCompSettings, oConn.getAutocomposeName, False)
            F.Dispose()
        Catch ex As Exception
            Return ERR_MNG_CUA
        End Try
    End Function

    'els fitxers deixats sobre la cua van al diàleg d'enviament com els de Print
    Public Sub sendFromDragDrop(ByVal oFiles As Object)
        Dim l As New List(Of oInfoUp)
        Dim o As oInfoUp = Nothing

        For Each s As String In CType(oFiles, String())
            If File.Exists(s) AndAlso file2InfoUp(s, o) Then l.Add(o)
        Next
        If l.Count > 0 Then
            Dim F As New FRM0200
            F.setPars(l)
            F.ShowDialog()
        End If
    End Sub

    'després de modificar connexions: carpetes de cada compte i proves de carpeta reiniciades
    Public Function Sincronitzar() As Integer
        Dim i As Integer
        Dim iErr As Integer = 0

        For i = 0 To getServers.Quants - 1
            If createNewAccount(getServers.GetThisConnection(i).getNom) <> 0 Then iErr = ERR_SAVE_FILE
            getServers.GetThisConnection(i).getIncomingTest.ResetFile()
            getServers.GetThisConnection(i).getQueueTest.ResetFile()
            getServers.GetThisConnection(i).getFolderTest.ResetFolder()
        Next
        Return iErr
    End Function

End Module
