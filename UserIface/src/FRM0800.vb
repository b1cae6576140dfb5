
''' <summary>
''' Editor de connexions: afegir, modificar i esborrar servidors. Cada canvi es desa a
''' config.xml (oConnections.Guardar) i les pestanyes de FRM0600 es refan.
''' </summary>
Public Class FRM0800
    ''' <summary>
    ''' The shared connection collection. Add, Modify and Delete change it in memory and then save
    ''' it through Desa.
    ''' </summary>
    Dim oServers As oConnections

    Public Sub Init(ByVal o As oConnections)
        oServers = o
        ' These two entries are the only transfer systems offered. When none is selected,
        ' Form2Conn stores DEFAULT_FTP_TRANSFER.
        CMB_Transfer.Items.Clear()
        CMB_Transfer.Items.Add(cte.FTP_SIMPLE_SERVER)
        CMB_Transfer.Items.Add(cte.FTP_FZ_SERVER)
        ' Selecting index 0 raises SelectedIndexChanged, which loads that connection into the
        ' fields.
        Omplir(0)
    End Sub

    'omple la llista i selecciona la connexió iSel
    Private Sub Omplir(ByVal iSel As Integer)
        Dim i As Integer
        LST_Servers.Items.Clear()
        For i = 0 To oServers.Quants - 1
            LST_Servers.Items.Add(oServers.GetThisConnection(i).getNom)
        Next
        ' This clamps a selection that points past the list. For example, after deleting the third
        ' of three connections, iSel 2 becomes 1. With an empty list it becomes -1, which clears
        ' the selection.
        If iSel >= LST_Servers.Items.Count Then iSel = LST_Servers.Items.Count - 1
        LST_Servers.SelectedIndex = iSel
        ' Adding is disabled once there are 11 connections.
        ButtonAdd.Enabled = oServers.Quants < 11
    End Sub

    Private Sub LST_Servers_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LST_Servers.SelectedIndexChanged
        ' The index is -1 when the list is emptied or cleared in Omplir.
        If LST_Servers.SelectedIndex < 0 Then Exit Sub
        With oServers.GetThisConnection(LST_Servers.SelectedIndex)
            TXT_Name.Text = .getNom
            TXT_Host.Text = .getHost
            TXT_Port.Text = CStr(.getPort)
            TXT_Key.Text = .getCodePlotter
            TXT_FTPUser.Text = .getFTPUser
            TXT_FTPPass.Text = .getFTPPass
            TXT_FTPPort.Text = CStr(.getFTPPort)
            CMB_Transfer.SelectedItem = .getFTPSystem
            TXT_Timer.Text = CStr(.getTimerQueue)
            TXT_PatternFolder.Text = .getPatternFolder
            CHK_PatternRecog.Checked = .getPatternRecog
        End With
    End Sub

    ''' <summary>
    ''' 0 si els camps són vàlids: nom no buit i no repetit (iPos = la connexió que es modifica),
    ''' host IP literal (trans no resol noms), ports i temporitzador numèrics, clau no buida.
    ''' </summary>
    Private Function Comprova(ByVal iPos As Integer) As Integer
        Dim ip As IPAddress = Nothing
        Dim i As Integer

        If TXT_Name.Text.Trim = "" Then Return ERR_FRM_SRV_NAME
        For i = 0 To oServers.Quants - 1
            ' The comparison ignores case, so "plt1" clashes with "PLT1". Skipping iPos lets a
            ' connection keep its own name when modified, and Add passes -1 so that every name is
            ' checked.
            If i <> iPos AndAlso String.Compare(oServers.GetThisConnection(i).getNom, TXT_Name.Text.Trim, True) = 0 Then Return ERR_FRM_SRV_NAME
        Next
        If Not IPAddress.TryParse(TXT_Host.Text.Trim, ip) Then Return ERR_FRM_SRV_HOST
        ' Only numeric form is checked. The port values are converted with CInt in Form2Conn.
        If Not IsNumeric(TXT_Port.Text) Or Not IsNumeric(TXT_FTPPort.Text) Then Return ERR_FRM_SRV_PORT
        If TXT_Key.Text.Trim = "" Then Return ERR_FRM_SRV_ID_PLT
        If Not IsNumeric(TXT_Timer.Text) Then Return ERR_FORM_NUM
        Return 0
    End Function

    'passa els camps a la connexió
    Private Sub Form2Conn(ByVal c As oConnection)
        ' Names are stored upper-cased, the same form ButtonAdd uses to build the incoming folder
        ' path.
        c.setName(TXT_Name.Text.Trim.ToUpper)
        c.setHost(TXT_Host.Text.Trim)
        c.setPort(CInt(TXT_Port.Text))
        c.setCodePlotter(TXT_Key.Text.Trim)
        c.setFTPUser(TXT_FTPUser.Text)
        c.setFTPPass(TXT_FTPPass.Text)
        c.setFTPPort(CInt(TXT_FTPPort.Text))
        If CMB_Transfer.SelectedIndex >= 0 Then c.setFTPSystem(CMB_Transfer.SelectedItem) Else c.setFTPSystem(cte.DEFAULT_FTP_TRANSFER)
        c.setTimerQueue(CInt(TXT_Timer.Text))
        c.setPatternFolder(TXT_PatternFolder.Text)
        c.setPatternRecog(CHK_PatternRecog.Checked)
    End Sub

    'desa, refà les pestanyes i la llista
    Private Function Desa(ByVal sOp As String, ByVal iSel As Integer) As Integer
        Dim iErr As Integer
        iErr = oServers.Guardar(sOp)
        ' The tabs and the list are rebuilt from the in-memory collection whether or not the save
        ' succeeded.
        FRM0600.serverTabInit(oServers)
        Omplir(iSel)
        ' Any save failure is reported as ERR_SAVE_FILE, whatever code Guardar returned.
        If iErr <> 0 Then MsgBox(mMsgs.getErr(ERR_SAVE_FILE, True), MsgBoxStyle.Information, mMsgs.getText(52, False))
        Return iErr
    End Function

    Private Sub ButtonAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdd.Click
        Dim iErr As Integer = Comprova(-1)
        If iErr <> 0 Then
            MsgBox(mMsgs.getErr(iErr, True), MsgBoxStyle.Information, mMsgs.getText(52, False))
            Exit Sub
        End If

        Dim c As New oConnection
        Dim sNom As String = TXT_Name.Text.Trim.ToUpper
        ' All fields start from defaults, with the incoming folder under sDataPath named after the
        ' connection. Form2Conn then overwrites the ones the form edits.
        c.Add(sNom, "", 0, "", "", 0, cte.DEFAULT_CON_FTPROOT, "", sDataPath & INCOMING & "\" & sNom, "", cte.DEFAULT_TIMER_QUEUE,
              cte.DEFAULT_FTP_TRANSFER, CBool(cte.DEFAULT_COMP_PATTERN_RECOG), CInt(cte.DEFAULT_COMP_PATTERN_TIMER),
              CInt(cte.DEFAULT_COMP_PATTERN_SIZE), CInt(cte.DEFAULT_COMP_PATTERN_DIMENSIONS),
              sDataPath & INCOMING & "\" & sNom & PATTERNFOLDER, cte.DEFAULT_COMP_MODE, cte.DEFAULT_AUTOCOMP_NAME,
              CBool(cte.DEFAULT_HPGL_SEPARATION), CBool(cte.DEFAULT_FOLDER_STATUS))
        Form2Conn(c)
        ' Form2Conn copies an empty pattern folder text as it is, so the default folder under the
        ' incoming path is restored here.
        If c.getPatternFolder = "" Then c.setPatternFolder(sDataPath & INCOMING & "\" & sNom & PATTERNFOLDER)
        iErr = oServers.Add(c)
        createNewAccount(sNom)
        ' The new connection is the last one, so it ends up selected.
        Desa("add", oServers.Quants - 1)
    End Sub

    Private Sub ButtonModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonModify.Click
        Dim iPos As Integer = LST_Servers.SelectedIndex
        If iPos < 0 Then Exit Sub
        Dim iErr As Integer = Comprova(iPos)
        If iErr <> 0 Then
            MsgBox(mMsgs.getErr(iErr, True), MsgBoxStyle.Information, mMsgs.getText(52, False))
            Exit Sub
        End If
        ' The selected connection object is changed in place, then saved.
        Form2Conn(oServers.GetThisConnection(iPos))
        Desa("modify", iPos)
    End Sub

    Private Sub ButtonDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDelete.Click
        Dim iPos As Integer = LST_Servers.SelectedIndex
        Dim iErr As Integer
        If iPos < 0 Then Exit Sub
        If MsgBox(mMsgs.getText(INF_DELETE, False) & " " & oServers.GetThisConnection(iPos).getNom, MsgBoxStyle.OkCancel, mMsgs.getText(INF_QUESTION, False)) <> MsgBoxResult.Ok Then Exit Sub
        ' On failure nothing is saved and the list is not refreshed.
        iErr = oServers.Delete(iPos)
        If iErr <> 0 Then
            MsgBox(mMsgs.getErr(iErr, True), MsgBoxStyle.Information, mMsgs.getText(52, False))
            Exit Sub
        End If
        ' Reselecting iPos shows the connection that moved into the deleted slot, or the new last
        ' one after clamping in Omplir.
        Desa("delete", iPos)
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    Private Sub FRM0800_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The texts are applied by position, in the order of this array.
        base.getLang.getFormLang(8).Aplica({Me, LBL0800, LBL0801, LBL0802, LBL0803, LBL0804, LBL0805, LBL0806, LBL0807, LBL0808, LBL0809, CHK_PatternRecog, ButtonAdd, ButtonModify, ButtonDelete, ButtonClose})
    End Sub
End Class
