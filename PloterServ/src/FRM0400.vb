''' <summary>
''' Lists users obtained from FZCom in a combo box and shows, in a one-column grid, the names of the
''' servers linked to the selected user. init enables both group boxes only when the path setting is
''' not "False" (compared case-insensitively). It then builds the grid, fills the combo and loads
''' the captions. Choosing a combo entry refills the grid. The add, delete and modify icons switch
''' images on mouse down and act on mouse up, then call ActualitzaTaula to reload the list. The
''' restart button calls FZCom.RestartServer and closes the form.
''' </summary>
Public Class FRM0400
    Public Function init() As Integer
        Dim li_Ret As Integer = 0
        If String.Compare(base.getProgSettings.getFilezillaPath.toUpper(), "False".toUpper()) = 0 Then
            GBNew.Enabled = False
            GBUsersServers.Enabled = False
        Else
            GBNew.Enabled = True
            GBUsersServers.Enabled = True
            li_Ret = FZUsersGridView()
            ' The grid column must exist before this runs, because setting SelectedIndex inside
            ' ActualitzaTaula raises SelectedIndexChanged, which adds rows to DGV0400. Its return
            ' code is not kept.
            ActualitzaTaula()
            CarregaIdioma()
            Return li_Ret
        End If
    End Function

    Private Function FZUsersGridView() As Integer
        ' Any error during grid setup jumps to L0 and returns 15, the same code ActualitzaTaula
        ' returns on failure.
        On Error GoTo L0

        DGV0400.SelectionMode = DataGridViewSelectionMode.FullRowSelect

        ' A single Fill column with hidden headers makes each row show one server name across the
        ' full grid width.
        Dim ccol As New DataGridViewTextBoxColumn()
        ccol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        DGV0400.Columns.Add(ccol)
        DGV0400.RowHeadersVisible = False
        DGV0400.ColumnHeadersVisible = False
        DGV0400.RowCount = 0
        DGV0400.Refresh()
        Return 0
L0:     Return 15
    End Function

    Public Function ActualitzaTaula() As Integer
        Dim li_Ret As Integer = 0
        Dim ls_aux As Short = 0
        Dim ls_user As Integer
        Dim lo_fzu() As oFZUser = Nothing
        Try
            ' FZCom.Users fills lo_fzu and returns the count, which is shown in NumUsers and turns
            ' red when it is zero.
            ls_user = FZCom.Users(lo_fzu)
            ComboFZUser.Items.Clear()
            NumUsers.Text = ls_user
            If (String.Compare(NumUsers.Text, "0") = 0) Then
                NumUsers.ForeColor = Color.Red
            Else
                NumUsers.ForeColor = Color.Black
            End If

            ' With no users, a default entry is written through addServerIdtoFZxml and the list is
            ' read again, so the combo normally gets at least one item before index 0 is selected.
            If 0 = ls_user Then
                Dim lo_Fzclient As New oFZUser
                li_Ret = lo_Fzclient.addServerIdtoFZxml("user", "user", "11111")

                ls_user = FZCom.Users(lo_fzu)
            End If
            Do While ls_aux < ls_user
                ' Each name goes in at the same index it has in lo_fzu, and the array slot is
                ' cleared once copied.
                ComboFZUser.Items.Insert(ls_aux, lo_fzu(ls_aux).getUser())
                lo_fzu(ls_aux) = Nothing
                ls_aux = ls_aux + 1
            Loop
            ' This raises SelectedIndexChanged, which loads the first user's servers. If the combo
            ' is still empty, it throws and the method returns 15.
            ComboFZUser.SelectedIndex = 0
        Catch ex As Exception
            li_Ret = 15
        End Try
        Return li_Ret
    End Function

    Private Sub CarregaIdioma()
        Try
            Dim loLang As FormLang
            ' Captions come from language form 4 by position. An exception here is swallowed,
            ' leaving the designer texts in place.
            loLang = getLang().getFormLang(4)
            Me.Text = loLang.getNom(0)
            GBNew.Text = loLang.getNom(1)
            GBUsersServers.Text = loLang.getNom(2)
            CMD0403.Text = loLang.getNom(3)
            LblAddNewUser.Text = loLang.getNom(4)
            Lbl_numberUsers.Text = loLang.getNom(10)

            ToolTipFZUser.SetToolTip(icon_ADD, loLang.getNom(6))
            ToolTipFZUser.SetToolTip(icon_DEL, loLang.getNom(7))
            ToolTipFZUser.SetToolTip(icon_MOD, loLang.getNom(8))
            ToolTipFZUser.SetToolTip(DGV0400, loLang.getNom(9))
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CMD0403_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD0403.Click
        Try
            ' The result is not checked. The form closes and disposes whether the restart returns
            ' or throws.
            Dim li_Ret As Integer = FZCom.RestartServer()
            Me.Close()
            Me.Dispose()
        Catch ex As Exception
            Me.Close()
            Me.Dispose()
        End Try
    End Sub

    Private Sub ComboFZUser_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboFZUser.SelectedIndexChanged
        Dim li_Ret As Integer = 0
        Dim ls_aux As Short = 0
        Dim ls_cont As Integer = 0
        Dim lo_serverp As oPars
        Dim str_aux As String = ""
        Dim lo_fzuser As New oFZUser

        ' Loads the selected user's data into lo_fzuser, then clears the grid before listing that
        ' user's servers.
        li_Ret = FZCom.Recuperar(ComboFZUser.SelectedItem.ToString(), lo_fzuser)
        ls_cont = lo_fzuser.getNumServers()
        DGV0400.Rows.Clear()
        ' The loop stops at the first nonzero code from Recuperar or getServerId. Ids with no
        ' server parameters add no row. For example, with 3 ids where the second lookup returns
        ' Nothing, the grid shows 2 names.
        Do While ls_aux < ls_cont And li_Ret = 0
            li_Ret = lo_fzuser.getServerId(ls_aux, str_aux)
            If li_Ret = 0 Then
                lo_serverp = base.getServerParsById(str_aux)
                If Not lo_serverp Is Nothing Then
                    DGV0400.Rows.Add(New Object() {lo_serverp.getName()})
                End If
            End If

            ls_aux = ls_aux + 1
        Loop

    End Sub

#Region "icones cursor"
    ''' <summary>
    ''' Mouse down shows the "dis" image. Mouse up does the action and then restores the normal
    ''' image in a separate Try, so a failed action still resets the icon.
    ''' </summary>
    Private Sub icon_ADD_down(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles icon_ADD.MouseDown
        Try
            Me.icon_ADD.Image = getICO("\Button add dis.png")
        Catch ex As Exception
        End Try
    End Sub
    Private Sub icon_ADD_up(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles icon_ADD.MouseUp
        Try
            ' init is called without a user, so FRM0500 opens for a new entry. After the modal
            ' dialog closes, the combo is reloaded.
            Dim formulari_Afegir As New FRM0500
            Dim li_Ret As Integer = 0
            formulari_Afegir.init()
            formulari_Afegir.ShowDialog()
            formulari_Afegir.Close()
            If li_Ret = 0 Then
                li_Ret = ActualitzaTaula()
            End If
            If li_Ret <> 0 Then
                MsgBox("Can't actualize window.")
            End If
        Catch ex As Exception
        End Try
        Try
            Me.icon_ADD.Image = getICO("\Button add.png")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub icon_DEL_down(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles icon_DEL.MouseDown
        Try
            Me.icon_DEL.Image = getICO("\button minus dis.png")
        Catch ex As Exception
        End Try
    End Sub
    Private Sub icon_DEL_up(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles icon_DEL.MouseUp
        Try
            ' Deletion runs only when the user answers OK and the combo text is not blank.
            ' Afterwards the list is reloaded.
            If MsgBox(mMsgs.getText(65, False), MsgBoxStyle.OkCancel, mMsgs.getText(64, False)) = MsgBoxResult.Ok Then
                If Me.ComboFZUser.Text.Trim.Length > 0 Then
                    Dim ls_usr As String
                    ls_usr = Me.ComboFZUser.Text
                    Dim li_Ret As Integer = FZCom.Eliminar(ls_usr)
                    If li_Ret = 0 Then
                        li_Ret = ActualitzaTaula()
                    End If
                    If li_Ret <> 0 Then
                        MsgBox("Can't actualize window.")
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
        Try
            Me.icon_DEL.Image = getICO("\button minus.png")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub icon_MOD_down(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles icon_MOD.MouseDown
        Try
            Me.icon_MOD.Image = getICO("\configure-27 dis.png")
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Loads the user named in the combo and passes it to FRM0500.init for editing. A nonzero code
    ''' from Recuperar or ActualitzaTaula is used directly as the mMsgs key for the message shown.
    ''' </summary>
    Private Sub icon_MOD_up(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles icon_MOD.MouseUp
        Try
            If Me.ComboFZUser.Text.Trim.Length > 0 Then
                Dim ls_user As String = Me.ComboFZUser.Text
                Dim li_Ret As Integer
                Dim formulari_modifica As New FRM0500
                Dim lo_fzuser As New oFZUser
                li_Ret = FZCom.Recuperar(ls_user, lo_fzuser)
                If li_Ret = 0 Then
                    formulari_modifica.init(lo_fzuser)
                    formulari_modifica.ShowDialog()
                    formulari_modifica.Close()
                End If
                If li_Ret = 0 Then
                    li_Ret = ActualitzaTaula()
                End If
                If li_Ret <> 0 Then
                    MsgBox(mMsgs.getText(li_Ret, True), MsgBoxStyle.Information, mMsgs.getText(99, False))
                End If
            End If
            Me.icon_MOD.Image = getICO("\configure-27.png")
        Catch ex As Exception
        End Try
    End Sub
#End Region
End Class
