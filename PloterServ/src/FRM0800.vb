''' <summary>
''' Refresh data from Dump file 
''' </summary>
''' <remarks>Use TMR0801 to refresh data every second ... when read, it will stop. </remarks>
Public Class FRM0800
    ''' <summary>
    ''' Data array we insert in DataGridView  
    ''' </summary>
    Dim data(2)() As String

    ''' <summary>
    ''' Gather the name and value rows from the Dump file 
    ''' </summary>
    Private Sub Find()
        ' ImportDump returns 0 once the rows are ready. The timer stops here so the rows are added
        ' only once. Any other result toggles the label, making it blink every second.
        If mData.ImportDump(_Path, data) = 0 Then
            For i As Integer = 0 To data.Count - 1
                DGV0801.Rows.Add(data(i))
            Next
            TMR0801.Enabled = False
            LBL0801.Visible = False
        ElseIf LBL0801.Visible = True Then
            LBL0801.Visible = False
        Else
            LBL0801.Visible = True
        End If
    End Sub

    Private Sub FRM0800_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ''The row header inside the table (starts with >)
        With DGV0801
            .RowHeadersVisible = False
            .Columns(0).Width = 120
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .AllowUserToResizeColumns = True
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            '' Last column fills the remaining width
            .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End With
    End Sub

    Dim _Path As String = ""

    Sub init(ByVal sPath As String)
        ' The path and texts are set before the timer starts, because the first tick reads _Path.
        _Path = sPath
        Me.CarregaIdioma()

        TMR0801.Interval = 1000
        TMR0801.Enabled = True
    End Sub

    ''' <summary>
    ''' Change the Form aspect caused by the Language selected
    ''' </summary>
    ''' <remarks>We read form 6 (0=Title, 1=Label1, 2=Name column, 3=Value column) </remarks>
    Sub CarregaIdioma()
        Dim nomIdioma As FormLang = base.getLang().getFormLang(6)
        ' If reading the language entries fails, the designer texts stay in place.
        Try
            Me.Text = nomIdioma.getNom(0)               ''Title
            LBL0801.Text = nomIdioma.getNom(1)          ''Label1
            DGV0801.Columns(0).HeaderText = nomIdioma.getNom(2)
            DGV0801.Columns(1).HeaderText = nomIdioma.getNom(3)
        Catch ex As Exception
            ''Never should show
        End Try
    End Sub

    Private Sub TMR0801_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TMR0801.Tick
        Find()
    End Sub

    Private Sub CMD0801_Click(sender As Object, e As EventArgs) Handles CMD0801.Click
        Me.Close()
        Me.Dispose()
    End Sub
End Class
