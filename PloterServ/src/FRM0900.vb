''' <summary>
''' Offers two per-server actions: exporting a dated history report to Excel, and listing a server's
''' errors. Loading fills both combo boxes from base.getAllServers and sets translated captions; the
''' export reads the first combo's text, while the error view uses the second combo's index.
''' </summary>
Public Class FRM0900
    Private Sub frmLoadLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim valor As Integer
        Dim sServers() As String
        Dim iNumServers As Integer
        Dim i As Integer = 0

        ' Only the first iNumServers entries of sServers are added, and the returned status is not
        ' checked.
        valor = base.getAllServers(sServers, iNumServers)
        CarregaIdioma()
        CMB0900.Items.Clear()
        CMB0901.Items.Clear()

        While (i < iNumServers)
            CMB0900.Items.Add(sServers(i))
            CMB0901.Items.Add(sServers(i))
            i += 1
        End While
        CMB0900.Text = CMB0900.Items(0)
        CMB0901.Text = CMB0901.Items(0)
    End Sub

    Private Sub CarregaIdioma()
        Dim ex As Exception
        Try
            ' Errors are swallowed, so captions fall back to their designer text; entry 2 serves
            ' both server labels.
            Dim formlan As FormLang = base.getLang.getFormLang(7)    ' 7: historic menu
            Me.Text = formlan.getNom(0)     ' History
            Me.LblDate.Text = formlan.getNom(1) ' Date
            Me.LblServer.Text = formlan.getNom(2)   ' "Servidor"
            Me.LblServer2.Text = formlan.getNom(2)
            ButtonExport.Text = formlan.getNom(3)
            Me.Button_viewErr.Text = formlan.getNom(4)
        Catch ex

        End Try
    End Sub

    Private Sub ButtonExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExport.Click
        Try
            ' Any exception shows message 67, titled by message 99.
            xlsExport.openExcelReport(Me.CMB0900.Text, DTP0900.Value.Day, DTP0900.Value.Month, DTP0900.Value.Year, False, True)
        Catch ex As Exception
            MsgBox(mMsgs.getText(67, False), , mMsgs.getText(99, False))
        End Try
    End Sub

    Private Sub Button_viewErr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_viewErr.Click
        Dim frmlog As New frmErrorLog
        Dim errors As New List(Of pltServerError)
        Try
            ' The server is picked by its position in the combo, not by its name; failures to send
            ' the signal are ignored.
            base.getServer(CMB0901.SelectedIndex).NEWsendSignal(cte.SENDKILL_ERRORLIST)
        Catch ex As Exception

        End Try
        Try
            ' A read failure shows the exception text and leaves without opening the log form.
            base.getServer(CMB0901.SelectedIndex).getListOfErrors(errors)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try
        ' Shown even when the signal failed; a server with no error file lists nothing.
        frmlog.Load_errors(errors)
        frmlog.ShowDialog()
    End Sub
End Class
