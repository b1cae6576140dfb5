''' <summary>
''' Previsualització d'un fitxer prerasteritzat (fotografia): franja a imprimir (TRB0600 des de,
''' TRB0601 fins a, en %), percentatge en directe mentre s'imprimeix, i ICON_PRINT que envia el
''' fitxer amb la franja triada per FRM0200.
''' </summary>
Public Class FRM1200
    ''' <summary>
    ''' Files passed to Init. All of them receive the same print band when ICON_PRINT is clicked.
    ''' </summary>
    Dim lFiles As New List(Of oInfoUp)
    ''' <summary>
    ''' The value from the last ViewPartialPrint call, kept so TRB_Scroll can pass it back.
    ''' </summary>
    Dim iMirror As Integer

    Public Sub Init(ByVal l As List(Of oInfoUp))
        Dim lWidth As Long, lHeight As Long

        lFiles = l
        ' The preview is bound before the empty check. With no files, the labels keep their
        ' current text.
        fotografia.Init(PIC_Preview)
        If lFiles.Count = 0 Then Exit Sub
        Try
            fotografia.DibuixaFigura(lFiles(0).getPreRasterName)
            fotografia.getMides(lWidth, lHeight)
            ' 40 unitats de preraster per mm
            LBL_Name.Text = lFiles(0).getName
            ' Only the first file is measured. For example, a width of 40000 units gives 1000,
            ' shown through unitConverter with unit 0.
            LBL_Size.Text = unitConverter.showValue(CInt(lWidth / 40), 0) & " x " & unitConverter.showValue(CInt(lHeight / 40), 0) & " " & unitConverter.getUnitats(0)
        Catch ex As Exception
            LBL_Name.Text = lFiles(0).getName
            LBL_Size.Text = mMsgs.getText(ERR_NO_IMG, False)
        End Try
    End Sub

    Public Sub ViewPartialPrint(ByVal iMinX As Integer, ByVal iMaxX As Integer, ByVal iMirr As Integer)
        iMirror = iMirr
        If iMinX < TRB0600.Minimum Or iMinX > TRB0600.Maximum Then iMinX = 0
        ' Out-of-range bounds fall back to the full band. For example, 30 and 20 become 30 and
        ' 100.
        If iMaxX < iMinX Or iMaxX > TRB0601.Maximum Then iMaxX = 100
        TRB0600.Value = iMinX
        TRB0601.Value = iMaxX
        Try
            ' Drawing errors are ignored so the sliders still update.
            fotografia.DrawNoPrintingZone(Color.Gray, iMinX, iMaxX, 1, 3)
        Catch ex As Exception
        End Try
    End Sub

    Public Sub enableControls(ByVal b As Boolean)
        GB_controls.Enabled = b
        ICON_PRINT.Enabled = b
    End Sub

    Private Sub TRB_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TRB0600.Scroll, TRB0601.Scroll
        ' la franja no es pot creuar
        If TRB0600.Value > TRB0601.Value Then
            ' The slider being dragged pushes the other one along. For example, moving TRB0600 to
            ' 70 while TRB0601 is at 60 sets both to 70.
            If sender Is TRB0600 Then TRB0601.Value = TRB0600.Value Else TRB0600.Value = TRB0601.Value
        End If
        ViewPartialPrint(TRB0600.Value, TRB0601.Value, iMirror)
    End Sub

    Private Sub TimerPreviewPrint_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerPreviewPrint.Tick
        Dim iPercent As Integer = getEstat.getProgressPrint
        PercentPrint.Text = CStr(iPercent) & " %"
        Try
            ' The printed part is drawn green from 0 up to the current percentage on each tick.
            fotografia.DrawPrintingZone(True, Color.Green, 0, iPercent, 1, 3)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ICON_PRINT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ICON_PRINT.Click, LBL1202.Click
        If lFiles.Count = 0 Then Exit Sub
        For Each o As oInfoUp In lFiles
            o.setMinX(TRB0600.Value)
            o.setMaxX(TRB0601.Value)
        Next
        Dim F As New FRM0200
        F.setPars(lFiles)
        F.ShowDialog()
        ' The preview closes once FRM0200 returns, whatever its result.
        Me.Close()
    End Sub

    Private Sub FRM1200_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Stopping the timer keeps Tick from drawing on a closed form.
        TimerPreviewPrint.Stop()
    End Sub
End Class
