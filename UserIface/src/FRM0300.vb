''' <summary>
''' Modifica una marca de la cua (parada, tall, tall+paper, neteja): tipus i prioritat, enviats
''' amb trans.Modifica.
''' </summary>
Public Class FRM0300
    ''' <summary>
    ''' Set by setPars, which must run before the form is shown. Accept writes the new type and
    ''' priority into this same object and passes it to trans.Modifica.
    ''' </summary>
    Dim oInfo As oInfoUp
    ' tipus de marca en l'ordre del combo i el text de cadascun
    Dim aTipus() As Integer = {TIPUS_MARCADA_STOP, TIPUS_MARCADA_TALL, TIPUS_MARCADA_TALL_PLUS, TIPUS_MARCADA_CLEAN}
    ''' <summary>
    ''' Parallel to aTipus, so combo index i shows aText(i) and stands for aTipus(i).
    ''' </summary>
    Dim aText() As Integer = {TXT_STOP, TXT_CUT, TXT_CUTPLUS, TXT_CLEAN}

    Public Sub setPars(ByVal o As oInfoUp)
        Dim i As Integer
        oInfo = o
        CMB_Marker.Items.Clear()
        For i = 0 To aTipus.Length - 1
            CMB_Marker.Items.Add(mMsgs.getText(aText(i), False))
            ' If the marker's type matches no entry, no item is selected and Accept reports
            ' ERR_NO_DADES_MARCADA.
            If o.getTipusMarcada = aTipus(i) Then CMB_Marker.SelectedIndex = i
        Next
        TXT_Prio.Text = CStr(o.getPrio)
    End Sub

    Private Sub ButtonAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAccept.Click
        Dim iErr As Integer = 0

        If Not IsNumeric(TXT_Prio.Text) Then
            iErr = ERR_FORM_NUM
        ElseIf CInt(TXT_Prio.Text) < getDefPars.getMinPrio Or CInt(TXT_Prio.Text) > getDefPars.getMaxPrio Then
            iErr = ERR_RANG
        ElseIf CMB_Marker.SelectedIndex < 0 Then
            iErr = ERR_NO_DADES_MARCADA
        Else
            ' oInfo keeps these values even when Modifica returns an error.
            oInfo.setTipusMarcada(aTipus(CMB_Marker.SelectedIndex))
            oInfo.setPrio(CInt(TXT_Prio.Text))
            iErr = trans.Modifica(oInfo)
        End If

        ' On any error the dialog stays open for correction. Only a zero result closes it with OK.
        If iErr <> 0 Then
            MsgBox(mMsgs.getErr(iErr, True), MsgBoxStyle.Information, mMsgs.getText(52, False))
        Else
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub FRM0300_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        base.getLang.getFormLang(3).Aplica({Me, LBL0300, LBL0301, ButtonAccept, ButtonCancel})
    End Sub
End Class
