''' <summary>
''' Runs the client side of a plotter job-queue server. Each command opens a fresh TCP connection,
''' sends the plotter code and then one length-prefixed command word with its arguments, reads a
''' short reply code that proto2Msg maps to a cte error, and closes the connection. Commands that
''' change the queue then reload it through LlegirActualitzaGeneric, which refills the module table
''' t, sets iNumMarcades and redraws the FRM0600 grid with running forecasts of paper, ink and time.
''' Later calls such as ListOfJobs, GetInfoGeneric, LocalMesMenysPrio and AddSpecialMarker reach
''' into t by grid row, so they rely on grid row i still showing t(i) from the last refresh. The
''' command routines raise nOpsEnCurs on entry and lower it on exit, and isDisponible reports ready
''' only when that counter is zero and bDisponible is set.
''' </summary>
Module trans
    ''' <summary>
    ''' Number of valid entries at the front of t. It is set only by LlegirActualitzaGeneric after a
    ''' complete refresh; jobEnPlay scans this many entries and pos2State uses it as its upper
    ''' bound.
    ''' </summary>
    Private iNumMarcades As Integer
    ''' <summary>
    ''' Availability flag read by isDisponible and claimed by getDisponible; Init and setDisponible
    ''' set it, and getDisponible clears it when it hands out the claim.
    ''' </summary>
    Private bDisponible As Boolean

    ''' <summary>
    ''' Upper bound used to size t, so a fresh table holds MIN + 1 = 65 entries, indices 0 to 64,
    ''' before it has to grow.
    ''' </summary>
    Private Const MIN As Short = 64
    ''' <summary>
    ''' Growth step for t. When the next free index equals the table length, the upper bound becomes
    ''' that index plus BLOC; for example, at index 65 the bound becomes 83, giving 84 slots.
    ''' </summary>
    Private Const BLOC As Short = 18

    ''' <summary>
    ''' One queue entry as received from the server and shown in one grid row. info2NodeStatus fills
    ''' it from an oInfoDown record and getLastPartialInfo copies part of it back into an oInfoUp.
    ''' </summary>
    Public Structure nodeTableStatus
        Dim sNom As String
        ''' <summary>
        ''' Server job number. ListOfJobs, GetInfoGeneric, the priority commands and
        ''' AddSpecialMarker read it from here to name the entry to the server.
        ''' </summary>
        Dim iJob As Integer
        Dim iPrio As Integer
        Dim iMinX As Integer
        Dim iMaxX As Integer
        Dim iCopies As Integer
        Dim iMirror As Integer
        Dim iEscala As Integer
        Dim iGruix As Integer
        Dim iVelo As Integer
        ''' <summary>
        ''' Marker kind chosen by info2NodeStatus from the copy count; the paper, ink, time and
        ''' counter forecasts all branch on it.
        ''' </summary>
        Dim iTipus As Integer
        Dim iDim_X As Integer
        Dim iDim_Y As Integer
        Dim iSize As Integer
        ''' <summary>
        ''' Server-side state of the entry, compared with cte.ST_PRINTING, cte.ST_OK_PRINT and
        ''' cte.ST_WAIT_PRINT when forecasts and shown names are built.
        ''' </summary>
        Dim iStatus As Integer
        Dim sUser As String
    End Structure

    ''' <summary>
    ''' Local copy of the server queue in server order, where index i matches grid row i as written
    ''' by LlegirActualitzaGeneric. Each refresh resets it to MIN + 1 empty entries before filling
    ''' it again.
    ''' </summary>
    Private t(MIN) As nodeTableStatus
    Private nOpsEnCurs As Integer = 0  'tancament finestres pendents de "matar" gs_transfer

    ''' <summary>
    ''' Maps the reply text the server sends after a command to a module error code. "00" and "OK"
    ''' both give 0, and each other listed code has its own cte constant.
    ''' </summary>
    Private Function proto2Msg(ByVal msg As String) As Integer
        Select Case msg
            Case "00" 'gestio ok
                proto2Msg = 0
            Case "10" 'Master: Insufficient data or data error
                proto2Msg = cte.ERR_SERVER_INS_DATA
            Case "OK" 'rebrem dades del maquinari OK
                proto2Msg = 0
            Case "20" 'Master: Too many markers in Input
                proto2Msg = cte.ERR_SERVER_LOAD_BLOCK
            Case "30" 'Master: I/O problem on server
                proto2Msg = cte.ERR_SERVER_IO
            Case "40" 'Master: File too large
                proto2Msg = cte.ERR_SERVER_SIZE_TOO_BIG
            Case "50" 'Master: marker not found
                proto2Msg = cte.ERR_SERVER_NOT_EXIST
            Case "51" 'Master: marker not found
                proto2Msg = cte.ERR_SERVER_NOT_EXIST_11_0912
            Case "60" 'Master: Duplicated marker (ID) into Map
                proto2Msg = cte.ERR_SERVER_NOT_UNIQUE_ID
            ' Any reply that is not listed, including an empty one, ends here as
            ' cte.ERR_SERVER_UNKNOWN.
            Case Else
                'Master: Unknown Error
                proto2Msg = cte.ERR_SERVER_UNKNOWN
        End Select
    End Function

    ''' <summary>
    ''' Returns the job number of the first entry, among the first iNumMarcades, whose state is
    ''' cte.ST_PRINTING. Its name, reduced by mData.Path2FileName, is passed back through sFilename.
    ''' When nothing is printing it returns -1 and leaves sFilename untouched.
    ''' </summary>
    Public Function jobEnPlay(ByRef sFilename As String) As Integer
        For a As Integer = 0 To iNumMarcades - 1
            If t(a).iStatus = cte.ST_PRINTING Then
                sFilename = mData.Path2FileName(t(a).sNom)
                Return t(a).iJob
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Copies one received record into a table entry and decides its kind from the copy count.
    ''' Because Case Is &gt;= 0 comes first, the special-kind cases are reached only when the count
    ''' is negative. Those kinds take their display name from mMsgs text entries instead of the
    ''' record.
    ''' </summary>
    Private Function info2NodeStatus(ByVal o As oInfoDown, ByRef v As nodeTableStatus) As Integer
        Dim iAux As Integer = 0

        With v
            .iCopies = o.getCopies()
            .iJob = o.getJob()
            .iPrio = o.getPrio()
            .iMinX = o.getMinX()
            .iMaxX = o.getMaxX()
            .iStatus = o.getServerState()
            .sUser = o.getUser()
            .iVelo = o.getSpeed()
            .iDim_X = o.getDimX()
            .iDim_Y = o.getDimY()
            .iSize = o.getSize()
            .iGruix = o.getLineWidth()
        End With

        iAux = v.iCopies
        Select Case iAux
            ' Only normal prints take scale, mirror and name from the record. Special kinds keep,
            ' for those fields, the defaults of the freshly re-dimensioned entry they are written
            ' into.
            Case Is >= 0
                v.iEscala = o.getScale()
                v.iMirror = o.getMirror()
                v.sNom = o.getName()
                v.iTipus = cte.TIPUS_MARCADA_PRINT
            Case cte.TIPUS_MARCADA_STOP
                v.sNom = mMsgs.getText(156, False)
                v.iTipus = cte.TIPUS_MARCADA_STOP
            Case cte.TIPUS_MARCADA_TALL
                v.sNom = mMsgs.getText(155, False)
                v.iTipus = cte.TIPUS_MARCADA_TALL
            Case cte.TIPUS_MARCADA_TALL_PLUS
                v.sNom = mMsgs.getText(154, False)
                v.iTipus = cte.TIPUS_MARCADA_TALL_PLUS
            Case cte.TIPUS_MARCADA_CLEAN
                v.sNom = mMsgs.getText(153, False)
                v.iTipus = cte.TIPUS_MARCADA_CLEAN
            Case cte.TIPUS_MARCADA_DESC
                v.sNom = mMsgs.getText(157, False)
                v.iTipus = cte.TIPUS_MARCADA_DESC
            ' A negative count that matches no kind returns -1 without setting sNom or iTipus; the
            ' numeric fields copied above stay filled.
            Case Else
                Return -1
        End Select

        Return 0
    End Function

    ''' <summary>
    ''' Builds an oInfoUp from table entry i. Only name, job, priority, copies, mirror, X range,
    ''' speed, kind, user, state and line width are copied, so scale, dimensions and size are not
    ''' carried over. An index outside t throws.
    ''' </summary>
    Public Function getLastPartialInfo(ByVal i As Short) As oInfoUp
        Dim a As New oInfoUp

        a.setName(t(i).sNom)
        a.setJob(t(i).iJob)
        a.setPrio(t(i).iPrio)
        a.setCopies(t(i).iCopies)
        a.setMirror(t(i).iMirror)
        a.setMaxX(t(i).iMaxX)
        a.setMinX(t(i).iMinX)
        a.setVelocitat(t(i).iVelo)
        a.setExtensio(t(i).iTipus)
        a.setUser(t(i).sUser)
        a.setServerState(t(i).iStatus)
        a.setGruixEstil(t(i).iGruix)

        Return a
    End Function

    ''' <summary>
    ''' Returns the state of table entry i. It returns cte.ST_INVALID when i is negative, when i is
    ''' above iNumMarcades, or when the array access throws because i lies beyond t.
    ''' </summary>
    Public Function pos2State(ByVal i As Short) As Integer
        Dim e As Exception
        Dim iRet As Integer

        Try
            If i >= 0 And i <= iNumMarcades Then
                iRet = t(i).iStatus
            Else
                iRet = cte.ST_INVALID
            End If
        Catch e
            iRet = cte.ST_INVALID
        End Try

        Return (iRet)

    End Function

    ''' <summary>
    ''' Appends the grid row index of every selected row of FRM0600.utl to l and returns how many
    ''' were added. l is not cleared first, so items already in it stay in front.
    ''' </summary>
    Public Function ListOfIndex(ByRef l As List(Of Integer)) As Integer
        Dim iNum As Integer = 0

        For Each sel As DataGridViewRow In FRM0600.utl.SelectedRows
            l.Add(sel.Index)
            iNum += 1
        Next

        ListOfIndex = iNum
    End Function

    ''' <summary>
    ''' Same walk as ListOfIndex, but stores the job number of the table entry behind each selected
    ''' row, which relies on grid row i showing t(i).
    ''' </summary>
    Public Function ListOfJobs(ByRef l As List(Of Integer)) As Integer
        Dim iNum As Integer = 0

        For Each sel As DataGridViewRow In FRM0600.utl.SelectedRows
            ' A selected row whose index lies past the end of t makes this line throw.
            l.Add(t(sel.Index).iJob)
            iNum += 1
        Next

        ListOfJobs = iNum
    End Function


    ''' <summary>
    ''' Waits for an asynchronous connect by polling localSock.Connected while pumping the message
    ''' loop, so the window keeps responding. Attempt i waits nFirstTime + i seconds: with
    ''' ConnectSocket's values that is 1, 2 and 3 seconds, about 6 seconds in all before it returns
    ''' False.
    ''' </summary>
    Private Function WaitConnAsync(ByRef localSock As Net.Sockets.Socket, ByVal nFirstTime As Integer, ByVal nMaxTry As Integer) As Boolean
        Dim tNow As DateTime = DateTime.Now
        Dim deadLine As DateTime
        Dim sTimeout As String
        Dim nTimeout As Integer
        Dim i As Integer
        Dim ans As Boolean

        'Wait for send.
        ans = False
        i = 0 'numero  d'intents de fer SEND.
        nTimeout = 0
        While (i < nMaxTry)
            nTimeout = nFirstTime + i
            ' Builds TimeSpan text in the days.hours:minutes:seconds form; for example, 2 becomes
            ' "0.00:00:2", which TimeSpan.Parse reads as two seconds.
            sTimeout = "0.00:00:" + nTimeout.ToString().Replace(",", ".")

            deadLine = DateTime.Now.Add(TimeSpan.Parse(sTimeout))
            ' Once ans turns True the inner loop is skipped on each later outer pass, so the
            ' remaining attempts end at once and the result stays True.
            While tNow < deadLine And Not ans
                Application.DoEvents()
                tNow = DateTime.Now
                ans = localSock.Connected
            End While
            i = i + 1
        End While

        Return (ans)
    End Function

    ''' <summary>
    ''' Opens a TCP connection to server, which must be a literal IP address because IPAddress.Parse
    ''' throws a FormatException on a host name; connexio_Cua_Generic turns that exception into
    ''' cte.ERR_NO_XARXA. Returns the connected socket, or Nothing when WaitConnAsync gives up.
    ''' </summary>
    Public Function ConnectSocket(ByVal server As String, ByVal port As Integer) As Net.Sockets.Socket
        Dim ipAddress As System.Net.IPAddress = Nothing
        Dim hostEntry As System.Net.IPHostEntry = Nothing
        Dim s As Net.Sockets.Socket = Nothing
        Dim sSendFirstTime As Integer = 1
        Dim nMaxTry As Integer = 3
        Dim bRes As Boolean

        hostEntry = Nothing

        ipAddress = System.Net.IPAddress.Parse(server)

        Dim ipe As New System.Net.IPEndPoint(ipAddress, port)
        Dim tempSocket As New System.Net.Sockets.Socket(ipe.AddressFamily, Net.Sockets.SocketType.Stream, Net.Sockets.ProtocolType.Tcp)
        Dim args As New Net.Sockets.SocketAsyncEventArgs()
        args.RemoteEndPoint = ipe
        args.UserToken = tempSocket

        ' ConnectAsync starts the connect and returns at once. No Completed handler is attached,
        ' so completion is seen only through WaitConnAsync polling the socket.
        tempSocket.ConnectAsync(args)

        bRes = WaitConnAsync(tempSocket, sSendFirstTime, nMaxTry)
        If bRes Then
            s = tempSocket
        End If

        Return s
    End Function

    ''' <summary>
    ''' Resolves server through DNS and tries the returned addresses in order with a blocking
    ''' Connect. Returns the first socket that reports Connected, or Nothing when the address list
    ''' is empty.
    ''' </summary>
    Public Function ConnectSocket_old(ByVal server As String, ByVal port As Integer) As Net.Sockets.Socket
        Dim ipAddress As System.Net.IPAddress = Nothing
        Dim hostEntry As System.Net.IPHostEntry = Nothing
        Dim s As Net.Sockets.Socket = Nothing

        hostEntry = Nothing

        hostEntry = System.Net.Dns.GetHostEntry(server)

        For Each ipAddress In hostEntry.AddressList
            Dim ipe As New System.Net.IPEndPoint(ipAddress, port)
            Dim tempSocket As New System.Net.Sockets.Socket(ipe.AddressFamily, Net.Sockets.SocketType.Stream, Net.Sockets.ProtocolType.Tcp)

            tempSocket.Connect(ipe)

            If tempSocket.Connected Then
                s = tempSocket
                Exit For
            End If
        Next ipAddress

        Return s
    End Function

    ''' <summary>
    ''' Sends one framed message: a single length byte, then the ASCII bytes of the text. For
    ''' example, "00" goes out as the three bytes 2, '0', '0'. ASCII encoding gives one byte per
    ''' character, replacing non-ASCII ones with '?', so the length byte matches the payload size.
    ''' </summary>
    Public Function SendMsg(ByRef sock As Net.Sockets.Socket, ByVal myBytes As String) As Integer
        Dim msg As Text.Encoding = System.Text.Encoding.ASCII
        Dim byteArray As Byte()
        Dim nTx As Integer = 0
        Dim iSize As Byte()

        byteArray = msg.GetBytes(myBytes)
        ReDim iSize(0)

        Try
            ' CByte throws an OverflowException for text longer than 255 characters; the Catch
            ' turns it into cte.ERR_CLIENT_SEND before anything is written.
            iSize(0) = CByte(myBytes.Length())

            ' Poll(-1) blocks until the socket can be written; a socket that is not connected
            ' gives cte.ERR_CLIENT_SEND without sending.
            If sock.Connected And sock.Poll(-1, Net.Sockets.SelectMode.SelectWrite) Then
                sock.Send(iSize, 1, Net.Sockets.SocketFlags.None)
                If iSize(0) > 0 Then
                    ' A short send counts as a failure, even though the peer may already have
                    ' received part of the message.
                    nTx = sock.Send(byteArray, byteArray.Length(), Net.Sockets.SocketFlags.None)
                    If nTx <> byteArray.Length Then
                        Return cte.ERR_CLIENT_SEND
                    Else
                        Return cte.OK
                    End If
                End If
            Else
                Return cte.ERR_CLIENT_SEND
            End If
        Catch e As Exception
            Return cte.ERR_CLIENT_SEND
        End Try

    End Function

    ''' <summary>
    ''' Reads one framed message in the format SendMsg writes, a length byte and then that many
    ''' ASCII bytes, and returns the text in myBytes. myBytes is cleared first, so it is empty after
    ''' any failure. Poll(-1) waits without limit for data.
    ''' </summary>
    Public Function RcvMsg(ByRef sock As Net.Sockets.Socket, ByRef myBytes As String) As Integer
        Dim nRx As Integer = 0
        ' 256 bytes hold the largest payload a single length byte can announce, 255.
        Dim byteArray(255) As Byte
        Dim nRet As Integer
        Dim iSize(0) As Byte

        myBytes = ""
        Try
            If sock.Connected Then
                If sock.Poll(-1, Net.Sockets.SelectMode.SelectRead) Then
                    nRet = sock.Receive(iSize, 1, Net.Sockets.SocketFlags.None)
                    ' A single Receive call must return the whole payload; any shorter count is
                    ' reported as cte.ERR_CLIENT_RECV.
                    nRx = sock.Receive(byteArray, iSize(0), Net.Sockets.SocketFlags.None)
                    If nRx <> iSize(0) Then
                        Return cte.ERR_CLIENT_RECV
                    End If
                    myBytes = System.Text.ASCIIEncoding.ASCII.GetString(byteArray, 0, nRx)
                Else
                    Return cte.ERR_CLIENT_RECV
                End If
            Else
                Return cte.ERR_CLIENT_RECV
            End If
        Catch e As Exception
            Return cte.ERR_CLIENT_RECV
        End Try

    End Function

    ''' <summary>
    ''' Copies max bytes from the start of src into dst starting at position ini, and returns the
    ''' number copied, which is max. dst must have room for ini + max bytes.
    ''' </summary>
    Private Function CopyArray(ByVal src As Byte(), ByRef dst As Byte(), ByVal ini As Integer, ByVal max As Integer) As Integer
        Dim a As Integer = 0

        While a < max
            dst(ini + a) = CByte(src(a))
            a += 1
        End While

        Return (a)
    End Function

    ''' <summary>
    ''' Reads exactly mySize bytes into myBytes, the fixed-size records used for queue status and
    ''' job descriptions. If the first Receive returns fewer bytes, the loop waits for more and
    ''' reads only the missing count into a scratch buffer, appending it at the current offset. For
    ''' example, for mySize 300 with 200 bytes first, the next read asks for 100 and copies them to
    ''' positions 200 to 299. Returns 0 once the record is complete.
    ''' </summary>
    Public Function RcvTupla(ByRef sock As Net.Sockets.Socket, ByRef myBytes() As Byte, ByVal mySize As Integer) As Integer
        Dim byteArray(512) As Byte
        Dim nRet As Integer = 0
        Dim iPacketSize As Integer = 0
        Dim iBytesRead As Integer = 0
        Dim bNoError As Boolean = True

        Try
            iBytesRead = sock.Receive(myBytes, mySize, Net.Sockets.SocketFlags.None)

            While iBytesRead < mySize And bNoError
                If sock.Poll(-1, Net.Sockets.SelectMode.SelectRead) Then
                    iPacketSize = sock.Receive(byteArray, mySize - iBytesRead, Net.Sockets.SocketFlags.None)
                    ' A readable socket that gives no bytes has been closed by the server.
                    If iPacketSize = 0 Then Return cte.ERR_CLIENT_RECV
                    CopyArray(byteArray, myBytes, iBytesRead, iPacketSize)
                    iBytesRead = iBytesRead + iPacketSize
                Else
                    bNoError = False
                End If
            End While

        Catch e As Exception
            Return cte.ERR_CLIENT_RECV
        End Try


        Return nRet
    End Function

    ''' <summary>
    ''' Sends iNum as 4 raw bytes in the machine's native byte order by marshalling it to unmanaged
    ''' memory and copying it back; RcvInt reads the same layout. Returns False when the socket is
    ''' not writable or the send throws.
    ''' </summary>
    Public Function SendInt(ByRef sock As Net.Sockets.Socket, ByVal iNum As Integer) As Boolean
        Dim iSize() As Byte
        Dim bRet As Boolean = True
        Dim unmanagedArray As IntPtr
        unmanagedArray = System.Runtime.InteropServices.Marshal.AllocHGlobal(System.Runtime.InteropServices.Marshal.SizeOf(iNum))
        System.Runtime.InteropServices.Marshal.StructureToPtr(iNum, unmanagedArray, False)

        Try
            If sock.Poll(-1, Net.Sockets.SelectMode.SelectWrite) Then
                ' Len of an Integer is 4, so the array gets 5 slots, of which only the first 4 are
                ' sent.
                ReDim iSize(Len(iNum))
                System.Runtime.InteropServices.Marshal.Copy(unmanagedArray, iSize, 0, System.Runtime.InteropServices.Marshal.SizeOf(iNum))
                System.Runtime.InteropServices.Marshal.FreeHGlobal(unmanagedArray)
                sock.Send(iSize, 4, Net.Sockets.SocketFlags.None)
                Return True
            Else
                Return False
            End If
        Catch e As Exception
            Return False
        End Try

        Return bRet
    End Function

    ''' <summary>
    ''' Reads 4 bytes and converts them with BitConverter.ToInt32, using the same machine byte order
    ''' SendInt writes; Estats2 reads job numbers and states this way.
    ''' </summary>
    Public Function RcvInt(ByRef sock As Net.Sockets.Socket, ByRef iNum As Integer) As Boolean
        Dim iSize(4) As Byte
        Dim nRet As Integer = 0

        Try
            If sock.Poll(-1, Net.Sockets.SelectMode.SelectRead) Then
                nRet = sock.Receive(iSize, 4, Net.Sockets.SocketFlags.None)
                iNum = System.BitConverter.ToInt32(iSize, 0)
                Return True
            Else
                Return False
            End If
        Catch e As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Marks the module available and zeroes the operation counter, so isDisponible returns True
    ''' until the next command starts.
    ''' </summary>
    Public Function Init(ByVal o As oConnections) As Integer
        bDisponible = True
        nOpsEnCurs = 0
    End Function

    ''' <summary>
    ''' Adds the paper one queue entry will use to iOldPaper and returns the sum, and adds the same
    ''' amount to iAuxPaper by reference. A print uses height plus separation per copy: height 1000
    ''' with 2 copies adds 2 × (1000 + cte.LEN_PAPER_SEPARATION). Cuts add a fixed length plus one
    ''' separation, cleaning adds its length once per cartridge plus one separation, a stop adds
    ''' nothing, and any other kind adds one separation.
    ''' </summary>
    Private Function ActualizePaper(ByVal iOldPaper As Integer, ByVal iDimY As Integer, ByVal iCopies As Integer, ByVal iType As Integer, ByRef iAuxPaper As Integer, ByVal iNumCartridge As Integer) As Integer
        Try
            Select Case iType
                Case cte.TIPUS_MARCADA_PRINT
                    iAuxPaper = iAuxPaper + (iDimY + cte.LEN_PAPER_SEPARATION) * iCopies
                    Return iOldPaper + (iDimY + cte.LEN_PAPER_SEPARATION) * iCopies
                Case cte.TIPUS_MARCADA_TALL
                    iAuxPaper = iAuxPaper + cte.LEN_PAPER_CUT + cte.LEN_PAPER_SEPARATION
                    Return iOldPaper + cte.LEN_PAPER_CUT + cte.LEN_PAPER_SEPARATION
                Case cte.TIPUS_MARCADA_TALL_PLUS
                    iAuxPaper = iAuxPaper + cte.LEN_PAPER_CUT_PLUS + cte.LEN_PAPER_SEPARATION
                    Return iOldPaper + cte.LEN_PAPER_CUT_PLUS + cte.LEN_PAPER_SEPARATION
                Case cte.TIPUS_MARCADA_CLEAN
                    iAuxPaper = iAuxPaper + cte.LEN_PAPER_CLEAN * iNumCartridge + cte.LEN_PAPER_SEPARATION
                    Return iOldPaper + cte.LEN_PAPER_CLEAN * iNumCartridge + cte.LEN_PAPER_SEPARATION
                Case cte.TIPUS_MARCADA_STOP
                    iAuxPaper = iAuxPaper
                    Return iOldPaper
                Case Else
                    iAuxPaper = iAuxPaper + cte.LEN_PAPER_SEPARATION
                    Return iOldPaper + cte.LEN_PAPER_SEPARATION
            End Select
        Catch e As Exception
            Return iOldPaper
        End Try
    End Function

    ''' <summary>
    ''' Estimates ink for one entry as copies × file size / 2000, scaled by the line width, and adds
    ''' it to iOldInk. For example, 2 copies of a 100000-byte file give 100, and line width 3 makes
    ''' that 300. Widths outside 1 to 4 count as 4, cuts and cleaning add fixed amounts, and other
    ''' kinds add nothing.
    ''' </summary>
    Private Function ActualizeInk(ByVal iOldInk As Integer, ByVal iFileSize As Integer, ByVal iGruix As Integer, ByVal iCopies As Integer, ByVal iType As Integer) As Integer
        Dim iAuxInk As Double
        Try
            iAuxInk = (iCopies * iFileSize) / 2000
            Select Case iType
                Case cte.TIPUS_MARCADA_PRINT
                    If iGruix >= 1 And iGruix <= 4 Then
                        Return iOldInk + iAuxInk * iGruix
                    Else
                        Return iOldInk + iAuxInk * 4
                    End If
                Case cte.TIPUS_MARCADA_TALL
                    Return iOldInk + cte.INK_CUT
                Case cte.TIPUS_MARCADA_TALL_PLUS
                    Return iOldInk + cte.INK_CUT
                Case cte.TIPUS_MARCADA_CLEAN
                    Return iOldInk + cte.INK_CLEAN
                Case Else
                    Return iOldInk
            End Select
        Catch e As Exception
            Return iOldInk
        End Try
    End Function

    ''' <summary>
    ''' Estimates printing time for one entry and adds it to iOldTime. For a print, the width iDimX
    ''' falls into one of four bands bounded by cte.AMP0000, AMP0500, AMP1000, AMP1500 and AMP2000.
    ''' The speed (25, 50, 75 or 100) and the direction pick the table times at the two band edges,
    ''' and the time is interpolated linearly between them. Cuts and cleaning add fixed times
    ''' instead. A speed outside the four values leaves both edge times at 0, so that print adds no
    ''' time.
    ''' </summary>
    Private Function ActualizeTime(ByVal iOldTime As Integer, ByVal iDimX As Integer, ByVal iDimY As Integer, ByVal bBidirec As Boolean, ByVal iSpeed As Integer, ByVal iCartutxos As Integer, ByVal iAmpPlotter As Integer, ByVal iCopies As Integer, ByVal iType As Integer) As Integer
        Dim iAuxTime As Integer = 0
        Dim iIniPrint As Integer
        Dim iEndPrint As Integer
        Dim iIniTemps, iEndTemps As Integer

        Try
            If iType = cte.TIPUS_MARCADA_PRINT Then
                If iDimX >= 0 And iDimX < cte.AMP0500 Then
                    iEndPrint = cte.AMP0500
                    iIniPrint = cte.AMP0000
                    If iSpeed = 25 Then
                        If bBidirec Then
                            iEndTemps = cte.DIMX0500_V1_BI
                            iIniTemps = cte.DIMX0000
                        Else
                            iEndTemps = cte.DIMX0500_V1_UN
                            iIniTemps = cte.DIMX0000
                        End If
                    ElseIf iSpeed = 50 Then
                        If bBidirec Then
                            iEndTemps = cte.DIMX0500_V2_BI
                            iIniTemps = cte.DIMX0000
                        Else
                            iEndTemps = cte.DIMX0500_V2_UN
                            iIniTemps = cte.DIMX0000
                        End If
                    ElseIf iSpeed = 75 Then
                        If bBidirec Then
                            iEndTemps = cte.DIMX0500_V3_BI
                            iIniTemps = cte.DIMX0000
                        Else
                            iEndTemps = cte.DIMX0500_V3_UN
                            iIniTemps = cte.DIMX0000
                        End If
                    ElseIf iSpeed = 100 Then
                        If bBidirec Then
                            iEndTemps = cte.DIMX0500_V4_BI
                            iIniTemps = cte.DIMX0000
                        Else
                            iEndTemps = cte.DIMX0500_V4_UN
                            iIniTemps = cte.DIMX0000
                        End If
                    End If
                ElseIf iDimX >= cte.AMP0500 And iDimX < cte.AMP1000 Then
                    iEndPrint = cte.AMP1000
                    iIniPrint = cte.AMP0500
                    If iSpeed = 25 Then
                        If bBidirec Then
                            iEndTemps = cte.DIMX1000_V1_BI
                            iIniTemps = cte.DIMX0500_V1_BI
                        Else
                            iEndTemps = cte.DIMX1000_V1_UN
                            iIniTemps = cte.DIMX0500_V1_UN
                        End If
                    ElseIf iSpeed = 50 Then
                        If bBidirec Then
                            iEndTemps = cte.DIMX1000_V2_BI
                            iIniTemps = cte.DIMX0500_V2_BI
                        Else
                            iEndTemps = cte.DIMX1000_V2_UN
                            iIniTemps = cte.DIMX0500_V2_UN
                        End If
                    ElseIf iSpeed = 75 Then
                        If bBidirec Then
                            iEndTemps = cte.DIMX1000_V3_BI
                            iIniTemps = cte.DIMX0500_V3_BI
                        Else
                            iEndTemps = cte.DIMX1000_V3_UN
                            iIniTemps = cte.DIMX0500_V3_UN
                        End If
                    ElseIf iSpeed = 100 Then
                        If bBidirec Then
                            iEndTemps = cte.DIMX1000_V4_BI
                            iIniTemps = cte.DIMX0500_V4_BI
                        Else
                            iEndTemps = cte.DIMX1000_V4_UN
                            iIniTemps = cte.DIMX0500_V4_UN
                        End If
                    End If
                ElseIf iDimX >= cte.AMP1000 And iDimX < cte.AMP1500 Then
                    iEndPrint = cte.AMP1500
                    iIniPrint = cte.AMP1000
                    If iSpeed = 25 Then
                        If bBidirec Then
                            iEndTemps = cte.DIMX1500_V1_BI
                            iIniTemps = cte.DIMX1000_V1_BI
                        Else
                            iEndTemps = cte.DIMX1500_V1_UN
                            iIniTemps = cte.DIMX1000_V1_UN
                        End If
                    ElseIf iSpeed = 50 Then
                        If bBidirec Then
                            iEndTemps = cte.DIMX1500_V2_BI
                            iIniTemps = cte.DIMX1000_V2_BI
                        Else
                            iEndTemps = cte.DIMX1500_V2_UN
                            iIniTemps = cte.DIMX1000_V2_UN
                        End If
                    ElseIf iSpeed = 75 Then
                        If bBidirec Then
                            iEndTemps = cte.DIMX1500_V3_BI
                            iIniTemps = cte.DIMX1000_V3_BI
                        Else
                            iEndTemps = cte.DIMX1500_V3_UN
                            iIniTemps = cte.DIMX1000_V3_UN
                        End If
                    ElseIf iSpeed = 100 Then
                        If bBidirec Then
                            iEndTemps = cte.DIMX1500_V4_BI
                            iIniTemps = cte.DIMX1000_V4_BI
                        Else
                            iEndTemps = cte.DIMX1500_V4_UN
                            iIniTemps = cte.DIMX1000_V4_UN
                        End If
                    End If
                ElseIf iDimX >= cte.AMP1500 Then
                    iEndPrint = cte.AMP2000
                    iIniPrint = cte.AMP1500
                    If iSpeed = 25 Then
                        If bBidirec Then
                            iEndTemps = cte.DIMX2000_V1_BI
                            iIniTemps = cte.DIMX1500_V1_BI
                        Else
                            iEndTemps = cte.DIMX2000_V1_UN
                            iIniTemps = cte.DIMX1500_V1_UN
                        End If
                    ElseIf iSpeed = 50 Then
                        If bBidirec Then
                            iEndTemps = cte.DIMX2000_V2_BI
                            iIniTemps = cte.DIMX1500_V2_BI
                        Else
                            iEndTemps = cte.DIMX2000_V2_UN
                            iIniTemps = cte.DIMX1500_V2_UN
                        End If
                    ElseIf iSpeed = 75 Then
                        If bBidirec Then
                            iEndTemps = cte.DIMX2000_V3_BI
                            iIniTemps = cte.DIMX1500_V3_BI
                        Else
                            iEndTemps = cte.DIMX2000_V3_UN
                            iIniTemps = cte.DIMX1500_V3_UN
                        End If
                    ElseIf iSpeed = 100 Then
                        If bBidirec Then
                            iEndTemps = cte.DIMX2000_V4_BI
                            iIniTemps = cte.DIMX1500_V4_BI
                        Else
                            iEndTemps = cte.DIMX2000_V4_UN
                            iIniTemps = cte.DIMX1500_V4_UN
                        End If
                    End If
                End If
                Dim fAux As Double
                ' Linear interpolation across the band: a width halfway between iIniPrint and
                ' iEndPrint gives a time halfway between iIniTemps and iEndTemps.
                fAux = ((iEndTemps - iIniTemps) * (iDimX - iIniPrint)) / (iEndPrint - iIniPrint) + iIniTemps
                ' Scales by height in thousandths and shares the time among cartridges. For
                ' example, fAux 40, height 2000 and 2 cartridges give 40 × 2000 / 1000 / 2 = 40.
                ' Zero cartridges make the Double infinite or NaN, the Integer conversion throws,
                ' and the Catch returns iOldTime unchanged.
                iAuxTime = fAux * iDimY / 1000 / iCartutxos

            ElseIf iType = cte.TIPUS_MARCADA_TALL Then
                iOldTime = iOldTime + cte.TIME_TALL
            ElseIf iType = cte.TIPUS_MARCADA_TALL_PLUS Then
                iOldTime = iOldTime + cte.TIME_TALL_PLUS
            ElseIf iType = cte.TIPUS_MARCADA_CLEAN Then
                iOldTime = iOldTime + cte.TIME_CLEAN

            End If

            ' Only prints contribute iAuxTime, multiplied by copies. The other kinds have already
            ' added their fixed time to iOldTime while iAuxTime is still 0.
            Return iOldTime + iAuxTime * iCopies
        Catch e As Exception
            Return iOldTime
        End Try
    End Function

    ''' <summary>
    ''' Counts the jobs still to print: normal prints and cte.TIPUS_MARCADA_DESC entries add one,
    ''' while cuts, stops and cleaning leave the count as it is.
    ''' </summary>
    Private Function ActualizeNumMarker(ByVal iOldNum As Integer, ByVal iType As Integer) As Integer
        Try
            If iType = cte.TIPUS_MARCADA_PRINT Then
                Return iOldNum + 1
            ElseIf iType = cte.TIPUS_MARCADA_TALL Then
                Return iOldNum
            ElseIf iType = cte.TIPUS_MARCADA_TALL_PLUS Then
                Return iOldNum
            ElseIf iType = cte.TIPUS_MARCADA_STOP Then
                Return iOldNum
            ElseIf iType = cte.TIPUS_MARCADA_CLEAN Then
                Return iOldNum
            ElseIf iType = cte.TIPUS_MARCADA_DESC Then
                Return iOldNum + 1
            End If
        Catch e As Exception
            Return iOldNum
        End Try
    End Function


    ''' <summary>
    ''' Opens a connection to the server in oConn and sends the plotter code as the first message;
    ''' every command in this module does this before its command word. If ConnectSocket throws, the
    ''' result is cte.ERR_NO_XARXA. If ConnectSocket returns Nothing, SendMsg fails inside its own
    ''' Try and the result is cte.ERR_CLIENT_SEND. Both failures call FRM0600.DesactivaAuto.
    ''' </summary>
    Public Function connexio_Cua_Generic(ByRef sock As Net.Sockets.Socket, oConn As oConnection) As Integer
        Dim iErr As Integer = 0

        Try
            sock = ConnectSocket(oConn.getHost(), oConn.getPort())
        Catch e As Exception
            FRM0600.DesactivaAuto()
            Return (cte.ERR_NO_XARXA)
        End Try

        iErr = SendMsg(sock, oConn.getCodePlotter())
        If iErr <> cte.OK Then
            tancar_connexio_Cua(sock)
            FRM0600.DesactivaAuto()
            Return iErr
        Else
            Return cte.OK
        End If
    End Function

    ''' <summary>
    ''' Closes sock and swallows any exception, so it can be called on a socket that is already
    ''' closed or on Nothing.
    ''' </summary>
    Public Sub tancar_connexio_Cua(ByRef sock As Net.Sockets.Socket)
        Try
            sock.Close()
        Catch e As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Uploads a job over two connections. The first asks for a new id with cte.PROTO_GETID; that
    ''' id becomes both the remote file name and, through Val, the job number, and the file travels
    ''' by the transfer method named in oConn. The second sends the command for the data type and
    ''' the oInfoUp record, then reads a reply code. On success the local file is backed up, the job
    ''' is added to JobList waiting for raster, and the queue the server sends next is loaded into
    ''' the grid.
    ''' </summary>
    Public Function enviaFitxerGeneric(ByVal oI As oInfoUp, oConn As oConnection) As Integer
        Dim sock As Net.Sockets.Socket = Nothing
        Dim iErr As Integer = cte.OK
        Dim iActualnSend As Integer = 0
        Dim infoBytes() As Byte
        Dim sPath As String = ""

        ' Each Return below is preceded by a matching decrement of nOpsEnCurs.
        nOpsEnCurs = nOpsEnCurs + 1

        ' The connection's FTP credentials travel inside the job record, so they are set before
        ' info2bytes serialises it further down.
        oI.setUser(oConn.getFTPUser())
        oI.setPass(oConn.getFTPPass())

        'connexio
        iErr = connexio_Cua_Generic(sock, oConn)

        'digues que vols enviar un fitxer
        If iErr <> cte.OK Then
            nOpsEnCurs = nOpsEnCurs - 1
            Return mMsgs.Error2Trasa(iErr, 1)
        End If

        iErr = SendMsg(sock, cte.PROTO_GETID)
        If iErr <> cte.OK Then
            tancar_connexio_Cua(sock)
            nOpsEnCurs = nOpsEnCurs - 1
            Return mMsgs.Error2Trasa(iErr, 2)
        End If

        'rebo un ID 
        iErr = RcvMsg(sock, sPath)
        If iErr <> cte.OK Then
            nOpsEnCurs = nOpsEnCurs - 1
            Return mMsgs.Error2Trasa(iErr, 3)
        End If

        ' The id connection is closed here, before the file transfer opens its own.
        tancar_connexio_Cua(sock)

        'envio el fitxer
        sPath = Trim(sPath)
        ' Only "SIMPLE_TRANSFER" and "FZ_TRANSFER" start a transfer; for any other value iErr
        ' keeps its value from the id exchange.
        If oConn.getFTPSystem = "SIMPLE_TRANSFER" Then
            iErr = upMyFTP(oConn, oI.getLocalPath(), sPath)
        ElseIf oConn.getFTPSystem = "FZ_TRANSFER" Then
            iErr = upFileZillaFTP(oConn, oI.getLocalPath(), sPath)
        End If
        If iErr <> cte.OK Then
            nOpsEnCurs = nOpsEnCurs - 1
            Return mMsgs.Error2Trasa(iErr, 4)
        End If

        'envio el contingut de l'estructura
        oI.setPath(sPath)
        ' Val reads the leading digits of the id: "1234" gives 1234, and text that does not start
        ' with a digit gives 0.
        oI.setJob(Val(sPath))
        infoBytes = oI.info2bytes()

        'nova connexio
        iErr = connexio_Cua_Generic(sock, oConn)
        If iErr <> cte.OK Then
            nOpsEnCurs = nOpsEnCurs - 1
            Return mMsgs.Error2Trasa(iErr, 5)
        End If

        'digues que vols enviar la info
        If oI.getDataType = cte.DATATYPE_PRERASTER Then
            iErr = SendMsg(sock, cte.PROTO_NEW_PRERASTER)
        ElseIf oI.getDataType = cte.DATATYPE_RASTER Then
            iErr = SendMsg(sock, cte.PROTO_NEW_RASTER)
        ElseIf oI.getDataType = cte.DATATYPE_VECTOR Then
            iErr = SendMsg(sock, cte.PROTO_ALTA)
        End If

        If iErr <> cte.OK Then
            tancar_connexio_Cua(sock)
            nOpsEnCurs = nOpsEnCurs - 1
            Return mMsgs.Error2Trasa(iErr, 6)
        End If

        Try
            'envio la info
            iActualnSend = sock.Send(infoBytes, oI.getSizeInfo(), Net.Sockets.SocketFlags.None)
            If iActualnSend <> oI.getSizeInfo() Then
                iErr = cte.ERR_CLIENT_SEND
            End If

            'rebo resposta
            If iErr = cte.OK Then
                iErr = RcvMsg(sock, sPath)
            End If

            If iErr <> cte.OK Then
                tancar_connexio_Cua(sock)
                nOpsEnCurs = nOpsEnCurs - 1
                Return mMsgs.Error2Trasa(iErr, 7)
            End If

            iErr = proto2Msg(sPath)

            If iErr = cte.OK Then
                Dim sNewLocalPath As String = ""
                ' The path that backUp.addFile fills into sNewLocalPath is the one JobList stores
                ' with the job.
                backUp.addFile(oI.getLocalPath(), sNewLocalPath)
                JobList.Add(oI.getJob(), oI.getName(), sNewLocalPath, cte.ST_WAIT_RASTER)
                ' After a successful registration the server sends the whole queue on this same
                ' connection, in the format LlegirActualitzaGeneric reads, so no separate load
                ' command is sent.
                iErr = LlegirActualitzaGeneric(sock, FRM0600)
                tancar_connexio_Cua(sock)
                nOpsEnCurs = nOpsEnCurs - 1
                If iErr <> cte.OK Then
                    Return mMsgs.Error2Trasa(iErr, 8)
                End If

            Else
                nOpsEnCurs = nOpsEnCurs - 1
                Return mMsgs.Error2Trasa(iErr, 9)
            End If
        Catch e As Exception
            ' A send or a queue refresh that throws ends the upload as a failed send.
            tancar_connexio_Cua(sock)
            nOpsEnCurs = nOpsEnCurs - 1
            Return mMsgs.Error2Trasa(cte.ERR_CLIENT_SEND, 7)
        End Try
    End Function


    ''' <summary>
    ''' Linear search for iJob in l, used to restore the grid selection after a refresh.
    ''' </summary>
    Private Function existInList(ByVal l As List(Of Integer), ByVal iJob As Integer) As Boolean
        For Each i As Integer In l
            If i = iJob Then
                Return True
            End If
        Next
        Return False
    End Function


    ''' <summary>
    ''' Reads a full queue snapshot from a connection that has already sent its command. The
    ''' snapshot is a fixed-size status record for the machine, a line count as text, that many job
    ''' records, and a closing reply code. Only when all of it arrives with a success code does it
    ''' redraw the grid of f, accumulating paper, ink, time and pending-job totals row by row. It
    ''' then stores paper and ink in the status object, updates the labels and restores the previous
    ''' selection.
    ''' </summary>
    Private Function LlegirActualitzaGeneric(ByRef sock As Net.Sockets.Socket, f As FRM0600) As Integer
        Dim iErr As Integer = 0
        Dim infoB(512) As Byte
        Dim iActualnSend As Integer
        Dim iNumLin As Integer
        Dim info As New oInfoDown
        Dim estado As oStatus
        Dim aInfoUp As New oInfoUp
        Dim sAuxInfo As String = ""

        Dim iAccumPaper As Integer = 0
        Dim iAccumAuxPaper As Integer = 0
        Dim iAccumInk As Integer = 0
        Dim dInkLefts As Double = 0
        Dim dAmpLefts As Double = 0
        Dim iAccumTime As Integer = 0
        Dim iAccumNumMarkers As Integer = 0


        ' The job numbers of the rows selected before the refresh are saved first, because the
        ' table is about to be replaced and rows may move.
        Dim lJob As New List(Of Integer)
        ListOfJobs(lJob)

        ' Resets the table to MIN + 1 empty entries before any data is read.
        ReDim t(MIN)

        'estat 
        estado = base.getEstat()
        ' The status record has the size estado.getSizeState() reports; estado is the shared
        ' status object from base and is re-initialised from these bytes.
        iErr = RcvTupla(sock, infoB, estado.getSizeState())

        If iErr <> cte.OK Then
            Return (iErr)
        End If

        estado.Init(infoB)

        iActualnSend = 0
        If iErr = cte.OK Then
            iErr = RcvMsg(sock, sAuxInfo)
        End If

        If iErr <> cte.OK Then
            Return iErr
        End If

        ' Val turns the count text into a number. Non-numeric text gives 0, so no job records are
        ' read and, if the closing reply is OK, the grid is drawn empty.
        iNumLin = Val(sAuxInfo)

        While iErr = cte.OK And iActualnSend < iNumLin

            iErr = RcvTupla(sock, infoB, info.getSizeInfo())

            If iErr = cte.OK Then
                info.bytes2info(infoB)
                ' Grows t by BLOC entries when the next index would fall past its end, keeping the
                ' entries already filled.
                If t.Count() = iActualnSend Then
                    ReDim Preserve t(iActualnSend + BLOC)
                End If
                ' An entry of unknown kind still keeps the numeric fields it received and gets its
                ' row.
                info2NodeStatus(info, t(iActualnSend))
                iActualnSend = iActualnSend + 1
            End If

        End While

        If iErr = cte.OK Then
            iErr = RcvMsg(sock, sAuxInfo)
        End If

        If iErr = cte.OK Then
            iErr = proto2Msg(sAuxInfo)
        End If

        If iErr = cte.OK Then
            Dim a As Integer = 0

            ' TableLookAndFeel.Init receives the final row count before AddFile2Table adds the
            ' rows one by one.
            TableLookAndFeel.Init(f.utl, iActualnSend)

            While a < iActualnSend

                ' Finished entries (cte.ST_OK_PRINT) add nothing to the totals, yet still get a
                ' row showing the totals reached so far.
                If t(a).iStatus <> cte.ST_OK_PRINT Then
                    'marcada no acabada
                    If t(a).iStatus = cte.ST_PRINTING Then
                        'marcada executant-se
                        iAccumPaper = ActualizePaper(iAccumPaper, t(a).iDim_Y, t(a).iCopies - 1, t(a).iTipus, iAccumAuxPaper, estado.getNumCartridge())
                        ' The entry being printed is counted with one copy fewer than it carries,
                        ' and it is left out of the pending-job count.
                        iAccumInk = ActualizeInk(iAccumInk, t(a).iSize, t(a).iGruix, t(a).iCopies - 1, t(a).iTipus)
                        ' Time is always computed here with bidirectional printing.
                        iAccumTime = ActualizeTime(iAccumTime, t(a).iDim_X, t(a).iDim_Y, True, t(a).iVelo, estado.getNumCartridge(), estado.getWidth(), t(a).iCopies - 1, t(a).iTipus)
                    Else
                        'marcada no acabada ni executant-se
                        iAccumPaper = ActualizePaper(iAccumPaper, t(a).iDim_Y, t(a).iCopies, t(a).iTipus, iAccumAuxPaper, estado.getNumCartridge())
                        iAccumInk = ActualizeInk(iAccumInk, t(a).iSize, t(a).iGruix, t(a).iCopies, t(a).iTipus)
                        iAccumTime = ActualizeTime(iAccumTime, t(a).iDim_X, t(a).iDim_Y, True, t(a).iVelo, estado.getNumCartridge(), estado.getWidth(), t(a).iCopies, t(a).iTipus)
                        iAccumNumMarkers = ActualizeNumMarker(iAccumNumMarkers, t(a).iTipus)

                    End If
                End If

                ' The black ink level is recomputed on each row but does not depend on the row;
                ' for example, a level of 5000 becomes 5000 / 1000 × 10 = 50.
                dInkLefts = estado.getAllInk("BLACK") / 1000 * 10   'ml

                ' Prints waiting to start whose X range is not the full 0 to 100 get a "* " prefix
                ' in their shown name. Because t is refilled on each refresh, the prefix is never
                ' doubled.
                If t(a).iMaxX <> 100 Or t(a).iMinX <> 0 Then
                    If t(a).iTipus = cte.TIPUS_MARCADA_PRINT Then
                        If t(a).iStatus = cte.ST_WAIT_PRINT Then
                            If iErr = cte.OK Then
                                t(a).sNom = "* " + t(a).sNom
                            End If
                        End If
                    End If
                End If

                ' Each row receives the running totals including its own entry, so the last row
                ' shows the totals for the whole queue.
                TableLookAndFeel.AddFile2Table(a, t(a).sNom, t(a).iJob, t(a).iPrio, t(a).iCopies, t(a).iMirror, t(a).iEscala, t(a).iVelo, t(a).iStatus, t(a).sUser, t(a).iDim_X, t(a).iDim_Y, iAccumTime, iAccumInk, iAccumAuxPaper, iAccumPaper, iAccumNumMarkers, dInkLefts)

                ' After a cut, the auxiliary paper total restarts at one separation, so it
                ' measures the paper used since the last cut, while iAccumPaper keeps the grand
                ' total.
                If t(a).iTipus = cte.TIPUS_MARCADA_TALL Then
                    'si es un tall, per aixo posem els centimetres de separacio
                    iAccumAuxPaper = cte.LEN_PAPER_SEPARATION
                End If

                a = a + 1
            End While

            ' iNumMarcades is updated only here, after a complete and successful refresh.
            iNumMarcades = a

            estado.SetPaper(iAccumPaper)
            estado.SetInk(iAccumInk)

            ' iAccumInk is divided by one million and multiplied by cte.INCPLGOTA to give
            ' millilitres, shown with two decimals and thousands separators.
            Dim tot As Double = iAccumInk / 1000000 * cte.INCPLGOTA
            f.LabelInk.Text = tot.ToString("##,##0.00") & "ml"
            f.LabelPaper.Text = unitConverter.showValue(Convert.ToInt32(iAccumPaper), cte.DATATYPE_PRERASTER) & unitConverter.getUnitats(cte.DATATYPE_PRERASTER)

            ' Reselects each row whose job number was selected before the refresh, so the
            ' selection follows jobs rather than row positions.
            f.utl.ClearSelection()
            For Each r As DataGridViewRow In f.utl.Rows
                If existInList(lJob, t(r.Index).iJob) Then
                    r.Selected = True
                End If
            Next
            lJob = Nothing

            StateLookAndFeel.ShowState(f, True)
            MaintenanceMessage.MostraMiss(f.num_miss, f.lblmessage)

            Return cte.OK
        Else
            Return iErr
        End If
    End Function


    ''' <summary>
    ''' Refreshes the grid from the server in oConn: connect, send cte.PROTO_LOAD, then read the
    ''' snapshot with LlegirActualitzaGeneric. A connect failure returns its own code, and any
    ''' exception gives cte.ERR_ACTUALISAR. The operation counter stays raised for the whole
    ''' exchange.
    ''' </summary>
    Public Function ActualitzaGeneric(f As FRM0600, oConn As oConnection) As Integer
        Dim iErr As Integer = 0
        nOpsEnCurs = nOpsEnCurs + 1

        Try
            Dim sock As Net.Sockets.Socket = Nothing
            iErr = connexio_Cua_Generic(sock, oConn)

            'digues que vols actualitzar
            If iErr = cte.OK Then

                iErr = SendMsg(sock, cte.PROTO_LOAD)

                If iErr = cte.OK Then
                    iErr = LlegirActualitzaGeneric(sock, f)
                End If

                tancar_connexio_Cua(sock)
            End If
        Catch e As Exception
            iErr = cte.ERR_ACTUALISAR
        End Try

        nOpsEnCurs = nOpsEnCurs - 1
        Return iErr
    End Function



    ''' <summary>
    ''' Sends an edited job record with cte.PROTO_MODI and reads the reply. On a success code it
    ''' refreshes the FRM0600 grid through ActualitzaGeneric, whose result becomes the return value.
    ''' Receive failures and exceptions go through mMsgs.Error2Trasa with the number 9.
    ''' </summary>
    Public Function ModificaGeneric(ByVal o As oInfoUp, oConn As oConnection) As Integer
        Dim iErr As Integer
        Dim sock As Net.Sockets.Socket = Nothing
        Dim sAuxInfo As String = ""

        nOpsEnCurs = nOpsEnCurs + 1

        Try
            o.setUser(oConn.getFTPUser())
            o.setPass(oConn.getFTPPass())

            Dim infoB As Byte() = o.info2bytes()

            'connexio
            iErr = connexio_Cua_Generic(sock, oConn)

            If iErr = cte.OK Then
                iErr = SendMsg(sock, cte.PROTO_MODI)

                'envio el contingut de l'estructura
                Dim iActualnSend As Integer = 0

                'envio la info
                iActualnSend = sock.Send(infoB, o.getSizeInfo(), Net.Sockets.SocketFlags.None)
                If iActualnSend <> o.getSizeInfo() Then
                    iErr = cte.ERR_CLIENT_SEND
                End If

                'rebo resposta
                If iErr = cte.OK Then
                    iErr = RcvMsg(sock, sAuxInfo)
                End If

                tancar_connexio_Cua(sock)

                If iErr <> cte.OK Then
                    iErr = mMsgs.Error2Trasa(iErr, 9)
                Else
                    ' The reply code is mapped only after the connection has been closed; the
                    ' refresh opens a new one.
                    iErr = proto2Msg(sAuxInfo)

                    If iErr = cte.OK Then
                        iErr = ActualitzaGeneric(FRM0600, oConn)
                    End If
                End If
            End If
        Catch e As Exception
            tancar_connexio_Cua(sock)
            iErr = mMsgs.Error2Trasa(cte.ERR_CLIENT_SEND, 9)
        End Try

        nOpsEnCurs = nOpsEnCurs - 1
        Return iErr

    End Function

    ''' <summary>
    ''' Fetches the full record of table entry index from the server. It sends cte.PROTO_INFO, the
    ''' entry's job number, the FTP user and the password, then reads a reply code and, on success,
    ''' a record of o.getSizeInfo() bytes that o decodes. An index of -1 returns -1 without
    ''' connecting.
    ''' </summary>
    Public Function GetInfoGeneric(ByRef o As oInfoUp, ByVal index As Integer, oConn As oConnection) As Integer
        Dim iErr As Integer
        Dim sAuxInfo As String = ""
        Dim sock As Net.Sockets.Socket = Nothing
        ' The buffer has one byte more than the record size because the VB array bound is
        ' inclusive.
        Dim infoB(o.getSizeInfo()) As Byte

        nOpsEnCurs = nOpsEnCurs + 1

        If index = -1 Then
            nOpsEnCurs = nOpsEnCurs - 1
            Return -1
        Else
            Try
                'connexio
                iErr = connexio_Cua_Generic(sock, oConn)

                If iErr = cte.OK Then
                    If iErr = cte.OK Then
                        iErr = SendMsg(sock, cte.PROTO_INFO)
                    End If

                    If iErr = cte.OK Then
                        ' Str puts a leading space before non-negative numbers; Trim removes it,
                        ' so the job number goes out as plain digits.
                        iErr = SendMsg(sock, Str(t(index).iJob).Trim())
                    End If

                    If iErr = cte.OK Then
                        iErr = SendMsg(sock, oConn.getFTPUser())
                    End If
                    If iErr = cte.OK Then
                        iErr = SendMsg(sock, oConn.getFTPPass())
                    End If

                    If iErr = cte.OK Then
                        iErr = RcvMsg(sock, sAuxInfo)
                    End If

                    If iErr = cte.OK Then
                        iErr = proto2Msg(sAuxInfo)
                        If iErr = cte.OK Then
                            iErr = RcvTupla(sock, infoB, o.getSizeInfo())
                            If iErr = cte.OK Then
                                o.bytes2info(infoB)
                            End If
                        End If
                    End If

                    tancar_connexio_Cua(sock)
                End If
            Catch e As Exception
                iErr = cte.ERR_CLIENT_SEND
            End Try

            nOpsEnCurs = nOpsEnCurs - 1
            Return iErr

        End If
    End Function

    ''' <summary>
    ''' Same exchange as GetInfoGeneric, but for machine-wide data: it sends cte.PROTO_ADVANCED_INFO
    ''' with the credentials and, on a success reply, reads o.getSizeAdvancedInfo() bytes that o
    ''' decodes. No table entry is involved.
    ''' </summary>
    Public Function GetAdvancedInfoGeneric(ByRef o As oAdvancedInfo, oConn As oConnection) As Integer
        Dim iErr As Integer
        Dim sAuxInfo As String = String.Empty
        Dim sock As Net.Sockets.Socket = Nothing
        Dim infoB() As Byte = Nothing

        nOpsEnCurs = nOpsEnCurs + 1

        Try
            'connexio
            iErr = connexio_Cua_Generic(sock, oConn)

            If iErr = cte.OK Then
                If iErr = cte.OK Then
                    iErr = SendMsg(sock, cte.PROTO_ADVANCED_INFO)
                End If

                If iErr = cte.OK Then
                    iErr = SendMsg(sock, oConn.getFTPUser())
                End If
                If iErr = cte.OK Then
                    iErr = SendMsg(sock, oConn.getFTPPass())
                End If

                If iErr = cte.OK Then
                    iErr = RcvMsg(sock, sAuxInfo)
                End If

                If iErr = cte.OK Then
                    iErr = proto2Msg(sAuxInfo)
                    If iErr = cte.OK Then
                        ' ReDim with the record size as the bound leaves one spare byte, as in
                        ' GetInfoGeneric.
                        ReDim infoB(o.getSizeAdvancedInfo())
                        iErr = RcvTupla(sock, infoB, o.getSizeAdvancedInfo())
                        If iErr = cte.OK Then
                            o.BytesToAdvancedInfo(infoB)
                        End If
                    End If
                End If

                tancar_connexio_Cua(sock)

            End If
        Catch e As Exception
            iErr = cte.ERR_CLIENT_SEND
        End Try

        nOpsEnCurs = nOpsEnCurs - 1
        Return iErr

    End Function

    ''' <summary>
    ''' Sends the removal command sProto for job iJob with the credentials, reads the reply, closes
    ''' the connection and refreshes the grid on success. The error code is returned as a Long.
    ''' </summary>
    Public Function EliminaGeneric(oConn As oConnection, ByVal iJob As Integer, ByVal sProto As String) As Long
        Dim iErr As Integer
        Dim sAuxInfo As String = ""
        Dim sock As Net.Sockets.Socket = Nothing

        nOpsEnCurs = nOpsEnCurs + 1

        Try
            'connexio
            iErr = connexio_Cua_Generic(sock, oConn)

            If iErr = cte.OK Then
                If iErr = cte.OK Then
                    iErr = SendMsg(sock, sProto)
                End If

                If iErr = cte.OK Then
                    ' Here the job number is sent without Trim, so a non-negative job goes out
                    ' with Str's leading space, as in " 12".
                    iErr = SendMsg(sock, Str(iJob))
                End If

                If iErr = cte.OK Then
                    iErr = SendMsg(sock, oConn.getFTPUser())
                End If
                If iErr = cte.OK Then
                    iErr = SendMsg(sock, oConn.getFTPPass())
                End If

                If iErr = cte.OK Then
                    iErr = RcvMsg(sock, sAuxInfo)
                End If

                tancar_connexio_Cua(sock)

                If iErr = cte.OK Then
                    iErr = proto2Msg(sAuxInfo)

                    If iErr = cte.OK Then
                        ' DoEvents lets the window handle pending messages before the refresh
                        ' blocks on the network.
                        System.Windows.Forms.Application.DoEvents()
                        iErr = ActualitzaGeneric(FRM0600, oConn)
                    End If
                End If
            End If
        Catch e As Exception
            iErr = cte.ERR_CLIENT_SEND
        End Try

        nOpsEnCurs = nOpsEnCurs - 1
        Return iErr

    End Function


    ''' <summary>
    ''' Sends cte.PROTO_CALIBRATION with the credentials, followed by two Single values, width
    ''' adjustment first and then height adjustment. It then reads the reply and maps its code. No
    ''' refresh follows.
    ''' </summary>
    Public Function CalibrationGeneric(ByVal dWidthAdjust As Single, ByVal dHeightAdjust As Single, oConn As oConnection) As Integer
        Dim iErr As Integer
        Dim sock As Net.Sockets.Socket = Nothing
        Dim sAuxInfo As String = ""
        Dim iActualnSend As Integer
        Dim infoBytes() As Byte

        nOpsEnCurs = nOpsEnCurs + 1

        Try
            'connexio
            iErr = connexio_Cua_Generic(sock, oConn)

            If iErr = cte.OK Then
                iErr = SendMsg(sock, cte.PROTO_CALIBRATION)
            End If
            If iErr = cte.OK Then
                iErr = SendMsg(sock, oConn.getFTPUser())
            End If
            If iErr = cte.OK Then
                iErr = SendMsg(sock, oConn.getFTPPass())
            End If

            'envio parametres
            ReDim infoBytes(4)
            If iErr = cte.OK Then
                ' BitConverter.GetBytes of a Single returns 4 bytes in machine byte order and
                ' replaces the array prepared above.
                infoBytes = BitConverter.GetBytes(dWidthAdjust)
                iActualnSend = sock.Send(infoBytes, 4, Net.Sockets.SocketFlags.None)
                If iActualnSend <> 4 Then
                    iErr = cte.ERR_CLIENT_SEND
                End If
            End If
            If iErr = cte.OK Then
                infoBytes = BitConverter.GetBytes(dHeightAdjust)
                iActualnSend = sock.Send(infoBytes, 4, Net.Sockets.SocketFlags.None)
                If iActualnSend <> 4 Then
                    iErr = cte.ERR_CLIENT_SEND
                End If
            End If

            'rebo resposta
            If iErr = cte.OK Then
                iErr = RcvMsg(sock, sAuxInfo)
            End If

            tancar_connexio_Cua(sock)

            If iErr = cte.OK Then
                iErr = proto2Msg(sAuxInfo)
            End If

        Catch e As Exception
            tancar_connexio_Cua(sock)
            iErr = mMsgs.Error2Trasa(cte.ERR_CLIENT_SEND, 9)
        End Try

        nOpsEnCurs = nOpsEnCurs - 1
        Return iErr
    End Function

    ''' <summary>
    ''' Same exchange as CalibrationGeneric, but sends cte.PROTO_DEFCALIBRATION and no values.
    ''' </summary>
    Public Function DefaultCalibrationGeneric(oConn As oConnection) As Integer
        Dim iErr As Integer
        Dim sock As Net.Sockets.Socket = Nothing
        Dim sAuxInfo As String = ""

        nOpsEnCurs = nOpsEnCurs + 1

        Try
            'connexio
            iErr = connexio_Cua_Generic(sock, oConn)

            If iErr = cte.OK Then
                iErr = SendMsg(sock, cte.PROTO_DEFCALIBRATION)
            End If
            If iErr = cte.OK Then
                iErr = SendMsg(sock, oConn.getFTPUser())
            End If
            If iErr = cte.OK Then
                iErr = SendMsg(sock, oConn.getFTPPass())
            End If

            'rebo resposta
            If iErr = cte.OK Then
                iErr = RcvMsg(sock, sAuxInfo)
            End If

            tancar_connexio_Cua(sock)

            If iErr = cte.OK Then
                iErr = proto2Msg(sAuxInfo)
            End If

        Catch e As Exception
            tancar_connexio_Cua(sock)
            iErr = mMsgs.Error2Trasa(cte.ERR_CLIENT_SEND, 9)
        End Try

        nOpsEnCurs = nOpsEnCurs - 1
        Return iErr
    End Function


    'Funcions d'e/s
    Public Function CC_SetParameters() As Integer
        Return 0
    End Function

    Public Function CC_GetParameters() As Integer
        Return 0
    End Function

    Public Function CC_RestoreParameters() As Integer
        Return 0
    End Function

    Public Function CC_PrintTest() As Integer
        Return 0
    End Function

    Public Function CC_SetPosition() As Integer
        Return 0
    End Function

    Public Function CC_GetPosition() As Integer
        Return 0
    End Function


    ''' <summary>
    ''' Wrapper that uses the currently selected server from base.getServers().Actual(); the
    ''' wrappers below do the same for their Generic counterparts.
    ''' </summary>
    Public Function connexio_Cua(ByRef sock As Net.Sockets.Socket) As Integer
        Return connexio_Cua_Generic(sock, base.getServers.Actual())
    End Function


    Public Function enviaFitxer(ByVal oI As oInfoUp) As Integer
        Return enviaFitxerGeneric(oI, base.getServers.Actual())
    End Function

    Public Function Actualitza(f As FRM0600) As Integer
        Return ActualitzaGeneric(f, base.getServers.Actual())
    End Function


    Public Function Modifica(ByVal o As oInfoUp) As Integer
        Return ModificaGeneric(o, base.getServers.Actual())
    End Function

    Public Function GetInfo(ByRef o As oInfoUp, ByVal index As Integer) As Integer
        Return GetInfoGeneric(o, index, base.getServers.Actual())
    End Function

    Public Function GetAdvancedInfo(ByRef o As oAdvancedInfo) As Integer
        Return GetAdvancedInfoGeneric(o, base.getServers().Actual())
    End Function


    ''' <summary>
    ''' With esCancel False, deletes job iJob with cte.PROTO_DEL. With esCancel True, ignores iJob
    ''' and sends cte.PROTO_CANCEL for the job the table shows as printing, or job number 0 when
    ''' nothing is printing.
    ''' </summary>
    Public Function Elimina(ByVal iJob As Integer, ByVal esCancel As Boolean) As Long
        Dim sProto As String
        Dim sFilename As String = ""
        Dim iJobEnPlay As Integer

        Try
            If esCancel = False Then
                sProto = cte.PROTO_DEL
                Return EliminaGeneric(base.getServers.Actual(), iJob, sProto)
            Else
                iJobEnPlay = jobEnPlay(sFilename)
                sProto = cte.PROTO_CANCEL
                If iJobEnPlay = (-1) Then
                    Return EliminaGeneric(base.getServers.Actual(), 0, sProto)
                Else
                    Return EliminaGeneric(base.getServers.Actual(), iJobEnPlay, sProto)
                End If
            End If

        Catch e As Exception
            Return cte.ERR_CLIENT_SEND
        End Try
    End Function

    ''' <summary>
    ''' Lowers the priority of table entry index by sending cte.PROTO_PRIO_DOWN through
    ''' LocalMesMenysPrio.
    ''' </summary>
    Public Function MenysPrio(index As Integer) As Long
        Dim iRet As Long

        iRet = LocalMesMenysPrio(cte.PROTO_PRIO_DOWN, index)

        Return iRet
    End Function

    ''' <summary>
    ''' Raises the priority of table entry index with cte.PROTO_PRIO_UP.
    ''' </summary>
    Public Function MesPrio(index As Integer) As Long
        Return LocalMesMenysPrio(cte.PROTO_PRIO_UP, index)
    End Function

    ''' <summary>
    ''' Sends a priority command for table entry index: the command word, its job number with Str's
    ''' leading space, and the credentials. It then reads the reply and refreshes on success. An
    ''' index of -1 returns at once without touching nOpsEnCurs, and an exception is swallowed so
    ''' that the last error code reached is returned.
    ''' </summary>
    Private Function LocalMesMenysPrio(sOrdre As String, index As Integer) As Long
        Dim iErr As Integer = 0
        Dim sock As Net.Sockets.Socket = Nothing
        Dim sAuxInfo As String = ""

        If index = -1 Then
            Return (-1)
        End If

        nOpsEnCurs = nOpsEnCurs + 1
        Try
            'connexio
            iErr = connexio_Cua(sock)

            If iErr = cte.OK Then
                If iErr = cte.OK Then
                    iErr = SendMsg(sock, sOrdre)
                End If

                If iErr = cte.OK Then
                    ' The job number comes from t, so index must be a row of the last refresh.
                    iErr = SendMsg(sock, Str(t(index).iJob))
                End If

                If iErr = cte.OK Then
                    iErr = SendMsg(sock, base.getServers().Actual().getFTPUser())
                End If
                If iErr = cte.OK Then
                    iErr = SendMsg(sock, base.getServers().Actual().getFTPPass())
                End If

                If iErr = cte.OK Then
                    iErr = RcvMsg(sock, sAuxInfo)
                End If

                tancar_connexio_Cua(sock)

                If iErr = cte.OK Then
                    iErr = proto2Msg(sAuxInfo)

                    If iErr = cte.OK Then
                        System.Windows.Forms.Application.DoEvents()
                        iErr = Actualitza(FRM0600)
                    End If
                End If
            End If

        Catch e As Exception
        End Try

        nOpsEnCurs = nOpsEnCurs - 1

        Return iErr
    End Function

    Public Function Calibration(ByVal dpi_x As Single, ByVal dpi_y As Single) As Integer
        Return CalibrationGeneric(dpi_x, dpi_y, base.getServers().Actual())
    End Function

    Public Function DefaultCalibration() As Integer
        Return DefaultCalibrationGeneric(base.getServers().Actual())
    End Function

    ''' <summary>
    ''' Inserts a special marker relative to job iJob: it sends sProto and the marker record, then
    ''' the job number, and reads the reply. The reply code is mapped only after the connection is
    ''' closed and the counter lowered. A success triggers a refresh through Actualitza, which works
    ''' on the current server rather than on oConn.
    ''' </summary>
    Public Function AddSpecialMarkerGeneric(oConn As oConnection, o As oInfoUp, iJob As Integer, sProto As String) As Integer
        Dim iErr As Integer
        Dim sAuxInfo As String = ""
        iErr = cte.OK
        Dim sock As Net.Sockets.Socket = Nothing

        nOpsEnCurs = nOpsEnCurs + 1

        Try
            Dim infoB As Byte() = o.info2bytes()

            'connexio
            iErr = connexio_Cua_Generic(sock, oConn)

            'digues que vols enviar un CHK
            If iErr = cte.OK Then
                iErr = SendMsg(sock, sProto)
                'envio el contingut de l'estructura
                Dim iActualnSend As Integer = 0

                'envio la info
                iActualnSend = sock.Send(infoB, o.getSizeInfo(), Net.Sockets.SocketFlags.None)
                If iActualnSend <> o.getSizeInfo() Then
                    iErr = cte.ERR_CLIENT_SEND
                End If

                'Pass the number of job.
                If iErr = cte.OK Then
                    ' Str gives the job number with a leading space when it is non-negative.
                    iErr = SendMsg(sock, Str(iJob))
                End If

                'rebo resposta
                If iErr = cte.OK Then
                    iErr = RcvMsg(sock, sAuxInfo)
                End If
            End If

            tancar_connexio_Cua(sock)
        Catch e As Exception
            ' An exception keeps an error already recorded; otherwise it is reported as
            ' cte.ERR_NO_XARXA.
            If iErr = cte.OK Then
                iErr = cte.ERR_NO_XARXA
            End If
        End Try

        nOpsEnCurs = nOpsEnCurs - 1

        If iErr = cte.OK Then
            iErr = proto2Msg(sAuxInfo)

            If iErr = cte.OK Then
                System.Windows.Forms.Application.DoEvents()
                iErr = Actualitza(FRM0600)
            End If
        End If

        Return iErr
    End Function


    ''' <summary>
    ''' Builds the record for a special marker and places it relative to the job of the first
    ''' selected row, FRM0600.iPos1Sel(). Stops and cleaning get the maximum priority from the
    ''' default parameters, and the other kinds get the default priority.
    ''' </summary>
    Public Function AddSpecialMarker(sOrdre As String, TipusMarcada As Integer) As Integer
        Dim iErr As Integer
        Dim iJob As Integer
        Dim o As oInfoUp
        Dim oConn As oConnection

        Try
            ' If reading the selection throws, -1 is returned before anything is sent.
            iJob = FRM0600.iPos1Sel()
        Catch e As Exception
            Return -1
        End Try

        o = New oInfoUp()
        oConn = base.getServers().Actual()

        Select Case TipusMarcada
            Case cte.TIPUS_MARCADA_STOP
                o.setPrio(base.getDefPars().getMaxPrio())
            Case cte.TIPUS_MARCADA_CLEAN
                o.setPrio(base.getDefPars().getMaxPrio())
            Case Else
                o.setPrio(base.getDefPars().getDefPrio())
        End Select

        o.setTipusMarcada(TipusMarcada)
        o.setUser(oConn.getFTPUser())
        o.setPass(oConn.getFTPPass())


        ' The selected row index picks the table entry whose job number is sent as the reference.
        iErr = AddSpecialMarkerGeneric(oConn, o, t(iJob).iJob, sOrdre)

        Return iErr
    End Function

    ''' <summary>
    ''' ChkAdd, ChkTall, ChkTallPlus and AddClean each pair one command word with its marker kind.
    ''' </summary>
    Public Function ChkAdd() As Integer
        Return (AddSpecialMarker(cte.PROTO_CHK, cte.TIPUS_MARCADA_STOP))
    End Function

    Public Function ChkTall() As Integer
        Return (AddSpecialMarker(cte.PROTO_TALL, cte.TIPUS_MARCADA_TALL))
    End Function

    Public Function ChkTallPlus() As Integer
        Return (AddSpecialMarker(cte.PROTO_TALL_PLUS, cte.TIPUS_MARCADA_TALL_PLUS))
    End Function

    Public Function AddClean() As Integer
        Return (AddSpecialMarker(cte.PROTO_CLEAN, cte.TIPUS_MARCADA_CLEAN))
    End Function


    ''' <summary>
    ''' Works like AddSpecialMarker but sends no reference job, only the command word and the
    ''' record, with priority and credentials taken from the current server. The reply is mapped and
    ''' the grid refreshed only after the socket is closed.
    ''' </summary>
    Public Function AddSpecialMarkerFirst(sOrdre As String, TipusMarcada As Integer) As Integer
        Dim iErr As Integer
        Dim sock As Net.Sockets.Socket = Nothing
        Dim sAuxInfo As String = ""
        Dim iActualnSend As Integer
        Dim infoBytes() As Byte
        Dim o As New oInfoUp()

        iErr = cte.OK

        nOpsEnCurs = nOpsEnCurs + 1

        Try
            Select Case TipusMarcada
                Case cte.TIPUS_MARCADA_STOP
                    o.setPrio(base.getDefPars().getMaxPrio())
                Case cte.TIPUS_MARCADA_CLEAN
                    o.setPrio(base.getDefPars().getMaxPrio())
                Case Else
                    o.setPrio(base.getDefPars().getDefPrio())
            End Select

            o.setTipusMarcada(TipusMarcada)
            o.setUser(base.getServers().Actual().getFTPUser())
            o.setPass(base.getServers().Actual().getFTPPass())
        Catch e As Exception
            iErr = cte.ERR_NO_DADES_MARCADA
        End Try

        'connexio
        iErr = connexio_Cua(sock)

        If iErr = cte.OK Then
            ' The reply is read only when both the command word and the full record went out
            ' without error.
            Try
                'envio el contingut de l'estructura
                infoBytes = o.info2bytes()

                'digues que vols enviar un CHK
                iErr = SendMsg(sock, sOrdre)

                'envio la info
                iActualnSend = sock.Send(infoBytes, o.getSizeInfo(), Net.Sockets.SocketFlags.None)
                If iActualnSend <> o.getSizeInfo() Then
                    iErr = cte.ERR_CLIENT_SEND
                End If

                'rebo resposta
                If iErr = cte.OK Then
                    iErr = RcvMsg(sock, sAuxInfo)
                End If

                tancar_connexio_Cua(sock)
            Catch e As Exception
                If iErr = cte.OK Then
                    iErr = cte.ERR_NO_XARXA
                End If
            End Try

            tancar_connexio_Cua(sock)

            If iErr = cte.OK Then
                iErr = proto2Msg(sAuxInfo)
                If iErr = cte.OK Then
                    System.Windows.Forms.Application.DoEvents()
                    iErr = Actualitza(FRM0600)
                End If
            End If
        End If

        nOpsEnCurs = nOpsEnCurs - 1

        Return iErr

    End Function

    ''' <summary>
    ''' The ChkFirst wrappers and AddFirstClean pair each first-position command word with its
    ''' marker kind.
    ''' </summary>
    Public Function ChkFirstAdd() As Integer
        Return (trans.AddSpecialMarkerFirst(cte.PROTO_FIRST_CHK, cte.TIPUS_MARCADA_STOP))
    End Function

    Public Function ChkFirstTall() As Integer
        Return (trans.AddSpecialMarkerFirst(cte.PROTO_FIRST_TALL, cte.TIPUS_MARCADA_TALL))
    End Function

    Public Function ChkFirstTallPlus() As Integer
        Return (trans.AddSpecialMarkerFirst(cte.PROTO_FIRST_TALL_PLUS, cte.TIPUS_MARCADA_TALL_PLUS))
    End Function

    Public Function AddFirstClean() As Integer
        Return (trans.AddSpecialMarkerFirst(cte.PROTO_FIRST_CLEAN, cte.TIPUS_MARCADA_CLEAN))
    End Function


    ''' <summary>
    ''' Sends the command word matching iStat (cte.ORDRE_PLAY, ORDRE_PAUSE or ORDRE_REPLAY) with the
    ''' credentials, maps the reply and refreshes on success. Any exception closes the socket,
    ''' lowers the counter and returns -1.
    ''' </summary>
    Public Function CanviEstatPlayPause(ByVal iStat As Integer) As Integer
        Dim iErr As Integer
        Dim sock As Net.Sockets.Socket = Nothing
        Dim sAuxInfo As String = ""

        Try
            nOpsEnCurs = nOpsEnCurs + 1
            'connexio
            iErr = connexio_Cua(sock)

            If iErr = cte.OK Then
                Select Case iStat
                    Case cte.ORDRE_PLAY
                        iErr = SendMsg(sock, cte.PROTO_PLAY)
                    Case cte.ORDRE_PAUSE
                        iErr = SendMsg(sock, cte.PROTO_PAUSE)
                    Case cte.ORDRE_REPLAY
                        iErr = SendMsg(sock, cte.PROTO_INCI_CONT)
                End Select

                If iErr = cte.OK Then
                    iErr = SendMsg(sock, base.getServers().Actual().getFTPUser())
                End If
                If iErr = cte.OK Then
                    iErr = SendMsg(sock, base.getServers().Actual().getFTPPass())
                End If

                If iErr = cte.OK Then
                    iErr = RcvMsg(sock, sAuxInfo)
                End If

                tancar_connexio_Cua(sock)

                If iErr = cte.OK Then
                    iErr = proto2Msg(sAuxInfo)

                    If iErr = cte.OK Then
                        System.Windows.Forms.Application.DoEvents()
                        iErr = Actualitza(FRM0600)
                    End If
                End If

            End If

            nOpsEnCurs = nOpsEnCurs - 1
            Return iErr
        Catch e As Exception
            tancar_connexio_Cua(sock)
            nOpsEnCurs = nOpsEnCurs - 1
            Return (-1)
        End Try
    End Function

    ''' <summary>
    ''' Synchronises the states of the unfinished jobs JobList holds for the current server. It
    ''' sends cte.PROTO_STATUS2, then the job count from JobList.numEstatsNoTerminals, then each
    ''' matching job number as a 4-byte integer. It reads back that many pairs of 4-byte job number
    ''' and state and passes each pair to JobList.Update. With a count of zero, no connection is
    ''' made and no history is saved.
    ''' </summary>
    Public Function Estats2() As Integer
        Dim ret_code As Integer
        Dim sock As Net.Sockets.Socket = Nothing
        Dim sAuxInfo As String = ""
        Dim ijAux1 As Integer
        Dim ijAux2 As Integer
        Dim iParser As Integer
        Dim iNumJobsList As Integer
        Dim iNumPendents As Integer
        Dim myNode As JobList.myNode
        Dim n As Integer = 0
        Dim host As String
        Dim port As Integer

        ret_code = cte.OK
        n = 0


        nOpsEnCurs = nOpsEnCurs + 1

        ' Open the connection.
        Try
            'recalcula l'estat
            host = base.getServers().Actual().getHost()
            port = base.getServers().Actual().getPort()

            iNumJobsList = JobList.numEstatsNoTerminals(host, port)
            If iNumJobsList > 0 Then
                ret_code = connexio_Cua(sock)
                If ret_code = cte.OK Then
                    iParser = 1
                    If ret_code = cte.OK Then
                        SendMsg(sock, cte.PROTO_STATUS2)
                    End If

                    If ret_code = cte.OK Then
                        'enviem la llista de jobs
                        If ret_code = cte.OK Then
                            ret_code = SendMsg(sock, Str(iNumJobsList))
                        End If
                        'enviem tots els jobs
                        iNumPendents = JobList.Pendents
                        JobList.Primer()
                        ' The walk stops after iNumPendents nodes or once iNumJobsList jobs have
                        ' been sent, whichever comes first.
                        While (iParser <= iNumPendents And ret_code = cte.OK And n < iNumJobsList)
                            myNode = JobList.Seguent()
                            ' Only nodes for this host and port with a positive estat are sent;
                            ' the host names are compared without regard to case.
                            If StrComp(myNode.Host, host, CompareMethod.Text) = 0 And myNode.Port = port And myNode.estat > 0 Then
                                SendInt(sock, myNode.iJob)
                                n = n + 1
                            End If
                            iParser = iParser + 1
                        End While

                        'rebem els estats dels jobs, a mes a mes mirem si han acabat per borrar els fitxers del XIP
                        n = 0
                        ' The reply is read as iNumJobsList pairs, with the job number first and
                        ' the state second.
                        While n < iNumJobsList And ret_code = cte.OK
                            RcvInt(sock, ijAux1)
                            RcvInt(sock, ijAux2)
                            JobList.Update(ijAux1, host, port, ijAux2)
                            n = n + 1
                        End While
                    End If

                    tancar_connexio_Cua(sock)
                End If
                ' GuardarHistorial receives JobList.getMyO() whenever there were jobs to query,
                ' including when connecting failed.
                GuardarHistorial(JobList.getMyO())
            End If

        Catch e As Exception
            tancar_connexio_Cua(sock)
            nOpsEnCurs = nOpsEnCurs - 1
            Return (cte.ERR_CLIENT_SEND)
        End Try

        nOpsEnCurs = nOpsEnCurs - 1
        Return (ret_code)
    End Function

    ''' <summary>
    ''' Sends cte.PROTO_VERSION and returns the server's framed reply text in sVers; exceptions are
    ''' swallowed and the last error code reached is returned.
    ''' </summary>
    Public Function GetVersion(ByRef sVers As String) As Integer
        Dim iErr As Integer
        Dim sock As Net.Sockets.Socket = Nothing

        iErr = cte.OK
        nOpsEnCurs = nOpsEnCurs + 1

        Try
            'connexio
            iErr = connexio_Cua(sock)

            If iErr = cte.OK Then
                iErr = SendMsg(sock, cte.PROTO_VERSION)
                If iErr = cte.OK Then
                    iErr = RcvMsg(sock, sVers)
                End If
            End If

            tancar_connexio_Cua(sock)
        Catch e As Exception
        End Try

        nOpsEnCurs = nOpsEnCurs - 1
        Return (iErr)
    End Function


    ''' <summary>
    ''' Same exchange as GetVersion, but with cte.PROTO_FIRMWARE_VERSION.
    ''' </summary>
    Public Function GetFirmwareVersion(ByRef sVers As String) As Integer
        Dim iErr As Integer
        Dim sock As Net.Sockets.Socket = Nothing

        iErr = cte.OK
        nOpsEnCurs = nOpsEnCurs + 1

        Try
            'connexio
            iErr = connexio_Cua(sock)

            If iErr = cte.OK Then
                iErr = SendMsg(sock, cte.PROTO_FIRMWARE_VERSION)
                If iErr = cte.OK Then
                    iErr = RcvMsg(sock, sVers)
                End If
            End If

            tancar_connexio_Cua(sock)
        Catch e As Exception
        End Try

        nOpsEnCurs = nOpsEnCurs - 1
        Return (iErr)
    End Function

    ''' <summary>
    ''' Sets the availability flag without touching the operation counter.
    ''' </summary>
    Public Sub setDisponible(ByVal b As Boolean)
        bDisponible = b
    End Sub

    ''' <summary>
    ''' Ready only when the flag is set and no command is running.
    ''' </summary>
    Public Function isDisponible() As Boolean
        Return (bDisponible And nOpsEnCurs = 0)
    End Function

    ''' <summary>
    ''' Claims availability: if the flag is set, it clears it and returns True, so a second caller
    ''' gets False until setDisponible or Init sets it again. The operation counter is not checked
    ''' here.
    ''' </summary>
    Public Function getDisponible() As Boolean
        If bDisponible Then
            bDisponible = False
            Return True
        Else
            Return False
        End If
    End Function

    'Si es 0 tot bé, es numero > 0 es error.
    Private Function upFileZillaFTP(oConn As oConnection, ByVal sSrcFile As String, ByVal sDstFile As String) As Integer
        Dim iError As Integer = 0
        Dim data() As Byte
        Dim sURI As String
        Dim rRequest As Net.FtpWebRequest
        Dim rStream As IO.Stream

        Try
            ' The target URI joins the host, the FTP port, the plotter code as a folder and the
            ' destination name.
            sURI = "ftp://" & oConn.getHost() & ":" & oConn.getFTPPort() & "/" & oConn.getCodePlotter() & "/" & sDstFile
            rRequest = CType(Net.WebRequest.Create(sURI), Net.FtpWebRequest)

            ' Proxy is set to Nothing so the request goes straight to the host, KeepAlive False
            ' closes the control connection after the upload, and data transfer times out after
            ' 10000 ms.
            rRequest.Timeout = cte.TIMEOUT_FTP_CONN
            rRequest.ReadWriteTimeout = 10000
            rRequest.KeepAlive = False
            rRequest.Credentials = New Net.NetworkCredential(oConn.getFTPUser(), oConn.getFTPPass())
            rRequest.Method = Net.WebRequestMethods.Ftp.UploadFile
            rRequest.Proxy = Nothing

            ' The whole file is read into memory before the request stream opens; any failure,
            ' including a missing source file, gives cte.ERR_FTP_SEND.
            data = IO.File.ReadAllBytes(sSrcFile)
            rStream = rRequest.GetRequestStream()
            rStream.Write(data, 0, data.Length)
            rStream.Close()
            rStream.Dispose()
        Catch e As Exception
            iError = cte.ERR_FTP_SEND
        End Try

        Return iError
    End Function

    'Si es 0 tot bé, es numero > 0 es error.
    Private Function upMyFTP(oConn As oConnection, ByVal sSrcFileName As String, ByVal sDstFileName As String) As Integer
        Dim iError As Integer
        Dim sFile As String = ""
        Dim sock As Net.Sockets.Socket = Nothing

        ' Called from enviaFitxerGeneric, this raises the counter a second time, so nOpsEnCurs is
        ' at least 2 during a raw transfer.
        nOpsEnCurs = nOpsEnCurs + 1
        Try
            ' Sends the file over a queue connection: the "FTP_FILE" command, the destination
            ' name, and then the raw file contents with no length prefix, after which the
            ' connection is closed.
            iError = connexio_Cua_Generic(sock, oConn)

            If iError = cte.OK Then
                If iError = cte.OK Then
                    iError = SendMsg(sock, "FTP_FILE")
                End If
                If iError = cte.OK Then
                    iError = SendMsg(sock, sDstFileName)
                End If
                If iError = cte.OK Then
                    ' Socket.SendFile returns nothing, so a failure shows up only as an exception,
                    ' which gives cte.ERR_CLIENT_SEND.
                    sock.SendFile(sSrcFileName)
                End If

                tancar_connexio_Cua(sock)
            End If
        Catch e As Exception
            iError = cte.ERR_CLIENT_SEND
        End Try

        nOpsEnCurs = nOpsEnCurs - 1

        Return iError
    End Function

End Module
