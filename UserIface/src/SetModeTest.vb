''' <summary>
''' Commutador ocult del mode test (doble clic a la icona d'idioma de FRM0400): en mode test
''' els errors interns es mostren amb MsgBox.
''' </summary>
Public Class SetModeTest

    Private Sub SetModeTest_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CHK_Test.Checked = cte.MODE_TEST
    End Sub

    Private Sub ButtonAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAccept.Click
        cte.SET_TEST = CHK_Test.Checked
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
