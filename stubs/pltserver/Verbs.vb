' Stand-in for the per-plotter server pltserver.exe: the one-shot verbs that 002 fwMan.SendProgram starts
' (pltserver.exe VERB "arg"...; the exit code is the result). The plotter is simulated: its EEPROM is
' <serverFolder>\eeprom.bin and its firmware <serverFolder>\firmware.bin (Programa.vb), no device.
'   SET_FIRMWARE folder hwtester loader firmware waitLimit hwTest -> 0 ok, 62 no hardware tester, 31 no loader,
'                32 firmware missing or not 1000001..2699999 bytes; progress on the named pipe "pltserver_progress"
'                (client side; 2-byte records 103,n / phase,percent / 101,len+text / 0,code).
'   UPDATE_FRM   loader firmware port 0 -> the same without the hardware test; the folder is found by its port.
'   GET_FIRMWARE folder outFile -> outFile.FRMAP; 80 no such server folder, 86 write failed.
'   GETPARS folder file / SETPARS folder file (3001..6999 bytes) -> 0, 1 no folder, 2 no file, 3 bad size.
'   SEND_FILE / SEND_CODE -> plug-ins and option codes need the maker's licence check: always refused, 8 (wrong code).
Module Verbs
    Private ReadOnly aVerbs() As String = {"SET_FIRMWARE", "UPDATE_FRM", "GET_FIRMWARE", "GETPARS", "SETPARS", "SEND_FILE", "SEND_CODE"}
    Private pipe As IO.Pipes.NamedPipeClientStream

    Function EsVerb(ByVal s As String) As Boolean
        Return aVerbs.Contains(s.Trim.ToUpper) OrElse s.Trim.ToUpper.StartsWith("UPDATE_FRM")
    End Function

    Function Executa(ByVal args() As String) As Integer
        Dim a() As String = Array.ConvertAll(args, Function(x) Cami(x.Trim))
        ReDim Preserve a(Math.Max(a.Length, 7) - 1)
        For i As Integer = 0 To a.Length - 1
            If a(i) Is Nothing Then a(i) = ""
        Next
        Dim v As String = args(0).Trim.ToUpper
        Console.WriteLine("pltserver stand-in: " & String.Join(" | ", args))
        Select Case v
            Case "GETPARS"
                If Not IO.Directory.Exists(a(1)) Then Return 1
                IO.File.WriteAllBytes(a(2), Eeprom(a(1)))
                Return 0
            Case "SETPARS"
                If Not IO.Directory.Exists(a(1)) Then Return 1
                If Not IO.File.Exists(a(2)) Then Return 2
                Dim b() As Byte = IO.File.ReadAllBytes(a(2))
                If b.Length <= 3000 OrElse b.Length >= 7000 Then Return 3
                IO.File.WriteAllBytes(Cami(a(1) & "\eeprom.bin"), b)
                Return 0
            Case "GET_FIRMWARE"
                If Not IO.Directory.Exists(a(1)) Then Return 80
                Try
                    IO.File.Copy(Firmware(a(1)), a(2) & ".FRMAP", True)
                Catch ex As Exception
                    Return 86
                End Try
                Return 0
            Case "SET_FIRMWARE"
                If Not IO.Directory.Exists(a(1)) Then Return 80
                Return Programar(a(1), If(a(6).ToUpper = "FALSE", Nothing, a(2)), a(3), a(4))
            Case "SEND_FILE", "SEND_CODE"
                Console.WriteLine("licence check: refused (wrong code)")
                Return 8
        End Select
        ' UPDATE_FRM loader firmware port 0: the firmware is the last argument naming a file, the port the number after it.
        Dim iFw As Integer = Array.FindLastIndex(a, Function(x) x <> "" AndAlso IO.File.Exists(x))
        If iFw < 1 Then Return 32
        Dim sPort As String = Array.Find(a, Function(x) x <> "" AndAlso x <> "0" AndAlso x.All(Function(c) Char.IsDigit(c)))
        Dim sCarp As String = CarpetaDelPort(a(iFw), CInt(Val(sPort)))
        If sCarp Is Nothing Then Return 80
        Return Programar(sCarp, Nothing, a(iFw - 1), a(iFw))
    End Function

    ' The server folder whose pars.xml has this PORT: an ancestor of the firmware file, or SW\PLOTERS\* under the current directory.
    Private Function CarpetaDelPort(ByVal sFw As String, ByVal iP As Integer) As String
        Dim l As New List(Of String)
        Dim d As String = IO.Path.GetDirectoryName(IO.Path.GetFullPath(sFw))
        While d IsNot Nothing : l.Add(d) : d = IO.Path.GetDirectoryName(d) : End While
        For Each r As String In {Cami(".\PLOTERS"), Cami(".\SW\PLOTERS")}
            If IO.Directory.Exists(r) Then l.AddRange(IO.Directory.GetDirectories(r))
        Next
        For Each c As String In l
            Try
                Dim x As New Xml.XmlDocument
                x.Load(Cami(c & "\CONF\pars.xml"))
                If CInt(x.SelectSingleNode("RENNEREN/CONFIG/PORT").InnerText.Trim) = iP Then Return c
            Catch ex As Exception
            End Try
        Next
        Return Nothing
    End Function

    Private Sub Registre(ByVal a As Integer, ByVal b As Integer, Optional ByVal sText As String = Nothing)
        Console.WriteLine(If(sText, a & "," & b))
        If pipe Is Nothing Then Exit Sub
        Try
            Dim t() As Byte = If(sText Is Nothing, New Byte() {}, Text.Encoding.ASCII.GetBytes(sText))
            Dim r(1 + t.Length) As Byte
            r(0) = CByte(a) : r(1) = CByte(If(sText Is Nothing, b, t.Length))
            t.CopyTo(r, 2)
            pipe.Write(r, 0, r.Length)
            pipe.Flush()
        Catch ex As Exception
            pipe = Nothing
        End Try
    End Sub

    Private Sub Missatge(ByVal s As String)
        Registre(101, 0, Left(s, 255))
    End Sub

    ' Programs the simulated plotter: optional hardware test, loader, firmware; progress on the pipe.
    Private Function Programar(ByVal sCarp As String, ByVal sTester As String, ByVal sLoader As String, ByVal sFw As String) As Integer
        Try
            pipe = New IO.Pipes.NamedPipeClientStream(".", "pltserver_progress", IO.Pipes.PipeDirection.Out)
            pipe.Connect(5000)
        Catch ex As Exception
            pipe = Nothing
        End Try
        Dim fase As Integer = 0, codi As Integer = 0
        Registre(103, If(sTester Is Nothing, 2, 3))
        Dim Avança = Sub()
                         fase += 1
                         For p As Integer = 0 To 100 Step 20
                             Registre(fase, p)
                             Threading.Thread.Sleep(250)
                         Next
                     End Sub
        If sTester IsNot Nothing Then
            Missatge("Hardware test: " & IO.Path.GetFileName(sTester))
            If Not IO.File.Exists(sTester) Then
                Missatge("Hardware tester not found") : codi = 62
            Else
                Avança()
                Missatge("Hardware test passed")
            End If
        End If
        If codi = 0 Then
            Missatge("Loader: " & IO.Path.GetFileName(sLoader))
            If Not IO.File.Exists(sLoader) Then Missatge("Loader not found") : codi = 31 Else Avança()
        End If
        If codi = 0 Then
            Missatge("Firmware: " & IO.Path.GetFileName(sFw))
            Dim n As Long = If(IO.File.Exists(sFw), New IO.FileInfo(sFw).Length, 0)
            If n <= 1000000 OrElse n >= 2700000 Then
                Missatge("Firmware file missing or of a wrong size") : codi = 32
            Else
                Avança()
                IO.File.Copy(sFw, Cami(sCarp & "\firmware.bin"), True)
                Missatge("Firmware " & VersioFirmware(sCarp) & " installed")
            End If
        End If
        Registre(0, codi)
        If pipe IsNot Nothing Then pipe.Dispose()
        Return codi
    End Function
End Module
