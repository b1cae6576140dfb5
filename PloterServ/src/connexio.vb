''' <summary>
''' Connexió TCP amb el servidor pltserver: 1 byte de longitud + text ASCII. Cada connexió comença amb la KEY.
''' </summary>
Module connexio
    ''' <summary>
    ''' Milliseconds, used both as the wait for the connect to finish and as the socket's receive
    ''' timeout for every later RcvMsg on it.
    ''' </summary>
    Private Const TIMEOUT_CONN As Integer = 2000

    ''' <summary>
    ''' Connecta amb 127.0.0.1:port del servei i envia la KEY
    ''' </summary>
    ''' <returns>0: ok, ERR_MNG_SRV: no connecta</returns>
    Public Function OpenConnection(ByRef s As Net.Sockets.Socket, ByVal o As oPars) As Integer
        Try
            s = New Net.Sockets.Socket(Net.Sockets.AddressFamily.InterNetwork, Net.Sockets.SocketType.Stream, Net.Sockets.ProtocolType.Tcp)
            ' The connect runs asynchronously so it can be abandoned: if the wait handle is not
            ' signalled within TIMEOUT_CONN the socket is closed and ERR_MNG_SRV returned.
            Dim ar As IAsyncResult = s.BeginConnect(Net.IPAddress.Loopback, o.getPort, Nothing, Nothing)
            If Not ar.AsyncWaitHandle.WaitOne(TIMEOUT_CONN) Then
                CloseConnection(s)
                Return ERR_MNG_SRV
            End If
            ' EndConnect throws if the connection was refused, which the Catch turns into
            ' ERR_MNG_SRV.
            s.EndConnect(ar)
            s.ReceiveTimeout = TIMEOUT_CONN
        Catch ex As Exception
            CloseConnection(s)
            Return ERR_MNG_SRV
        End Try
        ' The first frame on a new connection is the service's getIdPlot value, and SendMsg's
        ' result becomes the result.
        Return SendMsg(s, o.getIdPlot)
    End Function

    Public Function SendMsg(ByRef s As Net.Sockets.Socket, ByVal msg As String) As Integer
        Try
            Dim byteArray As Byte() = System.Text.Encoding.ASCII.GetBytes(msg)
            ' Frame is one length byte then the ASCII bytes, e.g. "ABC" gives 3,65,66,67. Over 255
            ' bytes makes CByte throw, returning ERR_MNG_SRV.
            Dim buf(byteArray.Length) As Byte
            buf(0) = CByte(byteArray.Length)
            byteArray.CopyTo(buf, 1)
            If s.Send(buf) <> buf.Length Then Return ERR_MNG_SRV
        Catch ex As Exception
            Return ERR_MNG_SRV
        End Try
        Return NOERROR
    End Function

    Public Function RcvMsg(ByRef s As Net.Sockets.Socket, ByRef reply As String) As Integer
        Dim iSize(0) As Byte
        Dim byteArray(255) As Byte
        Dim nRx As Integer
        reply = ""
        Try
            If s.Receive(iSize, 1, Net.Sockets.SocketFlags.None) <> 1 Then Return ERR_MNG_SRV
            ' Receive may return fewer bytes than asked, so it loops until the declared length
            ' arrives; zero means the peer closed. A length byte of 0 yields an empty reply.
            While nRx < iSize(0)
                Dim n As Integer = s.Receive(byteArray, nRx, iSize(0) - nRx, Net.Sockets.SocketFlags.None)
                If n <= 0 Then Return ERR_MNG_SRV
                nRx = nRx + n
            End While
            reply = System.Text.Encoding.ASCII.GetString(byteArray, 0, nRx)
        Catch ex As Exception
            Return ERR_MNG_SRV
        End Try
        Return NOERROR
    End Function

    Public Sub CloseConnection(ByRef s As Net.Sockets.Socket)
        Try
            ' Errors are swallowed, including a Nothing socket when construction failed.
            s.Close()
        Catch ex As Exception
        End Try
    End Sub
End Module
