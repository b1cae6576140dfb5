''' <summary>
''' Fills the About window when it loads: the title and name come from cte.APP_DIR, the version from
''' cte.VERSION, and the dealer's name, email and web address from the program settings; the button
''' closes it.
''' </summary>
Public Class About
    Private Sub About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "About " & cte.APP_DIR
        LBL0001.Text = cte.APP_DIR
        LBL0002.Text = "Version " & cte.VERSION
        LBL0003.Text = getProgSettings.getDealerName
        LBL0004.Text = getProgSettings.getDealerEmail
        LBL0005.Text = getProgSettings.getDealerWeb
    End Sub

    Private Sub CMD0001_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD0001.Click
        Me.Close()
    End Sub
End Class
