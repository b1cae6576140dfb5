'########################################################################################################################
''' <summary>
''' Nom:                mData
''' Descripció:         mòdul per a funcions de tractament i comprovació de dades
''' </summary>
''' 
Friend Module mData
    Private Const OBJECTE As Integer = 1000
#Region "PriVATE"
    Private Declare Function IsNTAdmin Lib "advpack.dll" (ByVal dwReserved As Integer, ByRef lpdwReserved As Integer) As Integer
#End Region

#Region "FUNCIONS PARAMETRES"
    ''' <summary>
    ''' seteja inicialment els parametres de l'objecte de parametres
    ''' </summary>
    ''' <param name="o"></param>
    ''' <returns></returns>
    Public Function initPars(ByRef o As oPars) As Integer
        ' The setters run in order. If one throws, the later ones are skipped, the exception is
        ' swallowed, and 0 is returned.
        Try
            o.setReuse(True)
            o.setIdPlot("11111")
            o.setPort(9999)
            o.setMultiplotter(False)
            o.setWidth(2000)

        Catch ex As Exception
        End Try

    End Function
#End Region '#####################################################################################################################

#Region "FUNCIONS FITXERS"
    ''' <summary>
    ''' obté el nom del fitxer d'un path
    ''' </summary>
    ''' <param name="sPath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Path2Fitxer(ByVal sPath As String) As String
        Dim arEstructura() As String
        Dim sNom As String
        Try
            ' The part after the last backslash is returned in upper case. For example,
            ' "C:\Dir\file.txt" gives "FILE.TXT". A path ending in a backslash gives "", and a
            ' path with no backslash is returned whole in upper case.
            arEstructura = Strings.Split(sPath, "\")
            sNom = UCase(arEstructura(UBound(arEstructura)))
        Catch ex As Exception
            sNom = ""
        End Try
        Return sNom
    End Function

    ''' <summary>
    ''' Esborra el fitxer existent amb path sPath
    ''' </summary>
    ''' <param name="sPath"></param>
    ''' <returns>
    ''' 0:ok
    ''' 10: No es pot esborrar el Fitxer</returns>
    ''' <remarks></remarks>
    Public Function DeleteFile(ByVal sPath As String) As Integer
        ' A missing file also returns 0, because the function reaches its end with no Return.
        Try
            If System.IO.File.Exists(sPath) Then
                System.IO.File.Delete(sPath)
                Return 0
            End If
        Catch ex As Exception
            setLastCodeError(1003)
            Return 10
        End Try

    End Function

    ''' <summary>
    ''' Esborra tots el fitxers existents amb path sPath i extensió sExten
    ''' </summary>
    ''' <param name="sPath"></param>
    ''' <returns>
    ''' 0:ok
    ''' -1: No es poden esborrar els Fitxers</returns>
    ''' <remarks></remarks>
    Public Function DeleteFileExtensionInDirectory(ByVal sPath As String, ByVal sExten As String) As Integer
        Dim sNom As String
        Dim arFiles() As String
        Try
            ' sExten is a GetFiles search pattern, for example "*.plt". Subfolders are not
            ' searched.
            arFiles = System.IO.Directory.GetFiles(sPath, sExten, System.IO.SearchOption.TopDirectoryOnly)
            For Each sNom In arFiles
                ' INCOMING keeps the TISORES and CLEAN files that FirstUse copies into it. The
                ' match is an exact, case-sensitive compare against sPath & "\" & name, so sPath
                ' must have no trailing backslash and must use the same case as the path GetFiles
                ' returns.
                If Not (String.Compare(sNom, sPath & "\" & TISORES) = 0) And Not (String.Compare(sNom, sPath & "\" & CLEAN) = 0) Then
                    System.IO.File.Delete(sNom)
                End If
            Next
        Catch ex As Exception
            ' The loop stops at the first delete that fails. Files already deleted stay deleted.
            Return -1
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Esborra directori i tota l'estructura de l'arbre que penja del directori
    ''' </summary>
    ''' <param name="sPath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DeleteDirectory(ByVal sPath As String) As Integer
        Dim sFile As String = sPath
        Dim iError As Integer = NOERROR
        Try
            If System.IO.Directory.Exists(sFile) Then
                ' The tree is deleted recursively. A missing folder counts as success.
                System.IO.Directory.Delete(sFile, True)
            End If

        Catch ex As Exception
            iError = 22
            setLastCodeError(1004)
        End Try

        Return iError
    End Function
    ''' <summary>
    ''' Aquesta funció determina si l'usuari autenticat del moment és administrador.
    ''' </summary>
    ''' <returns>
    ''' True: si es administrador
    ''' False: si no es administrador
    ''' </returns>
    ''' <remarks>
    ''' Si es administrador retorna True sinó retorna False
    ''' </remarks>
    Public Function isAdmin() As Boolean
        Dim dwReserved As Integer = 0
        Dim lpdwReserved As Integer = 0

        ' The Integer result is converted to Boolean, so any nonzero value gives True.
        Return IsNTAdmin(dwReserved, lpdwReserved)

    End Function

#End Region '#####################################################################################################################

#Region "FIRSTUSE"
    ''' <summary>
    ''' Funció que fa les inicialitzacions del plotterserver.
    ''' Es comprova si existeix l'estructura de programa i si no existeix es crea.
    ''' Si no existeixen els arxius, es copien des de la ruta d'instal·lació.
    ''' </summary>
    ''' <returns></returns>
    ''' 
    Public Function FirstUse() As Integer
        Dim iError As Integer = NOERROR
        Try
            Call TestAppDataPath()
            ' The SW folder must exist before any of the copies below, because they all write into
            ' it.
            If Not System.IO.Directory.Exists(sDataPath & SW) Then
                System.IO.Directory.CreateDirectory(sDataPath & SW)
            End If
            Dim sPathOri, sPathDes As String

            'Cal verificar que els fitxers mínims necessaris existeixen. 
            'Si en algun cas no existeix, es copien els fitxers que calguin de la copia d'instal·lació.
            
            sPathOri = sAppPath & PLOTERS & "\" & PLTSERVER
            ' PLTSERVER is overwritten on every start when the installed file exists, so the data
            ' copy follows the installed one.
            sPathDes = sDataPath & SW & "\" & PLTSERVER

            If System.IO.File.Exists(sPathOri) Then
                Try
                    My.Computer.FileSystem.CopyFile(sPathOri, sPathDes, True)
                Catch ex As Exception
                    'el que passa és que el servidor ja está funcionant.
                End Try
            End If

            'copiem la dll de Xerces. Es necessari
            sPathOri = sAppPath & PLOTERS & "\" & XERCESDLL
            sPathDes = sDataPath & SW & "\" & XERCESDLL

            ' Xerces is copied only when it is missing. An existing copy is never replaced.
            If System.IO.File.Exists(sPathOri) And Not System.IO.File.Exists(sPathDes) Then
                Try
                    My.Computer.FileSystem.CopyFile(sPathOri, sPathDes, True)
                Catch ex As Exception
                    'el que passa és que el servidor ja está funcionant.
                End Try
            End If

            'copiem l'arxiu config i creem els directoris de ploters i incoming
            sPathOri = sAppPath & PLOTERS & "\" & CONFIGXML
            sPathDes = sDataPath & SW & "\" & CONFIGXML

            ' The configuration file is copied only when it is missing, so user edits in the data
            ' copy survive restarts. The source is not checked, so a missing source throws and
            ' FirstUse returns 6.
            If Not System.IO.File.Exists(sPathDes) Then
                My.Computer.FileSystem.CopyFile(sPathOri, sPathDes, True)
            End If
            If Not System.IO.Directory.Exists(sDataPath & SW & PLOTERS) Then
                System.IO.Directory.CreateDirectory(sDataPath & SW & PLOTERS)
            End If
            If Not System.IO.Directory.Exists(sDataPath & SW & INCOMING) Then
                System.IO.Directory.CreateDirectory(sDataPath & SW & INCOMING)
            End If

            sPathOri = sAppPath & PLOTERS & "\" & TISORES
            sPathDes = sDataPath & SW & INCOMING & "\" & TISORES
            ' TISORES, CLEAN, SPLIT and TISORESSPLIT are copied only when missing, so local
            ' changes are kept. A missing source is skipped without error, unlike the
            ' configuration file.
            If (Not System.IO.File.Exists(sPathDes)) And (System.IO.File.Exists(sPathOri)) Then
                My.Computer.FileSystem.CopyFile(sPathOri, sPathDes, True)
            End If

            sPathOri = sAppPath & PLOTERS & "\" & CLEAN
            sPathDes = sDataPath & SW & INCOMING & "\" & CLEAN
            If (Not System.IO.File.Exists(sPathDes)) And (System.IO.File.Exists(sPathOri)) Then
                My.Computer.FileSystem.CopyFile(sPathOri, sPathDes, True)
            End If

            sPathOri = sAppPath & PLOTERS & "\" & ctePath.SPLIT
            sPathDes = sDataPath & SW & INCOMING & "\" & ctePath.SPLIT
            If (Not System.IO.File.Exists(sPathDes)) And (System.IO.File.Exists(sPathOri)) Then
                My.Computer.FileSystem.CopyFile(sPathOri, sPathDes, True)
            End If

            sPathOri = sAppPath & PLOTERS & "\" & TISORESSPLIT
            sPathDes = sDataPath & SW & INCOMING & "\" & TISORESSPLIT
            If (Not System.IO.File.Exists(sPathDes)) And (System.IO.File.Exists(sPathOri)) Then
                My.Computer.FileSystem.CopyFile(sPathOri, sPathDes, True)
            End If

            sPathOri = sAppPath & PLOTERS & "\" & RASTER
            sPathDes = sDataPath & SW & INCOMING & "\" & RASTER
            ' RASTER is overwritten on every start whenever the installed file exists.
            If System.IO.File.Exists(sPathOri) Then
                My.Computer.FileSystem.CopyFile(sPathOri, sPathDes, True)
            End If


        Catch ex As Exception
            ' Any failure in this block returns 6. Init shows getText(6) and stops with -2.
            iError = 6
            setLastCodeError(1006)
        End Try


        Return iError

    End Function

    ''' <summary>
    ''' Comprova que existeixin els fitxers d'instal·lació del programa.
    ''' </summary>
    ''' <returns></returns>
    Private Function TestAppDataPath() As Integer

        Dim sPath = ""

        Try
            sPath = sAppPath & PLOTERS & "\" & PLTSERVER
            If Not System.IO.File.Exists(sPath) Then
                'sembla que no hauria de petar mai perquè s'hauria d'estar executant
            End If


            sPath = sAppPath & PLOTERS & "\" & XERCESDLL
            If Not System.IO.File.Exists(sPath) Then
                MsgBox("Can't find:" & vbCrLf & sPath, MsgBoxStyle.Information, "Information")
            End If

            sPath = sAppPath & PLOTERS & "\" & CONFIGXML
            If Not System.IO.File.Exists(sPath) Then
                MsgBox("Can't find:" & vbCrLf & sPath, MsgBoxStyle.Information, "Information")
            End If

            sPath = sAppPath & PLOTERS & "\" & PARSXML
            If Not System.IO.File.Exists(sPath) Then
                MsgBox("Can't find:" & vbCrLf & sPath, MsgBoxStyle.Information, "Information")
            End If

            sPath = sAppPath & PLOTERS & "\" & RASTER
            If Not System.IO.File.Exists(sPath) Then
                MsgBox("Can't find:" & vbCrLf & sPath, MsgBoxStyle.Information, "Information")
            End If

        Catch ex As Exception
            MsgBox("Exception in Test Installation", MsgBoxStyle.Information, "Information")
        End Try

    End Function

    ''' <summary>
    ''' Crea els fitxers necessaris al filesystem per a un nou plotter
    ''' </summary>
    ''' <param name="sNom"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function AddPlotterFSFiles(ByVal sNom As String) As Integer
        Dim iError As Integer = NOERROR
        Dim sPathDes As String
        Dim sPathOri As String
        Dim sDir As String
        Try
            ' FirstUse runs only when the plotter folder is missing. Its error code is passed on,
            ' and then no folder is created.
            If Not System.IO.Directory.Exists(sDataPath & SW & PLOTERS) Then
                iError = FirstUse()
            End If

            If iError = NOERROR Then

                ' The name is trimmed, and DeletePlotter trims it the same way. This way both
                ' build the same folder path for the same name.
                sDir = sDataPath & SW & PLOTERS & "\" & sNom.Trim
                If Not System.IO.Directory.Exists(sDir) Then
                    System.IO.Directory.CreateDirectory(sDir)
                End If
                If Not System.IO.Directory.Exists(sDir & CONF) Then
                    System.IO.Directory.CreateDirectory(sDir & CONF)
                End If
                sPathOri = sAppPath & PLOTERS & "\" & PARSXML
                sPathDes = sDir & CONF & "\" & PARSXML
                If Not System.IO.File.Exists(sPathDes) Then
                    ' PARSXML is copied only when missing, so adding a plotter again keeps its
                    ' existing settings. FirstUse never copies this file; each plotter gets its
                    ' own copy here.
                    My.Computer.FileSystem.CopyFile(sPathOri, sPathDes, True)
                End If
                If Not System.IO.Directory.Exists(sDir & __SUFIX_DIR_TMP) Then
                    System.IO.Directory.CreateDirectory(sDir & __SUFIX_DIR_TMP)
                End If
                If Not System.IO.Directory.Exists(sDir & __SUFIX_DIR_FW) Then
                    System.IO.Directory.CreateDirectory(sDir & __SUFIX_DIR_FW)
                End If
                ' The backup folder sits inside the FW folder, so the FW folder is created first.
                If Not System.IO.Directory.Exists(sDir & __SUFIX_DIR_FW & "\" & __SUFIX_DIR_BACKUP) Then
                    System.IO.Directory.CreateDirectory(sDir & __SUFIX_DIR_FW & "\" & __SUFIX_DIR_BACKUP)
                End If

            End If
        Catch ex As Exception
            iError = 6
            setLastCodeError(1007)
        End Try

        Return iError

    End Function

    ''' <summary>
    ''' Crea els fitxers necessaris al filesystem per a un nou incoming
    ''' </summary>
    ''' <param name="sIdPlotter"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function AddPlotterFSIncoming(ByVal sIdPlotter As String) As Integer
        Dim iError As Integer = NOERROR
        Dim sDir As String

        Try
            ' FirstUse runs only when the INCOMING folder is missing. The id is used as given,
            ' without trimming.
            If Not System.IO.Directory.Exists(sDataPath & SW & INCOMING) Then
                iError = FirstUse()
            End If
            If iError = NOERROR Then
                sDir = sDataPath & SW & INCOMING & "\" & sIdPlotter
                If Not System.IO.Directory.Exists(sDir) Then
                    System.IO.Directory.CreateDirectory(sDir)
                End If
            End If
        Catch ex As Exception
            iError = 6
            setLastCodeError(1008)
        End Try

        Return iError
    End Function

    ''' <summary>
    ''' Crea els fitxers i directoris necessaris al filesystem per a instaŀar un plotter
    ''' </summary>
    ''' <param name="sNom"></param>
    ''' <param name="sIdPlotter"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function AddPlotter(ByVal sNom As String, ByVal sIdPlotter As String) As Integer
        Dim iError As Integer = NOERROR
        ' The plotter folders are created before the incoming folder. If the incoming step fails,
        ' the plotter folders are not removed.
        iError = AddPlotterFSFiles(sNom)
        If iError = NOERROR Then
            iError = AddPlotterFSIncoming(sIdPlotter)
        End If
        Return iError

    End Function

    ''' <summary>
    ''' Renombra el sOldName, reflectint el canvi en el sistema d'arxius.
    ''' </summary>
    ''' <param name="sOldName">Nom a canviar</param>
    ''' <param name="sNewName">Nom nou</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RenamePlotterFSFiles(ByVal sOldName As String, ByVal sNewName As String) As Integer
        Dim iError As Integer = NOERROR
        Dim sDirNew As String = ""
        Dim sDirOld As String = ""
        Try
            If Not System.IO.Directory.Exists(sDataPath & SW) Then
                iError = FirstUse()
            End If
            If iError = NOERROR Then
                sDirOld = sDataPath & SW & PLOTERS & "\" & sOldName
                sDirNew = sDataPath & SW & PLOTERS & "\" & sNewName
                ' If the old folder is missing, a new folder is created under the new name. If
                ' both the old and the new folder exist, nothing is renamed and 45 is returned.
                If Not System.IO.Directory.Exists(sDirOld) Then
                    iError = AddPlotterFSFiles(sNewName)
                ElseIf System.IO.Directory.Exists(sDirOld) And Not System.IO.Directory.Exists(sDirNew) Then
                    ' RenameDirectory takes only the new folder name, not a full path.
                    FileIO.FileSystem.RenameDirectory(sDirOld, sNewName)
                Else
                    iError = 45
                    setLastCodeError(1009)
                End If
            End If

        Catch ex As Exception
            iError = 45
            setLastCodeError(1009)
        End Try

        Return iError

    End Function

    ''' <summary>
    ''' Canvia el nom del directori de dades del plotter indicat
    ''' </summary>
    ''' <param name="sOldId"></param>
    ''' <param name="sNewId"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RenameIncomingFSFile(ByVal sOldId As String, ByVal sNewId As String) As Integer
        Dim iError As Integer = NOERROR
        Dim sDirOld As String = ""
        Dim sDirNew As String = ""
        Try
            If Not System.IO.Directory.Exists(sDataPath & SW) Then
                iError = FirstUse()
            End If
            If iError = NOERROR Then
                sDirOld = sDataPath & SW & INCOMING & "\" & sOldId
                sDirNew = sDataPath & SW & INCOMING & "\" & sNewId
                ' This follows the same rule as RenamePlotterFSFiles. A missing old folder leads
                ' to creating the new one, and if both exist the result is 45.
                If Not System.IO.Directory.Exists(sDirOld) Then
                    iError = AddPlotterFSIncoming(sNewId)
                ElseIf System.IO.Directory.Exists(sDirOld) And Not System.IO.Directory.Exists(sDirNew) Then
                    FileIO.FileSystem.RenameDirectory(sDirOld, sNewId)
                Else
                    iError = 45
                    setLastCodeError(1010)
                End If
            End If
        Catch ex As Exception
            iError = 45
            setLastCodeError(1011)
        End Try

        Return iError
    End Function

    ''' <summary>
    ''' esborra les dues entrades d'un plotter en els INCOMING i en els DATAPLOTTERS
    ''' </summary>
    ''' <param name="sNom"></param>
    ''' <param name="sIdPlotter"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DeletePlotter(ByVal sNom As String, ByVal sIdPlotter As String) As Integer
        Dim sDir As String
        Dim iError As Integer = NOERROR
        Try
            sDir = sDataPath & SW & INCOMING & "\" & sIdPlotter
            ' The incoming folder is deleted first. If that throws, the plotter folder is not
            ' tried. Any exception makes the function return ERR_DEL_SERVER.
            If System.IO.Directory.Exists(sDir) Then
                System.IO.Directory.Delete(sDir, True)
            End If

            sDir = sDataPath & SW & PLOTERS & "\" & sNom.Trim
            If System.IO.Directory.Exists(sDir) Then
                System.IO.Directory.Delete(sDir, True)
            End If

        Catch ex As Exception
            iError = ERR_DEL_SERVER
            setLastCodeError(1004)
        End Try
        Return iError
    End Function

    ''' <summary>
    ''' Crea el directori LANG del programa en AppDATA
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CrearLangDir() As Integer
        Dim iError As Integer = NOERROR

        Try
            If Not System.IO.Directory.Exists(__PATH_DIR_SELECTED_LANG) Then
                System.IO.Directory.CreateDirectory(__PATH_DIR_SELECTED_LANG)
            End If

        Catch ex As Exception
            iError = 6
            setLastCodeError(1011)
        End Try

        Return iError

    End Function

#End Region '#####################################################################################################################

#Region "IMPORT export"
    ''' <summary>
    ''' Llegeix un fitxer amb línies Objecte=Atribut i en carrega les parelles a arr
    ''' </summary>
    ''' <param name="sNom"></param>
    ''' <param name="arr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ImportDump(ByVal sNom As String, ByRef arr()() As String) As Integer
        Dim ob As IO.StreamReader
        Dim st As String
        Dim iError As Integer
        Dim iNumLin As Integer = 0
        Dim arDades() As String
        Try
            ' If opening or reading fails, the result is 44 and last error 1012 is set.
            ob = IO.File.OpenText(sNom)

            While Not ob.EndOfStream
                st = ob.ReadLine
                ' The array is grown before the line is checked. When the last lines are skipped,
                ' arr can end with one extra slot left as Nothing. An empty file leaves arr
                ' unchanged.
                ReDim Preserve arr(iNumLin)
                arDades = Strings.Split(st, "=")
                ' Only lines with exactly one "=" are kept. For example, "port=9999" is stored as
                ' {"port", "9999"}, while "a=b=c" and blank lines are skipped.
                If arDades.Count = 2 Then
                    ' arx has three slots, and only the first two are filled.
                    Dim arx(2) As String
                    arr(iNumLin) = arx
                    arr(iNumLin)(0) = arDades(0)
                    arr(iNumLin)(1) = arDades(1)
                    iNumLin = iNumLin + 1
                End If
            End While

            ob.Close()

            iError = NOERROR
        Catch ex As Exception
            setLastCodeError(1012)
            iError = 44
        End Try


        Return iError

    End Function
#End Region '#####################################################################################################################

End Module


'########################################################################################################################
''' <summary>
''' versions anteriors
''' </summary>
''' <remarks>
''' La idea és que aquí hi hagi codi que tracti els sistemes de fitxers 
''' de versions anteriors a les actuals quan es facin instal·lacions
''' </remarks>
Module oldVersionsManager
    Public Function clearOldVersions()
        Try
            If System.IO.Directory.Exists(sDataPath & SW & PLOTERS) And _
                System.IO.Directory.Exists(sDataPath & SW & INCOMING) Then
                Dim sPath As String = ""
                Dim FilesPlotters, FilesIncoming As System.Collections.ObjectModel.ReadOnlyCollection(Of String)

                'si existeix el lang folder al path de dades, l'esborrem del tot
                If System.IO.Directory.Exists(sDataPath & ctePath.LANG) Then
                    System.IO.Directory.Delete(sDataPath & ctePath.LANG, True)
                End If

                FilesPlotters = My.Computer.FileSystem.GetDirectories(sDataPath & SW & PLOTERS)
                FilesIncoming = My.Computer.FileSystem.GetDirectories(sDataPath & SW & INCOMING)

                'esborrem el plotter PL-DEF i l'incoming 12345
                sPath = sDataPath & SW & PLOTERS & "\PL-DEF"
                ' GetDirectories returns full paths, so Contains compares the whole path string.
                ' PL-DEF is removed only when it is the sole plotter folder, so a setup that has
                ' other plotters keeps it.
                If (FilesPlotters.Contains(sPath)) And FilesPlotters.Count = 1 Then
                    System.IO.Directory.Delete(sPath, True)
                End If
                sPath = sDataPath & SW & INCOMING & "\" & "12345"
                ' Incoming 12345 is removed only when it is the sole incoming folder. Its
                ' FileZilla server id is then renamed to 11111 rather than removed.
                If (FilesIncoming.Contains(sPath)) And FilesIncoming.Count = 1 Then
                    System.IO.Directory.Delete(sPath, True)
                    'hem de treure-li el server id
                    Dim it As New oFZUser
                    If it.changeServerIdinFZxml("12345", "11111") = NOERROR Then
                        frmMain.Mostrar("Server 12345 deleted from Filezilla Server.xml")
                    Else
                        frmMain.Mostrar("START: Error deleting old server in Filezilla Server.xml")
                    End If
                End If
            End If
            ' NOERROR is also returned when neither data folder exists and nothing is checked. -1
            ' means an exception was raised somewhere in the block.
            Return NOERROR
        Catch ex As Exception
        End Try
        Return -1
    End Function
End Module

'########################################################################################################################
''' <summary>
''' funció de control del registry de windows, si cal
''' </summary>
'''
Module RegistryManager
    ''' <summary>
    ''' Llegeix, escriu o esborra una entrada del registre de Windows per a l'arrencada de Windows
    ''' </summary>
    ''' <param name="sName"></param>
    ''' <param name="get_set_del">1: llegir, 2: escriure, 3: esborrar</param>
    ''' <param name="sInitPath"></param>
    ''' <returns></returns>
    Public Function RunAtStartup(ByVal sName As String, ByVal get_set_del As Integer, Optional ByRef sInitPath As String = "") As Integer

        Dim keyValueInt As Microsoft.Win32.RegistryKey = Nothing
        ' OpenSubKey asks for write access to the machine-wide Run key. A failure to open the
        ' key returns 2.
        Try
            keyValueInt = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
        Catch ex As Exception
            Return 2
        End Try
        Try
        Select Case get_set_del
            ' Any selector other than 1, 2 or 3 falls out of the Select and returns 0.
            Case 1
                Try
                    ' If no value has that name, sInitPath becomes Nothing, File.Exists returns
                    ' False, and the result is 1. An entry that points to a file which no longer
                    ' exists also gives 1.
                    sInitPath = CType(keyValueInt.GetValue(sName), String)
                    If System.IO.File.Exists(sInitPath) Then
                        Return NOERROR
                    Else
                        Return 1
                    End If
                Catch ex As Exception
                    Return 2
                End Try
            Case 2
                Try
                    keyValueInt.SetValue(sName, sInitPath)
                    Return NOERROR
                Catch ex As Exception
                    Return 2
                End Try
            Case 3
                Try
                    ' DeleteValue throws when the value is missing. The Catch below treats that as
                    ' success, so deleting a missing entry returns NOERROR.
                    keyValueInt.DeleteValue(sName)
                    Return NOERROR
                Catch ex As Exception
                    Return NOERROR
                End Try
        End Select
        Finally
            If keyValueInt IsNot Nothing Then keyValueInt.Close()
        End Try
    End Function
End Module

''' <summary>
''' mòdul d'iniciació del programa
''' </summary>
Public Module Initialize
    ''' <summary>
    ''' S'encarrega de fer la inicialització de tot el programa
    ''' </summary>
    ''' <returns></returns>
    Public Function Init() As Integer
        ' Return codes: -1 another instance is running, -2 install check failed, -3 settings
        ' failed, -4 messages failed, -10 unexpected exception. Otherwise the value from
        ' InicialitzacioFormulari is returned.
        Dim iError As Integer = NOERROR
        Dim bError As Boolean
        Dim iOldServer As Integer = NOERROR


        Try

            'Comprovem que no s'estigui executant una altre versió del programa
            'En cas que la resposta sigui afirmativa tanquem les finestres
            If checkProgramRunning.CheckAlreadyRunning() Then
                Try
                    StartScreen.Close()
                    frmMain.Close()
                    Return -1
                Catch ex As Exception

                End Try

            End If
            'Comprovació de la instl·lació de la versió. 
            iError = FirstUse()
            If iError <> 0 Then 'el programa no està instal·lat
                MsgBox(getText(iError, False), MsgBoxStyle.Information, getText(99, False))
                Return -2
            End If

            'eliminem la possible intrusió de la versió anterior
            iOldServer = clearOldVersions()

            'Inicialització variables noves del ploterserver
            iError = InitProgramSettings()
            If iError <> 0 Then
                MsgBox(getText(iError, False), MsgBoxStyle.Information, getText(99, False))
                Return -3
            End If

            'Inicialització Textos multi-idioma
            iError = initMsgs()
            If iError <> 0 Then
                MsgBox(getText(iError, False), MsgBoxStyle.Information, getText(99, False))
                Return -4
            End If

            iError = InitIdioma()
            If iError <> 0 Then
                MsgBox(getText(iError, True), MsgBoxStyle.Information, getText(99, False))
            End If

            'Comprovem si està en marxa el servidor pltserver
            bError = IsProcessOpen("pltServer", True)
            ' A running pltServer only produces a message, and start-up goes on.
            If bError Then
                frmMain.Mostrar(getText(70, False))
            End If


            'Inicialitzem el FileZillaServer
            iError = FZCom.Init()

            'demanem que carregui el filezilla server
            If FilezillaManager.startFileZillaServer() <> NOERROR Then
                frmMain.Mostrar(getText(71, False))
                'en cas que ja determinem que no es carrega, segueix amb la inicialitzacióo
            End If

            'eliminem l'entrada d'inici del registre de windows
            If RunAtStartup("Filezilla Server Interface", 3) <> NOERROR Then
                frmMain.Mostrar(getText(72, False))
            End If

            'Comprovem el driver USB
            If DriverUSB.driverInstalled() <> NOERROR Then
                frmMain.Mostrar(getText(73, False))
            End If

            Dim nPlotters As Integer = 0

            ' nPlotters takes the larger of the two folder counts. For example, 2 plotter folders
            ' and 3 incoming folders give 3. clearOldVersions has already run by now, so a
            ' leftover PL-DEF or 12345 folder no longer counts.
            If My.Computer.FileSystem.GetDirectories(sDataPath & SW & PLOTERS).Count > nPlotters Then
                nPlotters = My.Computer.FileSystem.GetDirectories(sDataPath & SW & PLOTERS).Count
            End If
            If My.Computer.FileSystem.GetDirectories(sDataPath & SW & INCOMING).Count > nPlotters Then
                nPlotters = My.Computer.FileSystem.GetDirectories(sDataPath & SW & INCOMING).Count
            End If

            ' A default plotter is created only when both the plotter and the incoming folders are
            ' empty. If either one still holds a folder, no default is added.
            If nPlotters = 0 Then
                'Instal·lem un plotter amb el nom UWP-DEFAULT
                If AddPlotter("UWP-DEFAULT", "11111") <> NOERROR Then
                    frmMain.Mostrar(getText(74, False))
                Else
                    'l'afegim també als usuaris del filezilla
                    Dim itp As New oFZUser

                    ' The id 11111 is the same default id that initPars sets and that
                    ' clearOldVersions puts in place of 12345.
                    If itp.addServerIdtoFZxml("user", "user", "11111") = NOERROR Then
                        frmMain.Mostrar(getText(51, True) + ": UWP-DEFAULT")
                    Else
                        frmMain.Mostrar(getText(75, False))
                    End If

                End If

            End If

            'carreguem el formulari amb les dades de la base de dades
            iError = frmMain.InicialitzacioFormulari()
            If iError <> 0 Then
                frmMain.Mostrar(getText(76, False))
                Return iError
            End If

            ' A result of 0 from LoadPlotterTable shows message 77. Any other result shows message
            ' 78.
            If LoadPlotterTable() = 0 Then
                frmMain.Mostrar(getText(77, False))
            Else
                frmMain.Mostrar(getText(78, False))
            End If

        Catch ex As Exception
            iError = -10

        End Try

        Return iError

    End Function

End Module
