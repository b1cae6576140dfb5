''' <summary>
''' Paràmetres d'un servei: nou (bExisting = False) o existent
''' </summary>
Public Class FRM0200
    ''' <summary>
    ''' oP is the service being edited or created. Save writes the form's fields into it only after
    ''' validation and any file renames succeed.
    ''' </summary>
    Private oP As oPars
    Private bExist As Boolean
    ''' <summary>
    ''' lAllow and lDeny are the form's own lists of filter ranges. FRM1000 edits them, and they
    ''' replace oP's lists only on Save, so Cancel leaves oP's lists unchanged.
    ''' </summary>
    Private lAllow As New List(Of oRange)
    Private lDeny As New List(Of oRange)

    Public Function Init(ByVal o As oPars, ByVal bExisting As Boolean) As Integer
        oP = o
        bExist = bExisting
        TXT0200.Text = o.getName
        TXT0201.Text = o.getPort
        TXT0202.Text = o.getIdPlot
        TXT0203.Text = o.getWidth
        TXT0204.Text = o.getUserAdmin
        TXT0205.Text = o.getPassAdmin
        CHK0200.Checked = o.getReuse
        CHK0201.Checked = o.getMultiPlotter
        ' IndexOf returns -1 for a type that is not in the combo, and Math.Max turns that into the
        ' first item. A changed index raises SelectedIndexChanged, which enables or disables the
        ' IP fields.
        CMB0200.SelectedIndex = Math.Max(0, CMB0200.Items.IndexOf(o.getConnectionType))
        TXT0206.Text = o.getIpAddress
        TXT0207.Text = o.getIpMask
        TXT0208.Text = o.getUdpPort
        ' The lists are not cleared first, so calling Init twice on the same form duplicates the
        ' ranges.
        lAllow.AddRange(o.getAllowList)
        lDeny.AddRange(o.getDenyList)
        CarregaIdioma()
        Return 0
    End Function

    Private Sub CarregaIdioma()
        Try
            ' This reads language form 2, entries 0 to 15. If it throws, the designer captions
            ' remain.
            With Base.getLang().getFormLang(2)
                Me.Text = .getNom(0)
                LBL0200.Text = .getNom(1)
                LBL0201.Text = .getNom(2)
                LBL0202.Text = .getNom(3)
                LBL0203.Text = .getNom(4)
                LBL0204.Text = .getNom(5)
                LBL0205.Text = .getNom(6)
                CHK0200.Text = .getNom(7)
                CHK0201.Text = .getNom(8)
                LBL0206.Text = .getNom(9)
                LBL0207.Text = .getNom(10)
                LBL0208.Text = .getNom(11)
                LBL0209.Text = .getNom(12)
                CMD0202.Text = .getNom(13)
                CMD0200.Text = .getNom(14)
                CMD0201.Text = .getNom(15)
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Comprova les dades del formulari
    ''' </summary>
    ''' <returns>0: ok, si no, id del missatge d'error</returns>
    Private Function Comprova() As Integer
        Dim sName As String = TXT0200.Text.Trim
        Dim o As oPars
        Dim iPort As Integer
        ' The name becomes a folder under the stations folder when the service is saved, so an
        ' empty name or one with characters invalid in a file name is rejected.
        If sName = "" Or sName.IndexOfAny(System.IO.Path.GetInvalidFileNameChars) >= 0 Or sName.Contains("\") Then Return ERR_INVALID_PARS
        o = Base.getServerParsByName(sName)
        ' The check compares by reference, so the service being edited may keep its own name, and
        ' only another service using it is refused.
        If o IsNot Nothing And o IsNot oP Then Return ERR_FRM_PROP_NAME_EXIST
        ' The port must parse and lie in 1 to 65535. For example, "70000" parses but fails the
        ' range check.
        If Not Integer.TryParse(TXT0201.Text.Trim, iPort) OrElse iPort < 1 Or iPort > 65535 Then Return ERR_FRM_PROP_PORT_WRONG
        If TXT0202.Text.Trim = "" Or Not IsNumeric(TXT0202.Text.Trim) Then Return ERR_FRM_PROP_ID_WRONG
        o = Base.getServerParsById(TXT0202.Text.Trim)
        If o IsNot Nothing And o IsNot oP Then Return ERR_FRM_PROP_ID_EXIST
        ' The user name is trimmed, but the password is not, so a password of spaces passes.
        If TXT0204.Text.Trim = "" Or TXT0205.Text = "" Then Return ERR_FRM_PROP_ADMIN
        If Not IsNumeric(TXT0203.Text.Trim) Then Return ERR_INVALID_PARS
        ' The IP address, mask and UDP port are checked only for ETHERNET. For other types they
        ' are saved as typed.
        If CMB0200.Text = "ETHERNET" Then
            If Not Net.IPAddress.TryParse(TXT0206.Text.Trim, Nothing) Then Return ERR_PLOTTER_IP
            If Not Net.IPAddress.TryParse(TXT0207.Text.Trim, Nothing) Then Return ERR_PLOTTER_MASK
            If Not IsNumeric(TXT0208.Text.Trim) Then Return ERR_PLOTTER_UDP
        End If
        Return 0
    End Function

    Private Sub CMD0200_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD0200.Click
        Dim iRes As Integer
        Dim sName As String = TXT0200.Text.Trim
        Dim sId As String = TXT0202.Text.Trim
        Try
            iRes = Comprova()
            If iRes = 0 Then
                If bExist Then
                    ' For an existing service, files are renamed first. The id step runs only if
                    ' the rename returned 0, and FileZilla's XML is updated only after the
                    ' incoming file is renamed.
                    If String.Compare(oP.getName.Trim, sName) <> 0 Then iRes = RenamePlotterFSFiles(oP.getName.Trim, sName)
                    If iRes = 0 And String.Compare(oP.getIdPlot, sId) <> 0 Then
                        iRes = RenameIncomingFSFile(oP.getIdPlot, sId)
                        If iRes = 0 Then
                            Dim oFZ As New oFZUser
                            oFZ.changeServerIdinFZxml(oP.getIdPlot, sId)
                        End If
                    End If
                Else
                    iRes = AddPlotter(sName, sId)
                End If
            End If
            ' The nonzero code is also the id of the message shown, and the form stays open with
            ' oP unchanged.
            If iRes <> 0 Then
                MsgBox(getText(iRes, True), MsgBoxStyle.Information, getText(99, False))
                Exit Sub
            End If

            ' From here on oP is changed. An exception below still leaves oP holding the new
            ' values.
            oP.setName(sName)
            oP.setPort(CInt(TXT0201.Text.Trim))
            oP.setIdPlot(sId)
            oP.setWidth(CInt(TXT0203.Text.Trim))
            oP.setUserAdmin(TXT0204.Text.Trim)
            oP.setPassAdmin(TXT0205.Text)
            oP.setReuse(CHK0200.Checked)
            oP.setMultiplotter(CHK0201.Checked)
            oP.setConnectionType(CMB0200.Text)
            oP.setIpAddress(TXT0206.Text.Trim)
            oP.setIpMask(TXT0207.Text.Trim)
            oP.setUdpPort(TXT0208.Text.Trim)
            oP.getAllowList.Clear()
            oP.getAllowList.AddRange(lAllow)
            oP.getDenyList.Clear()
            oP.getDenyList.AddRange(lDeny)

            ' completeConfig runs first because carrega builds the file if it is missing, while
            ' saveFilters loads it with no such fallback.
            Dim sPath As String = sDataPath & SW & PLOTERS & "\" & sName
            XMLDataFiles.completeConfig(oP, sPath)
            XMLDataFiles.saveFilters(lAllow, lDeny, sPath)

            If bExist Then
                Base.RefrescaTaula()
            Else
                Base.AfegirServei(sName, oP)
                frmMain.Mostrar(getText(INF_NEW_SERVER, False) & ": " & sName)
            End If
            Me.Close()
        Catch ex As Exception
            ' Any failure, including in the renames above, shows the write error and keeps the
            ' form open.
            MsgBox(getText(ERR_WRITE_FILE_PARS, True), MsgBoxStyle.Information, getText(99, False))
        End Try
    End Sub

    Private Sub CMD0201_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD0201.Click
        Me.Close()
    End Sub

    Private Sub CMD0202_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD0202.Click
        Dim f As New FRM1000
        ' FRM1000 edits the form's lists. Its changes reach oP only if Save is then pressed.
        f.init(lAllow, lDeny)
        f.ShowDialog()
    End Sub

    Private Sub CMB0200_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB0200.SelectedIndexChanged
        ' Only ETHERNET needs the IP address, mask and UDP port, so the other types disable those
        ' fields.
        Dim bEth As Boolean = (CMB0200.Text = "ETHERNET")
        TXT0206.Enabled = bEth
        TXT0207.Enabled = bEth
        TXT0208.Enabled = bEth
    End Sub
End Class
