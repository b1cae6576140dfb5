''' <summary>
''' Renders a vector figure stored in a binary file into a PictureBox and lets the user zoom and pan
''' it. init_Pars_Figura reads the figure's bounding box from the file's last 20 bytes and fits a
''' scale to the control. DibuixaFigura then replays the file's command stream, mirroring each point
''' inside that box and drawing segments through dibuixaLinia onto a fresh bitmap, which Draw,
''' RefreshImage or ZoomAndRefreshImage set as the control's background. The window fields win_* and
''' the scale rel are the shared state: zooming rebuilds them from a pixel rectangle, and the move
''' methods shift them by a tenth of their span. setObject and setFileName must be called before
''' init_Pars_Figura, and that before any drawing, while a selection rectangle lives separately on
''' the control's foreground Image.
''' </summary>
Public Class fotoZoom

#Region "Declarations"

    ''' <summary>
    ''' A point in file coordinates; DibuixaFigura fills Y before X, matching the order the values
    ''' are stored.
    ''' </summary>
    Private Structure parella
        Dim Y As Integer
        Dim X As Integer
    End Structure

    Private Const EF_NO_0 As Integer = 0
    Private Const EF_NO_90 As Integer = 1
    Private Const EF_NO_180 As Integer = 2
    Private Const EF_NO_270 As Integer = 3

    Private Const EF_SI_0 As Integer = 4
    Private Const EF_SI_90 As Integer = 5
    Private Const EF_SI_180 As Integer = 6
    Private Const EF_SI_270 As Integer = 7

    Private Const EF_MES90 As Integer = 0
    Private Const EF_MENY90 As Integer = 1
    Private Const EF_MIRVER As Integer = 2
    Private Const EF_MIRHOR As Integer = 3

    ''' <summary>
    ''' bmp is rebuilt on each redraw and becomes the control's BackgroundImage; g is only usable
    ''' during a redraw, since each redraw disposes it after DibuixaFigura.
    ''' </summary>
    Private bmp As Bitmap
    Private g As Graphics
    Private oPen As Pen
    Private oPenFons As Pen

    Private gFons As Rectangle
    Private oPenZoom As Pen
    Private gZoom As Rectangle
    Private gArea As Rectangle

    Private iEfecte As Long
    Private oPicBox As PictureBox
    Private PicBoxWidth As Long
    Private PicBoxHeight As Long

    Private sNomFitxer As String = ""
    Private imgX As Integer
    Private imgY As Integer

    ''' <summary>
    ''' Bounding box from the file trailer; DibuixaFigura mirrors every point across it, so a point
    ''' at coordMinX lands at coordMaxX.
    ''' </summary>
    Private coordMinX As Integer
    Private coordMinY As Integer
    Private coordMaxX As Integer
    Private coordMaxY As Integer

    ''' <summary>
    ''' Visible window in file coordinates; dibuixaLinia maps win_x_min and win_y_min to pixel 0,
    ''' and zoom and pan change only these and rel.
    ''' </summary>
    Private win_x_min As Integer
    Private win_y_min As Integer
    Private win_x_max As Integer
    Private win_y_max As Integer

    ''' <summary>
    ''' rel is pixels per file unit, shared by both axes; of rel_x and rel_y, the one set to -1
    ''' marks the axis that did not limit the fit, while the other keeps its ratio.
    ''' </summary>
    Private rel As Double
    Private rel_x As Double
    Private rel_y As Double

    Private cnt_x As Long
    Private cnt_Y As Long


#End Region

#Region "Vists"

    Public Sub New()
    End Sub

    Public Sub setFileName(ByVal s As String)
        sNomFitxer = s
    End Sub

    ''' <summary>
    ''' Width and height are captured here, but the scale and bitmap code later reads the live
    ''' control size.
    ''' </summary>
    Public Sub setObject(ByRef o As PictureBox)
        oPicBox = o
        PicBoxWidth = o.Width
        PicBoxHeight = o.Height
    End Sub

    Public Sub Clear()
        ' Neteja grafica
        cnt_x = 0 : cnt_Y = 0
        iEfecte = 2
        oPicBox.Image = Nothing
        ' DoEvents lets the control repaint empty before the caller goes on.
        Application.DoEvents()
    End Sub

    Public Function init_Pars_Figura() As Boolean
        Dim x As Byte
        Dim xn As Single
        Dim lUnitBytes As Int32

        ' Opened outside the Try, so a missing or locked file throws to the caller instead of
        ' returning False.
        Dim oStream1 As New IO.FileStream(sNomFitxer, IO.FileMode.Open)
        Dim oBinarReader As New IO.BinaryReader(oStream1)

        ' --------------------------------
        ' Cal posar aixo que darrere ve el N pointcount
        ' --------------------------------

        lUnitBytes = 20
        Try
            ' The trailer is four records of a tag byte, ignored, then a Single; rounded to
            ' Integer they give, in order, minimum Y, maximum Y, minimum X and maximum X. A file
            ' shorter than 20 bytes makes the position negative, which throws and returns False.
            oStream1.Position = oBinarReader.BaseStream.Length - lUnitBytes

            ' xsup, ysup, xinf, yxinf
            x = oBinarReader.ReadByte()
            xn = oBinarReader.ReadSingle()

            Dim ya As Integer = Convert.ToInt32(xn)
            x = oBinarReader.ReadByte()
            xn = oBinarReader.ReadSingle()
            Dim xb As Integer = Convert.ToInt32(xn)

            x = oBinarReader.ReadByte()
            xn = oBinarReader.ReadSingle()
            Dim xa As Integer = Convert.ToInt32(xn)

            x = oBinarReader.ReadByte()
            xn = oBinarReader.ReadSingle()
            Dim yb As Integer = Convert.ToInt32(xn)

            coordMaxX = yb
            coordMaxY = xb

            coordMinX = xa
            coordMinY = ya


            ' Extents are absolute differences, so swapped minimum and maximum still give a
            ' positive size.
            If yb > xa Then
                imgX = yb - xa
            Else
                imgX = xa - yb
            End If

            If xb > ya Then
                imgY = xb - ya
            Else
                imgY = ya - xb
            End If
            ' Example: a 400x300 control with extents 2000 by 1000 gives rel_x 0.2 and rel_y 0.3;
            ' x limits, so rel is 0.2, then 0.18 after the margin below.
            rel_y = oPicBox.Height / imgY
            rel_x = oPicBox.Width / imgX

            If rel_y > rel_x Then
                rel = rel_x
                rel_y = -1
            Else
                rel = rel_y
                rel_x = -1
            End If

            ' Shrinks the fit by 10 percent; since the window minimum maps to pixel 0, the spare
            ' space falls on the right and bottom.
            rel = rel * 0.9

            win_x_min = xa
            win_y_min = ya
            win_x_max = yb
            win_y_max = xb

            oBinarReader.Close()
            oStream1.Close()

            Return True
        Catch ex As Exception

            oBinarReader.Close()
            oStream1.Close()
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Turns a pixel rectangle of the current view, corners (x0,y0) and (xf,yf), into a new window,
    ''' then refits rel without the 10 percent margin so the selection fills the limiting axis.
    ''' </summary>
    Public Sub Recalcul_Pars_Figura(ByVal x0 As Integer, ByVal y0 As Integer, ByVal xf As Integer, ByVal yf As Integer)
        Dim win_x_min_prov As Integer = win_x_min
        Dim win_x_max_prov As Integer = win_x_max
        Dim win_y_min_prov As Integer = win_y_min
        Dim win_y_max_prov As Integer = win_y_max

        ' Pixels are converted back with the drawing scale rel, so x and y share one
        ' scale. Example: rel 0.5, win_x_min 2000, x0 100 and xf 300 give a window
        ' from 2200 to 2600.
        If (rel_y < 0) Then
            win_x_min = CInt(x0 / rel + win_x_min_prov)
            win_y_min = CInt(y0 / rel + win_y_min_prov)
            win_x_max = CInt(xf / rel + win_x_min_prov)
            win_y_max = CInt(yf / rel + win_y_min_prov)
        Else
            win_x_min = CInt(x0 / rel + win_x_min_prov)
            win_y_min = CInt(y0 / rel + win_y_min_prov)
            win_x_max = CInt(xf / rel + win_x_min_prov)
            win_y_max = CInt(yf / rel + win_y_min_prov)
        End If

        imgX = win_x_max - win_x_min
        imgY = win_y_max - win_y_min

        ' Skips refitting for a zero-width or zero-height selection, where the Double division
        ' would give infinity; rel then keeps its previous value.
        If imgX <> 0 And imgY <> 0 Then
            rel_y = oPicBox.Height / imgY
            rel_x = oPicBox.Width / imgX

            If rel_y > rel_x Then
                rel = rel_x
                rel_y = -1
            Else
                rel = rel_y
                rel_x = -1
            End If
        End If

    End Sub

    ''' <summary>
    ''' Must follow init_Pars_Figura or an earlier zoom, because the pixel rectangle is read against
    ''' the current window and rel.
    ''' </summary>
    Public Sub ZoomAndRefreshImage(ByVal x0 As Integer, ByVal y0 As Integer, ByVal xf As Integer, ByVal yf As Integer)
        ' Posar a reinit a l'estat inicial
        oPicBox.BackgroundImage = Nothing
        bmp = New Bitmap(oPicBox.Width, oPicBox.Height, Imaging.PixelFormat.Format32bppArgb)
        g = Graphics.FromImage(bmp)
        oPen = New Pen(Color.DarkOrchid, 1.0F)
        oPenFons = New Pen(Color.White, 1.0F)

        Recalcul_Pars_Figura(x0, y0, xf, yf)
        DibuixaFigura()

        g.Dispose()
        oPicBox.BackgroundImage = bmp

    End Sub

    Public Sub RefreshImage()
        ' The background is released before disposing the old bitmap so the control never paints a
        ' disposed image; used after panning, with the current window and scale.
        oPicBox.BackgroundImage = Nothing
        If bmp IsNot Nothing Then bmp.Dispose()
        If oPen IsNot Nothing Then oPen.Dispose()
        If oPenFons IsNot Nothing Then oPenFons.Dispose()
        bmp = New Bitmap(oPicBox.Width, oPicBox.Height, Imaging.PixelFormat.Format32bppArgb)
        g = Graphics.FromImage(bmp)
        oPen = New Pen(Color.DarkOrchid, 1.0F)
        oPenFons = New Pen(Color.White, 1.0F)

        DibuixaFigura()
        g.Dispose()
        oPicBox.BackgroundImage = bmp

    End Sub

    Public Sub Draw()
        ' Posar a reinit a l'estat inicial
        bmp = New Bitmap(oPicBox.Width, oPicBox.Height, Imaging.PixelFormat.Format32bppArgb)
        g = Graphics.FromImage(bmp)
        oPen = New Pen(Color.DarkOrchid, 1.0F)
        oPenFons = New Pen(Color.White, 1.0F)

        DibuixaFigura()

        If rel_y = -1 Then
        Else

        End If

        g.FillRectangle(Brushes.White, gFons)
        oPicBox.Invalidate()
        g.Dispose()
        oPicBox.BackgroundImage = bmp

    End Sub

#End Region

#Region "Funcions Privades"

    ''' <summary>
    ''' Example: with win_x_min 2000 and rel 0.18, X 2300 maps to pixel 54; the Double results are
    ''' rounded when assigned to Integer.
    ''' </summary>
    Private Sub dibuixaLinia(ByVal p1 As parella, ByVal p2 As parella)
        Dim AuxaX, AuxaY, aux1X, aux1Y As Integer

        aux1X = (((p1.X - win_x_min) * rel))
        aux1Y = (((p1.Y - win_y_min) * rel))
        AuxaX = (((p2.X - win_x_min) * rel))
        AuxaY = (((p2.Y - win_y_min) * rel))

        g.DrawLine(oPen, aux1X, aux1Y, AuxaX, AuxaY)
    End Sub

    ''' <summary>
    ''' Reads the file from the start as one-byte opcodes until 0x64: opcode 1 sets the current
    ''' point, opcode 2 draws to a new point that becomes current. Returns False if the stream ends
    ''' or fails before 0x64, keeping the lines already drawn on bmp.
    ''' </summary>
    Public Function DibuixaFigura() As Boolean
        Dim x As Byte
        Dim xn As Single
        Dim p0, p1 As parella


        Dim oStream1 As New IO.FileStream(sNomFitxer, IO.FileMode.Open)
        Dim oBinarReader As New IO.BinaryReader(oStream1)

        Try

            ' llegir fitxer
            x = oBinarReader.ReadByte()

            ' Recorregut del fitxer
            ' control de final
            While x <> &H64
                ' segons instruccions
                If x = &H0 Then
                ElseIf x = &H1 Then
                    ' punt inicial
                    p0.Y = Convert.ToInt32(oBinarReader.ReadSingle())
                    p0.X = Convert.ToInt32(oBinarReader.ReadSingle())
                    ' Mirrors inside the bounding box on both axes: with coordMinX 100 and
                    ' coordMaxX 500, X 150 becomes 450.
                    p0.X = coordMinX + coordMaxX - p0.X
                    p0.Y = coordMinY + coordMaxY - p0.Y
                ElseIf x = &H2 Then
                    ' punt final
                    p1.Y = Convert.ToInt32(oBinarReader.ReadSingle())
                    p1.X = Convert.ToInt32(oBinarReader.ReadSingle())
                    p1.X = coordMinX + coordMaxX - p1.X
                    p1.Y = coordMinY + coordMaxY - p1.Y
                    dibuixaLinia(p0, p1)
                    ' Carrying the end point forward makes consecutive opcode 2 records a
                    ' polyline.
                    p0 = p1
                ElseIf x = &H3 Then
                    ' Opcodes 3 and 6 skip two Singles, 4 one byte, 5 two bytes and a Single, 7
                    ' two bytes; 0, 8 and unknown opcodes read no operand. Skipping keeps the
                    ' stream aligned on the next opcode.
                    xn = oBinarReader.ReadSingle()
                    xn = oBinarReader.ReadSingle()
                ElseIf x = &H4 Then
                    x = oBinarReader.ReadByte()
                ElseIf x = &H5 Then
                    x = oBinarReader.ReadByte()
                    x = oBinarReader.ReadByte()
                    xn = oBinarReader.ReadSingle()
                ElseIf x = &H6 Then
                    xn = oBinarReader.ReadSingle()
                    xn = oBinarReader.ReadSingle()
                ElseIf x = &H7 Then
                    x = oBinarReader.ReadByte()
                    x = oBinarReader.ReadByte()
                ElseIf x = &H8 Then
                Else
                End If
                ' Llegir el segent
                x = oBinarReader.ReadByte()

            End While

            oBinarReader.Close()
            oStream1.Close()
            Return True

        Catch ex As Exception

            oBinarReader.Close()
            oStream1.Close()
            Return False

        End Try

    End Function

#End Region

    ''' <summary>
    ''' The rectangle goes on the foreground Image, created transparent at control size on first
    ''' use, above the figure in BackgroundImage; clearing to transparent erases only the previous
    ''' rectangle.
    ''' </summary>
    Public Sub DibuixaArea(ByVal xmin As Integer, ByVal ymin As Integer, ByVal ample As Integer, ByVal alt As Integer)
        If IsNothing(oPicBox.Image) Then
            ' Inicialment, esta buit.
            oPicBox.Image = New Bitmap(oPicBox.Width, oPicBox.Height)
        End If
        Dim g1 As Graphics = Graphics.FromImage(oPicBox.Image)
        ' Ens carreguem el rectangle anterior:
        g1.Clear(Color.Transparent)

        ' Dibuixem el nou rectangle:
        g1.DrawRectangle(Pens.Red, xmin, ymin, ample, alt)
        g1.Dispose()
        ' Refresquem el contenidor:
        oPicBox.Refresh()

    End Sub

    ''' <summary>
    ''' Expects oPicBox.Image to exist, as DibuixaArea creates it; after Clear it is Nothing.
    ''' </summary>
    Public Sub AnulaArea()
        Dim g1 As Graphics = Graphics.FromImage(oPicBox.Image)
        ' Ens carreguem el rectangle anterior:
        g1.Clear(Color.Transparent)
        g1.Dispose()
        ' Refresquem el contenidor:
        oPicBox.Refresh()
    End Sub

#Region "Moure figura"

    Public Sub moveLeft()
        ' Shifts the window by a tenth of its span: 1000 to 3000 moves by 200 to 800 to 2800. The
        ' quotient is rounded when assigned to Integer.
        Dim Desp As Integer = (win_x_max - win_x_min) / 10
        win_x_min = win_x_min - Desp
        win_x_max = win_x_max - Desp
        RefreshImage()
    End Sub

    Public Sub moveRight()
        Dim Desp As Integer = (win_x_max - win_x_min) / 10
        win_x_min = win_x_min + Desp
        win_x_max = win_x_max + Desp
        RefreshImage()
    End Sub

    ''' <summary>
    ''' Lowering the window's Y range raises each point's pixel Y, so the drawing moves down in the
    ''' control; moveDown does the opposite.
    ''' </summary>
    Public Sub moveUp()
        Dim Desp As Integer = (win_y_max - win_y_min) / 10
        win_y_min = win_y_min - Desp
        win_y_max = win_y_max - Desp
        RefreshImage()
    End Sub

    Public Sub moveDown()
        Dim Desp As Integer = (win_y_max - win_y_min) / 10
        win_y_min = win_y_min + Desp
        win_y_max = win_y_max + Desp
        RefreshImage()
    End Sub


#End Region

End Class
