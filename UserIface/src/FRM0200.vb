''' <summary>
''' Paràmetres d'impressió i enviament. Sense Init (o Init(0)) i amb Init(2) (resultat d'una
''' composició) Accept envia cada fitxer de la llista a la cua (trans.enviaFitxer); amb Init(1)
''' modifica el treball ja encuat (trans.Modifica).
''' </summary>
Public Class FRM0200
    Public Const MODE_NEW As Integer = 0
    Public Const MODE_MODIFY As Integer = 1
    Public Const MODE_COMPOSITION As Integer = 2

    ''' <summary>
    ''' setPars stores the caller's list itself, not a copy. Form2Info therefore writes straight
    ''' into the caller's oInfoUp objects.
    ''' </summary>
    Dim lFiles As New List(Of oInfoUp)
    Dim iMode As Integer = MODE_NEW

    Public Sub setPars(ByVal l As List(Of oInfoUp))
        lFiles = l
        LST_Files.Items.Clear()
        For Each o As oInfoUp In lFiles
            LST_Files.Items.Add(o.getName)
        Next
        ' Only the first file's values are shown. On Accept, those same form values are written to
        ' every file in the list.
        If lFiles.Count > 0 Then Info2Form(lFiles(0))
    End Sub

    Public Sub setPars(ByVal o As oInfoUp)
        Dim l As New List(Of oInfoUp)
        l.Add(o)
        setPars(l)
    End Sub

    ''' <summary>
    ''' The mode decides whether copies are validated and written back, and whether Accept calls
    ''' trans.Modifica or trans.enviaFitxer.
    ''' </summary>
    Public Sub Init(ByVal mode As Integer)
        iMode = mode
        ' un treball encuat no canvia de còpies ni de fitxer
        TXT_Copies.Enabled = mode <> MODE_MODIFY
    End Sub

    Private Sub Info2Form(ByVal o As oInfoUp)
        TXT_Prio.Text = CStr(o.getPrio)
        TXT_Scale.Text = CStr(o.getScale)
        TXT_Width.Text = CStr(o.getLineWidth)
        TXT_Speed.Text = CStr(o.getSpeed)
        TXT_Copies.Text = CStr(o.getCopies)
        TXT_Separation.Text = CStr(o.getSeparate)
        TXT_MinX.Text = CStr(o.getMinX)
        TXT_MaxX.Text = CStr(o.getMaxX)
        'rotació: 0 = 180º, 1 = 270º, 2 = 0º, 3 = 90º, +4 amb mirall
        CMB_Rotate.Items.Clear()
        ' Index i from 4 to 7 is the mirrored form of index i-4. For example, 6 is "0º mirror".
        CMB_Rotate.Items.AddRange(New Object() {"180º", "270º", "0º", "90º", "180º mirror", "270º mirror", "0º mirror", "90º mirror"})
        ' An out-of-range value leaves no selection after Clear. Form2Info then leaves the
        ' object's rotation unchanged.
        If o.getMirror >= 0 And o.getMirror < CMB_Rotate.Items.Count Then CMB_Rotate.SelectedIndex = o.getMirror
        CHK_Notch.Checked = o.getPiquets
        CHK_Split.Checked = o.getSplit
        CHK_Direction.Checked = o.getDireccioUnica
        CHK_InkBalance.Checked = o.getInkBalance
    End Sub

    'el valor ha de ser numèric i dins del rang dels paràmetres per defecte
    Private Function Rang(ByVal t As TextBox, ByVal iMin As Integer, ByVal iMax As Integer) As Integer
        ' IsNumeric is checked first so that CInt does not throw on text. CInt rounds decimals to
        ' even, so "2.5" becomes 2 before the range test.
        If Not IsNumeric(t.Text) Then Return ERR_FORM_NUM
        If CInt(t.Text) < iMin Or CInt(t.Text) > iMax Then Return ERR_RANG
        Return 0
    End Function

    ''' <summary>
    ''' Fields are checked in form order. The first non-zero code is returned, and the remaining
    ''' fields are not checked.
    ''' </summary>
    Private Function Comprova() As Integer
        Dim p As oDefaultPars = getDefPars()
        Comprova = Rang(TXT_Prio, p.getMinPrio, p.getMaxPrio)
        If Comprova = 0 Then Comprova = Rang(TXT_Scale, p.getMinEscala, p.getMaxEscala)
        If Comprova = 0 Then Comprova = Rang(TXT_Width, p.getMinGruixEstalvi, p.getMaxGruixEstalvi)
        If Comprova = 0 Then Comprova = Rang(TXT_Speed, p.getMinVelo, p.getMaxVelo)
        ' In modify mode the copies box is disabled, so it is neither checked nor written.
        If Comprova = 0 And iMode <> MODE_MODIFY Then Comprova = Rang(TXT_Copies, p.getMinCopy, p.getMaxCopy)
        If Comprova = 0 Then Comprova = Rang(TXT_Separation, p.getMinSeparation, p.getMaxSeparation)
        If Comprova = 0 Then Comprova = Rang(TXT_MinX, 0, 100)
        ' MaxX must be at least MinX. For example, MinX 30 allows MaxX from 30 to 100.
        If Comprova = 0 Then Comprova = Rang(TXT_MaxX, CInt(Val(TXT_MinX.Text)), 100)
    End Function

    Private Sub Form2Info(ByVal o As oInfoUp)
        o.setPrio(CInt(TXT_Prio.Text))
        o.setEscala(CInt(TXT_Scale.Text))
        o.setGruixEstil(CInt(TXT_Width.Text))
        o.setVelocitat(CInt(TXT_Speed.Text))
        If iMode <> MODE_MODIFY Then o.setCopies(CInt(TXT_Copies.Text))
        o.setSeparate(CInt(TXT_Separation.Text))
        o.setMinX(CInt(TXT_MinX.Text))
        o.setMaxX(CInt(TXT_MaxX.Text))
        If CMB_Rotate.SelectedIndex >= 0 Then o.setMirror(CMB_Rotate.SelectedIndex)
        o.setPiquets(CHK_Notch.Checked)
        o.setSplit(CHK_Split.Checked)
        o.setDireccioUnica(CHK_Direction.Checked)
        o.setInkBalance(CHK_InkBalance.Checked)
    End Sub

    ''' <summary>
    ''' Validation runs once for the shared form values, before any file is sent or modified.
    ''' </summary>
    Private Sub ButtonAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAccept.Click
        Dim iErr As Integer = Comprova()

        If iErr <> 0 Then
            MsgBox(mMsgs.getErr(iErr, True), MsgBoxStyle.Information, mMsgs.getText(52, False))
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        For Each o As oInfoUp In lFiles
            Form2Info(o)
            If iMode = MODE_MODIFY Then
                iErr = trans.Modifica(o)
            Else
                iErr = trans.enviaFitxer(o)
            End If
            ' A failure on one file shows its name and error, and the loop carries on with the
            ' rest. The dialog still closes with OK.
            If iErr <> 0 Then
                MsgBox(o.getName & vbCrLf & mMsgs.getErr(iErr, True), MsgBoxStyle.Information, mMsgs.getText(52, False))
            End If
        Next
        Me.Cursor = Cursors.Default
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub FRM0200_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Language form 2 supplies the texts for the listed controls and for the form itself.
        base.getLang.getFormLang(2).Aplica({Me, LBL0200, LBL0201, LBL0202, LBL0203, LBL0204, LBL0205, LBL0206, LBL0207, LBL0208,
                                  CHK_Notch, CHK_Split, CHK_Direction, CHK_InkBalance, ButtonAccept, ButtonCancel})
    End Sub
End Class
