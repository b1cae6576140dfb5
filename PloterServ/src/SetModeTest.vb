''' <summary>
''' Demana la contrasenya TEST de config.xml i activa el mode de proves (cte.MODE_TEST)
''' </summary>
Public Class SetModeTest
    Private Sub CMD0001_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD0001.Click
        If String.Compare(TXT0001.Text, getProgSettings.getDebugPassword) = 0 Then
            cte.MODE_TEST = True
            Me.Close()
        Else
            MsgBox("Wrong password", MsgBoxStyle.Information, Me.Text)
            TXT0001.Text = ""
        End If
    End Sub

    Private Sub CMD0002_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD0002.Click
        Me.Close()
    End Sub
End Class
