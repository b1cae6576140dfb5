''' <summary>
''' Loads the program's language files. InitializeLang fills one FormLang per form from the file
''' named in the program settings under the PROG folder. InitializeMessage fills a caller's message
''' array from the same-named file under the MISS folder. Both fall back to ENGLISH.LANG when that
''' file is absent, and forms fetch their texts through getFormLang. Each load replaces vFormsLang
''' with new objects, so FormLang references taken earlier keep the old texts.
''' </summary>
Public Class lang

    ''' <summary>
    ''' One FormLang per form number. It stays Nothing until LoadLang runs, so calling getFormLang
    ''' before that raises an error.
    ''' </summary>
    Private vFormsLang() As FormLang
#Region "Ctes"

#End Region

    Private Function LoadLang(ByVal sNom As String) As Integer
        Dim aMSG() As String
        Dim s As String
        Dim iPos As Integer = cte.ERR_NO_ERROR
        Dim fic As System.IO.StreamReader = Nothing
        Try
            ' Every slot from 0 to MAX_NUM_FORMS-1 is recreated before reading, so a form missing
            ' from the file still gets an empty FormLang and getNom returns "¿?". Slot
            ' MAX_NUM_FORMS stays Nothing.
            ReDim vFormsLang(cte.MAX_NUM_FORMS)
            Do While iPos < cte.MAX_NUM_FORMS

                vFormsLang(iPos) = New FormLang
                vFormsLang(iPos).Init()

                iPos = iPos + 1
            Loop

            fic = System.IO.File.OpenText(sNom)
            s = fic.ReadLine
            Do Until s Is Nothing
                ' A line is used only if it splits on '#' into exactly four fields: form number,
                ' text position, an ignored third field, and the text. For example,
                ' "3#1#x#Language" sets position 1 of form 3; every other line is skipped.
                aMSG = Split(s, "#")

                If UBound(aMSG) = 3 Then
                    If IsNumeric(Trim(aMSG(0))) And IsNumeric(Trim(aMSG(1))) Then
                        ' Form numbers at or above MAX_NUM_FORMS are dropped here, and positions
                        ' too large are dropped by setNom. A negative number raises an error that
                        ' the Catch handles.
                        If Val(Trim(aMSG(0))) < cte.MAX_NUM_FORMS Then
                            vFormsLang(CInt(aMSG(0))).setNom(CShort(aMSG(1)), aMSG(3))
                        End If
                    End If
                End If
                s = fic.ReadLine
            Loop
            fic.Close()
            LoadLang = cte.ERR_NO_ERROR
        Catch ex As System.Exception
            If fic IsNot Nothing Then fic.Close()
            ' Any failure, including an unreadable file, returns ERR_FILE_NOT_EXITS. Slots filled
            ' before the failure keep their texts.
            LoadLang = cte.ERR_FILE_NOT_EXITS
        End Try

    End Function

    Public Function InitializeLang() As Integer

        'carrega els textos del idioma que es vol usar
        Dim iRet As Integer = cte.ERR_NO_ERROR
        Dim sPath As String
        Dim sFile As String = ""
        Try
            ' If the PROG folder itself is missing, nothing is loaded and ERR_NO_ERROR is
            ' returned.
            If System.IO.Directory.Exists(base.sAppPath & ctePath.LANG & ctePath.PROG) Then

                sFile = base.sAppPath & ctePath.LANG & ctePath.PROG & "\" & base.getProgSettings().getLanguage()
                'comprova que en el directori existeix
                'el fitxer de lang que hi ha al gestor 
                If System.IO.File.Exists(sFile) Then
                    sPath = base.sAppPath & ctePath.LANG & ctePath.PROG & "\" & base.getProgSettings().getLanguage() 'carrega el lang 
                    iRet = LoadLang(sPath)
                Else 'carrega el ENGLISH.LANG
                    If System.IO.File.Exists(base.sAppPath & ctePath.LANG & ctePath.PROG & "\ENGLISH.LANG") Then
                        sPath = base.sAppPath & ctePath.LANG & ctePath.PROG & "\ENGLISH.LANG" 'carrega el lang
                        iRet = LoadLang(sPath)
                    Else
                        iRet = cte.ERR_FILE_NOT_EXITS
                    End If
                End If
            End If
        Catch ex As System.Exception
            iRet = cte.ERR_NO_CONTROL_ERR
            Return iRet
        End Try
        Return iRet

    End Function

    ''' <summary>
    ''' Reads lines of exactly two '#'-separated fields, a number then a text; for example,
    ''' "39#Choose" sets v(39) to "Choose". Entries absent from the file keep their previous value.
    ''' An index outside v, or a read error, jumps to L0 and returns 2, with earlier entries already
    ''' written.
    ''' </summary>
    Private Function LoadLangMessages(ByVal v() As String, ByVal sNom As String) As Integer
        Dim s As String
        Dim iPos As Integer
        Dim aMSG
        Dim fic As System.IO.StreamReader = Nothing
        On Error GoTo L0
        LoadLangMessages = cte.ERR_NO_ERROR
        fic = System.IO.File.OpenText(sNom)
        s = fic.ReadLine
        Do Until s Is Nothing
            aMSG = Split(s, "#")

            If UBound(aMSG) = 1 Then
                If IsNumeric(Trim(aMSG(0))) Then
                    v(Val(Trim(aMSG(0)))) = Trim(aMSG(1))
                End If
            End If
            s = fic.ReadLine
        Loop
        fic.Close()
        Exit Function
L0:
        If fic IsNot Nothing Then fic.Close()
        LoadLangMessages = 2
        Exit Function
    End Function

    ''' <summary>
    ''' Follows the same folder and ENGLISH.LANG fallback rules as InitializeLang, but reads from
    ''' the MISS folder into the caller's array v.
    ''' </summary>
    Public Function InitializeMessage(ByVal v() As String) As Integer

        'carrega els missatges del idioma que es vol usar
        Dim iRet As Integer = cte.ERR_NO_ERROR
        Dim sPath As String
        Dim sFile As String = ""
        Try
            If System.IO.Directory.Exists(base.sAppPath & ctePath.LANG & ctePath.MISS) Then

                sFile = base.sAppPath & ctePath.LANG & ctePath.MISS & "\" & base.getProgSettings().getLanguage()
                'comprova que en el directori existeix
                'el fitxer de lang que hi ha al gestor 
                If System.IO.File.Exists(sFile) Then
                    sPath = base.sAppPath & ctePath.LANG & ctePath.MISS & "\" & base.getProgSettings().getLanguage() 'carrega el lang 
                    iRet = LoadLangMessages(v, sPath)

                Else  'carrega el ENGLISH.LANG
                    If System.IO.File.Exists(base.sAppPath & ctePath.LANG & ctePath.MISS & "\ENGLISH.LANG") Then
                        sPath = base.sAppPath & ctePath.LANG & ctePath.MISS & "\ENGLISH.LANG" 'carrega el lang
                        iRet = LoadLangMessages(v, sPath)
                    Else
                        iRet = cte.ERR_FILE_NOT_EXITS
                    End If
                End If
            End If
        Catch ex As System.Exception
            iRet = cte.ERR_NO_CONTROL_ERR
            Return iRet
        End Try
        Return iRet

    End Function

    Public Function getFormLang(ByVal iPos As Short) As FormLang
        getFormLang = vFormsLang(iPos)

    End Function

    ''' <summary>
    ''' Uses the Scripting.FileSystemObject COM object to overwrite each selection file with one
    ''' line: the install folder joined with the chosen file name. It then reloads through
    ''' base.InitIdioma, and any error returns 3.
    ''' </summary>
    Public Function Guardar_Lang(ByVal sFileLang As String, ByVal sFileMsg As String) As Long
        Dim l As Integer
        Dim o As Object
        Dim fic As Object
        Dim aMSG As String

        On Error GoTo L0
        l = cte.ERR_NO_ERROR

        ''LANG
        fic = CreateObject("Scripting.FileSystemObject")
        o = fic.CreateTextFile(ctePath.__PATH_FILENAME_SELECTED_PROG, 2)
        aMSG = ctePath.__PATH_DIR_INSTALL_LANG_PROG & "\" & sFileLang
        o.WriteLine(aMSG)
        o.Close()
        o = Nothing

        'MISSATGES
        o = fic.CreateTextFile(ctePath.__PATH_FILENAME_SELECTED_MISS, 2)
        aMSG = ctePath.__PATH_DIR_INSTALL_LANG_MISS & "\" & sFileMsg
        o.WriteLine(aMSG)
        o.Close()
        o = Nothing

        Call base.InitIdioma()
        Guardar_Lang = l
        Exit Function
L0:

        Guardar_Lang = 3
        Exit Function
    End Function

    ''' <summary>
    ''' Stores the name in the settings object and returns the result of Guardar. base.InitIdioma
    ''' runs even when Guardar reports an error, and an exception returns 1.
    ''' </summary>
    Public Function NEWGuardar_LangMiss(ByVal progSet As oProgSettings, ByVal sLangName As String) As Integer
        Dim iRet As Integer = cte.ERR_NO_ERROR
        Try

            progSet.setLanguage(sLangName)
            iRet = progSet.Guardar
            base.InitIdioma()
        Catch ex As System.Exception
            iRet = 1
        End Try
        Return iRet
    End Function


End Class
