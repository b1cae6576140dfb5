''' <summary>
''' Stores the translated texts of one form by position: Init sizes the array, lang fills it with
''' setNom while reading a language file, and forms read it back with getNom.
''' </summary>
Public Class FormLang

    'idioma associat a cada formulari
    'sName: array de les cadenes 
    Private sName() As String

    'Inicialitza la classe

    Public Sub Init()
        ReDim sName(cte.MAX_NUM_ITEMS_LANG_FORM)

    End Sub

    Public Sub setNom(ByVal iPos As Integer, ByVal sText As String)
        If iPos < cte.MAX_NUM_ITEMS_LANG_FORM Then
            sName(iPos) = sText
        End If
    End Sub

    Public Function getNom(ByVal iPos As Integer) As String
        On Error GoTo L0
        ' A blank entry gives "¿?" outside test mode; in test mode it shows a message box and
        ' returns an empty string. An index beyond the array jumps to L0 and also returns an empty
        ' string.
        If sName(iPos) = Nothing Or Trim(sName(iPos)) = "" Then
            If cte.MODE_TEST Then
                MsgBox("No text in lang\prog. Position: " & iPos)
            Else
                getNom = "¿?"
                Exit Function
            End If
        End If
        getNom = Trim(sName(iPos))
        Exit Function
L0:
        getNom = ""
        Exit Function
    End Function

End Class
