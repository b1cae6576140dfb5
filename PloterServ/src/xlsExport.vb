' Builds an Excel report for one server and one day from a semicolon-separated text file.
' LoadArray fills the module-level headers from the language tables, and these must be loaded
' before CreateRecordsetFromFile uses them as field names. That method creates a fourteen-column
' recordset, and LlegirFitxer fills it from the file. openExcelReport drives the whole sequence.
' It builds the file path, copies the recordset into a single worksheet, formats the sheet, and
' then shows, saves or closes the workbook.
Imports System.IO
Imports ADODB
Imports Microsoft.Office
Imports Microsoft.Office.Interop


Module xlsExport

    Private Const CAMPS As Integer = 14
    Private Const SEP As String = ";"
    Private Const OBJECTE As Integer = 9000
    ''' <summary>
    ''' One caption for each of the CAMPS columns. The same captions are used as recordset field
    ''' names and as worksheet header cells.
    ''' </summary>
    Private headers() As String

    ''' <summary>
    ''' Fills headers with entries 0 to 13 of language form 9. If any lookup throws, the remaining
    ''' entries stay Nothing and error code 9001 is recorded.
    ''' </summary>
    Private Sub LoadArray()
        ReDim headers(CAMPS - 1)
        Dim iErr As Integer
        Dim i As Integer
        Dim formLangLog As FormLang
        formLangLog = Base.getLang().getFormLang(9)
        i = 0 : iErr = 0
        Try
            For i = 0 To CAMPS - 1
                headers(i) = formLangLog.getNom(i)
            Next
        Catch ex As Exception
            iErr = 4
            mMsgs.setLastCodeError(9001)
        End Try
    End Sub

    ''' <summary>
    ''' Returns 0 on success and 5 on any exception, after recording error 9002. Rows appended
    ''' before the failure stay in rs.
    ''' </summary>
    Public Function LlegirFitxer(ByVal rs As Recordset, ByVal sPath As String) As Integer
        Dim iRes As Integer
        Dim sLine() As String
        Dim objReader As StreamReader = Nothing
        Dim i As Integer
        iRes = 0
        i = 0
        Try
            Dim FILE_NAME As String = sPath

            objReader = File.OpenText(FILE_NAME)
            Dim slinia As String
            Do While (objReader.EndOfStream = False)
                slinia = objReader.ReadLine
                sLine = Split(slinia, SEP)

                ' Any line that does not split into exactly CAMPS parts is skipped without notice.
                ' For example, a line of fourteen values with a trailing ";" splits into 15 parts
                ' and is skipped.
                If sLine.Count = CAMPS Then
                    rs.AddNew()

                    For i = 0 To CAMPS - 1
                        rs.Fields(i).Value = sLine(i)
                    Next
                End If

            Loop

            objReader.Close()
            iRes = 0
        Catch ex As Exception
            If objReader IsNot Nothing Then objReader.Close()
            iRes = 5
            mMsgs.setLastCodeError(9002)
        End Try

        Return iRes
    End Function

    ''' <summary>
    ''' The field widths limit the text each column can hold: 24, 24, 128 and 128 characters for the
    ''' first four columns, and 10 for each of the rest.
    ''' </summary>
    Private Function CreateRecordsetFromFile(ByVal sNom As String) As Recordset
        Dim rs As Recordset
        Dim param As FieldAttributeEnum
        Dim iRes As Integer

        rs = New Recordset
        param = FieldAttributeEnum.adFldIsNullable Or FieldAttributeEnum.adFldUpdatable

        rs.Fields.Append(headers(0), DataTypeEnum.adVarWChar, 24)
        rs.Fields.Append(headers(1), DataTypeEnum.adVarWChar, 24)
        rs.Fields.Append(headers(2), DataTypeEnum.adVarWChar, 128)
        rs.Fields.Append(headers(3), DataTypeEnum.adVarWChar, 128)
        rs.Fields.Append(headers(4), DataTypeEnum.adVarWChar, 10)
        rs.Fields.Append(headers(5), DataTypeEnum.adVarWChar, 10)
        rs.Fields.Append(headers(6), DataTypeEnum.adVarWChar, 10)
        rs.Fields.Append(headers(7), DataTypeEnum.adVarWChar, 10)
        rs.Fields.Append(headers(8), DataTypeEnum.adVarWChar, 10)
        rs.Fields.Append(headers(9), DataTypeEnum.adVarWChar, 10)
        rs.Fields.Append(headers(10), DataTypeEnum.adVarWChar, 10)
        rs.Fields.Append(headers(11), DataTypeEnum.adVarWChar, 10)
        rs.Fields.Append(headers(12), DataTypeEnum.adVarWChar, 10)
        rs.Fields.Append(headers(13), DataTypeEnum.adVarWChar, 10)

        rs.Open()

        iRes = LlegirFitxer(rs, sNom)

        ' Moves back to the first added row so that CopyFromRecordset starts at the top. An empty
        ' recordset is left untouched.
        If (Not (rs.BOF)) Then
            rs.MoveFirst()
        End If

        Return rs
    End Function

    ''' <summary>
    ''' Builds the path as the ploter directory, the server name plus the temporary-folder suffix,
    ''' then the year, a two-digit month and a two-digit day, followed by ".txt". For example,
    ''' iMonth 3 and iDay 12 append "03" and "12" after the year.
    ''' </summary>
    Private Function generatePath(ByVal sServerName As String, ByVal iDay As Short, _
                                  ByVal iMonth As Short, ByVal iYear As Short) As String
        Dim sBasePath As String

        Try
            sBasePath = ctePath.__PATH_DIR_PLOTERS + "\" + sServerName + ctePath.__SUFIX_DIR_TMP
            sBasePath = sBasePath & "\" & iYear
            If (iMonth < 10) Then
                sBasePath = sBasePath & "0" & iMonth
            Else
                sBasePath = sBasePath & iMonth
            End If
            If (iDay < 10) Then
                sBasePath = sBasePath & "0" & iDay
            Else
                sBasePath = sBasePath & iDay
            End If
            sBasePath = sBasePath + ".txt"
        Catch ex As Exception
            sBasePath = String.Empty
        End Try


        Return sBasePath
    End Function

    ''' <summary>
    ''' bolOpen leaves Excel visible for the user. When bolOpen is False, the workbook is saved to
    ''' the startup Excel folder and Excel quits. bolSave saves to the same file while the workbook
    ''' stays open.
    ''' </summary>
    Public Sub openExcelReport(ByVal sServerName As String, ByVal iDay As Short, _
                               ByVal iMonth As Short, ByVal iYear As Short, Optional ByVal bolSave As Boolean = False, Optional ByVal bolOpen As Boolean = True)

        Dim myExcel As New Excel.Application
        Dim myBooks As Excel.Workbook
        Dim mySheet As Excel.Worksheet
        Dim Rss As Recordset
        Dim k As Short
        Dim y As Integer
        Dim variable As Integer
        Dim CurRecord As Integer
        Dim LastCol As Integer
        Dim sTipus, CurrencyCols As String
        Dim StrTemp() As String
        Dim fi As Integer
        Dim pi As Integer
        Dim sPath As String

        Rss = New Recordset
        LoadArray()

        sPath = generatePath(sServerName, iDay, iMonth, iYear)

        Try
            myBooks = myExcel.Workbooks.Add
            k = 2
            ' k stays at 2 because each deletion shrinks Sheets.Count. The loop stops once only
            ' the first sheet remains.
            Do While k <= myBooks.Sheets.Count
                myBooks.Sheets(k).Delete()
            Loop
            mySheet = CType(myBooks.Worksheets(1), Excel.Worksheet)
            mySheet.Name = iYear & " " & iMonth & " " & iDay
            If (bolOpen) Then
                myExcel.Application.Visible = True
            End If

            fi = 1
            'Generating the columns' name.
            Try
                mySheet.Columns.HorizontalAlignment = 2
                mySheet.Columns.Font.Name = "Arial"
                mySheet.Columns.Font.Size = 9

                mySheet.Rows.Item(fi).Font.Bold = 1
                mySheet.Rows.Item(fi).Interior.ColorIndex = 15

                ' A failure while loading the data abandons the report. Excel is quit only if it
                ' was never meant to be shown.
                Rss = CreateRecordsetFromFile(sPath)
                If (Rss.State = ObjectStateEnum.adStateClosed) Then
                    Rss.Open()
                End If

            Catch ex As Exception
                If (bolOpen = False) Then
                    myExcel.DisplayAlerts = False
                    myExcel.Quit()
                End If
                Exit Sub
            End Try


            Dim ColumnHeader(Rss.Fields.Count) As String
            For pi = 0 To CAMPS - 1
                mySheet.Cells(fi, (pi) + 1) = headers(pi)
                mySheet.Cells(fi, (pi) + 1).BorderAround(1, ColorIndex:=16, _
                                                         Weight:=2)
            Next
            fi = 2

            ' Takes the major version from the text before the first dot, so "16.0" gives 16.
            ' CopyFromRecordset is used only when this exceeds 8.
            If Val(Mid(myExcel.Version, 1, InStr(1, myExcel.Version, ".") - 1)) > 8 Then
                mySheet.Range("A" & fi).CopyFromRecordset(Rss)
            Else
                MessageBox.Show("You must use excel 2000 or above, opperation can not continue", "Excel Report", MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            'Setting cells format in Excel.
            sTipus = ""
            CurrencyCols = ""
            ' Picks a number format from each field's ADO type name. CreateRecordsetFromFile
            ' creates only adVarWChar fields, so those reach the final branch and get text format
            ' "@".
            For y = 0 To Rss.Fields.Count - 1
                If CStr(Rss.Fields(y).Type.ToString) = "adBigInt" Then
                    sTipus = "0;[Red]0"
                ElseIf CStr(Rss.Fields(y).Type.ToString) = "adVarChar" Then
                    sTipus = "@"
                ElseIf CStr(Rss.Fields(y).Type.ToString) = "adDouble" Then
                    sTipus = "0.00_ ;[Red]-0.00"
                ElseIf CStr(Rss.Fields(y).Type.ToString) = "adCurrency" Then
                    ' Column indices are prepended, so columns 2 and then 5 produce "5 2 ".
                    CurrencyCols = CStr(y) & " " & CurrencyCols
                    sTipus = "€#,##0.00;[Red]-€#,##0.00"
                ElseIf CStr(Rss.Fields(y).Type.ToString) = "11" Then
                    sTipus = "@"
                ElseIf CStr(Rss.Fields(y).Type.ToString) = "adDBTimeStamp" Then
                    If (Rss.Fields(y).Name.Contains("Date")) Then
                        sTipus = "[$-1809]ddd, dd-mmm-yyyy;@"
                    Else
                        sTipus = "h:mm AM/PM"
                    End If
                Else
                    sTipus = "@"
                End If
                mySheet.Columns(y + 1, System.Reflection.Missing.Value).NumberFormat = sTipus
            Next y

            ' Turns each stored zero-based index into a column letter and writes a bold SUM
            ' formula six rows below the record count. The formula covers rows from fi to
            ' RecordCount+4. Index 5 becomes "F", and index 27 becomes 27-26=1, giving "AB".
            If CurrencyCols.Length > 0 Then
                StrTemp = Split(CurrencyCols, " ")
                For variable = UBound(StrTemp) To 0 Step -1
                    ' Takes the leading index up to the first space and keeps the remainder. When
                    ' no space is left, CurRecord keeps its previous value.
                    LastCol = InStr(1, CurrencyCols, " ")
                    If LastCol > 0 Then
                        CurRecord = CInt(Left(CurrencyCols, LastCol - 1))
                        LastCol = Len(CurrencyCols) - LastCol
                        CurrencyCols = Right(CurrencyCols, LastCol)
                    End If
                    If CurRecord >= 26 Then
                        CurRecord = CurRecord - 26
                        StrTemp(variable) = "A" & Chr(CurRecord + 65)
                    Else
                        StrTemp(variable) = Chr(CurRecord + 65)
                    End If

                    'Format string for the Currency columns.

                    mySheet.Cells(Rss.RecordCount + 6, StrTemp(variable)).Font.Bold = 1
                    mySheet.Cells(Rss.RecordCount + 6, StrTemp(variable)) = "=SUM(" & StrTemp(variable) & CStr(fi) & ":" & StrTemp(variable) & CStr(Rss.RecordCount + 4) & ")"

                Next variable
            End If

            ' Page header codes print the page number and page count on the left, and the current
            ' date and time on the right.
            mySheet.PageSetup.LeftHeader = "&[Page] of &[Pages]"
            mySheet.PageSetup.RightHeader = "&[Date] &[Time]"

            mySheet.PageSetup.HeaderMargin = 5
            mySheet.PageSetup.BottomMargin = 5
            mySheet.PageSetup.LeftMargin = 5
            mySheet.PageSetup.RightMargin = 5
            mySheet.PageSetup.TopMargin = 25

            mySheet.Columns.AutoFit()
            mySheet.Rows.AutoFit()
            ' Hands control of the Excel instance to the user so that it stays open after the
            ' references below are released.
            myExcel.UserControl = True

            If (bolOpen = False) Then
                myExcel.DisplayAlerts = False
                ' Saves with the changes to the fixed file under the application startup folder,
                ' then quits. The bolSave branch below is not reached in this case.
                myBooks.Close(True, System.Windows.Forms.Application.StartupPath + "\Excel\DRAVATECUpdate.xls")
                myExcel.Application.Quit()
                Exit Sub
            End If

            If (bolSave = True) Then
                myExcel.DisplayAlerts = False
                myBooks.SaveAs(System.Windows.Forms.Application.StartupPath + "\Excel\DRAVATECUpdate.xls")

                myExcel.DisplayAlerts = True

            End If

        Catch ex As Exception
            ' Any other error is shown to the user. Excel is quit only in the hidden,
            ' non-interactive mode.
            MessageBox.Show(ex.Message, "Excel Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
            If (bolOpen = False) Then
                myExcel.DisplayAlerts = False
                myExcel.Quit()
            End If
        End Try

        ' Drops the COM references so the runtime can release the Excel objects.
        mySheet = Nothing
        myBooks = Nothing
        myExcel = Nothing

    End Sub

End Module
