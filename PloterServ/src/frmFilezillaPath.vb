''' <summary>
''' Demana el directori del FileZilla Server quan no es troba
''' </summary>
Public Class frmFilezillaPath
    ''' <summary>
    ''' Holds the value returned by getPath. It stays "" unless CMD0001 accepted a folder that
    ''' exists.
    ''' </summary>
    Private sPath As String = ""

    Public Sub init(ByVal defaultPath As String)
        TXT0001.Text = defaultPath
    End Sub

    ''' <summary>
    ''' Directori triat, "" si s'ha cancel·lat
    ''' </summary>
    Public Function getPath() As String
        Return sPath
    End Function

    Private Sub CMD0003_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD0003.Click
        Dim dlg As New FolderBrowserDialog
        ' The browser opens at the typed folder only when that folder exists; otherwise the dialog
        ' uses its own default. If the dialog is cancelled, the text box is left unchanged.
        If IO.Directory.Exists(TXT0001.Text) Then dlg.SelectedPath = TXT0001.Text
        If dlg.ShowDialog() = DialogResult.OK Then TXT0001.Text = dlg.SelectedPath
    End Sub

    Private Sub CMD0001_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD0001.Click
        If IO.Directory.Exists(TXT0001.Text) Then
            ' Trailing slashes are stripped, so "C:\FZ\" and "C:\FZ/" both become "C:\FZ".
            sPath = TXT0001.Text.TrimEnd("\"c, "/"c)
            Me.Close()
        Else
            ' The form stays open after this message, so the user can correct the path or cancel.
            MsgBox("Can't find:" & vbCrLf & TXT0001.Text, MsgBoxStyle.Information, Me.Text)
        End If
    End Sub

    Private Sub CMD0002_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD0002.Click
        sPath = ""
        Me.Close()
    End Sub
End Class
