''' <summary>
''' Paràmetres per defecte dels treballs: mínim, defecte i màxim de cada valor i els indicadors.
''' Accept els desa a config.xml (oDefaultPars.Guardar).
''' </summary>
Public Class FRM0500
    ''' <summary>
    ''' Set by Init and written only when Accept passes Comprova.
    ''' </summary>
    Dim oPars As oDefaultPars
    ''' <summary>
    ''' Parallel arrays filled by Init: row i holds the minimum, default and maximum of one
    ''' parameter. Comprova walks them, so Init must run first.
    ''' </summary>
    Dim aMin(), aDef(), aMax() As TextBox

    Public Sub Init(ByVal o As oDefaultPars)
        Dim i As Integer
        ' The order here (priority, scale, saving thickness, speed, copies, separation) must match
        ' the text box arrays below, because values are paired by position.
        Dim vMin() As Integer = {o.getMinPrio, o.getMinEscala, o.getMinGruixEstalvi, o.getMinVelo, o.getMinCopy, o.getMinSeparation}
        Dim vDef() As Integer = {o.getDefPrio, o.getDefEscala, o.getDefGruixEstalvi, o.getDefVelo, o.getDefCopy, o.getDefSeparation}
        Dim vMax() As Integer = {o.getMaxPrio, o.getMaxEscala, o.getMaxGruixEstalvi, o.getMaxVelo, o.getMaxCopy, o.getMaxSeparation}

        oPars = o
        aMin = {TXT_MinPrio, TXT_MinEscala, TXT_MinGruix, TXT_MinVelo, TXT_MinCopy, TXT_MinSeparation}
        aDef = {TXT_DefPrio, TXT_DefEscala, TXT_DefGruix, TXT_DefVelo, TXT_DefCopy, TXT_DefSeparation}
        aMax = {TXT_MaxPrio, TXT_MaxEscala, TXT_MaxGruix, TXT_MaxVelo, TXT_MaxCopy, TXT_MaxSeparation}
        For i = 0 To aMin.Length - 1
            aMin(i).Text = CStr(vMin(i))
            aDef(i).Text = CStr(vDef(i))
            aMax(i).Text = CStr(vMax(i))
        Next

        'rotació: 0 = 180º, 1 = 270º, 2 = 0º, 3 = 90º, +4 amb mirall
        CMB_Rotate.Items.Clear()
        CMB_Rotate.Items.AddRange(New Object() {"180º", "270º", "0º", "90º", "180º mirror", "270º mirror", "0º mirror", "90º mirror"})
        ' An out-of-range stored rotation leaves the combo unselected. Accept then skips setRotate
        ' and the stored value is kept.
        If o.getRotate >= 0 And o.getRotate < CMB_Rotate.Items.Count Then CMB_Rotate.SelectedIndex = o.getRotate

        CHK_AutoRotate.Checked = o.getAutoRotate
        CHK_Notch.Checked = o.getPiquets
        CHK_Split.Checked = o.getSplit
        CHK_Direction.Checked = o.getDirect
        CHK_InkBalance.Checked = o.getInkBalance
        CHK_SaveInk.Checked = o.getSaveInk
    End Sub

    ''' <summary>
    ''' 0 si tot és numèric (ERR_FORM_NUM si no) i cada fila compleix mínim &lt;= defecte &lt;=
    ''' màxim (ERR_MINDEFMAX si no).
    ''' </summary>
    Private Function Comprova() As Integer
        Dim i As Integer
        For i = 0 To aMin.Length - 1
            ' The first failing row decides the result. A non-numeric field in row 2 is reported
            ' even if row 4 is out of order.
            If Not IsNumeric(aMin(i).Text) Or Not IsNumeric(aDef(i).Text) Or Not IsNumeric(aMax(i).Text) Then Return ERR_FORM_NUM
            ' Equal values pass. For example, 5, 5, 5 is accepted, while minimum 5, default 3,
            ' maximum 10 gives ERR_MINDEFMAX.
            If CInt(aMin(i).Text) > CInt(aDef(i).Text) Or CInt(aDef(i).Text) > CInt(aMax(i).Text) Then Return ERR_MINDEFMAX
        Next
        Return 0
    End Function

    Private Sub ButtonAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAccept.Click
        ' Validation runs before any setter, so a rejected form leaves oPars unchanged.
        Dim iErr As Integer = Comprova()

        If iErr = 0 Then
            With oPars
                ' The setters read the text boxes by name, not through the arrays. Each line sets
                ' one parameter's minimum, default and maximum.
                .setMinPrio(CInt(TXT_MinPrio.Text)) : .setDefPrio(CInt(TXT_DefPrio.Text)) : .setMaxPrio(CInt(TXT_MaxPrio.Text))
                .setMinEscala(CInt(TXT_MinEscala.Text)) : .setDefEscala(CInt(TXT_DefEscala.Text)) : .setMaxEscala(CInt(TXT_MaxEscala.Text))
                .setMinGruixEstalvi(CInt(TXT_MinGruix.Text)) : .setDefGruixEstalvi(CInt(TXT_DefGruix.Text)) : .setMaxGruixEstalvi(CInt(TXT_MaxGruix.Text))
                .setMinVelo(CInt(TXT_MinVelo.Text)) : .setDefVelo(CInt(TXT_DefVelo.Text)) : .setMaxVelo(CInt(TXT_MaxVelo.Text))
                .setMinCopy(CInt(TXT_MinCopy.Text)) : .setDefCopy(CInt(TXT_DefCopy.Text)) : .setMaxCopy(CInt(TXT_MaxCopy.Text))
                .setMinSeparation(CInt(TXT_MinSeparation.Text)) : .setDefSeparation(CInt(TXT_DefSeparation.Text)) : .setMaxSeparation(CInt(TXT_MaxSeparation.Text))
                ' With no rotation selected, the previous rotation is kept.
                If CMB_Rotate.SelectedIndex >= 0 Then .setRotate(CMB_Rotate.SelectedIndex)
                .setAutoRotate(CHK_AutoRotate.Checked)
                .setPiquets(CHK_Notch.Checked)
                .setSplit(CHK_Split.Checked)
                .setDirect(CHK_Direction.Checked)
                .setInkBalance(CHK_InkBalance.Checked)
                .setSaveInk(CHK_SaveInk.Checked)
            End With
            ' The error code now comes from Guardar. If it fails, oPars already holds the new
            ' values while the form stays open.
            iErr = oPars.Guardar()
        End If

        If iErr <> 0 Then
            ' A non-zero code shows its message and keeps the dialog open. Zero closes it with OK.
            MsgBox(mMsgs.getErr(iErr, True), MsgBoxStyle.Information, mMsgs.getText(52, False))
        Else
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub FRM0500_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        base.getLang.getFormLang(5).Aplica({Me, LBL0500, LBL0501, LBL0502, LBL0503, LBL0504, LBL0505, LBL0506, LBL0507, LBL0508, LBL0509,
                                  CHK_AutoRotate, CHK_Notch, CHK_Split, CHK_Direction, CHK_InkBalance, CHK_SaveInk, ButtonAccept, ButtonCancel})
    End Sub
End Class
