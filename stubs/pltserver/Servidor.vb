' Stand-in for the per-plotter server pltserver.exe: the TCP side that 003 trans.vb and 002 oServer.vb
' talk to (no device).
' Framing: 1 length byte + ASCII. One command per connection: KEY, word, the word's fields; every reply is built
' whole and written with ONE Send (003 trans.RcvMsg reads the body with a single Receive).

Module Servidor
    Private sockEscolta As Socket
    Private nConnexions As Integer
    Private tInici As DateTime = DateTime.Now

    Function Executa() As Integer
        Plotter.Init()
        sockEscolta = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Try
            sockEscolta.Bind(New IPEndPoint(IPAddress.Loopback, iPort))
        Catch ex As Exception
            Console.Error.WriteLine("bind 127.0.0.1:" & iPort & ": " & ex.Message)
            Return END_SRV_ERR_RET_SOCK_BIND
        End Try
        Try
            sockEscolta.Listen(10)
        Catch ex As Exception
            Return END_SRV_SOCK_LISTEN
        End Try
        Console.WriteLine("pltserver stand-in: " & sCarpeta & " on 127.0.0.1:" & iPort & " key " & sKey)
        Dim tSim As New Threading.Thread(Sub()
                                             Do
                                                 Threading.Thread.Sleep(200)
                                                 Try
                                                     SyncLock oLock
                                                         Plotter.Simula()
                                                     End SyncLock
                                                 Catch ex As Exception
                                                     AnotaError(99, 3, 9, 1, ex.Message)
                                                 End Try
                                             Loop
                                         End Sub)
        tSim.IsBackground = True
        tSim.Start()
        Do
            Dim s As Socket = sockEscolta.Accept()
            Dim t As New Threading.Thread(Sub() Atendre(s))
            t.IsBackground = True
            t.Start()
        Loop
    End Function

    Function Trama(ByVal s As String) As Byte()
        Dim b() As Byte = Text.Encoding.ASCII.GetBytes(s)
        Dim r(b.Length) As Byte
        r(0) = CByte(b.Length)
        b.CopyTo(r, 1)
        Return r
    End Function

    Function Junta(ByVal ParamArray parts As Byte()()) As Byte()
        Dim m As New IO.MemoryStream
        For Each p As Byte() In parts : m.Write(p, 0, p.Length) : Next
        Return m.ToArray()
    End Function

    Function LlegirBytes(ByVal s As Socket, ByVal n As Integer) As Byte()
        Dim b(n - 1) As Byte, i As Integer = 0
        While i < n
            Dim k As Integer = s.Receive(b, i, n - i, SocketFlags.None)
            If k <= 0 Then Return Nothing
            i += k
        End While
        Return b
    End Function

    Function LlegirMsg(ByVal s As Socket) As String
        Dim l() As Byte = LlegirBytes(s, 1)
        If l Is Nothing Then Return Nothing
        If l(0) = 0 Then Return ""
        Dim b() As Byte = LlegirBytes(s, l(0))
        If b Is Nothing Then Return Nothing
        Return Text.Encoding.ASCII.GetString(b)
    End Function

    ' LIST payload: state block, framed row count, rows, framed status.
    Function Llista() As Byte()
        Dim m As New IO.MemoryStream
        m.Write(BlocEstat(), 0, 92)
        Dim t() As Byte = Trama(cua.Count.ToString())
        m.Write(t, 0, t.Length)
        For Each f As Plotter.Fila In cua : m.Write(FilaBytes(f), 0, 152) : Next
        t = Trama("00")
        m.Write(t, 0, t.Length)
        Return m.ToArray()
    End Function

    Private Sub Atendre(ByVal s As Socket)
        Dim sParaula As String = ""
        Try
            s.ReceiveTimeout = 30000
            s.NoDelay = True
            Threading.Interlocked.Increment(nConnexions)
            Dim sClau As String = LlegirMsg(s)
            If sClau Is Nothing Then Exit Sub
            If sClau.Trim <> sKey Then
                AnotaError(10, 1, 1, 1, "wrong key '" & sClau & "'")
                s.Send(Trama("10"))
                Try                                  ' drain what the client still sends, so the close is clean
                    s.Shutdown(SocketShutdown.Send)
                    s.ReceiveTimeout = 2000
                    Dim b(511) As Byte
                    While s.Receive(b) > 0 : End While
                Catch ex As Exception
                End Try
                Exit Sub
            End If
            sParaula = LlegirMsg(s)
            If sParaula Is Nothing Then Exit Sub
            Dim r() As Byte = Ordre(s, sParaula.Trim)
            If r IsNot Nothing Then s.Send(r)
            If sParaula.Trim = "STOP" Then
                s.Shutdown(SocketShutdown.Both)
                s.Close()
                Environment.Exit(END_SRV_CLOSED)
            End If
        Catch ex As Exception
            AnotaError(30, 1, 2, 1, sParaula & ": " & ex.Message)
        Finally
            Try
                s.Close()
            Catch ex As Exception
            End Try
        End Try
    End Sub

    ' Reads the word's fields and returns the whole reply (Nothing = no reply, FTP_FILE).
    Private Function Ordre(ByVal s As Socket, ByVal sParaula As String) As Byte()
        Dim rec() As Byte, sJob As String, sCodi As String
        Select Case sParaula
            Case "LIST"
                SyncLock oLock
                    Return Llista()
                End SyncLock
            Case "GETID"
                SyncLock oLock
                    Return Trama(NouId().ToString())
                End SyncLock
            Case "FTP_FILE"
                Dim sNom As String = IO.Path.GetFileName(Cami(LlegirMsg(s).Trim))
                IO.Directory.CreateDirectory(Fitxer("TMP"))
                Using fs As IO.FileStream = IO.File.Create(Fitxer("TMP\" & sNom))
                    Dim b(65535) As Byte, k As Integer
                    s.ReceiveTimeout = 120000
                    Do
                        k = s.Receive(b)
                        If k > 0 Then fs.Write(b, 0, k)
                    Loop While k > 0
                End Using
                Return Nothing
            Case "ALTA", "NEW_PRERASTER", "NEW_RASTER"
                rec = LlegirBytes(s, 372)
                If rec Is Nothing Then Return Trama("10")
                SyncLock oLock
                    sCodi = Alta(rec, sParaula = "NEW_RASTER")
                    If sCodi <> "00" Then Return Trama(sCodi)
                    Return Junta(Trama("00"), Llista())
                End SyncLock
            Case "CHANGE"
                rec = LlegirBytes(s, 372)
                If rec Is Nothing Then Return Trama("10")
                SyncLock oLock
                    Return Trama(Canvia(rec))
                End SyncLock
            Case "CHK", "TALL", "TALLPLUS", "CLEAN", "CHKFIRST", "TALLFIRST", "TALLPLUSFIRST", "CLEANFIRST"
                rec = LlegirBytes(s, 372)
                If rec Is Nothing Then Return Trama("10")
                Dim sRef As String = Nothing
                If Not sParaula.EndsWith("FIRST") Then
                    sRef = LlegirMsg(s)
                    If sRef Is Nothing Then Return Trama("10")
                End If
                Dim iTipus As Integer = Array.IndexOf({"CHK", "TALL", "TALLPLUS", "CLEAN"}, sParaula.Replace("FIRST", "")) * -1 - 1
                SyncLock oLock
                    Return Trama(Marcador(rec, iTipus, sRef))
                End SyncLock
        End Select

        ' The rest: [job,] user, pass (framed), then their own fields.
        Dim iJob As Integer = 0
        If {"GETINFO", "BAIXA", "CANCEL", "MOVEUP", "MOVEDOWN"}.Contains(sParaula) Then
            sJob = LlegirMsg(s)
            If sJob Is Nothing Then Return Trama("10")
            iJob = CInt(Val(sJob.Trim))
        End If
        If {"GETINFO", "BAIXA", "CANCEL", "MOVEUP", "MOVEDOWN", "GET_ADVANCED_INFO", "PLAY", "PAUSE", "INCI_CONT", "CALIBRATION", "DEF_CALIBRATION"}.Contains(sParaula) Then
            If LlegirMsg(s) Is Nothing OrElse LlegirMsg(s) Is Nothing Then Return Trama("10")
        End If
        Select Case sParaula
            Case "GETINFO"
                SyncLock oLock
                    Dim f As Plotter.Fila = Busca(iJob)
                    If f Is Nothing Then Return Trama("50")
                    Return Junta(Trama("00"), f.Rec)
                End SyncLock
            Case "GET_ADVANCED_INFO"
                SyncLock oLock
                    Return Junta(Trama("00"), InfoAvancada())
                End SyncLock
            Case "BAIXA", "CANCEL", "MOVEUP", "MOVEDOWN"
                SyncLock oLock
                    If sParaula = "BAIXA" Then Return Trama(Baixa(iJob))
                    If sParaula = "CANCEL" Then Return Trama(Cancel(iJob))
                    Return Trama(Mou(iJob, If(sParaula = "MOVEUP", -1, 1)))
                End SyncLock
            Case "PLAY", "PAUSE", "INCI_CONT"
                SyncLock oLock
                    bPlay = (sParaula <> "PAUSE")
                    If sParaula = "INCI_CONT" Then PosaIncidencia("")
                End SyncLock
                Return Trama("00")
            Case "CALIBRATION"
                Dim b() As Byte = LlegirBytes(s, 8)
                If b Is Nothing Then Return Trama("10")
                Dim w As Single = BitConverter.ToSingle(b, 0), h As Single = BitConverter.ToSingle(b, 4)
                If Not (w > 0.5 AndAlso w < 2 AndAlso h > 0.5 AndAlso h < 2) Then Return Trama("10")
                SyncLock oLock
                    Calibra(w, h, 2)
                End SyncLock
                Return Trama("00")
            Case "DEF_CALIBRATION"
                SyncLock oLock
                    Calibra(1, 1, 3)
                End SyncLock
                Return Trama("00")
            Case "GETSTATUS2"
                Dim sN As String = LlegirMsg(s)
                If sN Is Nothing Then Return Nothing
                Dim n As Integer = CInt(Val(sN.Trim))
                Dim ids() As Byte = LlegirBytes(s, 4 * n)
                If ids Is Nothing Then Return Nothing
                Dim r(8 * n - 1) As Byte
                SyncLock oLock
                    For k As Integer = 0 To n - 1
                        Dim id As Integer = BitConverter.ToInt32(ids, 4 * k), e As Integer = -1
                        Dim f As Plotter.Fila = Busca(id)
                        If f IsNot Nothing Then
                            e = f.Estat
                        ElseIf historial.ContainsKey(id) Then
                            e = historial(id)
                        End If
                        BitConverter.GetBytes(id).CopyTo(r, 8 * k)
                        BitConverter.GetBytes(e).CopyTo(r, 8 * k + 4)
                    Next
                End SyncLock
                Return r
            Case "VERSION"
                Return Trama("pltserver stand-in 1.0 (simulated plotter, " & IO.Path.GetFileName(sCarpeta) & ")")
            Case "FIRM_VERSION"
                Return Trama(VersioFirmware(sCarpeta))
            Case "PIC_VERSION"
                Dim e() As Byte = Eeprom(sCarpeta)
                Return Trama("PIC " & e(8) & "." & e(9))
            Case "DUMP"
                SyncLock oLock
                    EscriuDump()
                End SyncLock
                Return Trama("00")
            Case "ERRORLIST"
                Return Trama(If(EscriuErrors() = 0, "00", "30"))
            Case "RELOAD"
                Return Trama(If(LlegirPars(False) = 0, "00", "30"))
            Case "STOP"
                Return Trama("00")
        End Select
        Return Trama("00")
    End Function

    ' dump.txt: one name=value a line (002 ImportDump keeps lines with exactly one "=").
    Private Sub EscriuDump()
        Dim p As Plotter.Fila = Imprimint()
        IO.File.WriteAllLines(Fitxer("dump.txt"), {"server=" & IO.Path.GetFileName(sCarpeta), "folder=" & sCarpeta, "port=" & iPort,
            "key=" & sKey, "width=" & iAmple, "connection=" & sConnexio, "multiplotter=" & If(bMulti, 1, 0),
            "pid=" & Process.GetCurrentProcess().Id, "started=" & tInici.ToString("yyyy-MM-dd HH:mm:ss"), "connections=" & nConnexions,
            "state=" & EstatPlotter(), "play=" & If(bPlay, 1, 0), "rows=" & cua.Count, "waiting=" & cua.FindAll(Function(x) x.Pendent).Count,
            "printing=" & If(p Is Nothing, "-", p.Job & " " & p.Nom), "last_id=" & iUltimId, "ink_PH1=" & iConPH1 & "/" & CAP_PH,
            "ink_PH4=" & iConPH4 & "/" & CAP_PH, "calibration=" & iCalib & " " & sCalW & " " & sCalH,
            "incidents=" & String.Join(",", miss), "firmware=" & VersioFirmware(sCarpeta), "errors=" & lErrors.Count})
    End Sub
End Module
