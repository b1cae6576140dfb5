
Module RasterAndTypes

    ''' <summary>
    ''' Tipus d'un fitxer (cte.TYPE_*): primer per l'extensió, segons les llistes d'EXTENSIONS; un
    ''' ".TMP" és un preraster. Si l'extensió no hi és, es miren els primers n caràcters: ordres
    ''' HPGL (IN; PU PD SP) donen TYPE_HPGL, la resta TYPE_ISO.
    ''' </summary>
    Public Function getFileType(ByVal sPath As String, ByVal n As Integer) As Integer
        Dim sExt As String = Path2Ext(sPath)
        Dim oE As oExtensions = getDefPars.getExtensions()
        Dim i As Integer

        If "." & sExt = oInfoUp.EXTENSION_DATA_TMP Then Return cte.TYPE_TMP

        Try
            For i = 0 To oE.Quants - 1
                For Each s As String In Split(oE.Consulta(i).getPoss(), ",")
                    If s.Trim.Length > 0 AndAlso String.Compare(s.Trim, sExt, True) = 0 Then Return i
                Next
            Next
        Catch ex As Exception
        End Try

        'extensió desconeguda: mirem el contingut
        Try
            Dim b(n - 1) As Byte
            Dim iLlegits As Integer
            Using fs As New FileStream(sPath, FileMode.Open, FileAccess.Read)
                iLlegits = fs.Read(b, 0, n)
            End Using
            Dim sIni As String = UCase(System.Text.Encoding.ASCII.GetString(b, 0, iLlegits))
            If sIni.Contains("IN;") Or sIni.Contains("PU") Or sIni.Contains("PD") Or sIni.Contains("SP") Then
                Return cte.TYPE_HPGL
            End If
        Catch ex As Exception
        End Try

        Return cte.TYPE_ISO
    End Function

End Module
