' Stand-in for sw\toraster.exe, the outside program that turns an HPGL or ISO file into a
' preraster (base.vb execNewPreRasteritza). Called in the working folder <data>\tmp as
'   toraster.exe <name>#100 <type> <unit> <divisor>#1
' it reads <name>, writes <name>.tmp (layout in preraster.vb) and ends with 0, or 1 for bad
' arguments, 2 for an unreadable file, 3 when nothing is drawn, 4 when the output cannot be written.
' type: 0 HPGL, 1 ISO (cte TYPE_HPGL / TYPE_ISO), another value is told from the text. unit: 0 mm,
' 1 inch (oMagnitudes). A file value v is v / divisor units: v / divisor * 40 per mm in the output.
' HPGL: IN, PU, PD, PA, PR with x,y pairs (separators , space ;); LB and PE skipped; others ignored.
' ISO: G00 = pen up move, G01 (G02, G03 as a straight line) = pen down, G90 / G91 absolute /
' relative, X and Y modal, G04 and G92 blocks do not move; M and other words, ( ) and ; comments
' ignored. The "#100" and "#1" suffixes are accepted and not used.

Module toraster

    Private dX As Double
    Private dY As Double

    Function Main(ByVal args() As String) As Integer
        Dim p() As String = String.Join(" ", args).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        Dim sNom, sText As String
        Dim iTipus As Integer
        Dim iUnitat As Integer = 0
        Dim iDivisor As Integer = UNITATS_MM
        Dim f As Double
        Dim l As New List(Of registre)

        If p.Length < 2 Then
            Console.Error.WriteLine("toraster <name>#100 <type> <unit> <divisor>#1")
            Return 1
        End If
        sNom = pathLocal(p(0).Split("#"c)(0))
        iTipus = CInt(Val(p(1)))
        If p.Length > 2 Then iUnitat = CInt(Val(p(2)))
        If p.Length > 3 Then iDivisor = CInt(Val(p(3).Split("#"c)(0)))
        If iDivisor <= 0 Or (iUnitat <> 0 And iUnitat <> 1) Then
            Console.Error.WriteLine("toraster: bad unit " & iUnitat & " or divisor " & iDivisor)
            Return 1
        End If
        f = UNITATS_MM / iDivisor
        If iUnitat = 1 Then f *= 25.4

        Try
            sText = File.ReadAllText(sNom, Text.Encoding.GetEncoding(28591))
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
            Return 2
        End Try

        If iTipus <> 0 And iTipus <> 1 Then
            If Regex.IsMatch(sText, "P[UDA]", RegexOptions.IgnoreCase) Then iTipus = 0 Else iTipus = 1
        End If
        dX = 0 : dY = 0
        If iTipus = 0 Then
            llegirHPGL(sText, f, l)
        Else
            llegirISO(sText, f, l)
        End If
        Return escriu(sNom & ".tmp", l)
    End Function

    ''' <summary>
    ''' Moves from the current point (dX, dY) to (nx, ny), in file units; the first drawn line
    ''' starts with a PU at the point it leaves from.
    ''' </summary>
    Private Sub mou(ByVal l As List(Of registre), ByVal bBaixat As Boolean, ByVal nx As Double, ByVal ny As Double, ByVal f As Double)
        If bBaixat And l.Count = 0 Then afegeix(l, OP_PU, dX * f, dY * f)
        dX = nx : dY = ny
        afegeix(l, If(bBaixat, OP_PD, OP_PU), dX * f, dY * f)
    End Sub

    Private Sub llegirHPGL(ByVal s As String, ByVal f As Double, ByVal l As List(Of registre))
        Dim i As Integer = 0
        Dim j, k As Integer
        Dim sCmd As String
        Dim v() As String
        Dim bBaixat As Boolean = False
        Dim bRelatiu As Boolean = False

        While i < s.Length - 1
            If Not (Char.IsLetter(s(i)) And Char.IsLetter(s(i + 1))) Then
                i += 1
                Continue While
            End If
            sCmd = s.Substring(i, 2).ToUpper
            i += 2
            If sCmd = "LB" Or sCmd = "PE" Then
                j = s.IndexOf(If(sCmd = "LB", Chr(3), ";"c), i)
                i = If(j < 0, s.Length, j + 1)
                Continue While
            End If
            j = i
            While j < s.Length AndAlso Not Char.IsLetter(s(j)) AndAlso s(j) <> ";"c
                j += 1
            End While
            v = s.Substring(i, j - i).Split(New Char() {","c, " "c, ControlChars.Cr, ControlChars.Lf, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            i = j
            Select Case sCmd
                Case "IN"
                    bBaixat = False : bRelatiu = False
                Case "PU"
                    bBaixat = False
                Case "PD"
                    bBaixat = True
                Case "PA"
                    bRelatiu = False
                Case "PR"
                    bRelatiu = True
                Case Else
                    Continue While
            End Select
            For k = 0 To v.Length - 2 Step 2
                If bRelatiu Then
                    mou(l, bBaixat, dX + Val(v(k)), dY + Val(v(k + 1)), f)
                Else
                    mou(l, bBaixat, Val(v(k)), Val(v(k + 1)), f)
                End If
            Next
        End While
    End Sub

    Private Sub llegirISO(ByVal s As String, ByVal f As Double, ByVal l As List(Of registre))
        Dim bBaixat As Boolean = False
        Dim bRelatiu As Boolean = False
        Dim bMou, bX, bY As Boolean
        Dim vx, vy As Double

        For Each sLinia As String In s.ToUpper.Split(New Char() {ControlChars.Cr, ControlChars.Lf})
            sLinia = Regex.Replace(sLinia, "\(.*?\)|;.*", "")
            bMou = True : bX = False : bY = False
            For Each m As Match In Regex.Matches(sLinia, "([A-Z])\s*([-+]?[0-9]*\.?[0-9]*)")
                Select Case m.Groups(1).Value
                    Case "G"
                        Select Case CInt(Val(m.Groups(2).Value))
                            Case 0 : bBaixat = False
                            Case 1, 2, 3 : bBaixat = True
                            Case 4, 92 : bMou = False
                            Case 90 : bRelatiu = False
                            Case 91 : bRelatiu = True
                        End Select
                    Case "X"
                        vx = Val(m.Groups(2).Value) : bX = True
                    Case "Y"
                        vy = Val(m.Groups(2).Value) : bY = True
                End Select
            Next
            If bMou And (bX Or bY) Then
                If bRelatiu Then
                    mou(l, bBaixat, dX + If(bX, vx, 0), dY + If(bY, vy, 0), f)
                Else
                    mou(l, bBaixat, If(bX, vx, dX), If(bY, vy, dY), f)
                End If
            End If
        Next
    End Sub

End Module
