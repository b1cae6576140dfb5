''' <summary>
''' Configuració ràpida: mostra on són les dades, el FileZilla Server i els serveis
''' </summary>
Public Class ConfStep0
    Public Function Init() As Integer
        LBL0002.Text = sDataPath & SW
        LBL0004.Text = getProgSettings.getFilezillaPath
        LBL0006.Text = getNumServers()
        Return 0
    End Function

    Private Sub CMD0001_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD0001.Click
        Me.Close()
    End Sub
End Class
