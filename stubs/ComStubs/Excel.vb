' Stand-in for the Excel COM interop (Microsoft.Office.Interop.Excel): only the members the code
' calls. The workbook is kept in memory and written as SpreadsheetML (XML) when it is saved or
' closed with saving; while the application is Visible it is rewritten after each change to
' <temp>/ExcelStandIn/<process id>/Book<n>.xml so what the user would see can be read back.

Namespace Microsoft.Office.Interop.Excel

    Public Class Application
        Private oBooks As Workbooks
        Private bVisible As Boolean
        Public DisplayAlerts As Boolean = True

        Public Sub New()
            oBooks = New Workbooks(Me)
        End Sub

        Public ReadOnly Property Application() As Application
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property Workbooks() As Workbooks
            Get
                Return oBooks
            End Get
        End Property

        Public ReadOnly Property Version() As String
            Get
                ' Fixed value in this stub; Excel reports the version actually installed.
                Return "16.0"
            End Get
        End Property

        Public Property Visible() As Boolean
            Get
                Return bVisible
            End Get
            Set(ByVal value As Boolean)
                bVisible = value
                oBooks.Mostra()
            End Set
        End Property

        Public Property UserControl() As Boolean
            Get
                Return bVisible
            End Get
            Set(ByVal value As Boolean)
                ' The value passed is ignored and the getter just mirrors Visible, whereas in
                ' Excel UserControl is a separate setting of its own.
                oBooks.Mostra()
            End Set
        End Property

        Public Sub Quit()
            bVisible = False
            ' Open workbooks are discarded unsaved and without asking; Excel would prompt for
            ' unsaved changes unless DisplayAlerts is False.
            oBooks.lst.Clear()
        End Sub
    End Class

    Public Class ApplicationClass
        Inherits Application
    End Class

    Public Class Workbooks
        Friend app As Application
        Friend lst As New List(Of Workbook)
        Private Shared iNum As Integer = 0

        Friend Sub New(ByVal oApp As Application)
            app = oApp
        End Sub

        ''' <summary>A new workbook holds one sheet, "Sheet1".</summary>
        Public Function Add(Optional ByVal Template As Object = Nothing) As Workbook
            ' Template is ignored, so every new workbook is blank with its single sheet whatever
            ' template or sheet type is asked for, unlike Excel.
            iNum += 1
            Dim wb As New Workbook(Me, "Book" & iNum)
            lst.Add(wb)
            wb.Canvi()
            Return wb
        End Function

        Public ReadOnly Property Count() As Integer
            Get
                Return lst.Count
            End Get
        End Property

        Friend Sub Mostra()
            For Each wb As Workbook In lst
                wb.Canvi()
            Next
        End Sub
    End Class

    Public Class Workbook
        Private books As Workbooks
        Friend sNom As String
        Friend oSheets As Sheets

        Friend Sub New(ByVal oBooks As Workbooks, ByVal nom As String)
            books = oBooks
            sNom = nom
            oSheets = New Sheets(Me)
            oSheets.lst.Add(New Worksheet(Me, "Sheet1"))
        End Sub

        Public ReadOnly Property Sheets() As Sheets
            Get
                Return oSheets
            End Get
        End Property

        Public ReadOnly Property Worksheets() As Sheets
            Get
                Return oSheets
            End Get
        End Property

        Public Sub SaveAs(Optional ByVal Filename As Object = Nothing, Optional ByVal FileFormat As Object = Nothing)
            Dim sPath As String = CStr(Filename)
            If sPath Is Nothing OrElse sPath = "" Then sPath = sNom & ".xls"
            ' FileFormat is ignored and the file is always SpreadsheetML XML, even under an .xls
            ' name; where Excel would ask before overwriting an existing file because
            ' DisplayAlerts is True, this stub throws instead.
            If File.Exists(RutaLocal(sPath)) And Not books.app.DisplayAlerts Then File.Delete(RutaLocal(sPath))
            If File.Exists(RutaLocal(sPath)) Then Throw New IOException("A file named " & sPath & " already exists.")
            Escriu(sPath)
        End Sub

        Public Sub Close(Optional ByVal SaveChanges As Object = Nothing, Optional ByVal Filename As Object = Nothing, _
                         Optional ByVal RouteWorkbook As Object = Nothing)
            ' With SaveChanges omitted the workbook is simply dropped, where Excel would prompt if
            ' it had unsaved changes.
            If SaveChanges IsNot Nothing AndAlso CBool(SaveChanges) Then SaveAs(Filename)
            books.lst.Remove(Me)
        End Sub

        ''' <summary>Rewrites the view file while the application is visible.</summary>
        Friend Sub Canvi()
            If books.app.Visible And books.lst.Contains(Me) Then
                Escriu(Path.Combine(Path.GetTempPath(), "ExcelStandIn", CStr(Process.GetCurrentProcess().Id), sNom & ".xml"))
            End If
        End Sub

        Friend Shared Function RutaLocal(ByVal sPath As String) As String
            Return sPath.Replace("\"c, Path.DirectorySeparatorChar)
        End Function

        ''' <summary>Writes the sheets as SpreadsheetML 2003: one Worksheet/Table/Row/Cell/Data per value.</summary>
        Private Sub Escriu(ByVal sPath As String)
            Const NS As String = "urn:schemas-microsoft-com:office:spreadsheet"
            sPath = RutaLocal(sPath)
            Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(sPath)))
            Dim cfg As New XmlWriterSettings
            Using w As XmlWriter = XmlWriter.Create(sPath, cfg)
                w.WriteStartDocument()
                w.WriteProcessingInstruction("mso-application", "progid=""Excel.Sheet""")
                w.WriteStartElement("Workbook", NS)
                w.WriteAttributeString("xmlns", "ss", Nothing, NS)
                For Each ws As Worksheet In oSheets.lst
                    w.WriteStartElement("Worksheet", NS)
                    w.WriteAttributeString("Name", NS, ws.Name)
                    w.WriteStartElement("Table", NS)
                    w.WriteWhitespace(vbLf)
                    For Each fila As KeyValuePair(Of Integer, SortedDictionary(Of Integer, Object)) In ws.cel
                        w.WriteStartElement("Row", NS)
                        w.WriteAttributeString("Index", NS, fila.Key.ToString())
                        For Each c As KeyValuePair(Of Integer, Object) In fila.Value
                            w.WriteStartElement("Cell", NS)
                            w.WriteAttributeString("Index", NS, c.Key.ToString())
                            Dim s As String = Convert.ToString(c.Value, Globalization.CultureInfo.InvariantCulture)
                            If s.StartsWith("=") Then w.WriteAttributeString("Formula", NS, s)
                            w.WriteStartElement("Data", NS)
                            If IsNumeric(c.Value) And Not TypeOf c.Value Is String Then
                                w.WriteAttributeString("Type", NS, "Number")
                            Else
                                w.WriteAttributeString("Type", NS, "String")
                            End If
                            w.WriteString(s)
                            w.WriteEndElement()
                            w.WriteEndElement()
                        Next
                        w.WriteEndElement()
                        w.WriteWhitespace(vbLf)
                    Next
                    w.WriteEndElement()
                    w.WriteEndElement()
                Next
                w.WriteEndElement()
            End Using
        End Sub
    End Class

    Public Class Sheets
        Private wb As Workbook
        Friend lst As New List(Of Worksheet)

        Friend Sub New(ByVal oWb As Workbook)
            wb = oWb
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return lst.Count
            End Get
        End Property

        ''' <summary>Index is 1-based or the sheet name.</summary>
        Default Public ReadOnly Property Item(ByVal Index As Object) As Object
            Get
                If TypeOf Index Is String Then
                    For Each ws As Worksheet In lst
                        If String.Compare(ws.Name, CStr(Index), True) = 0 Then Return ws
                    Next
                    Throw New IndexOutOfRangeException("Invalid index.")
                End If
                Dim i As Integer = CInt(Index)
                If i < 1 Or i > lst.Count Then Throw New IndexOutOfRangeException("Invalid index.")
                Return lst(i - 1)
            End Get
        End Property
    End Class

    Public Class Worksheet
        Friend wb As Workbook
        Private sNom As String
        Private oSetup As New PageSetup
        ''' <summary>Cell values by row, then column (both 1-based).</summary>
        Friend cel As New SortedDictionary(Of Integer, SortedDictionary(Of Integer, Object))

        Friend Sub New(ByVal oWb As Workbook, ByVal nom As String)
            wb = oWb
            sNom = nom
        End Sub

        Public Property Name() As String
            Get
                Return sNom
            End Get
            Set(ByVal value As String)
                ' Duplicate sheet names are not checked here, unlike Excel, which rejects a name
                ' that another sheet in the workbook already has.
                If value Is Nothing OrElse value = "" OrElse value.Length > 31 OrElse value.IndexOfAny("\/?*[]:".ToCharArray()) >= 0 Then
                    Throw New ArgumentException("Invalid sheet name.")
                End If
                sNom = value
                wb.Canvi()
            End Set
        End Property

        Public Sub Delete()
            ' No confirmation is asked, whereas Excel prompts before deleting a sheet while
            ' DisplayAlerts is True.
            If wb.oSheets.lst.Count = 1 Then Throw New InvalidOperationException("A workbook must contain at least one visible worksheet.")
            wb.oSheets.lst.Remove(Me)
            wb.Canvi()
        End Sub

        Public ReadOnly Property Cells() As Range
            Get
                Return New Range(Me, Global.Microsoft.Office.Interop.Excel.Range.Tipus.Cells, 0, 0)
            End Get
        End Property

        Public ReadOnly Property Rows() As Range
            Get
                Return New Range(Me, Global.Microsoft.Office.Interop.Excel.Range.Tipus.Rows, 0, 0)
            End Get
        End Property

        Public ReadOnly Property Columns() As Range
            Get
                Return New Range(Me, Global.Microsoft.Office.Interop.Excel.Range.Tipus.Columns, 0, 0)
            End Get
        End Property

        ''' <summary>Only a single cell in A1 form ("A2", "AB7").</summary>
        Public ReadOnly Property Range(ByVal Cell1 As Object, Optional ByVal Cell2 As Object = Nothing) As Range
            Get
                ' Cell2 is ignored and references such as "A1:B3" are rejected, whereas Excel
                ' accepts multi-cell ranges.
                Dim m As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(CStr(Cell1).ToUpperInvariant(), "^\$?([A-Z]{1,3})\$?([0-9]+)$")
                If Not m.Success Then Throw New ArgumentException("Invalid range " & CStr(Cell1))
                Return New Range(Me, Global.Microsoft.Office.Interop.Excel.Range.Tipus.Cell, CInt(m.Groups(2).Value), Global.Microsoft.Office.Interop.Excel.Range.NumColumna(m.Groups(1).Value))
            End Get
        End Property

        Public ReadOnly Property PageSetup() As PageSetup
            Get
                Return oSetup
            End Get
        End Property

        Friend Sub PosaValor(ByVal fila As Integer, ByVal col As Integer, ByVal valor As Object)
            If Not cel.ContainsKey(fila) Then cel(fila) = New SortedDictionary(Of Integer, Object)
            If valor Is Nothing OrElse TypeOf valor Is DBNull OrElse (TypeOf valor Is String AndAlso CStr(valor) = "") Then
                cel(fila).Remove(col)
            Else
                cel(fila)(col) = valor
            End If
        End Sub
    End Class

    ''' <summary>A whole sheet's cells, rows or columns, or one row, column or cell. Formatting is accepted and not kept.</summary>
    Public Class Range
        Friend Enum Tipus
            Cells
            Rows
            Columns
            Row
            Column
            Cell
        End Enum

        Private ws As Worksheet
        Private eTipus As Tipus
        Private iFila As Integer
        Private iCol As Integer
        Private oFont As New Font
        Private oInterior As New Interior
        Public HorizontalAlignment As Object
        Public NumberFormat As Object

        Friend Sub New(ByVal oWs As Worksheet, ByVal t As Tipus, ByVal fila As Integer, ByVal col As Integer)
            ws = oWs : eTipus = t : iFila = fila : iCol = col
        End Sub

        Friend Shared Function NumColumna(ByVal lletres As String) As Integer
            Dim n As Integer = 0
            For Each ch As Char In lletres.ToUpperInvariant()
                n = n * 26 + (AscW(ch) - 64)
            Next
            Return n
        End Function

        Private Shared Function Index(ByVal v As Object) As Integer
            If TypeOf v Is String AndAlso Not IsNumeric(v) Then Return NumColumna(CStr(v))
            Return CInt(v)
        End Function

        ''' <summary>Cells(row, column) gives a cell (column as number or letters); Rows(n) a row; Columns(n) a column.</summary>
        Default Public Property Item(ByVal RowIndex As Object, Optional ByVal ColumnIndex As Object = Nothing) As Object
            Get
                Dim bCol As Boolean = ColumnIndex IsNot Nothing AndAlso Not TypeOf ColumnIndex Is System.Reflection.Missing
                Select Case eTipus
                    Case Tipus.Rows
                        Return New Range(ws, Tipus.Row, Index(RowIndex), 0)
                    Case Tipus.Columns
                        Return New Range(ws, Tipus.Column, 0, Index(RowIndex))
                    Case Tipus.Cells
                        If Not bCol Then Throw New ArgumentException("Column index missing.")
                        Return New Range(ws, Tipus.Cell, Index(RowIndex), Index(ColumnIndex))
                    Case Else
                        Return New Range(ws, Tipus.Cell, Math.Max(iFila, 1) + Index(RowIndex) - 1, _
                                         Math.Max(iCol, 1) + If(bCol, Index(ColumnIndex), 1) - 1)
                End Select
            End Get
            Set(ByVal value As Object)
                Dim r As Range = CType(Item(RowIndex, ColumnIndex), Range)
                r.Value = value
            End Set
        End Property

        Public Property Value() As Object
            Get
                ' A range larger than one cell reads as Nothing here, whereas Excel returns a
                ' two-dimensional array of its values.
                If eTipus <> Tipus.Cell Then Return Nothing
                ' A formula is kept as its text, so reading the cell back gives the "=..." string
                ' rather than the computed result Excel would return.
                If ws.cel.ContainsKey(iFila) AndAlso ws.cel(iFila).ContainsKey(iCol) Then Return ws.cel(iFila)(iCol)
                Return Nothing
            End Get
            Set(ByVal v As Object)
                ' Excel assigns the value to every cell of a larger range; this stub throws
                ' instead.
                If eTipus <> Tipus.Cell Then Throw New NotSupportedException("Only a single cell takes a value.")
                ws.PosaValor(iFila, iCol, v)
                ws.wb.Canvi()
            End Set
        End Property

        Public ReadOnly Property Font() As Font
            Get
                Return oFont
            End Get
        End Property

        Public ReadOnly Property Interior() As Interior
            Get
                Return oInterior
            End Get
        End Property

        Public Function BorderAround(Optional ByVal LineStyle As Object = Nothing, Optional ByVal Weight As Object = Nothing, _
                                     Optional ByVal ColorIndex As Object = Nothing, Optional ByVal Color As Object = Nothing) As Object
            Return True
        End Function

        Public Function AutoFit() As Object
            Return True
        End Function

        ''' <summary>Writes the records from the current one to the end, one row each, from this cell on; the recordset is left at EOF.</summary>
        Public Function CopyFromRecordset(ByVal Data As Object, Optional ByVal MaxRows As Object = Nothing, _
                                          Optional ByVal MaxColumns As Object = Nothing) As Integer
            Dim rs As ADODB.Recordset = CType(Data, ADODB.Recordset)
            Dim n As Integer = 0
            Dim fila As Integer = Math.Max(iFila, 1)
            Dim col As Integer = Math.Max(iCol, 1)
            Do While Not rs.EOF
                If MaxRows IsNot Nothing AndAlso n >= CInt(MaxRows) Then Exit Do
                ' MaxColumns is ignored and every field is written, whereas Excel stops after
                ' MaxColumns fields.
                For i As Integer = 0 To rs.Fields.Count - 1
                    ws.PosaValor(fila + n, col + i, rs.Fields(i).Value)
                Next
                n += 1
                rs.MoveNext()
            Loop
            ws.wb.Canvi()
            Return n
        End Function
    End Class

    Public Class Font
        Public Name As Object
        Public Size As Object
        Public Bold As Object
    End Class

    Public Class Interior
        Public ColorIndex As Object
    End Class

    Public Class PageSetup
        Public LeftHeader As String
        Public RightHeader As String
        Public HeaderMargin As Double
        Public BottomMargin As Double
        Public LeftMargin As Double
        Public RightMargin As Double
        Public TopMargin As Double
    End Class

End Namespace
