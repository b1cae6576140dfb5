''' <summary>
''' Lets the user print a plotter calibration square, enter intended and measured sizes, and send
''' the resulting scale ratios to the plotter, or restore its default calibration. Picking a preset
''' quality fills the intended sizes and enables printing; the print handler writes an HP-GL square
''' file, queues it through trans and then deletes it. Calibrate validates the fields, computes
''' intended/measured ratios and calls trans.Calibration; on a zero result it, like set-default,
''' starts TMR_Calibration. Each tick refreshes the plotter state, and refreshCalibrationState
''' updates label and buttons, stopping the timer when the state settles or once the shared times
''' counter passes 25 in the undefined state.
''' </summary>
Public Class frmCalibrate
    ''' <summary>
    ''' Scale ratios sent to the plotter, computed as intended size divided by measured size, so a
    ''' square printed too small gives a ratio above 1.
    ''' </summary>
    Private dWidthAdjust As Double = 0
    Private dHeightAdjust As Double = 0
    ''' <summary>
    ''' Preset square sizes in millimetres; they are also the default measured values
    ''' TestFilledFields fills in when a measured field is left blank.
    ''' </summary>
    Private Const HQ_SquareWidth As Integer = 1500
    Private Const HQ_SquareHeight As Integer = 2000

    Private Const GQ_SquareWidth As Integer = 1000
    Private Const GQ_SquareHeight As Integer = 1000

    Private Const HQ_Name As String = "HQ CALIBRATION TEST.HGL"
    Private Const GQ_Name As String = "CALIBRATION TEST.HGL"
    ''' <summary>
    ''' Timer ticks since the last calibration command; reset whenever refreshCalibrationState stops
    ''' the timer on state 0, 2 or 3.
    ''' </summary>
    Private times As Integer = 0

#Region "radiobuttons"
    ''' <summary>
    ''' Free-entry mode: the user types both intended and measured sizes, and printing is disabled
    ''' because no square file exists for arbitrary sizes.
    ''' </summary>
    Private Sub RB_Others_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB_Others.CheckedChanged
        GB_Calibrate.Enabled = True
        ProgressBar.Visible = False
        Button_Print.Enabled = False
        WidthDesired.Text = String.Empty
        HeightDesired.Text = String.Empty
        WidthDesired.Enabled = True
        HeightDesired.Enabled = True
    End Sub

    ''' <summary>
    ''' Preset modes lock the calibration group until a test square has been printed, and show the
    ''' preset size as the intended value.
    ''' </summary>
    Private Sub RB_HighQuality_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB_HighQuality.CheckedChanged
        GB_Calibrate.Enabled = False
        ProgressBar.Visible = False
        Button_Print.Enabled = True
        WidthDesired.Text = HQ_SquareWidth.ToString
        HeightDesired.Text = HQ_SquareHeight.ToString
    End Sub

    Private Sub RB_GoodQuality_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB_GoodQuality.CheckedChanged
        GB_Calibrate.Enabled = False
        ProgressBar.Visible = False
        Button_Print.Enabled = True
        WidthDesired.Text = GQ_SquareWidth.ToString
        HeightDesired.Text = GQ_SquareHeight.ToString
    End Sub
#End Region

#Region "Init"
    ''' <summary>
    ''' Checking HQ first fires its handler, then checking Others at the end fires the Others
    ''' handler, so the form opens in free-entry mode with the calibration group enabled and empty
    ''' fields.
    ''' </summary>
    Private Sub Init()
        RB_HighQuality.Checked = True
        GB_Calibrate.Enabled = False

        ProgressBar.Visible = False
        LoadLanguage()
        refreshCalibrationState()
        RB_HighQuality.Enabled = True
        RB_GoodQuality.Enabled = True
        RB_Others.Checked = True
    End Sub
#End Region

#Region "Calibration State"
    ''' <summary>
    ''' Maps the plotter's calibration state to label colour, text and button availability; it is
    ''' called once at start-up and on every timer tick.
    ''' </summary>
    Private Sub refreshCalibrationState()
        Select Case base.getEstat.getCalibrationState
            Case 0 'CAL_UNDEF
                ' While the state reads 0, ticks 1 to 25 change nothing, so the in-progress
                ' display from the button handlers stays; after more than 25 ticks the wait gives
                ' up and shows the undefined state.
                If times = 0 Then
                    LBL_CalibrateState.ForeColor = Color.Black
                    LBL_CalibrateState.Text = ""

                    Button_Calibrate.Enabled = True
                    Button_SetDefault.Enabled = True
                ElseIf times > 25 Then
                    LBL_CalibrateState.ForeColor = Color.Red
                    LBL_CalibrateState.Text = mMsgs.getText(CST_TXT.CALIBRATION_STATE_UNDEF)

                    Button_Calibrate.Enabled = True
                    Button_SetDefault.Enabled = True

                    times = 0
                    TMR_Calibration.Stop()
                End If
            ' State 1 leaves the timer running so polling continues until the plotter reports a
            ' final state.
            Case 1 'CAL_CALIBRATING
                LBL_CalibrateState.ForeColor = Color.Orange
                LBL_CalibrateState.Text = mMsgs.getText(CST_TXT.CALIBRATION_STATE_IN_PROGRESS)

                Button_Calibrate.Enabled = False
                Button_SetDefault.Enabled = False
            ' Success clears all size fields, so a new calibration needs fresh measurements.
            Case 2 'CAL_CALIBRATED
                LBL_CalibrateState.ForeColor = Color.Green
                LBL_CalibrateState.Text = mMsgs.getText(CST_TXT.CALIBRATION_STATE_CALIBRATED)

                Button_Calibrate.Enabled = True
                Button_SetDefault.Enabled = True

                times = 0
                TMR_Calibration.Stop()
                CleanForm()
            Case 3 'CAL_DEFAULT
                LBL_CalibrateState.ForeColor = Color.Red
                LBL_CalibrateState.Text = mMsgs.getText(CST_TXT.CALIBRATION_STATE_DEFAULT)

                Button_Calibrate.Enabled = True
                Button_SetDefault.Enabled = True
                times = 0
                TMR_Calibration.Stop()

            Case Else
                LBL_CalibrateState.ForeColor = Color.Black
                LBL_CalibrateState.Text = ""
                Button_Calibrate.Enabled = True
                Button_SetDefault.Enabled = True
                TMR_Calibration.Stop()
        End Select
    End Sub
#End Region

    Private Sub CleanForm()
        WidthMeasured.Text = String.Empty
        WidthDesired.Text = String.Empty
        HeightMeasured.Text = String.Empty
        HeightDesired.Text = String.Empty
    End Sub

#Region "Form Frm0060"
    Private Sub frmCalibrate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Init()
    End Sub

    ''' <summary>
    ''' Writes an HP-GL rectangle of width by height millimetres with a size label; returns 0 on
    ''' success and 1 if any file step throws.
    ''' </summary>
    Private Function CreateHpglSquare(ByVal width As Integer, ByVal height As Integer, ByVal path As String) As Integer
        Dim fitx As IO.FileStream
        Dim buf As Byte()
        Dim linia As String

        Try
            If IO.File.Exists(path) Then
                IO.File.Delete(path)
            End If


            fitx = IO.File.Create(path)
            ' GetBytes does not emit the byte-order mark, so the file holds only the command text.
            Dim utf As New System.Text.UTF8Encoding(True)

            ' Millimetres are multiplied by 40 because HP-GL units are 0.025 mm; width runs along
            ' Y and height along X, so for HQ the corners are 0,60000 then 80000,60000 then
            ' 80000,0, and the label sits at 12000,40000.
            linia = "PU 0,0;" & vbCrLf & _
            "PD 0," & (40 * width).ToString & ";" & vbCrLf & _
            "PD " & (40 * height).ToString() & "," & (40 * width).ToString & ";" & vbCrLf & _
            "PD " & (40 * height).ToString() & ",0;" & vbCrLf & _
            "PD 0,0" & vbCrLf & _
            "PU " & (12000).ToString & "," & CInt((height * 40) / 2).ToString & ";" & vbCrLf & _
            "SI 4.200000,4.000000;" & vbCrLf & _
            "LB " & width.ToString & " x " & height.ToString & " mm"
            buf = utf.GetBytes(linia)
            fitx.Write(buf, 0, buf.Length)

            fitx.Close()
            Return 0
        Catch ex As Exception
            Return 1
        End Try

    End Function

    ''' <summary>
    ''' Draws a back-and-forth hatch: each loop pass draws two strokes across the 40*height X
    ''' extent, at Y = i*sep and (i+1)*sep, with sep already in plotter units; sep must be positive
    ''' for the loop to end. With sep 400 and width 10 the limit is 400, so only i = 0 runs.
    ''' </summary>
    Private Function CreateHpglLines(ByVal width As Integer, ByVal height As Integer, ByVal sep As Integer, ByVal path As String) As Integer
        Dim fitx As IO.StreamWriter
        Dim i As Integer
        Try
            If IO.File.Exists(path) Then
                IO.File.Delete(path)
            End If

            fitx = New IO.StreamWriter(path)
            i = 0

            fitx.WriteLine("PU0,0;")

            While (i * sep) < (40 * width)
                fitx.WriteLine("PD0," & (i * sep).ToString & ";")
                fitx.WriteLine("PD" & (40 * height).ToString & "," & (i * sep).ToString & ";")
                fitx.WriteLine("PD" & (40 * height).ToString & "," & ((i + 1) * sep).ToString & ";")
                fitx.WriteLine("PD0," & ((i + 1) * sep).ToString & ";")
                i = i + 2
            End While

            fitx.Close()


            Return 0
        Catch ex As Exception
            Return 1
        End Try

    End Function

    ''' <summary>
    ''' Queues the file as a single copy; divisor 40 matches the 40 units per millimetre used when
    ''' the file is written. It always returns True, so the caller always tries to delete the file.
    ''' </summary>
    Private Function SendToPrint(ByVal filePath As String) As Boolean
        Dim fitxer As New oInfoUp

        fitxer.setName(IO.Path.GetFileName(filePath))
        fitxer.setLocalPath(filePath)
        fitxer.setPrio(10)
        fitxer.setCopies(1)
        fitxer.setMaxX(100)
        fitxer.setMinX(0)
        fitxer.setEscala(100)
        fitxer.setUnitat(0)
        fitxer.setDivisor(40)
        fitxer.setGruixEstil(3)
        fitxer.setMirror(2)
        fitxer.setVelocitat(100)

        trans.enviaFitxer(fitxer)

        Return True
    End Function

    Private Sub Button_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Print.Click
        Dim width As Integer = 0
        Dim height As Integer = 0
        Dim path As String = String.Empty

        ' The calibration group opens as soon as a square is printed, so the user can enter what
        ' they measure.
        GB_Calibrate.Enabled = True

        ' Print is disabled in free-entry mode, so one preset branch normally runs; otherwise
        ' width and height stay 0 and the empty path makes file creation fail and show the error.
        If RB_HighQuality.Checked Then
            width = HQ_SquareWidth
            height = HQ_SquareHeight
            path = base.sDataPath & cte.TMP & "\" & HQ_Name
            WidthDesired.Text = HQ_SquareWidth.ToString
            HeightDesired.Text = HQ_SquareHeight.ToString
            WidthDesired.Enabled = False
            HeightDesired.Enabled = False
        ElseIf RB_GoodQuality.Checked Then
            width = GQ_SquareWidth
            height = GQ_SquareHeight
            path = base.sDataPath & cte.TMP & "\" & GQ_Name
            WidthDesired.Text = GQ_SquareWidth.ToString
            HeightDesired.Text = GQ_SquareHeight.ToString

            WidthDesired.Enabled = False
            HeightDesired.Enabled = False
        End If

        If CreateHpglSquare(width, height, path) <> 0 Then
            GB_Calibrate.Enabled = False
            MsgBox("Error creating the calibration test file.")
            Return
        End If

        If SendToPrint(path) Then
            Try
                If IO.File.Exists(path) Then
                    IO.File.Delete(path)
                End If
            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Points this form's ProgressBar field at FRM0600's bar; the function assigns no return value,
    ''' so it returns False.
    ''' </summary>
    Private Function ViewProgressBar() As Boolean
        ProgressBar = FRM0600.ProgressBar1
    End Function

    ''' <summary>
    ''' Fills blank measured fields with the preset size so an untouched preset yields a ratio of
    ''' exactly 1, then requires all four values to be numeric and each ratio to lie within 0.95 to
    ''' 1.05.
    ''' </summary>
    Private Function TestFilledFields() As Boolean
        ' Both width fields blank falls back to 1000 for both; a blank measured value next to any
        ' intended value other than 1000 or 1500 stays blank and fails the numeric check below.
        If String.Compare(Trim(WidthMeasured.Text), String.Empty) = 0 And String.Compare(Trim(WidthDesired.Text), String.Empty) = 0 Then
            WidthMeasured.Text = "1000"
            WidthDesired.Text = "1000"
        ElseIf String.Compare(Trim(WidthMeasured.Text), String.Empty) = 0 And String.Compare(Trim(WidthDesired.Text), "1000") = 0 Then
            WidthMeasured.Text = "1000"
        ElseIf String.Compare(Trim(WidthMeasured.Text), String.Empty) = 0 And String.Compare(Trim(WidthDesired.Text), "1500") = 0 Then
            WidthMeasured.Text = "1500"
        End If

        If String.Compare(Trim(HeightMeasured.Text), String.Empty) = 0 And String.Compare(Trim(HeightDesired.Text), String.Empty) = 0 Then
            HeightMeasured.Text = "1000"
            HeightDesired.Text = "1000"
        ElseIf String.Compare(Trim(HeightMeasured.Text), String.Empty) = 0 And String.Compare(Trim(HeightDesired.Text), "1000") = 0 Then
            HeightMeasured.Text = "1000"
        ElseIf String.Compare(Trim(HeightMeasured.Text), String.Empty) = 0 And String.Compare(Trim(HeightDesired.Text), "2000") = 0 Then
            HeightMeasured.Text = "2000"
        End If

        If Not IsNumeric(WidthMeasured.Text) Then
            MsgBox("Incorrect: " & Lbl_WidthMeasure.Text)
            Return False
        End If

        If Not IsNumeric(WidthDesired.Text) Then
            MsgBox("Incorrect: " & Lbl_WidthDesired.Text)
            Return False
        End If

        If Not IsNumeric(HeightMeasured.Text) Then
            MsgBox("Incorrect: " & LblHeightMeasure.Text)
            Return False
        End If

        If Not IsNumeric(HeightDesired.Text) Then
            MsgBox("Incorrect: " & LblHeightDesired.Text)
            Return False
        End If

        ' Text operands are converted to Double, so for intended 1500, measured 1480 gives 1.0135
        ' and passes, while 1400 gives 1.0714 and is rejected; a measured 0 gives infinity and is
        ' rejected.
        If WidthDesired.Text / WidthMeasured.Text > 1.05 Or WidthDesired.Text / WidthMeasured.Text < 0.95 Then
            MsgBox("Incorrect width parameters. Difference is too large.")
            Return False
        End If

        If HeightDesired.Text / HeightMeasured.Text > 1.05 Or HeightDesired.Text / HeightMeasured.Text < 0.95 Then
            MsgBox("Incorrect height parameters. Difference is too large.")
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Any exception, including a failed text conversion, restores the same buttons and red label
    ''' as a non-zero result code.
    ''' </summary>
    Private Sub Button_Calibrate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Calibrate.Click
        Try
            Dim resultCode As Integer = 0

            If TestFilledFields() Then
                dWidthAdjust = WidthDesired.Text / WidthMeasured.Text
                dHeightAdjust = HeightDesired.Text / HeightMeasured.Text

                Button_Calibrate.Enabled = False
                Button_SetDefault.Enabled = False
                LBL_CalibrateState.ForeColor = Color.Orange
                LBL_CalibrateState.Text = mMsgs.getText(CST_TXT.CALIBRATION_STATE_IN_PROGRESS)
                ' Only a zero result counts as accepted; the timer then waits for the plotter to
                ' report its new state.
                resultCode = trans.Calibration(CSng(dWidthAdjust), CSng(dHeightAdjust))

                If resultCode <> 0 Then
                    If cte.MODE_TEST Then
                        MsgBox("Calibration: return value is " & resultCode)
                    End If

                    MsgBox("Error on plotter calibration. Verify plotter connection and firmware version (3.0 minimum).")
                    Button_Calibrate.Enabled = True
                    Button_SetDefault.Enabled = True
                    LBL_CalibrateState.ForeColor = Color.Red
                    LBL_CalibrateState.Text = mMsgs.getText(CST_TXT.CALIBRATION_STATE_DEFAULT)
                Else
                    TMR_Calibration.Start()
                End If
            End If
        Catch ex As Exception
            MsgBox("Error on plotter calibration. Verify plotter connection and firmware version (3.0 minimum).")
            Button_Calibrate.Enabled = True
            Button_SetDefault.Enabled = True
            LBL_CalibrateState.ForeColor = Color.Red
            LBL_CalibrateState.Text = mMsgs.getText(CST_TXT.CALIBRATION_STATE_DEFAULT)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as calibrate without validation, and with no exception handler, so a throw from
    ''' trans.DefaultCalibration leaves both buttons disabled.
    ''' </summary>
    Private Sub Button_SetDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_SetDefault.Click
        Dim resultCode As Integer = 0

        Button_Calibrate.Enabled = False
        Button_SetDefault.Enabled = False
        LBL_CalibrateState.ForeColor = Color.Orange
        LBL_CalibrateState.Text = mMsgs.getText(CST_TXT.CALIBRATION_STATE_IN_PROGRESS)

        resultCode = trans.DefaultCalibration()

        ' In test mode the raw code is shown even on success.
        If cte.MODE_TEST Then
            MsgBox("Default calibration: return value is " & resultCode)
        End If

        If resultCode <> 0 Then
            MsgBox("Error on plotter default calibration.")
            Button_Calibrate.Enabled = True
            Button_SetDefault.Enabled = True
            LBL_CalibrateState.ForeColor = Color.Red
            LBL_CalibrateState.Text = mMsgs.getText(CST_TXT.CALIBRATION_STATE_DEFAULT)

        Else
            TMR_Calibration.Start()
        End If
    End Sub


#End Region

#Region "timer Tick"
    ''' <summary>
    ''' Runs only while TMR_Calibration is started by a calibrate or set-default command; times
    ''' drives the give-up limit in refreshCalibrationState.
    ''' </summary>
    Private Sub TMR_Calibration_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TMR_Calibration.Tick
        times = times + 1
        ' the state is read from the plotter here: the one FRM0600's refresh kept can still be
        ' the one from before the command, and would end the wait at once
        If trans.isDisponible Then trans.Actualitza(FRM0600)
        refreshCalibrationState()
    End Sub
#End Region

#Region "language"
    ''' <summary>
    ''' Overrides control captions from language form 18, keeping the designer text for any empty
    ''' entry; any exception is swallowed so the form still opens with default captions.
    ''' </summary>
    Private Sub LoadLanguage()
        Dim FormLang As FormLang

        Try
            FormLang = base.getLang.getFormLang(18)
            If String.Compare(FormLang.getNom(0), "") <> 0 Then Me.Text = FormLang.getNom(0) & ": " & base.getServers.Actual().getNom()
            If String.Compare(FormLang.getNom(1), "") <> 0 Then RB_HighQuality.Text = FormLang.getNom(1)
            If String.Compare(FormLang.getNom(2), "") <> 0 Then RB_GoodQuality.Text = FormLang.getNom(2)
            If String.Compare(FormLang.getNom(3), "") <> 0 Then RB_Others.Text = FormLang.getNom(3)
            If String.Compare(FormLang.getNom(4), "") <> 0 Then Lbl_text.Text = FormLang.getNom(4)
            If String.Compare(FormLang.getNom(5), "") <> 0 Then Lbl_WidthDesired.Text = FormLang.getNom(5)
            If String.Compare(FormLang.getNom(6), "") <> 0 Then Lbl_WidthMeasure.Text = FormLang.getNom(6)
            ' Height labels reuse entries 5 and 6, the same captions as the width labels.
            If String.Compare(FormLang.getNom(5), "") <> 0 Then LblHeightDesired.Text = FormLang.getNom(5)
            If String.Compare(FormLang.getNom(6), "") <> 0 Then LblHeightMeasure.Text = FormLang.getNom(6)
            If String.Compare(FormLang.getNom(7), "") <> 0 Then Button_Print.Text = FormLang.getNom(7)
            If String.Compare(FormLang.getNom(8), "") <> 0 Then Button_Calibrate.Text = FormLang.getNom(8)
            If String.Compare(FormLang.getNom(9), "") <> 0 Then Button_SetDefault.Text = FormLang.getNom(9)
        Catch ex As Exception
        End Try

    End Sub
#End Region

End Class
