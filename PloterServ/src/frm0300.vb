''' <summary>
''' Lets the user pick the program language. On load it translates its own captions from form entry
''' 3, fills the combo with the file names in the PROG language folder, and selects the first one.
''' Accepting saves the chosen file name into the program settings and reloads the language texts.
''' If the reload succeeds, it also retranslates the main form, and then it closes. Double-clicking
''' the picture opens the SetModeTest dialog.
''' </summary>
Public Class frm0300

    ''' <summary>
    ''' Puts the bare file names of directory sFileName into the combo. Any failure returns
    ''' ERR_INIT_CONTROL_COMBO_LANG instead of raising an error.
    ''' </summary>
    Private Function Init(ByVal c As System.Windows.Forms.ComboBox, ByVal sFileName As String) As Integer
        On Error GoTo L0

        Dim aFile As String
        Dim files() As String = System.IO.Directory.GetFiles(sFileName, "*.*")
        Dim aFiles() As String
        c.Items.Clear()
        For Each aFile In files
            ' The last element after splitting on backslashes is the file name, e.g.
            ' C:\app\LANG\ENGLISH.LANG gives ENGLISH.LANG.
            aFiles = Split(aFile, "\")
            c.Items.Add(aFiles(UBound(aFiles)))
        Next
        files = Nothing
        Init = cte.ERR_NO_ERROR
        Exit Function
L0:
        Init = cte.ERR_INIT_CONTROL_COMBO_LANG
        Exit Function
    End Function

    Private Sub FRM0400_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim iRet As Integer = cte.ERR_NO_ERROR
        CarregaIdioma()
        Call LoadLang(CBLanguage, ctePath.PROG, 0)
    End Sub

    Private Sub LoadLang(ByVal c As System.Windows.Forms.ComboBox, ByVal s As String, ByVal selected As Integer)
        On Error GoTo L0
        Dim aFile As String
        Dim aFiles() As String
        Dim sPath As String = base.sAppPath & "\LANG\" & s
        Dim files() As String = System.IO.Directory.GetFiles(sPath, "*.*")

        c.Items.Clear()
        For Each aFile In files
            ' Splitting on both slash kinds leaves the bare file name as the last element.
            aFiles = aFile.Split("\"c, "/"c)
            c.Items.Add(aFiles(UBound(aFiles)))
        Next
        files = Nothing
        ' In an empty folder, setting index 0 raises an error that L0 swallows, so nothing is
        ' selected.
        If selected = 0 Then
            c.SelectedIndex = selected
        Else
            c.SelectedIndex = selected
        End If
        Exit Sub
L0:
        Exit Sub
    End Sub

    Private Sub CMD0300_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD0300.Click
        Dim iRet As Integer = cte.ERR_NO_ERROR
        ' With no selection, it shows message 39 and saves nothing.
        If CBLanguage.Text <> "" Then
            iRet = base.getLang.NEWGuardar_LangMiss(base.getProgSettings, CBLanguage.Text)

            If iRet = cte.ERR_NO_ERROR Then
                ' The form closes once the save succeeds, even if the reload fails. The main form
                ' is retranslated only when the reload succeeds.
                iRet = base.InitIdioma()
                If iRet = cte.ERR_NO_ERROR Then
                    frmMain.CarregaIdioma()
                End If
                Me.Close()
            Else
                MsgBox(mMsgs.getText(iRet, True), MsgBoxStyle.Critical, mMsgs.getText(cte.MB_TITLE_00099, False))
            End If
        Else
            MsgBox(mMsgs.getText(39, True), MsgBoxStyle.Critical, mMsgs.getText(cte.MB_TITLE_00099, False))
        End If
    End Sub

    Private Sub CMD0301_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD0301.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' If form entry 3 cannot be read, the error is swallowed and the captions not yet set keep
    ''' their designer text.
    ''' </summary>
    Private Sub CarregaIdioma()
        Try
            Dim l As FormLang
            l = base.getLang.getFormLang(3)
            Me.Text = l.getNom(0)
            Me.CNT0300.Text = l.getNom(1)
            Me.LBL0300.Text = l.getNom(2)
            Me.CMD0300.Text = l.getNom(3)
            Me.CMD0301.Text = l.getNom(4)

        Catch ex As System.Exception

        End Try
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.MouseDoubleClick
        Dim f As New SetModeTest

        f.ShowDialog()
    End Sub
End Class
