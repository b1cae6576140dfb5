Public Class About

    Private Sub About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LBL_Version.Text = "Version " & cte.VERSION
        Try
            With base.getProgSettings
                LBL_Dealer.Text = .getDealerName & vbCrLf & .getDealerEmail & vbCrLf & .getDealerWeb
            End With
        Catch ex As Exception
        End Try
    End Sub

End Class
