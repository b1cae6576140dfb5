Imports UI = UserIface

'' A throwaway server: notes each connection's framed KEY and word, then the test answers, or by
' default the upload steps (GETID gets sId; file and record kept; "00" and Resta answer the record).
Public Class ServidorProva
    Implements IDisposable
    ''' <summary>
    ''' Port 0 lets the system choose a free loopback port. iPort reads it back after Start.
    ''' </summary>
    Private ReadOnly l As New TcpListener(IPAddress.Loopback, 0)
    Public ReadOnly iPort As Integer
    ''' <summary>
    ''' One "KEY word" entry per accepted connection, in order. The listener thread fills it, and
    ''' the test reads it after the client call has returned.
    ''' </summary>
    Public ReadOnly Paraules As New List(Of String)
    ''' <summary>
    ''' Handles the rest of each connection, given the socket and the word. Puja is used when no
    ''' handler is passed.
    ''' </summary>
    Private ReadOnly fResposta As Action(Of Socket, String)
    ''' <summary>
    ''' Shared with the listener thread. sId answers GETID, Resta follows "00", Pujat and Registre
    ''' keep the uploaded file and record, and iSobra stays -1 until a record arrives.
    ''' </summary>
    Public sId As String = "4321", Resta(), Pujat(), Registre() As Byte, iSobra As Integer = -1

    Public Sub New(Optional ByVal f As Action(Of Socket, String) = Nothing)
        fResposta = f
        If f Is Nothing Then fResposta = AddressOf Puja
        l.Start()
        iPort = CType(l.LocalEndpoint, IPEndPoint).Port
        ' A background thread, so a blocked AcceptSocket does not keep the test process alive.
        Call New Threading.Thread(AddressOf Escolta) With {.IsBackground = True}.Start()
    End Sub

    ''' <summary>
    ''' Serves one connection at a time. It reads two framed strings, gives the second to the
    ''' handler, then closes the socket. Stopping the listener makes AcceptSocket throw, which ends
    ''' the loop.
    ''' </summary>
    Private Sub Escolta()
        Do
            Dim s As Socket
            Try
                s = l.AcceptSocket()
            Catch ex As Exception
                Exit Do
            End Try
            Try
                ' Any exception, including a receive timeout after 5 s, is swallowed. The socket
                ' is still closed, so the client sees the connection end.
                s.ReceiveTimeout = 5000
                Paraules.Add(Llegeix(s) & " " & Llegeix(s))
                ' Index 1 of the split is the word. The key is recorded but never checked here.
                fResposta(s, Paraules.Last.Split(" "c)(1))
            Catch ex As Exception
            End Try
            s.Close()
        Loop
    End Sub

    ''' <summary>
    ''' Each upload step arrives on its own connection: GETID, then FTP_FILE, then any other word
    ''' (ALTA in the upload test).
    ''' </summary>
    Private Sub Puja(ByVal s As Socket, ByVal w As String)
        If w = "GETID" Then
            s.Send(Trama(sId))
        ElseIf w = "FTP_FILE" Then
            ' The file body is read to end of stream only when the next framed string repeats the
            ' id just handed out. Otherwise Pujat stays Nothing.
            If Llegeix(s) = sId Then Pujat = FinsAlFinal(s)
        Else
            ' Exactly 372 bytes are taken as the record. Bytes throws if the client closes sooner.
            Registre = Bytes(s, 372)
            ' The pause gives any bytes sent past the record time to arrive, so Available counts
            ' them. The test expects 0.
            Threading.Thread.Sleep(300)
            iSobra = s.Available
            ' The tests set Resta to either a LIST payload or an empty array. With an empty array
            ' the client gets only "00" and then end of stream.
            s.Send(Trama("00").Concat(Resta).ToArray)
        End If
    End Sub

    ''' <summary>
    ''' Loops because Receive may return fewer bytes than asked for. A return of 0 means the peer
    ''' closed, and is turned into an IOException. For n = 0 it returns an empty array without
    ''' reading.
    ''' </summary>
    Public Shared Function Bytes(ByVal s As Socket, ByVal n As Integer) As Byte()
        Dim b(n - 1) As Byte, k As Integer = 0
        While k < n
            Dim r As Integer = s.Receive(b, k, n - k, SocketFlags.None)
            If r = 0 Then Throw New IOException("closed")
            k += r
        End While
        Return b
    End Function

    Public Shared Function Llegeix(ByVal s As Socket) As String
        ' The first byte is the length, and 0 gives "" without reading further. For example, bytes
        ' 03 'K' 'E' 'Y' give "KEY".
        Dim n As Integer = Bytes(s, 1)(0)
        Return If(n = 0, "", Text.Encoding.ASCII.GetString(Bytes(s, n)))
    End Function

    Public Shared Function FinsAlFinal(ByVal s As Socket) As Byte()
        Dim m As New MemoryStream
        ' Reads until the peer shuts down its sending side or closes. Until then it blocks, up to
        ' the receive timeout if one is set.
        Call New NetworkStream(s).CopyTo(m)
        Return m.ToArray
    End Function

    Public Shared Function Trama(ByVal s As String) As Byte()
        ' CByte throws past 255 characters, so this helper cannot frame longer strings. Non-ASCII
        ' characters become '?'.
        Return {CByte(s.Length)}.Concat(Text.Encoding.ASCII.GetBytes(s)).ToArray
    End Function

    ' LIST payload: state block, row count, rows, status
    Public Shared Function Llista(ByVal estat() As Byte, ByVal ParamArray files()() As Byte) As Byte()
        ' The row count is framed as a decimal string, so one row gives 01 '1'. Rows are appended
        ' raw, without framing.
        Return estat.Concat(Trama(CStr(files.Length))).Concat(files.SelectMany(Function(f) f)).Concat(Trama("00")).ToArray
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stopping the listener makes the pending AcceptSocket throw, which ends Escolta.
        l.Stop()
    End Sub
End Class

Public Class UserIfaceProtocol

    ''' <summary>
    ''' A single connection on loopback with key 77777, user op and password pw. 77777 is the KEY
    ''' the server records.
    ''' </summary>
    Private Shared Function Connexio(ByVal iPort As Integer) As UI.oConnection
        Connexio = New UI.oConnection
        Assert.Equal(0, Connexio.Add("P", "127.0.0.1", iPort, "op", "pw", 21, "\", "77777", "", "", 2000, "SIMPLE_TRANSFER", False, 0, 0, 0, "", "", "", False, False))
    End Function

    <Fact>
    Public Sub FramingIsOneLengthByteThenAsciiAndRefusesOver255()
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim c As Socket = UI.trans.ConnectSocket("127.0.0.1", CType(l.LocalEndpoint, IPEndPoint).Port)
        Dim s As Socket = l.AcceptSocket()
        ' 255 is the longest string one length byte can frame. 256 must be refused.
        Assert.Equal(UI.cte.OK, UI.trans.SendMsg(c, New String("A"c, 255)))
        Assert.Equal(UI.cte.ERR_CLIENT_SEND, UI.trans.SendMsg(c, New String("B"c, 256)))
        Assert.Equal(UI.cte.OK, UI.trans.SendMsg(c, "KEY"))
        ' Shutting down the client's send side lets FinsAlFinal on the server side return.
        c.Shutdown(SocketShutdown.Send)
        ' nothing of the refused one goes out
        Dim b() As Byte = ServidorProva.FinsAlFinal(s)
        Assert.Equal(ServidorProva.Trama(New String("A"c, 255)).Concat(ServidorProva.Trama("KEY")).ToArray, b)
        s.Send(ServidorProva.Trama("OK"))
        Dim sR As String = ""
        ' The reply comes back through the same framing in the other direction.
        Assert.Equal(UI.cte.OK, UI.trans.RcvMsg(c, sR))
        Assert.Equal("OK", sR)
        l.Stop()
    End Sub

    <Fact>
    Public Sub UploadSendsThe372ByteRecordAndDecodesTheStateBlockAndRows()
        ' Main is read only for its start-up side effects. The Equals result is unused.
        UserIfaceStart.Main.Equals(Nothing)
        ' Sized from the client's own state-block size, so the offsets written below must fall
        ' inside it.
        Dim estat(UI.base.getEstat.getSizeState - 1) As Byte
        BitConverter.GetBytes(1234).CopyTo(estat, 40)   ' paper width; printing, 37 %, copy 2 of 3, calibrated
        ' Each value sits at a fixed offset. The With block on getEstat after the upload reads
        ' them back.
        estat(52) = 1 : estat(54) = 37 : estat(55) = 3 : estat(57) = 1 : estat(59) = 6
        BitConverter.GetBytes(500000).CopyTo(estat, 20)   ' ink used by cartridge 2; one incident, in slot 0
        estat(60) = &H40
        ' A 152-byte row: 14 Int32 values in bytes 0-55, the name in UTF-16 from byte 56, and the
        ' user in ASCII from byte 120.
        Dim fila(151) As Byte
        Dim valors() As Integer = {4321, 7, 10, 90, 2, 3, 80, 75, 5000, 100, 50, 2, 3, 9}
        ' BlockCopy counts bytes, so 14 × 4 = 56.
        Buffer.BlockCopy(valors, 0, fila, 0, 56)
        Text.Encoding.Unicode.GetBytes("PEÇA").CopyTo(fila, 56)
        Text.Encoding.ASCII.GetBytes("op").CopyTo(fila, 120)
        ' The server answers the record with "00" followed by this LIST payload holding one row.
        Using srv As New ServidorProva With {.Resta = ServidorProva.Llista(estat, fila)}
            Dim sFile As String = UserIfaceStart.sData & "/rec.iso"
            File.WriteAllText(sFile, "G00 X0 Y0" & vbLf & "G01 X10 Y10")
            Dim o As New UI.oInfoUp
            o.Init(UI.base.getDefPars)
            o.setPrio(7) : o.setMinX(10) : o.setMaxX(90) : o.setCopies(2) : o.setMirror(5) : o.setEscala(80)
            o.setGruixEstil(3) : o.setVelocitat(75) : o.setPiquets(True) : o.setDireccioUnica(False) : o.setSplit(False) : o.setInkBalance(True)
            o.setExtensio(UI.cte.TYPE_ISO) : o.setUnitat(1) : o.setDivisor(100) : o.setSeparate(12)
            o.setName("PEÇA") : o.setLocalPath(sFile)
            ' One upload opens three connections in turn, checked on the next line.
            Assert.Equal(0, UI.trans.enviaFitxerGeneric(o, Connexio(srv.iPort)))
            Assert.Equal({"77777 GETID", "77777 FTP_FILE", "77777 ALTA"}, srv.Paraules.ToArray)
            Assert.Equal(File.ReadAllBytes(sFile), srv.Pujat)
            Dim rec() As Byte = srv.Registre
            ' 372 bytes: numbers 0-52, name UTF-16 116, file id 180, user 308, password 340
            Assert.Equal(0, srv.iSobra)
            ' 4321 is the id from GETID. 5, 80, 3 and 75 are the mirror, scale, line width and
            ' speed set on o, and 100 and 12 are its divisor and separation.
            Assert.Equal({4321, 7, 10, 90, 2, 5, 80, 3, 75, 9, 1, 1, 100, 12}, Enumerable.Range(0, 14).Select(Function(i) BitConverter.ToInt32(rec, 4 * i)).ToArray)
            ' "PEÇA" is four UTF-16 units, so 8 bytes. Ç needs the UTF-16 field.
            Assert.Equal("PEÇA", Text.Encoding.Unicode.GetString(rec, 116, 8))
            ' Each of these fields is 32 ASCII bytes padded with zero bytes, which TrimEnd
            ' removes.
            Assert.Equal({"4321", "op", "pw"}, {180, 308, 340}.Select(Function(i) Text.Encoding.ASCII.GetString(rec, i, 32).TrimEnd(Chr(0))).ToArray)

            With UI.base.getEstat
                Assert.Equal({1234, 1, 37, 3, 2, 2, 1}, {.getWidth, .estat, .getProgressPrint, .getCopies, .getCopiesOk, .getCalibrationState, .Quants})
            End With
            ' the row: speed at 28, line width at 48 (unlike oInfoUp); a partial waiting job gets "* "
            With UI.trans.getLastPartialInfo(0)
                ' These values come from the row, not from o. For example, the mirror here is 3
                ' where o had 5.
                Assert.Equal({4321, 7, 10, 90, 2, 3, 75, 3, UI.cte.ST_WAIT_PRINT}, {.getJob, .getPrio, .getMinX, .getMaxX, .getCopies, .getMirror, .getSpeed, .getLineWidth, .getServerState})
                Assert.Equal({"* PEÇA", "op"}, {.getName, .getUser})
            End With

            ' the server closes after "00" without the queue, or the queue cannot be kept (the
            ' built-in list, when config.xml cannot be read): the upload ends with an error and
            ' later operations still run
            srv.Resta = {}
            Dim k As UI.oConnection = Connexio(srv.iPort)
            ' Runs on a task with a 10 s limit, so a client still waiting for the queue fails the
            ' test instead of hanging it.
            Dim t As Task(Of Integer) = Task.Run(Function() UI.trans.enviaFitxerGeneric(o, k))
            Assert.True(t.Wait(10000))
            Assert.NotEqual(0, t.Result)
            ' The second failing call runs with the server list marked invalid. Finally restores
            ' it for later tests.
            UI.base.getServers.setValid(False)
            Try
                Assert.NotEqual(0, UI.trans.enviaFitxerGeneric(o, k))
            Finally
                UI.base.getServers.setValid(True)
            End Try
            Assert.True(UI.trans.isDisponible)
        End Using
    End Sub

    <Fact>
    Public Sub ReplyCodesMapToErrorsForQueueAndCalibrationCommands()
        UserIfaceStart.Main.Equals(Nothing)
        Dim sCodi As String = ""
        Dim buit(UI.base.getEstat.getSizeState - 1) As Byte
        ' LIST gets an empty-queue payload. Every other word has two framed strings read before
        ' the reply code goes out. BAIXA has one more read first, and CALIBRATION has 8 raw bytes
        ' read after.
        Using srv As New ServidorProva(Sub(s, w)
            If w = "LIST" Then
                s.Send(ServidorProva.Llista(buit))
                Return
            End If
            If w = "BAIXA" Then ServidorProva.Llegeix(s)
            ServidorProva.Llegeix(s)
            ServidorProva.Llegeix(s)
            If w = "CALIBRATION" Then ServidorProva.Bytes(s, 8)
            s.Send(ServidorProva.Trama(sCodi))
        End Sub)
            Dim k As UI.oConnection = Connexio(srv.iPort)
            ' Codes pair by index with the expected results. "OK" is accepted like "00", and both
            ' "99" and an empty code give the unknown-server error.
            Dim codis() As String = {"00", "OK", "10", "20", "30", "40", "50", "51", "60", "99", ""}
            Dim errs() As Integer = {0, 0, UI.cte.ERR_SERVER_INS_DATA, UI.cte.ERR_SERVER_LOAD_BLOCK, UI.cte.ERR_SERVER_IO, UI.cte.ERR_SERVER_SIZE_TOO_BIG,
                UI.cte.ERR_SERVER_NOT_EXIST, UI.cte.ERR_SERVER_NOT_EXIST_11_0912, UI.cte.ERR_SERVER_NOT_UNIQUE_ID, UI.cte.ERR_SERVER_UNKNOWN, UI.cte.ERR_SERVER_UNKNOWN}
            For i As Integer = 0 To codis.Length - 1
                sCodi = codis(i)
                ' Only the mapping of the reply code is checked here.
                Assert.Equal(errs(i), CInt(UI.trans.EliminaGeneric(k, 103, UI.cte.PROTO_DEL)))
            Next
            ' a refused calibration is an error too
            For Each i As Integer In {0, 4}
                sCodi = codis(i)
                Assert.Equal(errs(i), UI.trans.CalibrationGeneric(1.01!, 0.99!, k))
                Assert.Equal(errs(i), UI.trans.DefaultCalibrationGeneric(k))
            Next
        End Using
    End Sub
End Class

Public Class UserIfaceTwoServers
    Implements IClassFixture(Of PltServerStandIn)
    ''' <summary>
    ''' A is the class fixture. B is started by the test itself and disposed in Finally.
    ''' </summary>
    Private ReadOnly A As PltServerStandIn
    Private ReadOnly f As UI.FRM0600 = UserIfaceStart.Main

    Public Sub New(ByVal s As PltServerStandIn)
        A = s
    End Sub

    ' a tab clicked: FRM0600's Click handler selects its server and refreshes
    Private Sub Pestanya(ByVal i As Integer)
        f.TTB0600.SelectedIndex = i
        ' Prem.Dispara raises the control's protected OnClick, as a real click would.
        Prem.Dispara(f.TTB0600, "OnClick", EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub J8_TwoServersTwoTabsEachQueueFromItsOwnServer()
        Dim c As UI.oConnections = UI.base.getServers
        ' The first connection's port, restored in Finally.
        Dim iOld As Integer = c.GetThisConnection(0).getPort
        Dim B As New PltServerStandIn
        c.GetThisConnection(0).setPort(A.iPort)
        Dim k As New UI.oConnection
        k.Add("SECOND", "127.0.0.1", B.iPort, "user", "user", 21, "\", "11111", "", "", 2000, "SIMPLE_TRANSFER", False, 0, 0, 0, "", "", "", False, False)
        ' Add is expected to return 1. Delete(1) in Finally removes that same entry.
        Assert.Equal(1, c.Add(k))
        ' Saving writes config.xml, which is checked for B's port below. serverTabInit then
        ' rebuilds the tabs from the list.
        c.Guardar("add")
        f.serverTabInit(c)
        Try
            Assert.Equal(2, f.TTB0600.TabPages.Count)
            Assert.Contains("<PORT>" & B.iPort & "</PORT>", UserIfaceStart.ConfigXml)
            ' a job sent from each tab; each tab then lists its own server's queue
            For i As Integer = 0 To 1
                Pestanya(i)
                ' Each job is sent while tab i is selected, so it should reach that tab's server.
                Assert.Equal(0, UI.sndFile2Print.sendFromDirectPrint(UserIfaceFileJobs.Fitxer("two" & i & ".plt", 50, 20)))
            Next
            Pestanya(0)
            ' And evaluates both sides, and both must hold.
            Assert.True(UserIfaceFileJobs.Hi("TWO0.PLT") And Not UserIfaceFileJobs.Hi("TWO1.PLT"))
            Pestanya(1)
            Assert.True(UserIfaceFileJobs.Hi("TWO1.PLT") And Not UserIfaceFileJobs.Hi("TWO0.PLT"))
        Finally
            ' Tab 0 is selected again before the second connection is removed.
            Pestanya(0)
            c.Delete(1)
            c.GetThisConnection(0).setPort(iOld)
            c.Guardar("delete")
            f.serverTabInit(c)
            f.DesactivaAuto()
            B.Dispose()
        End Try
    End Sub
End Class
