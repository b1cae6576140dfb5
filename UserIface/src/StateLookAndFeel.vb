''' <summary>
''' Turns the printer status held in a shared oStatus into the look of an FRM0600 form: the state
''' icon, the play, pause and cancel buttons, four ink pictures, four incidence pictures, the job
''' label, the progress bar and the paper-width text. Init must run first to store the status
''' object, and ShowState reads it on each refresh. ShowState always sets ink, width and
''' ink-quantity controls, then passes control to one or more marcar helpers chosen by the state
''' code. Each helper writes into the form held in the module-level frm, so a later helper
''' overwrites whatever an earlier one set. The Show functions return 0 on success or 40 when a
''' runtime error reaches their handler.
''' </summary>
Friend Module StateLookAndFeel

    ''' <summary>
    ''' Form that every helper draws on; ShowState and ShowZeroState replace it with their argument
    ''' on each call.
    ''' </summary>
    Private frm As FRM0600
    ''' <summary>
    ''' Status source read by every method; only Init assigns it, so a Show call before Init fails
    ''' into the 40 error path.
    ''' </summary>
    Private oEstat As oStatus

    Private Const RED As Integer = 1
    Private Const BLACK As Integer = 0

    Public Sub Init(f As FRM0600, o As oStatus)

        frm = f
        oEstat = o

    End Sub

    ''' <summary>
    ''' Chooses the ink picture for one head from its cartridge type. Any type outside 0 to 3 leaves
    ''' the current image, and load errors are swallowed, so the caller never sees a failure.
    ''' </summary>
    Private Function NewInkLevel(ByVal pos As System.Windows.Forms.PictureBox, iType As Integer, iCapacity As Integer, iConsumption As Integer) As Integer
        Try
            Select Case iType
                Case 0 'desconegut o cartutxo no present 
                    pos.Image = getICO("\tinta\NO.png")
                Case 1 'negre buit 
                    pos.Image = getICO("\tinta\BLACK.png")
                Case 2 ' negre + 
                    ' The file name carries the rounded level, so type 2 with level 80 loads
                    ' \tinta\BLACK80+.png; images must exist for every step from 0 to 100.
                    pos.Image = getICO("\tinta\BLACK" & CStr(InkPercentLevel(iCapacity, iConsumption)) & "+.png")
                Case 3 ' color+
                    pos.Image = getICO("\tinta\RED" & CStr(InkPercentLevel(iCapacity, iConsumption)) & "+.png")
            End Select
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Rounds the remaining-ink percentage up to the next multiple of ten, for example capacity 500
    ''' and consumption 130 give 74 percent, which returns 80.
    ''' </summary>
    Private Function InkPercentLevel(iCapacity As Integer, iConsumption As Integer) As Integer
        Try
            Dim iResult As Double = 0
            ' Integer operands of / produce a Double, so a zero capacity gives Infinity or NaN
            ' rather than an exception: Infinity returns 100, while NaN and negative results match
            ' no test and fall out with the default 0.
            iResult = ((iCapacity - iConsumption) / iCapacity) * 100
            If iResult = 0 Then Return 0
            ' An exact boundary moves up a step, so 10 percent returns 20 and anything from 90
            ' upward returns 100.
            If iResult > 0 And iResult < 10 Then Return 10
            If iResult >= 10 And iResult < 20 Then Return 20
            If iResult >= 20 And iResult < 30 Then Return 30
            If iResult >= 30 And iResult < 40 Then Return 40
            If iResult >= 40 And iResult < 50 Then Return 50
            If iResult >= 50 And iResult < 60 Then Return 60
            If iResult >= 60 And iResult < 70 Then Return 70
            If iResult >= 70 And iResult < 80 Then Return 80
            If iResult >= 80 And iResult < 90 Then Return 90
            If iResult >= 90 Then Return 100
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Shows the disconnected look: hides the job label and progress bar, sets every indicator to
    ''' its offline picture and still shows the converted paper width.
    ''' </summary>
    Public Function ShowZeroState(f As FRM0600)
        On Error GoTo ERR_ShowZeroState
        Dim oRt As Short = 0
        frm = f
        frm.lblNom.Visible = False
        frm.ProgressBar1.Visible = False
        marcarOffLine()
        frm.PaperSize.Text = unitConverter.showValue(oEstat.getWidth, 0)
        Return (oRt)
ERR_ShowZeroState:
        Return 40
    End Function

    ''' <summary>
    ''' Refreshes the whole form from the stored status; bCua is not read here. Any runtime error,
    ''' including those raised inside helpers without their own handler, lands on the 40 return.
    ''' </summary>
    Public Function ShowState(f As FRM0600, bCua As Boolean) As Integer
        On Error GoTo ERR_ShowState
        Dim oRt As Short = 0
        frm = f

        ' State 255 takes the offline path and exits early; Exit Function leaves the Integer
        ' default 0 as the result, not the value ShowZeroState returned.
        If oEstat.estat = 255 Then
            oRt = ShowZeroState(f)
            f.Invalidate()
            Exit Function
        End If

        ' Heads 1 to 4 map to PIC_TINTA_1 to PIC_TINTA_4, each using its own type, capacity and
        ' consumption getters.
        If (oRt = 0) Then NewInkLevel(f.PIC_TINTA_1, oEstat.getTypePH1, oEstat.getCapPH1, oEstat.getConPH1)
        If (oRt = 0) Then NewInkLevel(f.PIC_TINTA_2, oEstat.getTypePH2, oEstat.getCapPH2, oEstat.getConPH2)
        If (oRt = 0) Then NewInkLevel(f.PIC_TINTA_3, oEstat.getTypePH3, oEstat.getCapPH3, oEstat.getConPH3)
        If (oRt = 0) Then NewInkLevel(f.PIC_TINTA_4, oEstat.getTypePH4, oEstat.getCapPH4, oEstat.getConPH4)
        frm.PaperSize.Text = unitConverter.showValue(oEstat.getWidth, 0)

        ' The per-square-metre estimate is shown only when AllRennerenCartridge holds; otherwise
        ' both controls are disabled and a dashed placeholder is shown.
        If oEstat.AllRennerenCartridge Then
            frm.Pic_Inkm2.Enabled = True ' show image
            frm.InkQuantity.Enabled = True ' show text 
            frm.InkQuantity.Text = CStr(oEstat.getM2ToPrint) & "m2"
        Else
            frm.Pic_Inkm2.Enabled = False
            frm.InkQuantity.Enabled = False
            frm.InkQuantity.Text = "- - - -m2"
        End If

        ' Label and progress bar start visible only for print, pause and incidence; the helpers
        ' below may change that again.
        frm.lblNom.Visible = (oEstat.estat = cte.ST_PLT_PRINT) Or (oEstat.estat = cte.ST_PLT_PAUSE) Or (oEstat.estat = cte.ST_PLT_INCIDENCE)
        frm.ProgressBar1.Visible = (oEstat.estat = cte.ST_PLT_PRINT) Or (oEstat.estat = cte.ST_PLT_PAUSE) Or (oEstat.estat = cte.ST_PLT_INCIDENCE)
        ' The helpers run after the converted width was written, and most of them overwrite
        ' PaperSize with the raw CStr of the width.
        Select Case oEstat.estat
            Case cte.ST_PLT_WAIT
                marcarWait()
                desmarcarIncidencia()

            Case cte.ST_PLT_PRINT
                marcarPrint(oEstat.getCopies, oEstat.getCopiesOk)
                desmarcarIncidencia()

            ' Order matters here: marcarBusy replaces the warning icon and buttons set by
            ' marcarIncidencia, and desmarcarIncidencia then resets the four incidence pictures,
            ' so only the label and progress-bar changes from marcarIncidencia remain.
            Case cte.ST_PLT_BUSY
                marcarIncidencia(oEstat.SubEstat, oEstat.getCopies, oEstat.getCopiesOk)
                marcarBusy()
                desmarcarIncidencia()
            Case cte.ST_PLT_INCIDENCE
                marcarIncidencia(oEstat.SubEstat, oEstat.getCopies, oEstat.getCopiesOk)

            Case cte.ST_PLT_FAIL
                marcarAveria()

            Case cte.ST_PLT_LOST_PRINT
                marcarPrint(oEstat.getCopies, oEstat.getCopiesOk)
                desmarcarIncidencia()

            ' marcarPause runs last, so its icon and buttons (play on, pause off, cancel on) win,
            ' while the incidence pictures from marcarIncidencia stay.
            Case cte.ST_PLT_PAUSE
                marcarPrint(oEstat.getCopies, oEstat.getCopiesOk)
                marcarIncidencia(oEstat.SubEstat, oEstat.getCopies, oEstat.getCopiesOk)
                marcarPause(oEstat.getCopies, oEstat.getCopiesOk)

            ' Disconnected state changes nothing beyond the common updates above.
            Case cte.ST_PLT_DISC
        End Select

        Return (oRt)
ERR_ShowState:
        Return 40
    End Function
    ''' <summary>
    ''' Idle look: all three queue buttons are disabled because no job is running.
    ''' </summary>
    Private Function marcarWait() As Short
        On Error GoTo ERR_MarcarWait

        frm.ICON_PLT_STATE.Image = getICO("\indicadors\wait_anim.gif") 'plotter en repos, esperant ordres...
        frm.icon_PLAY.Image = getICO("\gestio cua\Button Play_27 disable.png") 'play desactivat.. cap comanda en marxa
        frm.icon_PAUSE.Image = getICO("\gestio cua\Button Pause_27 disable.png") 'pause desactivat.. cap comanda en marxa
        frm.icon_PLAY.Enabled = False
        frm.icon_PAUSE.Enabled = False
        frm.icon_CANCEL.Enabled = False
        frm.PaperSize.Text = CStr(oEstat.getWidth)

        Return 0
ERR_MarcarWait:
        Return 40
    End Function
    ''' <summary>
    ''' Offline look used by ShowZeroState; it also replaces ink pictures with the unknown image so
    ''' stale levels are not shown.
    ''' </summary>
    Private Function marcarOffLine() As Short
        On Error GoTo ERR_marcarOffLine

        frm.ICON_PLT_STATE.Image = getICO("\indicadors\plotterNoComunicate.png") 'plotter desconectat de la xarxa
        frm.icon_PLAY.Image = getICO("\gestio cua\Button Play_27 disable.png") 'play desactivat.. cap comanda en marxa
        frm.icon_PAUSE.Image = getICO("\gestio cua\Button Pause_27 disable.png") 'pause desactivat.. cap comanda en marxa
        frm.icon_PLAY.Enabled = False
        frm.icon_PAUSE.Enabled = False
        frm.icon_CANCEL.Enabled = False

        frm.PIC_INCI_1.Image = getICO("\info\ink.png")
        frm.PIC_INCI_2.Image = getICO("\info\paper in.png")
        frm.PIC_INCI_3.Image = getICO("\info\paper out.png")
        frm.PIC_INCI_4.Image = getICO("\info\plt tapa.png")

        frm.PIC_TINTA_1.Image = getICO("\tinta\UNKNOWN.png")
        frm.PIC_TINTA_2.Image = getICO("\tinta\UNKNOWN.png")
        frm.PIC_TINTA_3.Image = getICO("\tinta\UNKNOWN.png")
        frm.PIC_TINTA_4.Image = getICO("\tinta\UNKNOWN.png")

        Return 0
ERR_marcarOffLine:
        Return 40
    End Function

    Private Function marcarAveria() As Short
        On Error GoTo ERR_MarcarAveria
        frm.ICON_PLT_STATE.Image = getICO("\indicadors\fail_anim.gif")
        frm.icon_PLAY.Image = getICO("\gestio cua\Button Play_27 disable.png")
        frm.icon_PAUSE.Image = getICO("\gestio cua\Button Pause_27 disable.png")
        frm.icon_PLAY.Enabled = False
        frm.icon_PAUSE.Enabled = False
        frm.icon_CANCEL.Enabled = False
        Return 0
ERR_MarcarAveria:
        Return 40
    End Function
    Private Function marcarBusy() As Short
        On Error GoTo ERR_MarcarBusy
        frm.ICON_PLT_STATE.Image = getICO("\indicadors\busy_anim.gif")
        frm.icon_PLAY.Image = getICO("\gestio cua\Button Play_27 disable.png")
        frm.icon_PAUSE.Image = getICO("\gestio cua\Button Pause_27 disable.png")
        frm.icon_PLAY.Enabled = False
        frm.icon_PAUSE.Enabled = False
        frm.icon_CANCEL.Enabled = False
        frm.PaperSize.Text = CStr(oEstat.getWidth)
        Return 0
ERR_MarcarBusy:
        Return 40
    End Function
    ''' <summary>
    ''' Pause look: play becomes the only way forward, cancel stays available, and the job name
    ''' comes from trans.jobEnPlay.
    ''' </summary>
    Private Function marcarPause(iCpy As Integer, iCpyOk As Integer) As Short
        Dim iState As Integer
        Dim sJobInPlay As String = String.Empty
        On Error GoTo ERR_MarcarPause
        frm.ICON_PLT_STATE.Image = getICO("\indicadors\pause_anim.gif")
        frm.icon_PLAY.Image = getICO("\gestio cua\Button Play_27.png")
        frm.icon_PAUSE.Image = getICO("\gestio cua\Button Pause_27 disable.png")
        frm.PaperSize.Text = CStr(oEstat.getWidth)
        frm.icon_PLAY.Enabled = True
        frm.icon_PAUSE.Enabled = False
        frm.icon_CANCEL.Enabled = True
        iState = trans.jobEnPlay(sJobInPlay)
        ' With no job name after the call, the label is cleared and the progress bar hidden; a
        ' negative iState keeps the old label text but still shows the bar.
        If sJobInPlay <> String.Empty Then
            If (iState >= 0) Then
                ' Str adds a leading space for non-negative numbers, so 1 of 3 copies for job A
                ' reads "( 1 /  3) A".
                frm.lblNom.Text = "(" & Str(iCpyOk) & " / " & Str(iCpy) & ") " & sJobInPlay
            End If
            frm.ProgressBar1.Visible = True
            Return 0
        Else
            frm.lblNom.Text = ""
            frm.ProgressBar1.Visible = False
            Return 0
        End If
ERR_MarcarPause:
        Return 40
    End Function

    ''' <summary>
    ''' Print look: pause and cancel enabled, play disabled. It has no error handler, so failures
    ''' propagate to ShowState.
    ''' </summary>
    Private Function marcarPrint(iCpy As Integer, iCpyOk As Integer) As Short
        Dim iState As Integer
        Dim sJobInPlay As String = ""
        frm.ICON_PLT_STATE.Image = getICO("\indicadors\print_anim.gif")
        frm.icon_PLAY.Image = getICO("\gestio cua\Button Play_27 disable.png")
        frm.icon_PAUSE.Image = getICO("\gestio cua\Button Pause_27.png")
        frm.icon_PLAY.Enabled = False
        frm.icon_PAUSE.Enabled = True
        frm.icon_CANCEL.Enabled = True
        frm.PaperSize.Text = CStr(oEstat.getWidth)
        frm.ProgressBar1.Visible = True
        ' A progress value outside the bar's Minimum to Maximum raises an exception, which
        ' ShowState turns into 40.
        frm.ProgressBar1.Value = CInt(oEstat.getProgressPrint)
        iState = trans.jobEnPlay(sJobInPlay)
        If iState >= 0 Then
            frm.lblNom.Text = "(" & Str(iCpyOk) & " / " & Str(iCpy) & ") " & sJobInPlay
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Warning look with all queue buttons disabled; each incidence picture reflects one bit of the
    ''' sub-state code.
    ''' </summary>
    Private Function marcarIncidencia(iCodiInc As Integer, iCpy As Integer, iCpyOk As Integer) As Short
        Dim sJobInPlay As String = ""
        frm.ICON_PLT_STATE.Image = getICO("\indicadors\Warning_anim.gif")
        frm.icon_PLAY.Image = getICO("\gestio cua\Button Play_27 disable.png")
        frm.icon_PAUSE.Image = getICO("\gestio cua\Button Pause_27 disable.png")
        frm.icon_PLAY.Enabled = False
        frm.icon_PAUSE.Enabled = False
        frm.icon_CANCEL.Enabled = False
        frm.PaperSize.Text = CStr(oEstat.getWidth)
        If sJobInPlay <> "" Then
            Dim iState As Integer
            iState = trans.jobEnPlay(sJobInPlay)
            If iState >= 0 Then frm.lblNom.Text = "(" & Str(iCpyOk) & " / " & Str(iCpy) & ") " & sJobInPlay
            frm.ProgressBar1.Visible = True
        Else
            frm.lblNom.Text = ""
            frm.ProgressBar1.Visible = False
        End If
        ' Bit 1 is cartridge, 2 paper out, 4 paper in, 8 cover; for example 5 sets bits 1 and 4,
        ' animating PIC_INCI_1 and PIC_INCI_3 while the others show their ok image.
        If iCodiInc And 1 Then
            frm.PIC_INCI_1.Image = getICO("\info\NoCartridge_anim.gif")
        Else
            frm.PIC_INCI_1.Visible = True
            frm.PIC_INCI_1.Image = getICO("\info\cartutxo ok.png")
        End If
        If iCodiInc And 2 Then
            frm.PIC_INCI_2.Image = getICO("\info\PaperOutKO_anim.gif")
        Else
            frm.PIC_INCI_2.Visible = True
            frm.PIC_INCI_2.Image = getICO("\info\treure paper ok.png")
        End If
        If iCodiInc And 4 Then
            frm.PIC_INCI_3.Image = getICO("\info\PaperInKO_anim.gif")
            Dim FRM_1200 As New FRM1200
        Else
            frm.PIC_INCI_3.Visible = True
            frm.PIC_INCI_3.Image = getICO("\info\posar paper ok.png")
        End If
        If iCodiInc And 8 Then
            frm.PIC_INCI_4.Image = getICO("\info\ploterCoverKO_anim.gif")
        Else
            frm.PIC_INCI_4.Visible = True
            frm.PIC_INCI_4.Image = getICO("\info\tapa tancada.png")
        End If
        Return 0

    End Function

    ''' <summary>
    ''' Puts all four incidence pictures back to visible and their ok images, undoing what
    ''' marcarIncidencia showed.
    ''' </summary>
    Private Function desmarcarIncidencia() As Short
        frm.PIC_INCI_1.Visible = True
        frm.PIC_INCI_2.Visible = True
        frm.PIC_INCI_3.Visible = True
        frm.PIC_INCI_4.Visible = True
        frm.PIC_INCI_1.Image = getICO("\info\cartutxo ok.png")
        frm.PIC_INCI_2.Image = getICO("\info\treure paper ok.png")
        frm.PIC_INCI_3.Image = getICO("\info\posar paper ok.png")
        frm.PIC_INCI_4.Image = getICO("\info\tapa tancada.png")
        Return 0
    End Function

End Module
