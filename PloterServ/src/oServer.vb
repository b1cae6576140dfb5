''' <summary>
''' Un servei: una instància del programa pltserver.exe per al directori d'un plotter
''' </summary>
Public Class oServer
    Private oP As oPars
    Private pProc As Process = Nothing
    Private bStopped As Boolean = True

    Public Sub New(ByVal o As oPars)
        oP = o
    End Sub

    Public Function getoPars() As oPars
        Return oP
    End Function

    ''' <summary>
    ''' Directori del servei, sense \ final
    ''' </summary>
    Public Function getPath() As String
        Return sDataPath & SW & PLOTERS & "\" & oP.getName.Trim
    End Function

    Public Function isRunning() As Boolean
        Try
            Return pProc IsNot Nothing AndAlso Not pProc.HasExited
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Engega pltserver.exe per a aquest servei
    ''' </summary>
    ''' <returns>0: ok, 50: ja està en marxa, ERR_START_SERVICE: no s'ha pogut engegar</returns>
    Public Function StartServer(ByVal isMultiPlot As Boolean) As Integer
        If isRunning() Then Return 50
        Try
            Dim pInf As New ProcessStartInfo
            pInf.FileName = __PATH_ROOT() & "\" & PLTSERVER
            pInf.Arguments = """" & getPath() & """ " & IIf(isMultiPlot, "1", "0")
            pInf.UseShellExecute = False
            pInf.CreateNoWindow = True
            pInf.WindowStyle = ProcessWindowStyle.Hidden
            pProc = Process.Start(pInf)
            bStopped = False
        Catch ex As Exception
            pProc = Nothing
            setLastCodeError(ERR_START_SERVICE)
            Return ERR_START_SERVICE
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Atura el servei: ordre STOP i, si no acaba, el mata
    ''' </summary>
    Public Function StopServer() As Integer
        Try
            bStopped = True
            If isRunning() Then
                sendOrder("STOP")
                If Not pProc.WaitForExit(5000) Then
                    pProc.Kill()
                    pProc.WaitForExit(2000)
                End If
            End If
        Catch ex As Exception
            setLastCodeError(ERR_STOP_SERVICE)
            Return ERR_STOP_SERVICE
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Estat del servei
    ''' </summary>
    ''' <param name="stateErrTcp">codi de sortida del servidor (missatge) quan retorna -1</param>
    ''' <returns>10: connectat, 0: en marxa sense resposta, -1: aturat amb error, -10: aturat</returns>
    Public Function isAlive(ByRef stateErrTcp As Integer) As Integer
        stateErrTcp = 0
        If pProc Is Nothing Or bStopped Then Return -10
        Try
            If pProc.HasExited Then
                If pProc.ExitCode <> END_SRV_CLOSED Then
                    stateErrTcp = pProc.ExitCode
                    Return -1
                End If
                Return -10
            End If
        Catch ex As Exception
            Return -10
        End Try
        Dim s As Net.Sockets.Socket = Nothing
        Dim sVers As String = ""
        Dim iRes As Integer = OpenConnection(s, oP)
        If iRes = 0 Then iRes = SendMsg(s, "VERSION")
        If iRes = 0 Then iRes = RcvMsg(s, sVers)
        CloseConnection(s)
        If iRes = 0 Then Return 10
        Return 0
    End Function

    Public Function generateDump() As Integer
        If sendOrder("DUMP") <> 0 Then Return ERR_MAKE_DUMP
        Return 0
    End Function

    ''' <summary>
    ''' Demana al servei en marxa que torni a llegir els paràmetres (amplada)
    ''' </summary>
    Public Function reloadWidth() As Integer
        If Not isRunning() Then Return 0
        Return sendOrder("RELOAD")
    End Function

    Public Sub NEWsendSignal(ByVal sig As Integer)
        If sig = cte.SENDKILL_ERRORLIST Then
            sendOrder("ERRORLIST")
        End If
    End Sub

    ''' <summary>
    ''' Llegeix la llista d'errors que el servei ha escrit (errors.txt, 10 camps separats per ;)
    ''' </summary>
    Public Function getListOfErrors(ByRef l As List(Of pltServerError)) As Integer
        Try
            If l Is Nothing Then l = New List(Of pltServerError)
            For Each sLine As String In System.IO.File.ReadAllLines(getPath() & "\errors.txt")
                Dim a() As String = Strings.Split(sLine, ";")
                If a.Length = 10 Then
                    Dim e As New pltServerError
                    e.init(Val(a(0)), Val(a(1)), Val(a(2)), Val(a(3)), Val(a(4)), Val(a(5)), Val(a(6)), Val(a(7)), Val(a(8)), a(9))
                    l.Add(e)
                End If
            Next
        Catch ex As Exception
            Return -1
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Envia una ordre de control al servei i espera "00"
    ''' </summary>
    Private Function sendOrder(ByVal sOrder As String) As Integer
        Dim s As Net.Sockets.Socket = Nothing
        Dim sReply As String = ""
        Dim iRes As Integer = OpenConnection(s, oP)
        If iRes = 0 Then iRes = SendMsg(s, sOrder)
        If iRes = 0 Then iRes = RcvMsg(s, sReply)
        CloseConnection(s)
        If iRes = 0 And sReply <> "00" Then iRes = ERR_MNG_SRV
        Return iRes
    End Function

    ''' <summary>
    ''' Cert si hi ha algun procés amb aquest nom (sense .exe, sense distingir majúscules); el mata si bKill
    ''' </summary>
    Public Shared Function IsProcessOpen(ByVal name As String, ByVal bKill As Boolean) As Boolean
        Dim bFound As Boolean = False
        For Each p As Process In Process.GetProcesses()
            Try
                If String.Compare(NomPrograma(p), name, True) = 0 Then
                    bFound = True
                    If bKill Then p.Kill()
                End If
            Catch ex As Exception
            End Try
        Next
        Return bFound
    End Function

    ''' <summary>
    ''' Nom del programa d'un procés. Sota Mono un .exe manejat es diu "mono-sgen": el programa és el
    ''' primer .exe de la seva línia d'ordres.
    ''' </summary>
    Friend Shared Function NomPrograma(ByVal p As Process) As String
        Dim sCmd As String = "/proc/" & p.Id & "/cmdline"
        If p.ProcessName.StartsWith("mono") AndAlso IO.File.Exists(sCmd) Then
            For Each s As String In IO.File.ReadAllText(sCmd).Split(ChrW(0))
                If s.EndsWith(".exe", StringComparison.OrdinalIgnoreCase) Then
                    Return IO.Path.GetFileNameWithoutExtension(s.Replace("\", "/"))
                End If
            Next
        End If
        Return p.ProcessName
    End Function
End Class
