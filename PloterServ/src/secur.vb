''' <summary>
''' Codificació reversible amb clau (cte.ENCRIP_CODE) de les contrasenyes desades als fitxers XML.
''' Cada caràcter es desplaça amb el caràcter corresponent de la clau i es desa en hexadecimal.
''' </summary>
Public Module secur
    Public Function Encripta(ByVal s As String) As String
        Dim sKey As String = cte.ENCRIP_CODE
        Dim sRes As String = ""
        If s Is Nothing Then Return ""
        For i As Integer = 0 To s.Length - 1
            Dim c As Integer = (AscW(s(i)) + AscW(sKey(i Mod sKey.Length))) And &HFFFF
            sRes &= c.ToString("X4")
        Next
        Return sRes
    End Function

    ''' <summary>
    ''' Inversa d'Encripta. Un text que no és hexadecimal de 4 en 4 es retorna tal qual.
    ''' </summary>
    Public Function DesEncripta(ByVal s As String) As String
        Dim sKey As String = cte.ENCRIP_CODE
        Dim sRes As String = ""
        If s Is Nothing Then Return ""
        Try
            If s.Length Mod 4 <> 0 Then Return s
            For i As Integer = 0 To s.Length \ 4 - 1
                Dim c As Integer = Convert.ToInt32(s.Substring(i * 4, 4), 16)
                sRes &= ChrW((c - AscW(sKey(i Mod sKey.Length)) + &H10000) And &HFFFF)
            Next
        Catch ex As Exception
            Return s
        End Try
        Return sRes
    End Function
End Module
