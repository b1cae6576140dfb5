' Stand-in for the per-plotter server pltserver.exe (native Windows, not in the repo). The plotter is simulated
' inside this program; no device is driven. Its side of 002 oServer.vb and fwMan.vb, and of 003 trans.vb.
'
' Long-running:  pltserver.exe "<serverFolder>" <multi>
'   Reads <serverFolder>\CONF\pars.xml (RENNEREN/CONFIG/PORT, KEY, WIDTH) and listens on 127.0.0.1:PORT, one command
'   per connection, the framed KEY first. The words that 003 trans.vb sends, plus the control words DUMP, ERRORLIST,
'   RELOAD and STOP of 002 oServer.vb.
'   Environment: PLTSERVER_INCIDENT ("slot:prio[,slot:prio...][/substat]", raised at start), PLTSERVER_SECS (print
'   seconds per copy).
'   End codes (002 mMsgs.vb): 149 stopped, 151 no folder, 153 pars unreadable, 154 bind, 155 listen.
' One-shot:  pltserver.exe VERB "arg"... (002 fwMan.vb); the exit code is the result (Verbs.vb).
' Files kept in the server folder: TMP\<id> uploaded jobs, TMP\yyyyMMdd.txt history, lastid.txt, eeprom.bin,
' firmware.bin, dump.txt, errors.txt.
Module Programa
    Public Const END_SRV_CLOSED As Integer = 149
    Public Const END_SRV_ERR_RET_INIT_MISS As Integer = 151
    Public Const END_SRV_ERR_RET_MEMDIN As Integer = 152
    Public Const END_SRV_ERR_RET_PARS As Integer = 153
    Public Const END_SRV_ERR_RET_SOCK_BIND As Integer = 154
    Public Const END_SRV_SOCK_LISTEN As Integer = 155

    Public sCarpeta As String
    Public iPort As Integer
    Public sKey As String = "11111"
    Public iAmple As Integer = 2000
    Public sConnexio As String = "USB"
    Public bMulti As Boolean
    Public lErrors As New List(Of String)

    Function Main(ByVal args() As String) As Integer
        Try
            If args.Length > 0 AndAlso Verbs.EsVerb(args(0)) Then Return Verbs.Executa(args)
            If args.Length < 1 OrElse args(0).Trim = "" Then Return END_SRV_ERR_RET_INIT_MISS
            sCarpeta = Cami(args(0).Trim).TrimEnd("/"c, "\"c)
            If Not IO.Directory.Exists(sCarpeta) Then Return END_SRV_ERR_RET_INIT_MISS
            bMulti = args.Length > 1 AndAlso args(1).Trim = "1"
            If LlegirPars(True) <> 0 Then Return END_SRV_ERR_RET_PARS
            Return Servidor.Executa()
        Catch ex As Exception
            Console.Error.WriteLine(ex.ToString())
            Return END_SRV_ERR_RET_MEMDIN
        End Try
    End Function

    ' The callers build Windows paths; on Unix the backslashes become slashes (MONO_IOMAP alike).
    Function Cami(ByVal s As String) As String
        If IO.Path.DirectorySeparatorChar = "/"c Then Return s.Replace("\", "/")
        Return s
    End Function

    Function Fitxer(ByVal sRel As String) As String
        Return Cami(sCarpeta & "\" & sRel)
    End Function

    ' Reads PORT (only the first time), KEY, WIDTH and CONNECTION_TYPE. 0 ok, -1 unreadable.
    Function LlegirPars(ByVal bPrimer As Boolean) As Integer
        Try
            Dim doc As New Xml.XmlDocument
            doc.Load(Fitxer("CONF\pars.xml"))
            Dim n As Xml.XmlNode = doc.SelectSingleNode("RENNEREN/CONFIG")
            If n Is Nothing Then Return -1
            If bPrimer Then iPort = CInt(n.SelectSingleNode("PORT").InnerText.Trim)
            If n.SelectSingleNode("KEY") IsNot Nothing Then sKey = n.SelectSingleNode("KEY").InnerText.Trim
            If n.SelectSingleNode("WIDTH") IsNot Nothing Then iAmple = CInt(Val(n.SelectSingleNode("WIDTH").InnerText))
            If n.SelectSingleNode("CONNECTION_TYPE") IsNot Nothing Then sConnexio = n.SelectSingleNode("CONNECTION_TYPE").InnerText.Trim
            Return 0
        Catch ex As Exception
            Return -1
        End Try
    End Function

    ' One record of errors.txt (pltServerError.init order), sModule etc. = where it was seen.
    Sub AnotaError(ByVal iCodi As Integer, ByVal iModul As Integer, ByVal iFuncio As Integer, ByVal iTrassa As Integer, ByVal sDada As String)
        SyncLock lErrors
            lErrors.Add(String.Join(";", {"1", iCodi, iModul, iFuncio, iTrassa, "0", iModul, iFuncio, iTrassa, sDada.Replace(";", ",").Replace(vbCr, " ").Replace(vbLf, " ")}))
            If lErrors.Count > 500 Then lErrors.RemoveAt(0)
        End SyncLock
    End Sub

    Function EscriuErrors() As Integer
        SyncLock lErrors
            IO.File.WriteAllLines(Fitxer("errors.txt"), lErrors.ToArray())
        End SyncLock
        Return 0
    End Function

    ' Simulated EEPROM (4000 bytes): "EEP1", width, PIC version major/minor at 8/9, option bits at 10..12.
    Function Eeprom(ByVal sCarp As String) As Byte()
        Dim f As String = Cami(sCarp & "\eeprom.bin")
        If Not IO.File.Exists(f) Then
            Dim b(3999) As Byte
            For i As Integer = 0 To b.Length - 1 : b(i) = CByte((i * 7) Mod 251) : Next
            Text.Encoding.ASCII.GetBytes("EEP1").CopyTo(b, 0)
            BitConverter.GetBytes(2000).CopyTo(b, 4)
            b(8) = 2 : b(9) = 1 : b(10) = &HD : b(11) = &H2 : b(12) = 0
            IO.File.WriteAllBytes(f, b)
        End If
        Return IO.File.ReadAllBytes(f)
    End Function

    ' Stored firmware image; a first image is made on first use.
    Function Firmware(ByVal sCarp As String) As String
        Dim f As String = Cami(sCarp & "\firmware.bin")
        If Not IO.File.Exists(f) Then
            Dim b(1000447) As Byte
            Dim r As New Random(1234)
            r.NextBytes(b)
            IO.File.WriteAllBytes(f, b)
        End If
        Return f
    End Function

    ' Version text from the stored firmware: its size and a 16-bit checksum.
    Function VersioFirmware(ByVal sCarp As String) As String
        Dim b() As Byte = IO.File.ReadAllBytes(Firmware(sCarp))
        Dim suma As Integer = 0
        For Each x As Byte In b : suma = (suma + x) And &HFFFF : Next
        Return "3." & suma Mod 100 & " (" & b.Length & " bytes, sum " & suma.ToString("X4") & ")"
    End Function
End Module
