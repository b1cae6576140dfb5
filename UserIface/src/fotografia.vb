' Renders a binary vector file into a PictureBox as a scaled line drawing under one of eight
' orientation codes. It also paints marker lines and hatched zones on a transparent overlay. Init
' must run first to bind the picture box. DibuixaFigura reads the file's trailing bounds, picks a
' scale, and replays pen records through Transforma into a new background bitmap. CanviEfecte and
' DrawEffect change the shared orientation code and redraw the last file. Overlay routines turn
' percentage positions into pixel columns and draw on the picture's Image, so the background
' figure stays untouched.
Imports System.IO
Imports System.Runtime.InteropServices
Module fotografia

    Private Const SALT = 300
    ''' <summary>
    ''' Opcode byte that ends the record loop in DibuixaFigura.
    ''' </summary>
    Private Const MARG = 100

    Private Const EF_MES90 = 0
    Private Const EF_MENY90 = 1
    Private Const EF_MIRVER = 2
    Private Const EF_MIRHOR = 3

    Private Const SLIDER_MIN = 0
    Private Const SLIDER_MAX = 200

    Private Const SEP = 5

    Private Declare Function lOpen Lib "kernel32" Alias "_lopen" (ByVal lpPathName As String, ByVal iReadWrite As Long) As Long
    Private Declare Function lclose Lib "kernel32" Alias "_lclose" (ByVal hFile As Long) As Long
    Private Declare Function GetFileSize Lib "kernel32" (ByVal hFile As Long, ByVal lpFileSizeHigh As Long) As Long

    ''' <summary>
    ''' Point used for drawing. Single coordinates read from the file are converted to Integer when
    ''' assigned to its fields.
    ''' </summary>
    Private Structure parella
        Dim Y As Integer
        Dim X As Integer
    End Structure

    ''' <summary>
    ''' Current orientation code, 0 to 7. It decides the bounds read order, the axis swap and the
    ''' mirroring in Transforma, and the result of EsVertical.
    ''' </summary>
    Private iEfecte As Long

    ''' <summary>
    ''' Last bitmap drawn successfully and shown as the background. A failed redraw puts this
    ''' reference back.
    ''' </summary>
    Private bmp As System.Drawing.Bitmap
    Private g As Graphics

    Private Const OF_READ = &H0L

    Private pic As PictureBox
    Private sFitxer As String

    ''' <summary>
    ''' Drawing extents in file units, set on each draw. Transforma uses them to mirror a point
    ''' within the figure.
    ''' </summary>
    Private imgX As Long
    Private imgY As Long

    Private coordMinX As Long
    Private coordMinY As Long

    Private amp As Long
    Private alt As Long
    Private cnt_x As Long
    Private cnt_Y As Long
    ''' <summary>
    ''' Scale from file units to pixels, chosen in DibuixaFigura and reused by picsPicture.
    ''' </summary>
    Private rel As Double

    ''' <summary>
    ''' Must be called before any other routine here, because they all use pic. The usable area is
    ''' the picture size less SEP on each axis.
    ''' </summary>
    Public Sub Init(ByRef p As PictureBox)
        pic = p
        amp = pic.Width - SEP
        alt = pic.Height - SEP
        Clear()
    End Sub

    Public Sub Clear()
        cnt_x = 0
        cnt_Y = 0
        ' Each cleared view starts in orientation code 2.
        iEfecte = EF_MIRVER
        pic.BackgroundImage = Nothing
        Application.DoEvents()
    End Sub

    Public Function DibuixaFigura(ByVal lsName As String, Optional ByVal bZoom As Boolean = False) As Boolean
        Dim iChar1 As Byte
        Dim iFloat As Single
        Dim xmin As Integer
        Dim xmax As Integer
        Dim ymin As Integer
        Dim ymax As Integer
        Dim p1, p2 As parella
        Dim lAltBin As Long
        Dim iLen As Long
        Dim pen As Pen
        Dim bmpAnt As System.Drawing.Bitmap = bmp

        sFitxer = lsName
        ' The file is opened before the Try block, so a missing or locked file raises to the
        ' caller instead of returning False.
        Dim fstream As New FileStream(sFitxer, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        Dim reader As New BinaryReader(fstream)

        Try

            bmp = New System.Drawing.Bitmap(pic.Width, pic.Height, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
            g = Graphics.FromImage(bmp)
            pen = New System.Drawing.Pen(Color.DarkCyan, 1)

            iLen = 20
            ' The last 20 bytes hold four bounds, each a one-byte tag followed by a 4-byte Single.
            fstream.Position = reader.BaseStream.Length - iLen            'calcul daltura del fitxer binary

            ' For codes 1, 3, 5 and 7, the first two bounds are read as X, because Transforma
            ' swaps axes for these codes and the offsets must stay paired with the same axis.
            If Not (iEfecte = EF_MENY90) And Not (iEfecte = EF_MIRHOR) And Not (iEfecte = 5) And Not (iEfecte = 7) Then
                iChar1 = reader.ReadByte()
                iFloat = reader.ReadSingle()
                ymin = iFloat
                iChar1 = reader.ReadByte()
                iFloat = reader.ReadSingle()
                ymax = iFloat
                iChar1 = reader.ReadByte()
                iFloat = reader.ReadSingle()
                xmin = iFloat
                iChar1 = reader.ReadByte()
                iFloat = reader.ReadSingle()
                xmax = iFloat
            Else
                iChar1 = reader.ReadByte()
                iFloat = reader.ReadSingle()
                xmin = iFloat
                iChar1 = reader.ReadByte()
                iFloat = reader.ReadSingle()
                xmax = iFloat
                iChar1 = reader.ReadByte()
                iFloat = reader.ReadSingle()
                ymin = iFloat
                iChar1 = reader.ReadByte()
                iFloat = reader.ReadSingle()
                ymax = iFloat
            End If

            fstream.Position = 0
            If xmax > xmin Then
                imgX = xmax - xmin
            Else
                imgX = xmin - xmax
            End If
            If ymax > ymin Then
                imgY = ymax - ymin
            Else
                imgY = ymin - ymax
            End If

            Dim rel1 As Double
            Dim rel2 As Double
            rel1 = alt / imgY
            rel2 = amp / imgx
            ' Without zoom, the smaller ratio fits the whole figure. With zoom, the larger ratio
            ' fills one axis. For example, with an area of 400x300 and extents of 800x200, rel2 is
            ' 0.5 and rel1 is 1.5, so the plain view uses 0.5.
            If rel1 > rel2 Then
                If bZoom = True Then
                    rel = rel1
                Else
                    rel = rel2
                End If
            Else
                If bZoom = True Then
                    rel = rel2
                Else
                    rel = rel1
                End If
            End If

            coordMinX = xmin
            coordMinY = ymin

            iChar1 = reader.ReadByte()
            lAltBin = 1
            ' Each pass consumes one opcode and its operands, so that the next byte read is always
            ' an opcode. Any byte equal to MARG ends the replay.
            While Not (iChar1 = MARG)
                If (iChar1 = 0) Then
                    'no fa res
                ElseIf iChar1 = 1 Then  'PU
                    iFloat = reader.ReadSingle()
                    p1.Y = iFloat
                    iFloat = reader.ReadSingle()
                    p1.X = iFloat
                    Transforma(p1, rel, coordMinX, coordMinY, iEfecte)
                ElseIf iChar1 = 2 Then  'PD
                    iFloat = reader.ReadSingle()
                    p2.Y = iFloat
                    iFloat = reader.ReadSingle()
                    p2.X = iFloat
                    Transforma(p2, rel, coordMinX, coordMinY, iEfecte)
                    g.DrawLine(pen, p1.X, p1.Y, p2.X, p2.Y)
                    p1 = p2
                ElseIf iChar1 = 3 Then  'SP
                    iFloat = reader.ReadSingle()
                    iFloat = reader.ReadSingle()
                Else
                    If iChar1 = 4 Then  'WP
                        iChar1 = reader.ReadByte()
                    ElseIf iChar1 = 5 Then 'REV
                        iChar1 = reader.ReadByte()
                        iChar1 = reader.ReadByte()
                        iFloat = reader.ReadSingle()
                    ElseIf iChar1 = 6 Then 'spline
                        iFloat = reader.ReadSingle()
                        iFloat = reader.ReadSingle()
                    ElseIf iChar1 = 7 Then 'linetype
                        iChar1 = reader.ReadByte()
                        iChar1 = reader.ReadByte()
                    Else
                        Select Case iChar1
                            Case Is = 8
                            Case Is = 100
                        End Select
                    End If
                End If
                iChar1 = reader.ReadByte()
            End While


            ' The new bitmap is handed to the picture box rather than disposed. Only the drawing
            ' objects are released.
            reader.Close()
            fstream.Close()
            g.Dispose()
            pen.Dispose()

            pic.BackgroundImage = bmp
            DibuixaFigura = True
        Catch ex As Exception
            reader.Close()
            fstream.Close()
            g.Dispose()
            If pen IsNot Nothing Then pen.Dispose()
            ' Only a newly created bitmap is disposed. The background keeps showing the previous
            ' drawing.
            If bmp IsNot Nothing AndAlso bmp IsNot bmpAnt Then bmp.Dispose()
            bmp = bmpAnt
            DibuixaFigura = False
        End Try
    End Function

    ''' <summary>
    ''' Returns the unscaled extents in file units from the last draw.
    ''' </summary>
    Public Sub getMides(ByRef lWidthPreview As Long, ByRef lHeightPreview As Long)
        lWidthPreview = imgX
        lHeightPreview = imgY
    End Sub

    Private Sub Transforma(ByRef p As parella, ByVal r As Double, ByVal xcMin As Long, _
                            ByVal ycMin As Long, ByVal iEfecte As Short)

        Dim tmp As Long

        ' For codes 1, 3, 5 and 7, the axes are swapped, which turns the figure by a quarter.
        If iEfecte = EF_MENY90 Or iEfecte = EF_MIRHOR Or iEfecte = 5 Or iEfecte = 7 Then
            tmp = p.X
            p.X = p.Y
            p.Y = tmp
        End If

        ' The offset is subtracted before mirroring, so the flips work inside the 0-to-extent
        ' range. For example, with imgX 800, a point 100 past xmin flips to 700, and at rel 0.5 it
        ' becomes pixel 350.
        p.X -= xcMin
        p.Y -= ycMin

        Select Case iEfecte
            Case EF_MES90
            Case EF_MENY90
                p.X = imgX - p.X
            Case EF_MIRVER
                p.X = imgX - p.X
                p.Y = imgY - p.Y
            Case EF_MIRHOR
                p.Y = imgY - p.Y
            Case 4
                p.X = imgX - p.X
            Case 6
                p.Y = imgY - p.Y
            Case 5
                p.X = imgX - p.X
                p.Y = imgY - p.Y
            Case 7
        End Select

        p.X *= r
        p.Y *= r

    End Sub

    Public Function getEfecte() As Long
        getEfecte = iEfecte
    End Function

    ''' <summary>
    ''' Picks the next orientation from the current one and an operation index from 0 to 3, using a
    ''' fixed table, then redraws the last file. For example, from code 0 index 0 gives 1, and from
    ''' 1 index 1 gives 0. DibuixaFigura must have run first so that sFitxer is set.
    ''' </summary>
    Public Sub CanviEfecte(ByVal i As Long)

        ' Clearing the overlay and pumping messages lets the picture repaint before the slower
        ' redraw.
        pic.Image = Nothing
        Application.DoEvents()

        If iEfecte = 0 Then
            If i = 0 Then iEfecte = 1  '90 drets
            If i = 1 Then iEfecte = 3  'simetric vertical
            If i = 2 Then iEfecte = 6  'simetric diagonal dreta
            If i = 3 Then iEfecte = 4  'simetric horital
        ElseIf iEfecte = 1 Then
            If i = 0 Then iEfecte = 2
            If i = 1 Then iEfecte = 0  '90 esquerra
            If i = 2 Then iEfecte = 5  'simetric diagonal esquerra
            If i = 3 Then iEfecte = 7
        ElseIf iEfecte = 2 Then
            If i = 0 Then iEfecte = 3  'simetric vertical
            If i = 1 Then iEfecte = 1
            If i = 2 Then iEfecte = 4  'simetric horital
            If i = 3 Then iEfecte = 6  'simetric diagonal esquerra
        ElseIf iEfecte = 3 Then
            If i = 0 Then iEfecte = 0  '90 esquerra
            If i = 1 Then iEfecte = 2
            If i = 2 Then iEfecte = 7
            If i = 3 Then iEfecte = 5  'simetric diagonal dreta
        ElseIf iEfecte = 4 Then
            If i = 0 Then iEfecte = 5
            If i = 1 Then iEfecte = 7
            If i = 2 Then iEfecte = 2
            If i = 3 Then iEfecte = 0
        ElseIf iEfecte = 5 Then
            If i = 0 Then iEfecte = 6  'simetric diagonal dreta
            If i = 1 Then iEfecte = 4
            If i = 2 Then iEfecte = 1
            If i = 3 Then iEfecte = 3
        ElseIf iEfecte = 6 Then
            If i = 0 Then iEfecte = 7
            If i = 1 Then iEfecte = 5  'simetric diagonal esquerra
            If i = 2 Then iEfecte = 0
            If i = 3 Then iEfecte = 2
        ElseIf iEfecte = 7 Then
            If i = 0 Then iEfecte = 4
            If i = 1 Then iEfecte = 6
            If i = 2 Then iEfecte = 3  'simetric vertical
            If i = 3 Then iEfecte = 1
        End If
        Call DibuixaFigura(sFitxer, False)
    End Sub

    ''' <summary>
    ''' Sets the orientation code directly, bypassing the table in CanviEfecte. A code outside 0 to
    ''' 7 is read unswapped and gets no mirroring.
    ''' </summary>
    Public Sub DrawEffect(ByVal i As Integer)
        pic.Image = Nothing
        Application.DoEvents()
        iEfecte = i
        Call DibuixaFigura(sFitxer, False)
    End Sub

    ''' <summary>
    ''' Returns False exactly for the axis-swapping codes 1, 3, 5 and 7.
    ''' </summary>
    Public Function EsVertical() As Boolean
        If (iEfecte = 5 Or iEfecte = EF_MENY90 Or iEfecte = 7 Or iEfecte = EF_MIRHOR) Then
            EsVertical = False
        Else
            EsVertical = True
        End If
    End Function

    Public Sub DibuixaLinies(ByVal xmin As Integer, ByVal xmax As Integer)

        Dim ini1 As Integer, fin1 As Integer
        Dim g As Graphics

        ' Percentages become pixel columns. For example, with a width of 400, 25 gives column 100.
        ini1 = pic.Width * xmin / 100
        fin1 = pic.Width * xmax / 100

        ' The overlay bitmap is created on first use. Clearing it to transparent removes earlier
        ' markers and leaves the background figure visible.
        If IsNothing(pic.Image) Then
            pic.Image = New Bitmap(pic.Width, pic.Height)
        End If
        g = Graphics.FromImage(pic.Image)
        g.Clear(Color.Transparent)
        g.DrawLine(Pens.Green, ini1, 0, ini1, pic.Height)
        g.DrawLine(Pens.Red, fin1, 0, fin1, pic.Height)
        g.Dispose()
        pic.Refresh()

    End Sub

    Public Sub AnulaLinies()
    End Sub

    ''' <summary>
    ''' Hatches the columns outside the xmin to xmax percentage range, replacing any previous
    ''' overlay.
    ''' </summary>
    Public Sub DrawNoPrintingZone(ByVal color As Color, ByVal xmin As Integer, _
                                    ByVal xmax As Integer, ByVal LineWidth As Integer, ByVal LineSep As Integer)

        Dim pen As Pen
        Dim g As Graphics
        Dim i As Integer
        Dim ini1 As Integer
        Dim fin1 As Integer


        ini1 = pic.Width * xmin / 100
        fin1 = pic.Width * xmax / 100

        If IsNothing(pic.Image) Then
            pic.Image = New Bitmap(pic.Width, pic.Height)
        End If

        g = Graphics.FromImage(pic.Image)
        pen = New Pen(color, LineWidth)
        g.Clear(Color.Transparent)

        ' Draw lines to screen.
        For i = 0 To ini1
            g.DrawLine(pen, i, 0, i, pic.Height)
            ' The For loop adds 1 after this increment, so lines are LineSep + 1 apart. For
            ' example, with LineSep 4 and ini1 12, lines fall at 0, 5 and 10.
            i += LineSep
        Next i

        ' Draw lines to screen.
        For i = fin1 To pic.Width
            g.DrawLine(pen, i, 0, i, pic.Height)
            i += LineSep
        Next i

        g.Dispose()
        pen.Dispose()
        pic.Refresh()

    End Sub

    ''' <summary>
    ''' Hatches the columns from xStart to xEnd percent, with the same LineSep + 1 spacing. Passing
    ''' bClear as False adds to the overlay, for example on top of a no-printing zone.
    ''' </summary>
    Public Sub DrawPrintingZone(ByVal bClear As Boolean, ByVal color As Color, ByVal xStart As Integer, _
                                    ByVal xEnd As Integer, ByVal LineWidth As Integer, ByVal LineSep As Integer)

        Dim ini1 As Integer, fin1 As Integer
        Dim pen As Pen
        Dim g As Graphics
        Dim i As Integer

        ini1 = pic.Width * xStart / 100
        fin1 = pic.Width * xEnd / 100


        If IsNothing(pic.Image) Then
            pic.Image = New Bitmap(pic.Width, pic.Height)
        End If

        g = Graphics.FromImage(pic.Image)
        pen = New Pen(color, LineWidth)

        i = 0

        If (bClear) Then
            g.Clear(Color.Transparent)
        End If

        ' Draw lines to screen.
        For i = ini1 To fin1
            g.DrawLine(pen, i, 0, i, pic.Height)
            i += LineSep
        Next i

        g.Dispose()
        pen.Dispose()
        pic.Refresh()

    End Sub

    ''' <summary>
    ''' Width of the current figure in pixels, rounded to Integer. For example, an 800-unit extent
    ''' at rel 0.5 gives 400.
    ''' </summary>
    Public Function picsPicture() As Integer

        picsPicture = imgX * rel

    End Function


End Module
