''' <summary>
''' Read-only dialog that, on load, titles itself with the current server's name and shows the
''' finance-dealer and warranty dates as day/month/year text; accepting only closes it.
''' </summary>
Public Class FinanceAndWarranty

   Private Sub FinanceAndWarranty_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

      Me.Text = "Finance and Warranty: " + base.getServers.Actual.getNom

      FinanceDate.Text = base.getAdvancedStatus.getFinanceDealer.day & "/" & base.getAdvancedStatus.getFinanceDealer.month & "/" & base.getAdvancedStatus.getFinanceDealer.year

      WarrantyDate.Text = base.getAdvancedStatus.getWarranty.day & "/" & base.getAdvancedStatus.getWarranty.month & "/" & base.getAdvancedStatus.getWarranty.year

   End Sub

   Private Sub ButttonAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButttonAccept.Click
      ' The date fields are never read back, so edits made in them are discarded.
      Me.Close()
   End Sub
End Class
