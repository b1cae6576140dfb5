''' <summary>
''' Configuració ràpida de la connexió seleccionada: host, port, clau del plotter i sistema de
''' transferència. Desa com FRM0800 (Guardar("modify")) i refà les pestanyes.
''' </summary>
Public Class ConfStep0
    ''' <summary>
    ''' Holds the connection set whose Actual entry this form edits. Init must run before Accept is
    ''' clicked.
    ''' </summary>
    Dim oServers As oConnections

    Public Sub Init(ByVal o As oConnections)
        oServers = o
        With o.Actual
            TXT_Host.Text = .getHost
            TXT_Port.Text = CStr(.getPort)
            TXT_Key.Text = .getCodePlotter
            ' The box is ticked only when the FTP system equals FTP_FZ_SERVER. On Accept, an
            ' unticked box writes FTP_SIMPLE_SERVER.
            CHK_FileZilla.Checked = .getFTPSystem = cte.FTP_FZ_SERVER
        End With
    End Sub

    Private Sub ButtonAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAccept.Click
        Dim ip As Net.IPAddress = Nothing
        Dim iErr As Integer = 0

        ' The checks run in order: host, then port, then key. Only the first failure is reported,
        ' and nothing is saved. A host name that is not a literal IP address is rejected.
        If Not Net.IPAddress.TryParse(TXT_Host.Text.Trim, ip) Then
            iErr = ERR_FRM_SRV_HOST
        ElseIf Not IsNumeric(TXT_Port.Text) Then
            iErr = ERR_FRM_SRV_PORT
        ElseIf TXT_Key.Text.Trim = "" Then
            iErr = ERR_FRM_SRV_ID_PLT
        Else
            With oServers.Actual
                .setHost(TXT_Host.Text.Trim)
                .setPort(CInt(TXT_Port.Text))
                .setCodePlotter(TXT_Key.Text.Trim)
                .setFTPSystem(If(CHK_FileZilla.Checked, cte.FTP_FZ_SERVER, cte.FTP_SIMPLE_SERVER))
            End With
            iErr = oServers.Guardar("modify")
            ' The tabs are rebuilt even when Guardar returns an error.
            FRM0600.serverTabInit(oServers)
        End If

        ' On any error the form stays open so the values can be corrected.
        If iErr <> 0 Then
            MsgBox(mMsgs.getErr(iErr, True), MsgBoxStyle.Information, mMsgs.getText(52, False))
        Else
            Me.Close()
        End If
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub

End Class
