''' <summary>
''' Shows the maintenance messages tracked by getEstat in two labels. One label holds the current
''' message's text from form-language set 13, the other an "n/total" counter that is cleared when
''' there are no messages. nextMiss and prevMiss move the cursor and then redraw.
''' </summary>
Module MaintenanceMessage

    Dim l As FormLang = getLang.getFormLang(13)

    Private bEnable As Boolean = False


    Private Sub formatCaixes(ByRef lbl As Label, ByVal txt As Label, ByVal iPrio As Integer)
    End Sub
    Sub MostraMiss(ByRef lbl As Label, ByVal txt As Label)

        formatCaixes(lbl, txt, getEstat().getPrio)

        If getEstat().Quants > 0 Then
            txt.Text = l.getNom(getEstat().Actual)
            lbl.Text = getEstat().numMiss & "/" & getEstat().Quants
        Else
            txt.Text = ""
            lbl.Text = ""
        End If

    End Sub
    Public Sub nextMiss(ByRef lbl As Label, ByVal txt As Label)
        getEstat().missSeguent()
        MostraMiss(lbl, txt)
    End Sub
    Public Sub prevMiss(ByRef lbl As Label, ByVal txt As Label)
        getEstat().missAnterior()
        MostraMiss(lbl, txt)
    End Sub

    Public Sub setEnable(ByVal b As Boolean)
        bEnable = b
    End Sub

    Public Function getEnable() As Boolean
        getEnable = bEnable
    End Function
End Module
