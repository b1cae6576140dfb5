Public Class FormLang

    Dim sNom() As String

    Sub Init()
        ReDim sNom(NUM_OBJECT_FORM)
    End Sub

    Sub setNom(ByVal iPos As Integer, ByVal sText As String)
        ' Positions at or past NUM_OBJECT_FORM are silently ignored.
        If iPos < NUM_OBJECT_FORM Then
            sNom(iPos) = sText
        End If
    End Sub

    Function getNom(ByVal iPos As Integer) As String
        Dim res As String = ""
        Try
            ' An unset slot trims to an empty string. An index outside the array, or a call before
            ' Init, gives "¿?".
            res = Trim(sNom(iPos))
        Catch
            res = "¿?"
        End Try
        getNom = res
    End Function

    ''' <summary>
    ''' Posa els textos d'aquest formulari als controls, en ordre; una traducció buida conserva el
    ''' text del dissenyador.
    ''' </summary>
    Sub Aplica(ByVal aCtrl() As Control)
        For i As Integer = 0 To aCtrl.Length - 1
            If String.Compare(getNom(i), "") <> 0 Then aCtrl(i).Text = getNom(i)
        Next
    End Sub
    
End Class
