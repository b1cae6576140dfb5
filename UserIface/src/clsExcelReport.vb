Imports Excel = Microsoft.Office.Interop.Excel
Public Class clsExcelReport
    ''' <summary>
    ''' Name given to the single worksheet the report is written to.
    ''' </summary>
    Private Const sName As String = "RENNEREN"
    ''' <summary>
    ''' Builds a disconnected recordset holding one field per visible grid column and one record per
    ''' grid row, positioned on the first record.
    ''' </summary>
    Private Function CreateRecordsetFromDataGrid(ByVal DGV As System.Windows.Forms.DataGridView) As ADODB.Recordset
        '*** BEGIN Example users would have to change ***
        Dim rs As New ADODB.Recordset
        Dim attributes As ADODB.FieldAttributeEnum
        attributes = ADODB.FieldAttributeEnum.adFldUpdatable Or ADODB.FieldAttributeEnum.adFldIsNullable

        For Each Col As System.Windows.Forms.DataGridViewColumn In DGV.Columns
            'This function doesn't support Datagrid provided for hidden columns yet
            If Col.Visible = True Then
                Dim myType As ADODB.DataTypeEnum = ADODB.DataTypeEnum.adVarWChar
                If Col.ValueType Is GetType(Boolean) Then
                    myType = ADODB.DataTypeEnum.adBoolean
                ElseIf Col.ValueType Is GetType(Byte) Then
                    myType = ADODB.DataTypeEnum.adTinyInt
                ElseIf Col.ValueType Is GetType(Int16) Then
                    myType = ADODB.DataTypeEnum.adSmallInt
                ElseIf Col.ValueType Is GetType(Int32) Then
                    myType = ADODB.DataTypeEnum.adInteger
                ElseIf Col.ValueType Is GetType(Int64) Then
                    myType = ADODB.DataTypeEnum.adBigInt
                ElseIf Col.ValueType Is GetType(Single) Then
                    myType = ADODB.DataTypeEnum.adSingle
                ElseIf Col.ValueType Is GetType(Double) Then
                    myType = ADODB.DataTypeEnum.adDouble
                ElseIf Col.ValueType Is GetType(Decimal) Then
                    myType = ADODB.DataTypeEnum.adCurrency
                ElseIf Col.ValueType Is GetType(Date) Then
                    myType = ADODB.DataTypeEnum.adDBTimeStamp
                ElseIf Col.ValueType Is GetType(Char) Then
                    myType = ADODB.DataTypeEnum.adChar
                ElseIf Col.ValueType Is GetType(String) Then
                    myType = ADODB.DataTypeEnum.adVarWChar
                End If
                ' Every field is appended with the type mapped from the grid column; the size 500
                ' applies to text fields.
                rs.Fields.Append(Col.Name, myType, 500, attributes)
            End If
        Next
        '*** END: Example users would have to change ***

        rs.Open()

        For Each row As System.Windows.Forms.DataGridViewRow In DGV.Rows
            rs.AddNew()

            For Each col As System.Windows.Forms.DataGridViewColumn In DGV.Columns
                If col.Visible = True Then
                    If row.Cells(col.Name).Value Is Nothing OrElse row.Cells(col.Name).Value.ToString = "" Then
                        ' Empty or missing cells become DBNull only when the field is nullable;
                        ' otherwise the field is left unset.
                        If rs.Fields.Item(col.Name).Attributes And ADODB.FieldAttributeEnum.adFldIsNullable Then
                            rs.Fields.Item(col.Name).Value = System.DBNull.Value
                        End If
                    Else
                        rs.Fields.Item(col.Name).Value = row.Cells(col.Name).Value
                    End If
                End If
            Next
        Next

        ' BOF is True only when no record was added, so MoveFirst is skipped for an empty grid.
        If rs.BOF = False Then
            rs.MoveFirst()
        End If

        Return rs

    End Function

    ''' <summary>
    ''' Builds the sheet from the grid. bolOpen shows Excel to the user; when bolOpen is False the
    ''' workbook is saved and Excel quits. bolSave saves only when bolOpen is True.
    ''' </summary>
    Public Sub openExcelReport(ByRef DGV As System.Windows.Forms.DataGridView, _
                               Optional ByVal bolSave As Boolean = False, _
                               Optional ByVal bolOpen As Boolean = True)

        Dim xlsApp As New Excel.ApplicationClass
        Dim xlsWb As Excel.Workbook
        Dim xlsWs As Excel.Worksheet
        Dim rs As New ADODB.Recordset
        Dim stFormat As String
        Dim r As Integer
        Dim c As Integer
        Dim i As Short
        Dim ColumnHeadings() As String
        Dim vbString As String
        Dim lngStart As Integer
        Dim intColumn As Integer, intColumnArr() As String, intIndex As Integer
        Dim aborted As Exception

        Try
            'Declare your workbook, add and delete some sheets
            xlsWb = xlsApp.Workbooks.Add
            For i = xlsWb.Sheets.Count To 2 Step -1
                xlsWb.Sheets(i).Delete()
            Next
            xlsWs = xlsWb.Worksheets(1)

            'This is the name of the actived sheet
            xlsWs.Name = sName

            'The program creates a workbook in the background
            'Two values possible: True or False
            If bolOpen = True Then
                xlsApp.Application.Visible = True
            End If

            r = 1
            Try
                '***BEGIN: This section would need users to change because it used a module that reads ADO connect string
                xlsWs.Columns.HorizontalAlignment = 2 'alignment
                xlsWs.Columns.Font.Name = "Arial"
                xlsWs.Columns.Font.Size = 10

                'This is for the worksheet header
                'The next two lines are more or less the same
                xlsWs.Rows.Item(r).Font.Bold = 1
                xlsWs.Rows.Item(r).Interior.ColorIndex = 15
                'The next line generates the recordset to put on the worksheet
                rs = CreateRecordsetFromDataGrid(DGV)
                ' Opens the recordset if it came back closed, because CopyFromRecordset needs an
                ' open recordset.
                If rs.State = ADODB.ObjectStateEnum.adStateClosed Then
                    rs.Open()
                End If
                '***END: This section would need users to change because it used a module that reads ADO connect string
            Catch
                ' A failure while formatting or building the recordset is passed to the outer Catch.
                Throw
            End Try

            'What you see in rows above row 2 is the header of the worksheet
            'The next rows represent the columns in the recordset, well the first ones to define
            'the variable
            ReDim ColumnHeadings(rs.Fields.Count)

            'This For..Next writes the column headings
            '***BEGIN: This section may requires changes
            i = 0
            For Each Col As System.Windows.Forms.DataGridViewColumn In DGV.Columns
                If Col.Visible = True Then
                    ' Cells are 1-based, so grid column 0 goes to sheet column 1 in header row 1.
                    xlsWs.Cells(r, i + 1) = Col.HeaderText.ToString()
                    xlsWs.Cells(r, i + 1).BorderAround(1, ColorIndex:=16, Weight:=2)
                    i = i + 1
                End If
            Next
            r = 2

            'This transfers the data of the recordset to the worksheet
            'and takes into account what version of excel used on the computer
            'It is the most important piece of code that transfer your data from
            'the recordset to your worksheet
            If (Val(Mid$(xlsApp.Version, 1, InStr(1, xlsApp.Version, ".") - 1))) > 8 Then
                ' Data starts in A2, below the headers, and is copied from the current record, set
                ' to the first one.
                xlsWs.Range("A" & r).CopyFromRecordset(rs)
            Else
                MessageBox.Show("You must use excel 2000 or above, opperation can not continue", "Excel Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
                GoTo CleanUp
            End If
            '***END: This section may requires changes

            '***BEGIN: Example users would have to change
            '***BEGIN: the code below is used to change number format
            stFormat = ""
            vbString = ""
            For c = 0 To (rs.Fields.Count - 1)

                Select Case rs.Fields(c).Type.ToString
                    Case "adBigInt"
                        stFormat = "0;[Red]0"
                    Case "adVarChar"
                        stFormat = "@"
                    Case "adDouble"
                        stFormat = "0.00_ ;[Red]-0.00"
                    Case "adCurrency"
                        ' Currency field indexes are prepended, so indexes 3 then 5 give "5 3 ".
                        vbString = CStr(c) & " " & vbString
                        stFormat = "€#,##0.00;[Red]-€#,##0.00"
                    Case "11" 'in case of boolean
                        stFormat = "@"
                    Case "adDBTimeStamp"
                        ' Timestamps whose field name contains "Date" get a date format; all
                        ' others get a time format.
                        If rs.Fields(c).Name.Contains("Date") Then
                            stFormat = "[$-1809]ddd, dd-mmm-yyyy;@"
                        Else
                            stFormat = "h:mm AM/PM"
                        End If
                    Case Else
                        stFormat = "@"
                End Select
                'Here the number format is applied to the column
                'in the worksheet
                xlsWs.Columns(c + 1).NumberFormat = stFormat
            Next
            '***END: the code above is used to change number format
            '***BEGIN: This code is added if you want a sum below each column
            'This designates the row to place the sums
            'and put the letters of the column in an array
            If vbString.Length > 0 Then
                intColumnArr = Split(vbString, " ")
                For intIndex = UBound(intColumnArr) To 0 Step -1
                    lngStart = InStr(1, vbString, " ")
                    If lngStart > 0 Then
                        ' Takes the number before the first space. For "5 3 ", this reads 5 and
                        ' keeps "3 ".
                        intColumn = Left$(vbString, lngStart - 1)
                        lngStart = Len(vbString) - lngStart
                        vbString = Right$(vbString, lngStart)
                    End If
                    ' Indexes 26 and up take a leading A, so index 2 gives C and index 27 gives
                    ' AB.
                    If intColumn >= 26 Then
                        intColumn = intColumn - 26
                        intColumnArr(intIndex) = "A" & Chr(intColumn + 65)
                    Else
                        intColumnArr(intIndex) = Chr(intColumn + 65)
                    End If
                    'This line bolds the sum, see the code below too
                    xlsWs.Cells(rs.RecordCount + 6, intColumnArr(intIndex)).Font.Bold = 1
                    ' With 10 records the data fills rows 2 to 11, and the sum goes in row 16 over
                    ' rows 2 to 14.
                    xlsWs.Cells(rs.RecordCount + 6, intColumnArr(intIndex)) = "=SUM(" & intColumnArr(intIndex) & r & ":" & intColumnArr(intIndex) & (rs.RecordCount + 4) & ")"
                Next
            End If
            '***END: This code is added if you want a sum below each column
            '***END:   Example users would have to change

            'Header of the page will contain the page number and date + time
            xlsWs.PageSetup.LeftHeader = "&[Page] of &[Pages]"
            xlsWs.PageSetup.RightHeader = "&[Date] &[Time]"
            xlsWs.PageSetup.HeaderMargin = 5
            'You choose the margins (down, left, right, top) of your worksheet
            xlsWs.PageSetup.BottomMargin = 5
            xlsWs.PageSetup.LeftMargin = 5
            xlsWs.PageSetup.RightMargin = 5
            xlsWs.PageSetup.TopMargin = 25
            xlsWs.Columns.AutoFit()
            xlsWs.Rows.AutoFit()
            ' UserControl hands the application's lifetime to the user, so a visible Excel stays
            ' open after the references below are dropped.
            xlsApp.UserControl = True

            If bolOpen = False Then
                xlsApp.DisplayAlerts = False 'Suppress the alerts for replacing the file
                ' Close with True saves to the fixed path. Alerts are off so an existing file is
                ' replaced without a prompt.
                xlsWb.Close(True, Windows.Forms.Application.StartupPath & "\Excel\AVCDDUpdate.xls")
                'Excel was kept invisible, so it is closed here
                xlsApp.Application.Quit()
            Else
                If bolSave = True Then
                    'If you want to save the worksheet too before opening
                    xlsApp.DisplayAlerts = False 'Suppress the alerts for replacing the file
                    xlsWb.SaveAs(Windows.Forms.Application.StartupPath & "\Excel\AVCDDUpdate.xls")
                    xlsApp.DisplayAlerts = True
                End If
            End If
        Catch ex As Exception
            ' The exception is kept and rethrown after the cleanup below.
            aborted = ex
        End Try
CleanUp:
        'Excel that is not left to the user is closed here
        Try
            If bolOpen = False OrElse xlsApp.UserControl = False Then
                xlsApp.DisplayAlerts = False
                xlsApp.Quit()
            End If
        Catch
        End Try
        'To release memory, drop the references once all is done
        xlsWs = Nothing
        xlsWb = Nothing
        xlsApp = Nothing
        If aborted IsNot Nothing Then
            Throw aborted
        End If
    End Sub

End Class
