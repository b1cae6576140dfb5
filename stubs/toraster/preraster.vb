' Stand-in part shared by the stand-ins of sw\toraster.exe and sw\fusio.exe: the preraster file
' that 003's fotografia.vb and fotoZoom.vb read. Layout (little-endian): records of an opcode
' byte and its payload, 1 = PU and 2 = PD with two Singles (Y, then X); 3 and 6 carry two Singles,
' 4 one byte, 5 two bytes and a Single, 7 two bytes (read and skipped); 100 ends the records.
' Then the last 20 bytes: four times a tag byte (written 0, never read) and a Single, in the order
' Y min, Y max, X min, X max of the drawn lines. Units: 40 per millimetre.
Module preraster

    Public Const OP_PU As Byte = 1
    Public Const OP_PD As Byte = 2
    Public Const OP_FI As Byte = 100
    Public Const UNITATS_MM As Integer = 40

    Public Structure registre
        Dim Op As Byte
        Dim Y As Single
        Dim X As Single
    End Structure

    ''' <summary>
    ''' Windows paths from the callers (base.vb, FRM1400.vb) made usable on this system.
    ''' </summary>
    Public Function pathLocal(ByVal s As String) As String
        If Path.DirectorySeparatorChar <> "\"c Then s = s.Replace("\"c, Path.DirectorySeparatorChar)
        Return s
    End Function

    Public Sub afegeix(ByVal l As List(Of registre), ByVal op As Byte, ByVal x As Double, ByVal y As Double)
        Dim r As registre
        ' A move after a move only keeps the last one.
        If op = OP_PU And l.Count > 0 Then
            If l(l.Count - 1).Op = OP_PU Then l.RemoveAt(l.Count - 1)
        End If
        r.Op = op
        r.X = CSng(x)
        r.Y = CSng(y)
        l.Add(r)
    End Sub

    ''' <summary>
    ''' Extents of the drawn lines: each PD point and the point it starts from. Returns False when
    ''' nothing is drawn.
    ''' </summary>
    Public Function extents(ByVal l As List(Of registre), ByRef xmin As Single, ByRef xmax As Single, ByRef ymin As Single, ByRef ymax As Single) As Boolean
        Dim bAlgun As Boolean = False
        Dim i As Integer
        For i = 0 To l.Count - 1
            If l(i).Op = OP_PD Then
                If Not bAlgun Then
                    xmin = l(i).X : xmax = l(i).X : ymin = l(i).Y : ymax = l(i).Y
                    bAlgun = True
                End If
                If i > 0 Then inclou(l(i - 1), xmin, xmax, ymin, ymax)
                inclou(l(i), xmin, xmax, ymin, ymax)
            End If
        Next
        Return bAlgun
    End Function

    Private Sub inclou(ByVal r As registre, ByRef xmin As Single, ByRef xmax As Single, ByRef ymin As Single, ByRef ymax As Single)
        xmin = Math.Min(xmin, r.X) : xmax = Math.Max(xmax, r.X)
        ymin = Math.Min(ymin, r.Y) : ymax = Math.Max(ymax, r.Y)
    End Sub

    ''' <summary>
    ''' Returns 0, 3 when nothing is drawn (no file written), 4 when the file cannot be written.
    ''' </summary>
    Public Function escriu(ByVal sNom As String, ByVal l As List(Of registre)) As Integer
        Dim xmin, xmax, ymin, ymax As Single
        If Not extents(l, xmin, xmax, ymin, ymax) Then Return 3
        Try
            Using w As New BinaryWriter(File.Create(sNom))
                For Each r As registre In l
                    w.Write(r.Op)
                    w.Write(r.Y)
                    w.Write(r.X)
                Next
                w.Write(OP_FI)
                For Each v As Single In New Single() {ymin, ymax, xmin, xmax}
                    w.Write(CByte(0))
                    w.Write(v)
                Next
            End Using
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
            Return 4
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Reads a preraster the way fotografia.vb does: the extents from the last 20 bytes, then the
    ''' records up to opcode 100; PU and PD are kept. Returns 0, or 2 when it cannot be read.
    ''' </summary>
    Public Function llegeix(ByVal sNom As String, ByVal l As List(Of registre), ByRef xmin As Single, ByRef xmax As Single, ByRef ymin As Single, ByRef ymax As Single) As Integer
        Dim op As Byte
        Try
            Using rd As New BinaryReader(File.OpenRead(sNom))
                rd.BaseStream.Position = rd.BaseStream.Length - 20
                rd.ReadByte() : ymin = rd.ReadSingle()
                rd.ReadByte() : ymax = rd.ReadSingle()
                rd.ReadByte() : xmin = rd.ReadSingle()
                rd.ReadByte() : xmax = rd.ReadSingle()
                rd.BaseStream.Position = 0
                op = rd.ReadByte()
                While op <> OP_FI
                    Select Case op
                        Case OP_PU, OP_PD
                            Dim r As registre
                            r.Op = op
                            r.Y = rd.ReadSingle()
                            r.X = rd.ReadSingle()
                            l.Add(r)
                        Case 3, 6
                            rd.ReadBytes(8)
                        Case 4
                            rd.ReadBytes(1)
                        Case 5
                            rd.ReadBytes(6)
                        Case 7
                            rd.ReadBytes(2)
                    End Select
                    op = rd.ReadByte()
                End While
            End Using
        Catch ex As Exception
            Console.Error.WriteLine(sNom & ": " & ex.Message)
            Return 2
        End Try
        Return 0
    End Function

End Module
