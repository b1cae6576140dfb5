''' <summary>
''' Dialog that edits a divisor and a unit index stored in an oInfoUp object. setPars must run
''' before the form is shown: it keeps the object, fills the unit list and loads the saved values
''' into the controls. Accept checks the text with Comprova and, only if it passes, writes both
''' values back and raises the flag that GetAccept_Cancel returns after the form closes. Cancel and
''' the error path close without writing, so the flag stays False.
''' </summary>
Public Class FRM1100
    Dim oInfo As oInfoUp
    Private Accept_Cancel As Boolean = False

    Public Function GetAccept_Cancel() As Boolean
        Return Accept_Cancel
    End Function

    ''' <summary>
    ''' Returns 0 when the divisor is valid, 12 when it is empty and 14 when it is not numeric or
    ''' does not fit in an Integer; the first failing check wins.
    ''' </summary>
    Private Function Comprova() As Integer
        Comprova = 0

        If Comprova = 0 AndAlso txtMag.Text = "" Then Comprova = 12 'Entra algun divisor
        If Comprova = 0 AndAlso Not IsNumeric(txtMag.Text) Then Comprova = 14    'Ha de ser numeric
        ' Val gives a Double, so "3000000000" passes IsNumeric but rounds above Integer.MaxValue
        ' and returns 14, which keeps Convert.ToInt32 on accept from overflowing.
        If Comprova = 0 AndAlso (Math.Round(Val(txtMag.Text)) > Integer.MaxValue OrElse Math.Round(Val(txtMag.Text)) < Integer.MinValue) Then Comprova = 14

    End Function
    Public Sub setPars(ByVal loInfo As oInfoUp)

        oInfo = loInfo

        Dim Pos As Integer = 0

        'Omplir ComboBox. MAGNITUD
        cmbUnitat.Items.Clear()
        Dim MooMags As oMagnitudes = base.getDefPars.getExtensions.getMagnituds
        While Pos < MooMags.Quants
            cmbUnitat.Items.Add(MooMags.getPos(Pos))
            Pos += 1
        End While
        ' The combo index is the position in the magnitudes list, so the saved unit must lie
        ' between 0 and Quants - 1.
        cmbUnitat.SelectedIndex = loInfo.getUnitat

        txtMag.Text = Convert.ToString(loInfo.getDivisor)
    End Sub

    Private Sub FRM1100_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadLanguage()
    End Sub
    Private Sub ButtonAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAccept.Click
        Dim Retorn As Integer = 0

        Retorn = Comprova()

        If Retorn = 0 Then      'Acceptar Canvis

            ' Convert.ToInt32 rounds half to even, so "2.5" stores 2 and "3.5" stores 4.
            oInfo.setDivisor(Convert.ToInt32(Val(txtMag.Text)))
            oInfo.setUnitat(cmbUnitat.SelectedIndex)
            Accept_Cancel = True
            Me.Close()

        Else
            If MsgBox(mMsgs.getErr(Retorn, True), MsgBoxStyle.OkOnly, mMsgs.getText(52, False)) = MsgBoxResult.Ok Then
                Me.Close()
            End If
        End If
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Accept_Cancel = False
        Me.Close()
    End Sub
    Private Sub LoadLanguage()

        Dim oFormLang As FormLang = base.getLang.getFormLang(14)
        ' An empty entry keeps the designer's caption.
        If String.Compare(oFormLang.getNom(0), "") <> 0 Then
            Me.Text = oFormLang.getNom(0)
        End If
        If String.Compare(oFormLang.getNom(1), "") <> 0 Then
            Me.ButtonAccept.Text = oFormLang.getNom(1)
        End If
        If String.Compare(oFormLang.getNom(2), "") <> 0 Then
            Me.ButtonCancel.Text = oFormLang.getNom(2)
        End If

    End Sub
End Class
