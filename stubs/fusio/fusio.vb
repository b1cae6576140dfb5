' Stand-in for sw\fusio.exe, the outside program that composes the prerastered files of a folder
' into one preraster (FRM1400.vb executeComposa). Called with six quoted arguments:
'   fusio.exe "<folder>" "<output file>" "<crop>" "<separation>" "<paper width>" "<option>"
' folder: the files 0, 1, 2... (prerasters, layout in preraster.vb), taken in that order.
' crop: 0 = each file keeps the box from its own origin, other = each file is trimmed to its
' extents. separation (mm * 20) and paper width (mm * 40) are in preraster units (40 per mm):
' the separation is a margin around each file, so two neighbours stand mm * 40 apart.
' option: 0 = a file too wide for the paper, or for what is left of the row, is turned 90 degrees
' when that fits; 1 = files are never turned.
' Files go side by side along X within the paper width and start a new row (along Y) when the
' next would overflow. Ends with 0, or 1 for bad arguments, 2 when no file can be read, 3 when a
' file does not fit the paper width or nothing is drawn, 4 when the output cannot be written.
Module fusio

    Function Main(ByVal args() As String) As Integer
        Dim sDir, sOut As String
        Dim bCrop As Boolean
        Dim dSep, dPaper As Double
        Dim iOpcio As Integer
        Dim lFitxers As New List(Of String)
        Dim lOut As New List(Of registre)
        Dim dFilaX As Double = 0
        Dim dFilaY As Double = 0
        Dim dFilaAlt As Double = 0

        If args.Length < 6 Then
            Console.Error.WriteLine("fusio <folder> <output> <crop> <separation> <paper width> <option>")
            Return 1
        End If
        sDir = pathLocal(args(0))
        sOut = pathLocal(args(1))
        bCrop = Val(args(2)) <> 0
        dSep = Val(args(3).Replace(","c, "."c))
        dPaper = Val(args(4).Replace(","c, "."c))
        iOpcio = CInt(Val(args(5)))
        If Not Directory.Exists(sDir) Or dPaper <= 0 Then
            Console.Error.WriteLine("fusio: no folder " & sDir & " or paper width " & dPaper)
            Return 1
        End If

        lFitxers.AddRange(Directory.GetFiles(sDir))
        lFitxers.Sort(Function(a, b) If(IsNumeric(Path.GetFileName(a)) And IsNumeric(Path.GetFileName(b)),
                          Val(Path.GetFileName(a)).CompareTo(Val(Path.GetFileName(b))), String.CompareOrdinal(a, b)))

        For Each sFitxer As String In lFitxers
            Dim l As New List(Of registre)
            Dim xmin, xmax, ymin, ymax As Single
            Dim dAmple, dAlt As Double
            Dim bGir As Boolean = False

            If llegeix(sFitxer, l, xmin, xmax, ymin, ymax) <> 0 Or l.Count = 0 Then Continue For
            If Not bCrop Then
                xmin = Math.Min(xmin, 0) : ymin = Math.Min(ymin, 0)
                xmax = Math.Max(xmax, 0) : ymax = Math.Max(ymax, 0)
            End If
            dAmple = xmax - xmin + 2 * dSep
            dAlt = ymax - ymin + 2 * dSep

            If iOpcio = 0 And (dFilaX + dAmple > dPaper Or dAmple > dPaper) Then
                ' Turned when that fits the row, or at least the paper where the file alone does not.
                If dFilaX + dAlt <= dPaper Or (dAmple > dPaper And dAlt <= dPaper) Then
                    bGir = True
                    Dim d As Double = dAmple : dAmple = dAlt : dAlt = d
                End If
            End If
            If dAmple > dPaper Then
                Console.Error.WriteLine("fusio: " & sFitxer & " is wider than the paper")
                Return 3
            End If
            If dFilaX + dAmple > dPaper Then
                dFilaY += dFilaAlt
                dFilaX = 0
                dFilaAlt = 0
            End If

            For i As Integer = 0 To l.Count - 1
                Dim r As registre = l(i)
                Dim x, y As Double
                If bGir Then
                    x = r.Y - ymin : y = xmax - r.X
                Else
                    x = r.X - xmin : y = r.Y - ymin
                End If
                ' Each file starts with a move, so no line joins it to the one before.
                afegeix(lOut, If(i = 0, OP_PU, r.Op), dFilaX + dSep + x, dFilaY + dSep + y)
            Next
            dFilaX += dAmple
            dFilaAlt = Math.Max(dFilaAlt, dAlt)
        Next

        If lOut.Count = 0 Then
            Console.Error.WriteLine("fusio: no preraster in " & sDir)
            Return 2
        End If
        Return escriu(sOut, lOut)
    End Function

End Module
