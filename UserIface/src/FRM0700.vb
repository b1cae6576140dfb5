''' <summary>
''' Extensions de cada tipus de fitxer (HPGL, ISO...): nom, llista d'extensions, unitat i
''' divisor. Accept les desa a config.xml (oExtensions.Guardar).
''' </summary>
Public Class FRM0700
    ''' <summary>
    ''' The extension collection handed to Init. Accept writes each edited row back into it with
    ''' Modifica and then saves it, so Init must run before the form is shown.
    ''' </summary>
    Dim oExt As oExtensions
    ''' <summary>
    ''' Index i in every one of these arrays is row i on the form and extension type i in oExt.
    ''' </summary>
    Dim aName(), aExt(), aDiv() As TextBox
    Dim aUnit() As ComboBox

    Public Sub Init(ByVal o As oExtensions)
        Dim i As Integer, k As Integer
        Dim oMag As oMagnitudes = o.getMagnituds

        oExt = o
        ' The arrays are filled here and not at construction, so Comprova and the Accept handler
        ' depend on Init having run first.
        aName = {TXT_Name0, TXT_Name1, TXT_Name2, TXT_Name3, TXT_Name4, TXT_Name5}
        aExt = {TXT_Ext0, TXT_Ext1, TXT_Ext2, TXT_Ext3, TXT_Ext4, TXT_Ext5}
        aUnit = {CMB_Unit0, CMB_Unit1, CMB_Unit2, CMB_Unit3, CMB_Unit4, CMB_Unit5}
        aDiv = {TXT_Div0, TXT_Div1, TXT_Div2, TXT_Div3, TXT_Div4, TXT_Div5}

        For i = 0 To aName.Length - 1
            ' només es veuen les files dels tipus que hi ha
            aName(i).Visible = i < o.Quants
            aExt(i).Visible = i < o.Quants
            aUnit(i).Visible = i < o.Quants
            aDiv(i).Visible = i < o.Quants
            If i < o.Quants Then
                ' Clearing first keeps a second Init call from listing every unit twice.
                aUnit(i).Items.Clear()
                For k = 0 To oMag.Quants - 1
                    aUnit(i).Items.Add(oMag.getPos(k))
                Next
                With o.Consulta(i)
                    aName(i).Text = .getNom
                    ' The stored list keeps a trailing separator. For example, "PLT, HPG, " trims
                    ' to "PLT, HPG," and then to "PLT, HPG".
                    aExt(i).Text = .getPoss.Trim.TrimEnd(","c)
                    ' A stored unit past the end of the unit list leaves the row without a
                    ' selection, so Comprova returns ERR_NO_CAMPS until the user picks a unit.
                    If .getUnitat < aUnit(i).Items.Count Then aUnit(i).SelectedIndex = .getUnitat
                    aDiv(i).Text = CStr(.getMagnitud)
                End With
            End If
        Next
    End Sub

    ''' <summary>
    ''' 0 si cada fila té nom i extensions (ERR_NO_CAMPS), unitat, i un divisor numèric
    ''' (ERR_FORM_NUM) entre FRM_DIVISOR_MIN i FRM_DIVISOR_MAX (ERR_RANG).
    ''' </summary>
    Private Function Comprova() As Integer
        Dim i As Integer
        For i = 0 To oExt.Quants - 1
            If aName(i).Text.Trim = "" Or aExt(i).Text.Trim = "" Or aUnit(i).SelectedIndex < 0 Then Return ERR_NO_CAMPS
            If Not IsNumeric(aDiv(i).Text) Then Return ERR_FORM_NUM
            ' IsNumeric accepts decimals and CInt rounds to even. For example, "2.5" passes and is
            ' checked as 2, the same value Accept then stores.
            If CInt(aDiv(i).Text) < cte.FRM_DIVISOR_MIN Or CInt(aDiv(i).Text) > cte.FRM_DIVISOR_MAX Then Return ERR_RANG
        Next
        Return 0
    End Function

    Private Sub ButtonAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAccept.Click
        ' Validation runs before anything is written, so invalid input leaves oExt untouched.
        Dim iErr As Integer = Comprova()
        Dim i As Integer

        If iErr = 0 Then
            For i = 0 To oExt.Quants - 1
                Dim f As New oExtFormat
                Dim sPoss As String = ""
                ' la llista es guarda com la llegeix NEWreadExtensions: "PLT, HPG, "
                For Each s As String In aExt(i).Text.Split(","c)
                    ' Blank pieces are dropped and the rest are upper-cased. For example, "plt,,
                    ' hpg" becomes "PLT, HPG, ".
                    If s.Trim <> "" Then sPoss &= s.Trim.ToUpper & ", "
                Next
                f.Init(aName(i).Text.Trim, sPoss, aUnit(i).SelectedIndex, CInt(aDiv(i).Text))
                ' Each row replaces type i in memory before Guardar runs, so the rows stay changed
                ' in memory even when the save fails.
                oExt.Modifica(i, f)
            Next
            iErr = oExt.Guardar()
        End If

        If iErr <> 0 Then
            ' Validation errors and save errors both land here, and the dialog stays open.
            MsgBox(mMsgs.getErr(iErr, True), MsgBoxStyle.Information, mMsgs.getText(52, False))
        Else
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub FRM0700_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form's texts are applied by position: title, four labels, Accept, Cancel.
        base.getLang.getFormLang(7).Aplica({Me, LBL0700, LBL0701, LBL0702, LBL0703, ButtonAccept, ButtonCancel})
    End Sub
End Class
