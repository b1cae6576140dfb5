' Stand-in for the per-plotter server pltserver.exe: the simulated plotter and its queue (no device).
' Rows keep the 372-byte oInfoUp record the client sent (003 oInfoUp.vb) and are listed as 152-byte oInfoDown rows;
' the state block is the 92-byte oStatus layout (003 oStatus.vb). Row states: 1 waiting raster, 2 waiting print,
' 3 printing, 0 printed, -3 raster error (file not found), -21 too wide, -4 deleted, -5 cancelled (partial).
' Callers hold SyncLock Plotter.oLock.
Module Plotter
    Public ReadOnly oLock As New Object

    Class Fila
        Public Rec(371) As Byte
        Public Estat As Integer
        Public DimX, DimY, Mida As Integer
        Public TFase As DateTime
        Public Copia As Integer
        Public Fet As Double            ' seconds done of the current copy
        Public Inici As DateTime

        Function Camp(ByVal iOff As Integer) As Integer
            Return BitConverter.ToInt32(Rec, iOff)
        End Function
        Sub PosaCamp(ByVal iOff As Integer, ByVal v As Integer)
            BitConverter.GetBytes(v).CopyTo(Rec, iOff)
        End Sub
        Function Job() As Integer
            Return Camp(0)
        End Function
        Function Tipus() As Integer      ' copies >= 0, or the marker type -1..-4
            Return Camp(16)
        End Function
        Function Copies() As Integer
            Return Math.Max(1, Camp(16))
        End Function
        Function Text(ByVal iOff As Integer, ByVal iLen As Integer) As String
            Dim n As Integer = 0
            While n < iLen AndAlso Rec(iOff + n) <> 0 : n += 1 : End While
            Return System.Text.Encoding.ASCII.GetString(Rec, iOff, n)
        End Function
        Function Nom() As String
            Dim n As Integer = 0
            While n < 62 AndAlso (Rec(116 + n) <> 0 OrElse Rec(117 + n) <> 0) : n += 2 : End While
            Return System.Text.Encoding.Unicode.GetString(Rec, 116, n)
        End Function
        Function Pendent() As Boolean
            Return Estat = 1 OrElse Estat = 2
        End Function
    End Class

    Public cua As New List(Of Fila)
    Public historial As New Dictionary(Of Integer, Integer)   ' final state of rows no longer listed
    Public bPlay As Boolean = True
    Public miss(31) As Byte             ' incident priorities 0..3, by message slot
    Public iSubEstat As Byte
    Public iCalib As Byte               ' aux bits 0-1: 0 undef, 1 calibrating, 2 calibrated, 3 default
    Private iCalibDesti As Byte
    Private tCalib As DateTime
    Public sCalW As Single = 1, sCalH As Single = 1
    Public iConPH1, iConPH4 As Integer
    Public Const CAP_PH As Integer = 42000
    Public iUltimId As Integer
    Private iComptes(7) As Integer, dSegons As Double
    Private tAnterior As DateTime = DateTime.Now

    Sub Init()
        Try
            iUltimId = CInt(Val(IO.File.ReadAllText(Fitxer("lastid.txt"))))
        Catch ex As Exception
        End Try
        If iUltimId < 100 Then iUltimId = 100
        PosaIncidencia(Environment.GetEnvironmentVariable("PLTSERVER_INCIDENT"))
    End Sub

    Function NouId() As Integer
        iUltimId += 1
        Try
            IO.File.WriteAllText(Fitxer("lastid.txt"), iUltimId.ToString())
        Catch ex As Exception
            AnotaError(30, 2, 1, 1, ex.Message)
        End Try
        Return iUltimId
    End Function

    Function Busca(ByVal iJob As Integer) As Fila
        Return cua.Find(Function(f) f.Job = iJob)
    End Function

    Function Imprimint() As Fila
        Return cua.Find(Function(f) f.Estat = 3)
    End Function

    Function HiHaIncidencia() As Boolean
        Return miss.Any(Function(m) m <> 0)
    End Function

    ' "slot:prio[,slot:prio...][/substat]"; empty or Nothing clears; a text that does not read leaves the incidents as they are.
    Sub PosaIncidencia(ByVal s As String)
        Dim nou(31) As Byte, sub_ As Byte = 0
        s = If(s, "").Trim
        Try
            If s.Contains("/") Then sub_ = CByte(s.Substring(s.IndexOf("/") + 1)) : s = s.Substring(0, s.IndexOf("/"))
            For Each p As String In s.Split({","c}, StringSplitOptions.RemoveEmptyEntries)
                Dim a() As String = p.Split(":"c)
                nou(CInt(a(0))) = CByte(CInt(a(1)) And 3)
            Next
        Catch ex As Exception
            Return
        End Try
        miss = nou : iSubEstat = sub_
    End Sub

    ' ALTA / NEW_PRERASTER / NEW_RASTER: a print row, placed by priority among the waiting rows.
    Function Alta(ByVal rec() As Byte, ByVal bRaster As Boolean) As String
        Dim f As New Fila
        Array.Copy(rec, f.Rec, 372)
        Array.Clear(f.Rec, 340, 32)     ' the password is not kept
        If f.Tipus < 0 Then Return "10"
        If f.Job <= 0 Then f.PosaCamp(0, NouId())
        If Busca(f.Job) IsNot Nothing Then Return "60"
        If cua.Count >= 500 Then Return "20"
        f.Estat = 1
        f.TFase = DateTime.Now.AddSeconds(If(bRaster, 0.2, 1.5))
        Dim i As Integer = cua.FindIndex(Function(x) x.Pendent AndAlso x.Camp(4) < f.Camp(4))
        If i < 0 Then cua.Add(f) Else cua.Insert(i, f)
        historial.Remove(f.Job)
        Return "00"
    End Function

    ' CHK/TALL/TALLPLUS/CLEAN after sRef, or the *FIRST variants (sRef Nothing) before every waiting row.
    Function Marcador(ByVal rec() As Byte, ByVal iTipus As Integer, ByVal sRef As String) As String
        Dim f As New Fila, i As Integer
        Array.Copy(rec, f.Rec, 372)
        Array.Clear(f.Rec, 340, 32)
        If cua.Count >= 500 Then Return "20"
        If sRef Is Nothing Then
            i = cua.FindIndex(Function(x) x.Pendent)
            If i < 0 Then i = cua.Count
        Else
            Dim r As Fila = Busca(CInt(Val(sRef.Trim)))
            If r Is Nothing Then Return "50"
            i = cua.IndexOf(r) + 1
        End If
        f.PosaCamp(0, NouId())
        f.PosaCamp(16, iTipus)
        f.Estat = 2
        cua.Insert(i, f)
        Return "00"
    End Function

    ' CHANGE: new parameters for a waiting row; the file and dimensions of the row stay.
    Function Canvia(ByVal rec() As Byte) As String
        Dim f As Fila = Busca(BitConverter.ToInt32(rec, 0))
        If f Is Nothing Then Return "50"
        If Not f.Pendent Then Return "10"
        If (f.Tipus < 0) <> (BitConverter.ToInt32(rec, 16) < 0) Then Return "10"
        Dim sPath(31) As Byte
        Array.Copy(f.Rec, 180, sPath, 0, 32)
        Array.Copy(rec, f.Rec, 372)
        Array.Copy(sPath, 0, f.Rec, 180, 32)
        Array.Clear(f.Rec, 340, 32)
        If f.Tipus >= 0 AndAlso f.Estat = 2 Then f.Estat = 1 : f.TFase = DateTime.Now.AddSeconds(0.5)
        Return "00"
    End Function

    Function Baixa(ByVal iJob As Integer) As String
        Dim f As Fila = Busca(iJob)
        If f Is Nothing Then Return "50"
        If f.Estat = 3 Then Return "10"
        cua.Remove(f)
        historial(iJob) = If(f.Pendent, -4, f.Estat)
        Return "00"
    End Function

    ' CANCEL: the printing row (job 0 = whatever prints) ends as -5, partly printed.
    Function Cancel(ByVal iJob As Integer) As String
        Dim f As Fila = Imprimint()
        If f Is Nothing OrElse (iJob <> 0 AndAlso f.Job <> iJob) Then Return "50"
        Acaba(f, -5)
        Return "00"
    End Function

    ' MOVEUP / MOVEDOWN: swap a waiting row with the previous / next waiting row.
    Function Mou(ByVal iJob As Integer, ByVal iDir As Integer) As String
        Dim f As Fila = Busca(iJob)
        If f Is Nothing Then Return "50"
        If Not f.Pendent Then Return "10"
        Dim i As Integer = cua.IndexOf(f), j As Integer = i + iDir
        While j >= 0 AndAlso j < cua.Count AndAlso Not cua(j).Pendent : j += iDir : End While
        If j >= 0 AndAlso j < cua.Count Then cua(i) = cua(j) : cua(j) = f
        Return "00"
    End Function

    Sub Calibra(ByVal w As Single, ByVal h As Single, ByVal iDesti As Byte)
        sCalW = w : sCalH = h
        iCalib = 1 : iCalibDesti = iDesti
        tCalib = DateTime.Now.AddSeconds(3)
    End Sub

    Function EstatPlotter() As Byte
        If HiHaIncidencia() Then Return 3
        If Not bPlay Then Return 10
        If Imprimint() IsNot Nothing Then Return 1
        Return 0
    End Function

    ' Job file: uploaded by FTP_FILE to TMP\<id>, or by FTP to SW\INCOMING\<KEY>\<id>.
    Function FitxerJob(ByVal f As Fila) As String
        Dim s As String = IO.Path.GetFileName(f.Text(180, 32).Trim)
        If s = "" Then Return Nothing
        For Each c As String In {Fitxer("TMP\" & s), Fitxer("..\..\INCOMING\" & sKey & "\" & s)}
            If IO.File.Exists(c) Then Return c
        Next
        Return Nothing
    End Function

    ' Measures the job from its HP-GL pen moves (40 units/mm), then scale, rotation and the X slice.
    Sub Mesura(ByVal f As Fila, ByVal sFitxer As String)
        Dim b() As Byte = IO.File.ReadAllBytes(sFitxer)
        f.Mida = b.Length
        Dim x0 As Double = Double.MaxValue, x1 As Double = Double.MinValue, y0 As Double = Double.MaxValue, y1 As Double = Double.MinValue
        Dim txt As String = Text.Encoding.ASCII.GetString(b, 0, Math.Min(b.Length, 4 << 20))
        For Each m As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(txt, "P[ADU]([-0-9., ]*)")
            Dim n() As String = m.Groups(1).Value.Split({","c, " "c}, StringSplitOptions.RemoveEmptyEntries)
            For k As Integer = 0 To n.Length - 2 Step 2
                x0 = Math.Min(x0, Val(n(k))) : x1 = Math.Max(x1, Val(n(k))) : y0 = Math.Min(y0, Val(n(k + 1))) : y1 = Math.Max(y1, Val(n(k + 1)))
            Next
        Next
        Dim w As Double = iAmple * 0.8, h As Double = Math.Max(100, f.Mida / 20)   ' no pen moves (other formats): a guess
        If x1 >= x0 Then w = (x1 - x0) / 40 : h = (y1 - y0) / 40
        Dim esc As Double = If(f.Camp(24) > 0, f.Camp(24) / 100, 1)
        If (f.Camp(20) And 1) = 1 Then
            Dim t As Double = w
            w = h : h = t
        End If
        f.DimX = CInt(w * esc * Math.Max(1, f.Camp(12) - f.Camp(8)) / 100) : f.DimY = CInt(h * esc)
    End Sub

    ' Ends the row with a final state and writes its line into the day history, in the 14 fields that PloterServ's
    ' export names (xlsExport.vb): start date, end date, file, user, job, copies, width, height, size, speed,
    ' line width, scale, state, result (copies printed).
    Sub Acaba(ByVal f As Fila, ByVal iEstat As Integer)
        f.Estat = iEstat
        Try
            Dim ara As DateTime = DateTime.Now
            IO.Directory.CreateDirectory(Fitxer("TMP"))
            Dim camps() As Object = {If(f.Inici = Nothing, ara, f.Inici).ToString("yyyy-MM-dd HH:mm:ss"), ara.ToString("yyyy-MM-dd HH:mm:ss"),
                f.Nom.Replace(";", ","), f.Text(308, 32).Replace(";", ","), f.Job, f.Copies, f.DimX, f.DimY, f.Mida, f.Camp(32), f.Camp(28),
                f.Camp(24), iEstat, f.Copia}
            IO.File.AppendAllText(Fitxer("TMP\" & ara.ToString("yyyyMMdd") & ".txt"), String.Join(";", camps) & vbCrLf)
        Catch ex As Exception
            AnotaError(30, 3, 2, 1, ex.Message)
        End Try
        ' counters since start: cm, hours, jobs, copies, cuts (-2, -3), cleans (-4), stops (-1), cancelled
        If f.Inici <> Nothing Then dSegons += (DateTime.Now - f.Inici).TotalSeconds
        If f.Tipus >= 0 AndAlso iEstat = 0 Then iComptes(0) += (f.DimY \ 10) * f.Copies : iComptes(2) += 1 : iComptes(3) += f.Copies
        If f.Tipus < 0 AndAlso iEstat = 0 Then iComptes(Array.IndexOf({-2, -4, -1, -3}, f.Tipus) Mod 3 + 4) += 1
        If iEstat = -5 Then iComptes(7) += 1
        ' At most 10 finished rows stay listed; older ones keep their final state for GETSTATUS2.
        Dim acabades As List(Of Fila) = cua.FindAll(Function(x) x.Estat <= 0)
        For k As Integer = 0 To acabades.Count - 11
            cua.Remove(acabades(k)) : historial(acabades(k).Job) = acabades(k).Estat
        Next
    End Sub

    Function SegonsCopia(ByVal f As Fila) As Double
        Select Case f.Tipus
            Case -1 : Return 0
            Case -2 : Return 2
            Case -3 : Return 3
            Case -4 : Return 4
        End Select
        Dim s As Double = Val(Environment.GetEnvironmentVariable("PLTSERVER_SECS"))
        If s > 0 Then Return s
        Return Math.Min(30, Math.Max(3, f.DimY / 250 * 100 / Math.Max(25, f.Camp(32))))
    End Function

    ' One step of the plotter, every 200 ms: raster the waiting rows, print the head row while playing.
    Sub Simula()
        Dim ara As DateTime = DateTime.Now
        Dim dt As Double = (ara - tAnterior).TotalSeconds
        tAnterior = ara
        If iCalib = 1 AndAlso ara >= tCalib Then iCalib = iCalibDesti
        For Each f As Fila In cua
            If f.Estat = 1 AndAlso ara >= f.TFase Then
                Dim s As String = FitxerJob(f)
                If s Is Nothing Then
                    AnotaError(43, 3, 1, 1, "job " & f.Job & ": file not found")
                    Acaba(f, -3) : Exit For
                End If
                Mesura(f, s)
                If f.DimX > iAmple Then Acaba(f, -21) : Exit For
                f.Estat = 2
            End If
        Next
        If Not bPlay OrElse HiHaIncidencia() Then Return
        Dim p As Fila = Imprimint()
        If p Is Nothing Then
            p = cua.Find(Function(x) x.Pendent)
            If p Is Nothing OrElse p.Estat <> 2 Then Return
            p.Estat = 3 : p.Copia = 0 : p.Fet = 0 : p.Inici = ara
            If p.Tipus = -1 Then Acaba(p, 0) : bPlay = False
            Return
        End If
        p.Fet += dt
        If p.Fet < SegonsCopia(p) Then Return
        If p.Tipus >= 0 Then
            Dim tinta As Integer = Math.Max(1, CInt(CLng(p.Mida) * Math.Max(1, p.Camp(28)) \ 2000000))
            iConPH1 = Math.Min(CAP_PH, iConPH1 + (tinta + 1) \ 2) : iConPH4 = Math.Min(CAP_PH, iConPH4 + tinta \ 2)
        End If
        p.Copia += 1 : p.Fet = 0
        If p.Copia >= If(p.Tipus >= 0, p.Copies, 1) Then Acaba(p, 0)
    End Sub

    ' The 92-byte state block (oStatus). Bytes 60..67 carry the incident bitmap.
    Function BlocEstat() As Byte()
        Dim b(91) As Byte
        Dim p As Fila = Imprimint()
        BitConverter.GetBytes(CAP_PH).CopyTo(b, 0) : BitConverter.GetBytes(CAP_PH).CopyTo(b, 12)
        BitConverter.GetBytes(iConPH1).CopyTo(b, 16) : BitConverter.GetBytes(iConPH4).CopyTo(b, 28)
        BitConverter.GetBytes(25000).CopyTo(b, 32)
        b(36) = 2 : b(39) = 2
        BitConverter.GetBytes(iAmple).CopyTo(b, 40)
        BitConverter.GetBytes(CInt(Val(sKey))).CopyTo(b, 44)
        BitConverter.GetBytes(CShort(300 * sCalW)).CopyTo(b, 48)
        BitConverter.GetBytes(CShort(300 * sCalH)).CopyTo(b, 50)
        b(52) = EstatPlotter()
        b(53) = If(HiHaIncidencia(), iSubEstat, CByte(0))
        If p IsNot Nothing Then
            b(54) = CByte(Math.Min(100, Math.Max(0, Int(p.Fet * 100 / Math.Max(0.1, SegonsCopia(p))))))
            b(55) = CByte(Math.Min(255, If(p.Tipus >= 0, p.Copies, 1)))
            b(57) = CByte(Math.Min(254, p.Copia))
        End If
        b(56) = CByte(Math.Min(255, cua.FindAll(Function(x) x.Pendent).Count))
        b(59) = iCalib
        For s As Integer = 0 To 31
            b(60 + s \ 4) = b(60 + s \ 4) Or CByte(miss(s) << (2 * (3 - s Mod 4)))
        Next
        Return b
    End Function

    ' One 152-byte oInfoDown row (speed and line width sit at other offsets than in oInfoUp).
    Function FilaBytes(ByVal f As Fila) As Byte()
        Dim b(151) As Byte
        Array.Copy(f.Rec, 0, b, 0, 28)                       ' job, prio, minX, maxX, copies, mirror, scale
        BitConverter.GetBytes(f.Camp(32)).CopyTo(b, 28)      ' speed
        BitConverter.GetBytes(f.Mida).CopyTo(b, 32)
        BitConverter.GetBytes(f.DimX).CopyTo(b, 36)
        BitConverter.GetBytes(f.DimY).CopyTo(b, 40)
        BitConverter.GetBytes(f.Estat).CopyTo(b, 44)
        BitConverter.GetBytes(f.Camp(28)).CopyTo(b, 48)      ' line width
        BitConverter.GetBytes(f.Camp(36)).CopyTo(b, 52)      ' settings
        Array.Copy(f.Rec, 116, b, 56, 64)                    ' name
        Array.Copy(f.Rec, 308, b, 120, 32)                   ' user
        Return b
    End Function

    ' GET_ADVANCED_INFO: 75 bytes; dates from the EEPROM file, options from its bytes 10..12, counters from the history.
    Function InfoAvancada() As Byte()
        Dim b(74) As Byte
        Dim e() As Byte = Eeprom(sCarpeta)
        Dim d As DateTime = IO.File.GetCreationTime(Fitxer("eeprom.bin"))
        For i As Integer = 0 To 2
            Dim di As DateTime = d.AddYears(If(i = 2, 2, 0))
            b(1 + 4 * i) = CByte(AscW("DRW"(i))) : b(2 + 4 * i) = CByte(di.Year Mod 100) : b(3 + 4 * i) = CByte(di.Month) : b(4 + 4 * i) = CByte(di.Day)
        Next
        b(13) = CByte(e(10) And &HD Or If(sConnexio.ToUpper = "ETHERNET", 2, 0)) : b(14) = e(11) : b(15) = e(12)
        iComptes(1) = CInt(dSegons / 3600)
        For k As Integer = 0 To 7 : BitConverter.GetBytes(iComptes(k)).CopyTo(b, 28 + 4 * k) : Next
        b(60) = CByte(If(bPlay, 1, 0) Or If(HiHaIncidencia(), 2, 0) Or If(iCalib = 2, 4, 0) Or If(bMulti, 8, 0))
        Return b
    End Function
End Module
