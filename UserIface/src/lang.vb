' Loads the program's interface texts and message strings from '#'-separated text files, and
' records which files to use. Form texts go into vFormsLang, one FormLang per form index, which
' getFormLang hands out. Messages go into an array the caller supplies. InitLang and InitMiss
' follow a one-line pointer file that Guardar_Lang writes, while NEWInitLang and NEWInitMiss build
' the path from the language in the program settings, which NEWGuardar_LangMiss saves. A load must
' run before getFormLang is used.
Imports System.IO

Public Class lang
    ''' <summary>
    ''' Stays Nothing until CarregaLang runs, and each load replaces it with freshly initialised
    ''' FormLang objects indexed by the first field of each record.
    ''' </summary>
    Private vFormsLang() As FormLang

    ' Funció privada

    Private Function CarregaLang(ByVal sNom As String) As Integer

        ' The table is rebuilt before reading, so a fallback load after a failed one starts from
        ' empty objects. Returns 0 on success. Any runtime error, including a missing file or a
        ' Nothing path, closes the reader if it was opened and returns 23.
        On Error GoTo ErrCarregaLang


        Dim sTrocos() As String
        Dim c As Integer

        'Redimensiona la taula
        ReDim vFormsLang(0 To cte.MAX_FORM_LANG)

        'crea els objectes formularis
        For c = 0 To cte.MAX_FORM_LANG - 1
            vFormsLang(c) = New FormLang
            vFormsLang(c).Init()
        Next

        'Obre l'arxiu
        Dim objReader As System.IO.StreamReader
        objReader = File.OpenText(sNom)

        'Llegeix el primer registre
        Dim sLine As String
        sLine = objReader.ReadLine()

        'Rec de l'arxiu
        While sLine IsNot Nothing

            'Separa registre
            sTrocos = Split(sLine, "#")

            ' A record needs exactly four fields, form#item#unused#text. For example,
            ' '3#12#x#Open' calls setNom(12, 'Open') on form 3. The third field is never read, and
            ' the text is not trimmed. Other lines are skipped silently.
            If UBound(sTrocos) = 3 Then
                If IsNumeric(Trim(sTrocos(0))) And IsNumeric(Trim(sTrocos(1))) Then
                    ' Form indexes at or above MAX_FORM_LANG are dropped, since only that many
                    ' objects were created.
                    If Val(Trim(sTrocos(0))) < cte.MAX_FORM_LANG Then
                        vFormsLang(Val(sTrocos(0))).setNom(Val(sTrocos(1)), sTrocos(3))
                    End If
                End If

            End If


            'Llegeix el seguent registre
            sLine = objReader.ReadLine()
        End While
        'Tanca l'arxiu
        objReader.Close()

        CarregaLang = 0
        Exit Function
ErrCarregaLang:
        If objReader IsNot Nothing Then objReader.Close()
        CarregaLang = 23

    End Function
    ''' <summary>
    ''' The first line of sDataPath\LANG\&lt;PROG_DIR&gt;.lang is taken as the full path of the
    ''' language file. If that load returns non-zero, the pointer file is absent or anything throws,
    ''' sAppPath + PROG_DEF is loaded instead. An empty pointer file gives a Nothing path, which
    ''' fails with 23 and so also falls back.
    ''' </summary>
    Public Function InitLang() As Integer

        Dim iResultat As Integer = 0
        Dim sFile As String
        Try
            'Obrir LANG.CONF
            If File.Exists([base].sDataPath + "\LANG\" + cte.PROG_DIR + ".lang") Then
                Dim objReader As StreamReader
                objReader = File.OpenText([base].sDataPath + "\LANG\" + cte.PROG_DIR + ".lang")
                Dim sLine As String
                sLine = objReader.ReadLine()
                objReader.Close()
                objReader = Nothing
                'CarregarLang
                sFile = sLine
                iResultat = CarregaLang(sFile)
                'Si no existeix carregar  l'arxiu per defecte
                If iResultat <> 0 Then
                    sFile = [base].sAppPath + cte.PROG_DEF

                    iResultat = CarregaLang(sFile)

                End If

                InitLang = iResultat


            Else
                'Sino existeix carrega l'arxiu per defecte
                sFile = [base].sAppPath + cte.PROG_DEF

                iResultat = CarregaLang(sFile)

            End If
        Catch ex As Exception
            sFile = [base].sAppPath + cte.PROG_DEF

            iResultat = CarregaLang(sFile)

            InitLang = iResultat
        End Try
    End Function
    'Carrega el llenguatge
    Public Function NEWInitLang() As Integer
        Dim iRetorn As Integer = 0
        Dim sFile As String
        Dim strLangFullPath As String = ""
        Try
            'Find directory
            If Directory.Exists([base].sAppPath + cte.LANG + cte.PROG_DIR) Then

                ' The language setting names a file inside sAppPath + LANG + PROG_DIR. If it is
                ' absent, ENGLISH.LANG in that folder is tried. If neither exists, nothing is
                ' loaded and the table keeps what it held.
                strLangFullPath = [base].sAppPath + cte.LANG + cte.PROG_DIR + "\" + [base].getProgSettings.getLanguage
                If File.Exists(strLangFullPath) Then
                    sFile = [base].sAppPath + cte.LANG + cte.PROG_DIR + "\" + [base].getProgSettings.getLanguage
                    iRetorn = CarregaLang(sFile)
                Else
                    'load default lang file
                    If File.Exists([base].sAppPath + cte.LANG + cte.PROG_DIR + "\" + "ENGLISH.LANG") Then
                        sFile = [base].sAppPath + cte.LANG + cte.PROG_DIR + "\" + "ENGLISH.LANG"
                        iRetorn = CarregaLang(sFile)
                    End If
                End If
                iRetorn = 1
            End If
        Catch ex As Exception
            iRetorn = 2
            Return iRetorn
        End Try

    End Function

    ''' <summary>
    ''' Fills the caller's array in place from index#text records, trimming both fields, so '5#
    ''' Saved ' sets v(5) to 'Saved'. Indexes absent from the file keep their values. An index
    ''' outside the array or a missing file throws and returns 21, leaving records read so far
    ''' stored.
    ''' </summary>
    Private Function CarregaMiss(ByVal v() As String, ByVal sNom As String) As Integer

        Dim sTrocos() As String
        Dim iRetorn As Integer = 0

        Try
            'Obre l'arxiu
            Dim objReader As System.IO.StreamReader
            objReader = File.OpenText(sNom)

            'Llegeix el primer registre
            Dim sLine As String
            sLine = objReader.ReadLine()

            'Rec de l'arxiu
            While sLine IsNot Nothing

                'Separa registre
                sTrocos = Split(sLine, "#")

                If UBound(sTrocos) = 1 Then
                    If IsNumeric(Trim(sTrocos(0))) Then
                        v(Val(Trim(sTrocos(0)))) = Trim(sTrocos(1))
                    End If
                End If

                'Llegeix el seguent registre
                sLine = objReader.ReadLine()
            End While

            'Tanca l'arxiu
            objReader.Close()
            iRetorn = 0
        Catch ex As Exception
            iRetorn = 21
        End Try

        CarregaMiss = iRetorn
    End Function
    ''' <summary>
    ''' Uses the same pointer-file scheme as InitLang, with MISS_DIR and default sAppPath +
    ''' MISS_DEF. Because v is written directly, a fallback after a partial failure overlays the
    ''' default texts on entries already set.
    ''' </summary>
    Public Function InitMiss(ByVal v() As String) As Integer

        Dim iResultat As Integer = 0
        Dim sFile As String
        Try
            If File.Exists([base].sDataPath + "\LANG\" + cte.MISS_DIR + ".lang") Then
                Dim objReader As StreamReader
                objReader = File.OpenText([base].sDataPath + "\LANG\" + cte.MISS_DIR + ".lang")
                Dim sLine As String
                sLine = objReader.ReadLine()
                objReader.Close()
                objReader = Nothing
                'CarregarLang
                sFile = sLine
                iResultat = CarregaMiss(v, sFile)
                'Si no existeix carregar  l'arxiu per defecte
                If iResultat <> 0 Then
                    sFile = [base].sAppPath + cte.MISS_DEF
                    iResultat = CarregaMiss(v, sFile)
                End If

            Else
                'Sino existeix carrega l'arxiu per defecte
                sFile = [base].sAppPath + cte.MISS_DEF

                iResultat = CarregaMiss(v, sFile)

            End If
        Catch ex As Exception
            sFile = [base].sAppPath + cte.MISS_DEF
            iResultat = CarregaMiss(v, sFile)
        End Try

        InitMiss = iResultat

    End Function
    ''' <summary>
    ''' Uses the same lookup as NEWInitLang, under the MISS_DIR folder.
    ''' </summary>
    Public Function NEWInitMiss(ByVal v() As String) As Integer
        Dim iResultat As Integer = 0
        Dim sFile As String
        Dim strLangFullPath As String = ""
        Try
            'Find directory
            If Directory.Exists([base].sAppPath + cte.LANG + cte.MISS_DIR) Then

                strLangFullPath = [base].sAppPath + cte.LANG + cte.MISS_DIR + "\" + [base].getProgSettings.getLanguage
                If File.Exists(strLangFullPath) Then
                    sFile = [base].sAppPath + cte.LANG + cte.MISS_DIR + "\" + [base].getProgSettings.getLanguage
                    iResultat = CarregaMiss(v, sFile)
                Else
                    'load default lang file
                    If File.Exists([base].sAppPath + cte.LANG + cte.MISS_DIR + "\" + "ENGLISH.LANG") Then
                        sFile = [base].sAppPath + cte.LANG + cte.MISS_DIR + "\" + "ENGLISH.LANG"
                        iResultat = CarregaMiss(v, sFile)
                    End If
                End If
                iResultat = 1
            End If
        Catch ex As Exception
            iResultat = 2
            Return iResultat

        End Try
    End Function
    ' Funcions públiques del mòdul

    ' Donada una posicio retorna el formulari de les diferents 
    Public Function getFormLang(ByVal iPos As Short) As FormLang

        ' There is no bounds check. iPos must lie in 0 to MAX_FORM_LANG - 1 to get an initialised
        ' object.
        getFormLang = vFormsLang(iPos)

    End Function

    ' Guarda l'arxiu de llenguatge
    Public Function Guardar_Lang(ByVal sFileLang As String, ByVal sFileMsg As String) As Integer

        Dim iResultat As Integer = 0

        Dim objWrite As System.IO.StreamWriter
        Dim sPath As String
        Dim sLine As String

        ' Writes the two pointer files InitLang and InitMiss read back, each one line with a full
        ' path under the application's lang folder, then reloads. CreateText replaces existing
        ' files. Any exception gives 20.
        Try
            'Guarda l'arxiu de llenguatge
            sPath = [base].sDataPath + "\lang\" + cte.PROG_DIR + ".lang"
            objWrite = File.CreateText(sPath)
            sLine = [base].sAppPath + "\lang\" + cte.PROG_DIR + "\" + sFileLang
            objWrite.WriteLine(sLine)
            objWrite.Close()
            objWrite = Nothing

            'Guarda l'arxiu de missatges
            sPath = [base].sDataPath + "\lang\\" + cte.MISS_DIR + ".lang"
            objWrite = File.CreateText(sPath)
            sLine = [base].sAppPath + "\lang\" + cte.MISS_DIR + "\" + sFileMsg
            objWrite.WriteLine(sLine)
            objWrite.Close()
            objWrite = Nothing

            'Carrega els fitxers de llenguatge
            iResultat = [base].InitIdioma()
        Catch ex As Exception
            iResultat = 20
        End Try

        Guardar_Lang = iResultat

    End Function
    Public Function NEWGuardar_LangMiss(ByVal progSet As oProgSettings, ByVal sLangName As String) As Integer
        Dim iResultat As Integer = 0

        Try

            progSet.setLanguage(sLangName)
            ' Returns what saveProgramSettings returns. The reload's own result is not kept, and
            ' any exception gives 1.
            iResultat = XMLDataFiles.saveProgramSettings(progSet, [base].sDataPath + cte.CONF + cte.CONFIGXML)
            [base].InitIdioma()
        Catch ex As Exception
            iResultat = 1
        End Try
        NEWGuardar_LangMiss = iResultat
    End Function

End Class
