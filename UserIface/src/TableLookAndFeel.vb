' Sets up a DataGridView as a twelve-column print-queue table and fills it one row at a time, each
' row being either a print job or a marker row. Init stores the grid in a module field and must
' run before AddFile2Table, which writes into that grid. AddFile2Table turns a job's raw numbers
' into display text per column and hands each cell to DibuixaCella. DibuixaCella picks colours,
' font, alignment and row height from the row's marker type and, for print rows, the job state.
' Helpers turn seconds and X/Y sizes into text.
Imports UserIface.TiposColaJob
Imports UserIface.FormsLang.cte
Imports System.Windows.Forms.Control

Module TableLookAndFeel
    ''' <summary>
    ''' Shared grid that every other method writes to; it is Nothing until Init assigns it.
    ''' </summary>
    Dim myDataGrid As DataGridView
    ''' <summary>
    ''' Fonts are created once and shared by every styled cell, so styling a cell does not allocate
    ''' a new Font.
    ''' </summary>
    Private ReadOnly fontPrint As New Font("Arial", 7.6, FontStyle.Regular)
    Private ReadOnly fontPrintItalic As New Font("Arial", 7.6, FontStyle.Italic)
    Private ReadOnly fontMarca As New Font("Arial", 6.5, FontStyle.Regular)

    ''' <summary>
    ''' n becomes the row count; each row index later passed to AddFile2Table must lie in 0..n-1.
    ''' </summary>
    Public Sub Init(ByVal u As DataGridView, ByVal n As Integer)
        myDataGrid = u
        myDataGrid.RowCount = n

        myDataGrid.ColumnHeadersDefaultCellStyle.Font = New Font("Arial", 7, FontStyle.Bold)

        myDataGrid.ColumnCount = 12

        ' English headers are set first as fallbacks; LoadLanguage, called below, replaces any
        ' header whose translation is non-empty.
        myDataGrid.Columns(0).HeaderText = ""
        myDataGrid.Columns(0).Width = 30
        myDataGrid.Columns(1).HeaderText = "File"
        ' The size header carries the unit label from unitConverter, so it changes with the unit
        ' setting each time Init runs.
        myDataGrid.Columns(2).HeaderText = "Size(" & unitConverter.getUnitats(0) & ")"
        myDataGrid.Columns(2).Width = 82
        myDataGrid.Columns(3).HeaderText = "Copies"
        myDataGrid.Columns(3).Width = 50
        myDataGrid.Columns(4).HeaderText = "Quad."
        myDataGrid.Columns(4).Width = 54
        myDataGrid.Columns(5).HeaderText = "% Scale"
        myDataGrid.Columns(5).Width = 60
        myDataGrid.Columns(6).HeaderText = "% Speed"
        myDataGrid.Columns(6).Width = 60
        myDataGrid.Columns(7).HeaderText = "Prio"
        myDataGrid.Columns(7).Width = 45
        myDataGrid.Columns(8).HeaderText = "User"
        myDataGrid.Columns(8).Width = 65
        myDataGrid.Columns(9).HeaderText = "Time"
        myDataGrid.Columns(9).Width = 60
        myDataGrid.Columns(10).HeaderText = "State"
        myDataGrid.Columns(10).Width = 42
        myDataGrid.Columns(11).HeaderText = "Ink"
        myDataGrid.Columns(11).Width = 30

        LoadLanguage()

        myDataGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        myDataGrid.AllowUserToResizeColumns = False

        ' The header height is set to 22 while resizing is enabled. The mode is then switched to
        ' DisableResizing, so the user cannot drag the header taller.
        myDataGrid.ColumnHeadersHeightSizeMode = _
            DataGridViewColumnHeadersHeightSizeMode.EnableResizing
        myDataGrid.ColumnHeadersHeight = 22

        myDataGrid.ColumnHeadersHeightSizeMode = _
            DataGridViewColumnHeadersHeightSizeMode.DisableResizing

        ' The file-name column fills whatever width the fixed-width columns leave over.
        myDataGrid.Columns.Item(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        myDataGrid.RowHeadersVisible = False
        myDataGrid.GridColor = Drawing.Color.DarkCyan

    End Sub

    ''' <summary>
    ''' Reads the translated column names from language form 9. An empty name keeps the English
    ''' header set by Init. Only columns 0 to 10 are covered, so the "Ink" header is never
    ''' translated.
    ''' </summary>
    Private Sub LoadLanguage()
        Dim myForm As FormLang = base.getLang.getFormLang(9)

        If String.Compare(myForm.getNom(0), "") <> 0 Then myDataGrid.Columns(0).HeaderText = myForm.getNom(0)
        If String.Compare(myForm.getNom(1), "") <> 0 Then myDataGrid.Columns(1).HeaderText = myForm.getNom(1)
        ' The translated size header gets the same unit suffix as the default one, so the unit
        ' stays visible in every language.
        If String.Compare(myForm.getNom(2), "") <> 0 Then myDataGrid.Columns(2).HeaderText = myForm.getNom(2) & "(" & unitConverter.getUnitats(0) & ")"
        If String.Compare(myForm.getNom(3), "") <> 0 Then myDataGrid.Columns(3).HeaderText = myForm.getNom(3)
        If String.Compare(myForm.getNom(4), "") <> 0 Then myDataGrid.Columns(4).HeaderText = myForm.getNom(4)
        If String.Compare(myForm.getNom(5), "") <> 0 Then myDataGrid.Columns(5).HeaderText = myForm.getNom(5)
        If String.Compare(myForm.getNom(6), "") <> 0 Then myDataGrid.Columns(6).HeaderText = myForm.getNom(6)
        If String.Compare(myForm.getNom(7), "") <> 0 Then myDataGrid.Columns(7).HeaderText = myForm.getNom(7)
        If String.Compare(myForm.getNom(8), "") <> 0 Then myDataGrid.Columns(8).HeaderText = myForm.getNom(8)
        If String.Compare(myForm.getNom(9), "") <> 0 Then myDataGrid.Columns(9).HeaderText = myForm.getNom(9)
        If String.Compare(myForm.getNom(10), "") <> 0 Then myDataGrid.Columns(10).HeaderText = myForm.getNom(10)
    End Sub

    ''' <summary>
    ''' Styles and fills one cell at row i, column j. The marker type chooses the look. DESC rows
    ''' show text only in the file column. STOP, TALL, TALL_PLUS and CLEAN rows get a 13-pixel row
    ''' in the small marker font and are told apart by colour. PRINT rows are 20 pixels high and are
    ''' coloured by iState.
    ''' </summary>
    Private Sub DibuixaCella(ByVal i As Integer, ByVal j As Short, ByVal sText As String, ByVal esMeu As Boolean, ByVal iState As Long, ByVal iTipusMarcada As Integer)
        Dim sIna As String

        With myDataGrid
            Select Case iTipusMarcada
                Case cte.TIPUS_MARCADA_DESC
                    ' Description rows keep only the file-name text; every other column is
                    ' blanked.
                    If j = 1 Then
                        .Rows(i).Cells(j).Value = Trim(sText)
                    Else
                        .Rows(i).Cells(j).Value = Trim("")
                    End If

                Case cte.TIPUS_MARCADA_STOP
                    ' STOP markers are the only ones with the dark orchid background. TALL,
                    ' TALL_PLUS and CLEAN share one grey look below.
                    .Rows(i).Cells(j).Style.BackColor = Drawing.Color.DarkOrchid
                    .Rows(i).Cells(j).Style.ForeColor = Drawing.Color.Bisque
                    ' Row height is set again on every cell call. That is harmless because a given
                    ' row always has one marker type.
                    .Rows(i).Height = 13
                    .Rows(i).Cells(j).Style.Font = fontMarca
                    .Rows(i).Cells(j).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    .Rows(i).Cells(j).Value = Trim(sText)

                Case cte.TIPUS_MARCADA_TALL
                    .Rows(i).Cells(j).Style.BackColor = Drawing.Color.LightGray
                    .Rows(i).Cells(j).Style.ForeColor = Drawing.Color.DarkOrchid
                    .Rows(i).Height = 13
                    .Rows(i).Cells(j).Style.Font = fontMarca
                    .Rows(i).Cells(j).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    .Rows(i).Cells(j).Value = Trim(sText)

                Case cte.TIPUS_MARCADA_TALL_PLUS
                    .Rows(i).Cells(j).Style.BackColor = Drawing.Color.LightGray
                    .Rows(i).Cells(j).Style.ForeColor = Drawing.Color.DarkOrchid
                    .Rows(i).Height = 13
                    .Rows(i).Cells(j).Style.Font = fontMarca
                    .Rows(i).Cells(j).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    .Rows(i).Cells(j).Value = Trim(sText)

                Case cte.TIPUS_MARCADA_CLEAN
                    .Rows(i).Cells(j).Style.BackColor = Drawing.Color.LightGray
                    .Rows(i).Cells(j).Style.ForeColor = Drawing.Color.DarkOrchid
                    .Rows(i).Height = 13
                    .Rows(i).Cells(j).Style.Font = fontMarca
                    .Rows(i).Cells(j).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    .Rows(i).Cells(j).Value = Trim(sText)

                Case cte.TIPUS_MARCADA_PRINT
                    .Rows(i).Cells(j).Value = Trim(sText)
                    .Rows(i).Height = 20

                    ' The file name is left-aligned and the numeric columns are centred.
                    If j = 1 Then
                        .Rows(i).Cells(j).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Else
                        .Rows(i).Cells(j).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    End If

                    Select Case iState
                        Case cte.ST_PRINTING
                            .Rows(i).Cells(j).Style.BackColor = Drawing.Color.AliceBlue
                            .Rows(i).Cells(j).Style.ForeColor = Drawing.Color.Green
                            .Rows(i).Cells(j).Style.Font = fontPrint
                        Case cte.ST_WAIT_PRINT
                            .Rows(i).Cells(j).Style.BackColor = Drawing.Color.Beige
                            ' A job that is not the user's own is greyed. AddFile2Table always
                            ' passes True, so waiting jobs reach this point with black text.
                            If Not esMeu Then
                                .Rows(i).Cells(j).Style.ForeColor = Drawing.Color.Gray
                            Else
                                .Rows(i).Cells(j).Style.ForeColor = Drawing.Color.Black
                            End If

                            .Rows(i).Cells(j).Style.Font = fontPrint

                            ' The scale cell was written just above as text such as "100". VB's
                            ' loose comparison converts it to a number, so 100% stays black and
                            ' any other scale shows red as a warning.
                            If j = 5 Then
                                If .Rows(i).Cells(j).Value = 100 Then
                                    .Rows(i).Cells(5).Style.ForeColor = Drawing.Color.Black
                                Else
                                    .Rows(i).Cells(5).Style.ForeColor = Drawing.Color.Red
                                End If
                            End If

                            ' The ink cell colour follows the word AddFile2Table wrote: "ok" is
                            ' green, "?" orange, "ko" red and empty black. Any other text keeps
                            ' the foreground already set for the waiting state.
                            If j = 11 Then
                                sIna = .Rows(i).Cells(j).Value.ToString
                                Select Case sIna
                                    Case "ok"
                                        .Rows(i).Cells(11).Style.ForeColor = Drawing.Color.Green
                                    Case "?"
                                        .Rows(i).Cells(11).Style.ForeColor = Drawing.Color.Orange
                                    Case "ko"
                                        .Rows(i).Cells(11).Style.ForeColor = Drawing.Color.Red
                                    Case ""
                                        .Rows(i).Cells(11).Style.ForeColor = Drawing.Color.Black
                                End Select
                            End If

                        Case cte.ST_WAIT_RASTER
                            .Rows(i).Cells(j).Style.BackColor = Drawing.Color.Gold
                            .Rows(i).Cells(j).Style.ForeColor = Drawing.Color.Black
                            .Rows(i).Cells(j).Style.Font = fontPrint
                        Case cte.ST_OK_PRINT
                            .Rows(i).Cells(j).Style.BackColor = Drawing.Color.WhiteSmoke
                            .Rows(i).Cells(j).Style.ForeColor = Drawing.Color.RoyalBlue
                            .Rows(i).Cells(j).Style.Font = fontPrintItalic
                    End Select
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Fills row n from one job's data. A negative iCopies marks the row as a marker, and that
    ''' negative value is itself passed on as the marker type. The file name, priority and time are
    ''' written for every row kind. The other columns get job details only when iCopies &gt; 0.
    ''' Otherwise they are blanked, except the size column, which shows the paper value iPaper.
    ''' </summary>
    Public Sub AddFile2Table(ByVal n As Integer, ByVal sNom As String, ByVal iJob As Integer, ByVal iPrio As Integer, ByVal iCopies As Integer, _
                             ByVal iMirror As Integer, ByVal iEscala As Integer, ByVal iVelo As Integer, ByVal iStatus As Integer, _
                             ByVal sUser As String, ByVal sizeX As Integer, ByVal sizeY As Integer, ByVal iTime As Integer, ByVal iInks As Integer, _
                             ByVal iAuxPaper As Integer, ByVal iPaper As Integer, ByVal iNumMarker As Integer, ByVal iInkLevel As Double)

        Const iEsMeu As Boolean = True
        Dim iState As Integer
        Dim iTipusMarcada As Integer

        iState = iStatus

        ' A copy count of 0 still yields the PRINT type but falls into the blanking branch below.
        ' Such a row is therefore styled as a print row while showing only name, priority, time
        ' and paper value.
        If iCopies < 0 Then
            iTipusMarcada = iCopies
        Else
            iTipusMarcada = cte.TIPUS_MARCADA_PRINT
        End If
        DibuixaCella(n, 1, Trim(sNom), True, iState, iTipusMarcada)
        DibuixaCella(n, 7, Trim(Str(iPrio)), True, iState, iTipusMarcada)

        ' The time column stays empty when the cartridge count is 0. It is also empty for jobs
        ' already printing or printed, so remaining time shows only for jobs not yet started.
        If base.getEstat.getNumCartridge <> 0 Then
            If iState = cte.ST_OK_PRINT Or iState = cte.ST_PRINTING Then
                DibuixaCella(n, 9, Trim(""), True, iState, iTipusMarcada)
            Else
                DibuixaCella(n, 9, Trim(SecondsToText(iTime)), True, iState, iTipusMarcada)
            End If
        Else
            DibuixaCella(n, 9, "", True, iState, iTipusMarcada)
        End If

        If iCopies > 0 Then
            DibuixaCella(n, 0, Str(n + 1), iEsMeu, iState, iTipusMarcada)
            DibuixaCella(n, 0, Str(iNumMarker), iEsMeu, iState, iTipusMarcada)
            DibuixaCella(n, 2, Trim(DimensionToText(sizeX, sizeY)), iEsMeu, iState, iTipusMarcada)
            DibuixaCella(n, 3, Trim(Str(iCopies)), iEsMeu, iState, iTipusMarcada)
            DibuixaCella(n, 5, Trim(Str(iEscala)), iEsMeu, iState, iTipusMarcada)
            DibuixaCella(n, 6, Trim(Str(iVelo)) & "%", iEsMeu, iState, iTipusMarcada)
            DibuixaCella(n, 8, Trim(sUser), iEsMeu, iState, iTipusMarcada)
            DibuixaCella(n, 10, Trim(Str(iStatus)), iEsMeu, iState, iTipusMarcada)
            ' The ink verdict uses the level minus this job's ink need. For example, level 100000
            ' and need 30000 leave 70000, which is below 77000 but above 40000, so the cell shows
            ' "?". 77000 or more shows "ok". 40000 or less shows "ko". CInt rounds the Double
            ' level to the nearest integer first.
            If (base.getEstat.AllRennerenCartridge = True) Then
                If ((CInt(iInkLevel) - iInks) >= 77000) Then
                    DibuixaCella(n, 11, Trim("ok"), iEsMeu, iState, iTipusMarcada)
                Else
                    If (((CInt(iInkLevel) - iInks) < 77000) And ((CInt(iInkLevel) - iInks) > 40000)) Then
                        DibuixaCella(n, 11, Trim("?"), iEsMeu, iState, iTipusMarcada)
                    Else
                        DibuixaCella(n, 11, Trim("ko"), iEsMeu, iState, iTipusMarcada)
                    End If

                End If
            Else
                DibuixaCella(n, 11, Trim(""), iEsMeu, iState, iTipusMarcada)
            End If
            ' Codes 0 to 3 map to the rotations 180, 270, 0 and 90 degrees. Codes 4 to 7 map to
            ' the same rotations with an "M" suffix. Any other code shows "-".
            Select Case iMirror
                Case 0
                    DibuixaCella(n, 4, "180º", iEsMeu, iState, iTipusMarcada)
                Case 1
                    DibuixaCella(n, 4, "270º", iEsMeu, iState, iTipusMarcada)
                Case 2
                    DibuixaCella(n, 4, "0º", iEsMeu, iState, iTipusMarcada)
                Case 3
                    DibuixaCella(n, 4, "90º", iEsMeu, iState, iTipusMarcada)
                Case 4
                    DibuixaCella(n, 4, "180º M", iEsMeu, iState, iTipusMarcada)
                Case 5
                    DibuixaCella(n, 4, "270º M", iEsMeu, iState, iTipusMarcada)
                Case 6
                    DibuixaCella(n, 4, "0º M", iEsMeu, iState, iTipusMarcada)
                Case 7
                    DibuixaCella(n, 4, "90º M", iEsMeu, iState, iTipusMarcada)
                Case Else
                    DibuixaCella(n, 4, "-", iEsMeu, iState, iTipusMarcada)
            End Select
        Else
            DibuixaCella(n, 0, Trim(""), iEsMeu, iState, iTipusMarcada)
            ' Non-job rows use the size column for the paper value, formatted with unit index 1
            ' rather than the index-0 unit used for job sizes.
            DibuixaCella(n, 2, Trim(unitConverter.showValue(Convert.ToInt32(iPaper), 1) & unitConverter.getUnitats(1)), iEsMeu, iState, iTipusMarcada)
            DibuixaCella(n, 3, Trim(""), iEsMeu, iState, iTipusMarcada)
            DibuixaCella(n, 4, Trim(""), iEsMeu, iState, iTipusMarcada)
            DibuixaCella(n, 5, Trim(""), iEsMeu, iState, iTipusMarcada)
            DibuixaCella(n, 6, Trim(""), iEsMeu, iState, iTipusMarcada)
            DibuixaCella(n, 8, Trim(""), iEsMeu, iState, iTipusMarcada)
            DibuixaCella(n, 10, Trim(""), iEsMeu, iState, iTipusMarcada)
            DibuixaCella(n, 11, Trim(""), iEsMeu, iState, iTipusMarcada)
        End If
    End Sub

    ''' <summary>
    ''' Splits a seconds count into days, hours, minutes and seconds and leaves out zero parts. For
    ''' example, 90061 gives 1 day (86400), leaving 3661, which gives 1 hour, leaving 61, which
    ''' gives 1 minute and 1 second, so the result is "1d 1h 1m 1s". 3600 gives just "1h". Zero or
    ''' negative input gives "0s".
    ''' </summary>
    Private Function SecondsToText(ByVal Seconds) As String
        Dim text As String = ""
        Dim days As Integer
        Dim hours As Integer
        Dim minutes As Integer
        If Seconds <= 0 Or Not IsNumeric(Seconds) Then
            SecondsToText = "0s"
            Exit Function
        End If
        ' Fractional seconds are truncated toward zero before splitting, so 59.9 is treated as 59.
        Seconds = Fix(Seconds)

        'Days
        If Seconds >= 86400 Then
            days = Fix(Seconds / 86400)
        Else
            days = 0
        End If
        'Hours
        If Seconds - (days * 86400) >= 3600 Then
            hours = Fix((Seconds - (days * 86400)) / 3600)
        Else
            hours = 0
        End If
        'Minutes
        If Seconds - (hours * 3600) - (days * 86400) >= 60 Then
            minutes = Fix((Seconds - (hours * 3600) - (days * 86400)) / 60)
        Else
            minutes = 0
        End If
        'Seconds
        Seconds = Seconds - (minutes * 60) - (hours * 3600) - (days * 86400)
        If Seconds > 0 Then
            text = Seconds & "s" & AutoS(Seconds)
        End If
        Dim lets As String
        Dim espai As Boolean
        'Injectem resultats
        'Minuts
        If minutes > 0 Then
            espai = (text <> "")
            lets = minutes & "m" & AutoS(minutes)
            If espai Then lets = lets & " "
            text = lets & text
        End If
        'Hores
        If hours > 0 Then
            espai = (text <> "")
            lets = hours & "h" & AutoS(hours)
            If espai Then lets = lets & " "
            text = lets & text
        End If
        'Dies
        If days > 0 Then
            espai = (text <> "")
            lets = days & "d" & AutoS(days)
            If espai Then lets = lets & " "
            text = lets & text
        End If

        SecondsToText = text
    End Function

    Private Function AutoS(ByVal Number)
        Dim text As Object = ""
        AutoS = text

    End Function

    ''' <summary>
    ''' Formats a size as "X x Y" in unit index 0. If unitConverter throws for any reason, it
    ''' returns "---" so the row can still be drawn.
    ''' </summary>
    Public Function DimensionToText(ByVal X As Integer, Y As Integer) As String
        Try
            Dim data As String = unitConverter.showValue(X, 0) & " x " & unitConverter.showValue(Y, 0)
            DimensionToText = data
        Catch ex As Exception
            DimensionToText = "---"
        End Try
    End Function

End Module
