''' <summary>
''' Creates or edits a user: the form lists every server, lets the operator move servers between the
''' available list (LST0500) and the assigned list (LST0600), checks the input, then builds an
''' oFZUser and passes it to FZCom.Afegir for a new user or FZCom.Modificar for an existing one. The
''' parameterless init prepares add mode, and init(o) calls it first before switching to edit mode
''' and keeping the old name and encrypted password. The flags bModif and bModifPass, set during
''' init and by the password boxes, decide in CMD0500_Click whether to add or modify and whether a
''' password is written. After a successful save the table in FRM0400 is refreshed and the form
''' closes.
''' </summary>
Public Class FRM0500
    Private bModif As Boolean
    Private bModifPass As Boolean = False
    Private oUser As oFZUser
    Private sOldName As String = ""
    Private sOldEncryptPass As String = ""

    ''' <summary>
    ''' Checks run in order and each failure overwrites the code, so the last failing check wins: an
    ''' empty name with no assigned servers returns 35, not 33. Zero means valid; other values are
    ''' message ids for getText.
    ''' </summary>
    Private Function Comprova() As Integer
        Dim iRes As Integer

        iRes = 0

        If TXT0500.Text = "" Then
            iRes = 33
        End If

        If TXT0501.Text = "" Then
            iRes = 34
        End If

        ' An empty confirmation box that differs from the password also yields 34.
        If TXT0501.Text <> TXT0502.Text Then
            iRes = 34
        End If

        If LST0600.Items.Count = 0 Then
            iRes = 35
        End If

        Comprova = iRes
    End Function

    ''' <summary>
    ''' Add mode: fills the available list from Base.getAllServers, which returns the names and
    ''' their count by reference, and empties the assigned list. Returns 0, or -1 if any step
    ''' throws.
    ''' </summary>
    Public Function init() As Integer
        Dim iRes, i, iNum As Integer
        Dim sServers() As String = Nothing

        iNum = 0
        i = 0
        Try
            Base.getAllServers(sServers, iNum)
            LST0500.Items.Clear()
            LST0600.Items.Clear()

            While i < iNum
                LST0500.Items.Add(sServers(i))
                i = i + 1
            End While

            bModif = False
            CarregaIdioma()
        Catch ex As Exception
            iRes = -1
        End Try

        init = iRes
    End Function

    Public Function init(ByVal o As oFZUser) As Integer
        ' Runs the add-mode setup first, then overrides it: bModif becomes True so saving calls
        ' Modificar.
        Me.init()
        Dim s, sName As String
        Dim iRes, iNumServers, iNumTemp, i, j As Integer

        iRes = 0
        s = ""
        sName = ""
        iNumTemp = 0
        i = 0

        bModif = True
        oUser = o
        sOldName = o.getUser
        sOldEncryptPass = o.getPassEncrypt

        TXT0500.Text = o.getUser
        iNumServers = o.getNumServers
        LST0600.Items.Clear()
        Try
            ' For each of the user's server ids, finds the server name and moves it from the
            ' available list to the assigned list; the outer check skips the body when the user
            ' has no servers.
            For i = 0 To iNumServers
                If iNumServers <> 0 Then
                    o.getServerId(i, s)
                    sName = Base.getServerParsById(s).getName
                    iNumTemp = LST0500.Items.Count

                    For j = 0 To iNumTemp
                        ' j runs up to Count inclusive, so this check keeps RemoveAt and the item
                        ' read within range; Exit For stops after the first match.
                        If LST0500.Items.Count > j Then
                            If String.Compare(LST0500.Items(j).ToString, sName) = 0 Then
                                LST0500.Items.RemoveAt(j)
                                LST0600.Items.Add(sName)
                                Exit For
                            End If
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
            ' An exception leaves the lists partly transferred and makes init return -1.
            iRes = -1
        End Try

        ' Both boxes show the stored encrypted password; setting them fires TextChanged, which
        ' sets bModifPass.
        TXT0501.Text = o.getPassEncrypt
        TXT0502.Text = o.getPassEncrypt

        init = iRes
    End Function

    ''' <summary>
    ''' Captions come from language table 5, entries 0 to 9; any failure is ignored and the designer
    ''' captions stay.
    ''' </summary>
    Private Sub CarregaIdioma()
        Try
            With Base.getLang().getFormLang(5)
                Me.Text = .getNom(0)
                LBL0500.Text = .getNom(1)
                LBL0501.Text = .getNom(2)
                LBL0502.Text = .getNom(3)
                LBL0503.Text = .getNom(4)
                LBL0504.Text = .getNom(5)
                CMD0501.Text = .getNom(6)
                CMD0500.Text = .getNom(7)
                GBServers.Text = .getNom(8)
                ButtonSetDefault.Text = .getNom(9)
            End With
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CMD0500_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD0500.Click
        Dim iRes As Integer = 0
        Dim oUse As oFZUser = New oFZUser
        Dim o As oPars = New oPars
        Dim i As Integer

        i = 0
        Try
            iRes = Comprova()
            If iRes <> 0 Then
                MsgBox(getText(iRes, True), MsgBoxStyle.Information, getText(99, False))
                Exit Sub
            End If

            oUse.setUser(TXT0500.Text)
            ' The password is written only if a password box changed. If the text still equals the
            ' stored encrypted value, that value is kept as is with an empty plain password,
            ' instead of being encrypted a second time.
            If bModifPass = True Then
                If String.Compare(sOldEncryptPass, TXT0501.Text) = 0 Then
                    oUse.setPass("")
                    oUse.setPassEncrypt(TXT0501.Text)
                Else
                    oUse.setPass(TXT0501.Text)
                    oUse.setPassEncrypt(FZCom.Encrypt(TXT0501.Text))
                End If
            End If
            oUse.setHomeDir(sDataPath & ctePath.SW & ctePath.INCOMING)

            oUse.ClearServer()
            While i < LST0600.Items.Count
                ' Each assigned server name is resolved to its id by loading that server's
                ' parameter file from the ploters folder.
                o.init(sDataPath & ctePath.SW & ctePath.PLOTERS & "\" & LST0600.Items(i).ToString)
                oUse.addServerId(o.getIdPlot)
                i = i + 1
            End While

            If bModif = False Then
                'creem usuari
                If MODE_TEST = True Then
                    MsgBox("Adding user")
                End If

                iRes = FZCom.Afegir(oUse)
                If iRes <> 0 Then
                    MsgBox(getText(iRes, True), MsgBoxStyle.Information, getText(99, False))
                End If
            Else
                'modifiquem usuari
                If MODE_TEST = True Then
                    MsgBox("Modifying user")
                End If

                ' Modificar is keyed by the name the user had when the form opened, so a renamed
                ' user is still found.
                iRes = FZCom.Modificar(sOldName, oUse)
                If iRes <> 0 Then
                    MsgBox(getText(iRes, True), MsgBoxStyle.Information, getText(99, False))
                End If
            End If

            ' Only a successful add or modify refreshes FRM0400 and closes the form; on failure
            ' the form stays open for correction.
            If iRes = 0 Then
                FRM0400.ActualitzaTaula()
                Me.Close()
                Me.Dispose()
            End If

            Exit Sub
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, getText(99, False))
        End Try
    End Sub

    Private Sub CMD0501_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD0501.Click
        Me.Close()
    End Sub

    Private Sub SelectServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectServer.Click
        If LST0500.SelectedItems.Count <> 0 Then
            ' The item is added to the other list before it is removed, because removing it clears
            ' SelectedItem.
            LST0600.Items.Add(LST0500.SelectedItem)
            LST0500.Items.Remove(LST0500.SelectedItem)
        End If
    End Sub

    Private Sub DeselectServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeselectServer.Click
        If LST0600.SelectedItems.Count <> 0 Then
            LST0500.Items.Add(LST0600.SelectedItem)
            LST0600.Items.Remove(LST0600.SelectedItem)
        End If
    End Sub

    Private Sub TXT0502_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXT0502.TextChanged
        bModifPass = True
    End Sub

    Private Sub TXT0501_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXT0501.TextChanged
        bModifPass = True
    End Sub

    Private Sub ButtonSetDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSetDefault.Click
        ' Name and both password boxes get the same value, so Comprova's name and match checks
        ' pass and bModifPass is set.
        TXT0500.Text = "user"
        TXT0501.Text = "user"
        TXT0502.Text = "user"
    End Sub
End Class
