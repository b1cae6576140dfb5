' Lists the print jobs held in JobList in a four-column grid and lets the user export the grid to
' Excel. Load sets English headers, then lets CarregaIdioma translate them. After that,
' mostraEstats turns each job's state code into a message text and passes the row to Dibuixa.
' Dibuixa appends the row and fills it through DibuixaCella, drawing jobs of the active server in
' black and all others in gray.
Option Strict Off
Option Explicit On 
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Public Class FRM1000

    ''' <summary>
    ''' Returns 0 once all JobList.Pendents jobs are drawn, or ERR_VB_OBJ if any step raises an
    ''' error; rows drawn before the error stay. It expects an empty grid, because row i - 1 must be
    ''' the row Dibuixa has just appended.
    ''' </summary>
    Function mostraEstats() As Long
        Dim i, iQ As Long
        Dim oNode As JobList.myNode
        Dim iState As Long
        Dim sHost As String
        Dim iPort As Long
        Dim sText As String
        Dim bConn As Boolean
        sText = ""
        On Error GoTo error1
        sHost = getServers.Actual.getHost
        iPort = getServers.Actual.getPort
        iQ = JobList.Pendents
        JobList.Primer()
        For i = 1 To iQ
            oNode = JobList.Seguent()
            bConn = False
            ' A job counts as connected only when both its host string and its port match the
            ' active server.
            If StrComp(oNode.Host, sHost) = 0 And oNode.Port = iPort Then
                bConn = True
            End If
            iState = oNode.estat
            ' The text is taken without the numeric prefix. A code matching none of these branches
            ' keeps the previous job's text, which is empty for the first job.
            If iState = cte.ST_OK_PRINT Then
                sText = mMsgs.getText(INF_PRINT_OK, False)
            ElseIf iState = cte.ST_WAIT_PRINT Then
                sText = mMsgs.getText(INF_PRINT_WAIT, False)
            ElseIf iState = cte.ST_ERR_RASTER Then
                sText = mMsgs.getText(INF_PRINT_ERR_RASTER, False)
            ElseIf iState = cte.ST_ERR_PRINT Then
                sText = mMsgs.getText(INF_PRINT_ERR_PRINT, False)
            ElseIf iState = cte.ST_ERR_PRNT_WIDTH Then
                sText = mMsgs.getText(INF_PRNT_WIDTH, False)
            ElseIf iState = cte.ST_NO_EXIST Then
                sText = mMsgs.getText(INF_PRINT_NO_EXIST, False)
            ElseIf iState = cte.ST_WAIT_RASTER Then
                sText = mMsgs.getText(INF_PRINT_WAIT_RAST, False)
            ElseIf iState = cte.ST_PRINTING Then
                sText = mMsgs.getText(INF_PRINTING, False)
            ElseIf iState = cte.ST_DEL Then
                sText = mMsgs.getText(INF_DEL, False)
            ElseIf iState = cte.ST_DESCARTED Then
                sText = mMsgs.getText(INF_DESCART, False)
            ElseIf iState = cte.ST_PRINT_PART Then
                sText = mMsgs.getText(INF_PRINT_PART, False)
            ElseIf iState = cte.ST_ERR_SEND Then
                sText = mMsgs.getText(INF_ERR_SEND, False)
            End If
            ' Rows are zero-based, so job 1 goes to row 0. The destination column shows "host:
            ' port".
            Dibuixa(CInt(i - 1), oNode.iJob, oNode.sFileName, sText, oNode.dt, oNode.Host & ": " & oNode.Port, bConn)
        Next i
        mostraEstats = 0
        Exit Function
error1:
        mostraEstats = ERR_VB_OBJ
    End Function
    Private Sub FRM1000_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim iState As Integer
        DTG1000.RowCount = 0
        DTG1000.ColumnCount = 4
        DTG1000.Columns(0).HeaderText = "File"
        DTG1000.Columns(0).Name = "C1"
        DTG1000.Columns(0).Width = 200
        DTG1000.Columns(1).HeaderText = "To"
        DTG1000.Columns(1).Name = "C2"
        DTG1000.Columns(1).Width = 150
        DTG1000.Columns(2).HeaderText = "Date"
        DTG1000.Columns(2).Name = "C3"
        DTG1000.Columns(2).Width = 150
        DTG1000.Columns(3).HeaderText = "State"
        DTG1000.Columns(3).Name = "C4"
        DTG1000.Columns(3).Width = 200
        ' This runs after the defaults are set, so translated names overwrite them.
        CarregaIdioma()
        DTG1000.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Button2.Visible = False

        iState = trans.Estats2
        mostraEstats()

    End Sub

    Private Sub MNU1000_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Me.Close()
    End Sub

    Public Sub CarregaIdioma()
        Dim iMiss As FormLang
        Try

            ' Form-language set 10 holds the title at index 0 and the column headers at indexes 1
            ' to 4. Any error stops the remaining assignments silently.
            iMiss = getLang().getFormLang(10)
            Me.Text = iMiss.getNom(0)
            Me.DTG1000.Columns(0).HeaderText = iMiss.getNom(1)
            Me.DTG1000.Columns(1).HeaderText = iMiss.getNom(2)
            Me.DTG1000.Columns(2).HeaderText = iMiss.getNom(3)
            Me.DTG1000.Columns(3).HeaderText = iMiss.getNom(4)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub DibuixaCella(ByVal i As Integer, ByVal j As Integer, ByVal sText As String, ByVal iState As Long)
        ' State 0 means connected; any other value draws gray.
        If iState = 0 Then
            DTG1000.Rows(i).Cells(j).Style.ForeColor = Drawing.Color.Black
        Else
            DTG1000.Rows(i).Cells(j).Style.ForeColor = Drawing.Color.Gray
        End If
        DTG1000.Rows(i).Cells(j).Value = Trim(sText)
    End Sub
    Private Sub Dibuixa(ByVal i As Integer, ByVal iJob As Long, ByVal sNom As String, ByVal sStatus As String, ByVal sData As String, ByVal sTo As String, ByVal bConn As Boolean)
        Dim iState As Long
        If bConn Then
            iState = 0
        Else
            iState = 1
        End If
        ' The grid grows by one row before row i is filled, so i must equal the old row count.
        DTG1000.RowCount = DTG1000.RowCount + 1
        DibuixaCella(i, 0, Path2FileName(sNom), iState)
        DibuixaCella(i, 1, sTo, iState)
        DibuixaCella(i, 2, sData, iState)
        DibuixaCella(i, 3, sStatus, iState)
    End Sub
    Private Sub ButtonExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExcel.Click
        Dim oExc As New clsExcelReport
        Try
            ' Any exception from the export is swallowed, so a failed export shows nothing.
            oExc.openExcelReport(DTG1000, False, True)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Prints only if the user confirms, on the printer chosen in the dialog. Load hides this
        ' button.
        If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            PrintDocument1.PrinterSettings = PrintDialog1.PrinterSettings
            PrintDocument1.Print()
        End If
    End Sub
End Class
