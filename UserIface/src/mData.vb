' Sets up the per-user data folders under sDataPath and moves old plain-text settings into the XML
' configuration. It also reads and writes the job history ring, the connection list, the extension
' formats and the default parameters as plain text files. FirstUse is the entry point: it runs
' CleanOldVersion, creates missing folders and seeds them from copies under sAppPath, then empties
' the tmp folder. CleanOldVersion reads each old file with ReadServers, ReadExtensions or
' ReadParametres, saves the result through XMLDataFiles and then deletes the old file. Exceptions
' caught inside the routines come back as integer codes: 0 for success, -1 for folder and delete
' failures, 20 for writes and 21 or 22 for reads.
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.IO

Module mData

#Region "Constants"

    ''' <summary>
    ''' Creates INCOMING.lnk on the current user's desktop, pointing at the incoming folder, through
    ''' the Windows Script Host shell object. It returns True once Save succeeds; any exception is
    ''' swallowed and gives False, and FirstUse does not look at the result.
    ''' </summary>
    Private Function CreateShortCutIncoming() As Boolean
        Try
            Dim currentUserDesktopFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)

            Dim newShortcut As IWshRuntimeLibrary.IWshShortcut

            Dim shell As New IWshRuntimeLibrary.IWshShell_Class


            ' CreateShortcut is given the full .lnk file name, so Save writes the shortcut file at
            ' exactly this desktop path.
            currentUserDesktopFolder += "\INCOMING.lnk"
            newShortcut = CType(shell.CreateShortcut(currentUserDesktopFolder), IWshRuntimeLibrary.IWshShortcut)

            newShortcut.TargetPath = sDataPath & cte.INCOMING
            newShortcut.Description = "Plotter Incoming"

            newShortcut.Save()
            Return True
        Catch
        End Try
        Return False
    End Function

    ''' <summary>
    ''' No trailing separator is added, so names passed to getICO must start with "\": "\logo.png"
    ''' gives sAppPath &amp; "\ICO\logo.png".
    ''' </summary>
    Function getICOPath() As String
        getICOPath = sAppPath & "\ICO"
    End Function

    ''' <summary>
    ''' Icona de la carpeta ICO. El nom es dona amb "\" com a Windows; el carregador d'imatges
    ''' obre el camí tal qual, així que els separadors passen als del sistema i es treu l'espai final.
    ''' </summary>
    Function getICO(ByVal sName As String) As Bitmap
        ' The replace covers the whole path, sAppPath included; with "/" as the separator,
        ' "/opt/app" plus "\a.png " becomes "/opt/app/ICO/a.png".
        Return New Bitmap((getICOPath() & sName.TrimEnd()).Replace("\", Path.DirectorySeparatorChar))
    End Function

#End Region

#Region "BasicI/O"
    ''' <summary>
    ''' Returns 0 when every step works and -1 when any step throws. Otherwise it returns the result
    ''' of CleanTemporaryFolder, which is -1 when a delete in tmp fails.
    ''' </summary>
    Public Function FirstUse() As Integer
        Dim retorna As Integer = 0

        Try
            ' CleanOldVersion runs before the default config copy below. When it seeds and fills
            ' the XML config, the copy further down finds the file already present and skips it.
            ' It returns 0 and reports its own problems by message box, so it never changes
            ' retorna.
            CleanOldVersion()   'do nothing if we did remove old files

            Dim sPathD As String
            Dim sPath As String

            ' The shortcut is only made when the incoming folder is created here, so a deleted
            ' shortcut comes back only if the folder is gone too.
            If Not Directory.Exists(sDataPath & cte.INCOMING) Then
                Directory.CreateDirectory(sDataPath & cte.INCOMING)
                CreateShortCutIncoming()

            End If
            If Not Directory.Exists(sDataPath & cte.TMP) Then
                Directory.CreateDirectory(sDataPath & cte.TMP)
            End If

            'Copy Prerasters 
            sPath = sAppPath & cte.SW & "\" & cte.PRERASTER_NAME
            sPathD = sDataPath & cte.TMP & "\" & cte.PRERASTER_NAME
            ' The copy only happens when the prerasters file is missing from tmp.
            ' CleanTemporaryFolder exempts this name, so the copy survives the clean at the end of
            ' FirstUse.
            If Not File.Exists(sPathD) Then
                My.Computer.FileSystem.CopyFile(sPath, sPathD, True)
            End If


            'Default config file
            If Not Directory.Exists(sDataPath & cte.CONF) Then
                Directory.CreateDirectory(sDataPath & cte.CONF)   'only for very first time
            End If
            sPath = sAppPath & cte.CONF & cte.CONFIGXML
            sPathD = sDataPath & cte.CONF & cte.CONFIGXML
            ' Both tests are evaluated (And does not short-circuit). A user's existing config is
            ' never overwritten, and no copy is tried when the application ships no default.
            If Not File.Exists(sPathD) And File.Exists(sPath) Then
                My.Computer.FileSystem.CopyFile(sPath, sPathD, True)
            End If


            If Not Directory.Exists(sDataPath & cte.COMPOSITION) Then
                Directory.CreateDirectory(sDataPath & cte.COMPOSITION)
            End If

            'clean tmp 
            retorna = CleanTemporaryFolder()

        Catch ex As Exception
            ' An exception at any step skips every step after it, including the tmp clean, and the
            ' function returns -1.
            retorna = -1
        End Try

        Return retorna

    End Function

    ''' <summary>
    ''' Compte d'una connexió: la seva carpeta de cua (incoming\nom) i la de patrons a dins.
    ''' </summary>
    Public Function createNewAccount(ByVal sName As String) As Integer
        Dim retorna As Integer = 0
        Try
            ' Directory.CreateDirectory builds every missing level, so the incoming\name folder
            ' and its pattern folder appear in one call. Folders that already exist are not an
            ' error, so repeating a name returns 0.
            Directory.CreateDirectory(sDataPath & cte.INCOMING & "\" & sName & cte.PATTERNFOLDER)
        Catch ex As Exception
            retorna = -1
        End Try
        Return retorna
    End Function

    ''' <summary>
    ''' Returns 0 when the tmp folder is missing or every delete succeeds. For example, "a.dat" and
    ''' the prerasters file stay while "x.tmp" is removed.
    ''' </summary>
    Private Function CleanTemporaryFolder() As Integer
        Dim retorna As Integer = 0
        Dim sDir As String = sDataPath & cte.TMP
        Try
            If (Directory.Exists(sDir)) Then
                ' The first file that fails to delete jumps to the Catch, so the files after it
                ' are left in place and -1 is returned.
                For Each f As String In Directory.GetFiles(sDir)
                    ' Files ending in ".dat" and the prerasters file are kept. EndsWith compares
                    ' case-sensitively, while the prerasters name is compared ignoring case.
                    If Not f.EndsWith(".dat") Then
                        If String.Compare(Path.GetFileName(f).ToUpper, cte.PRERASTER_NAME.ToUpper) <> 0 Then
                            File.Delete(f)
                        End If
                    End If
                Next
            End If
        Catch e As Exception
            Dim ex As Exception = e
            retorna = -1
        End Try

        Return retorna
    End Function


    ''' <summary>
    ''' Each old text file (servers, extensions, parameters) has its own Try, so one failed move
    ''' still lets the others run. A file is deleted only when nothing before the delete throws, so
    ''' a failed move leaves it to be tried again on the next start. The old constants file and lang
    ''' folder are then removed.
    ''' </summary>
    Private Function CleanOldVersion() As Integer
        'Server
        Try
            Dim err As Integer = 0
            If (File.Exists(sDataPath & cte.CONF & cte.SERVERS)) Then
                Dim c As New oConnections
                ' ReadServers prefers the copy in the data folder, which is the file just found
                ' here. A nonzero result means the read failed, and Init below resets the
                ' collection before it is saved.
                err = ReadServers(c)
                ' The default XML is copied first, when missing, so the save below writes into a
                ' config file that already has the default content.
                If (Not File.Exists(sDataPath & cte.CONF & cte.CONFIGXML)) Or err <> 0 Then
                    'copiem la per defecte
                    Dim sPath As String
                    Dim sPathD As String
                    sPath = sAppPath & cte.CONF & cte.CONFIGXML
                    sPathD = sDataPath & cte.CONF & cte.CONFIGXML
                    If File.Exists(sPath) And Not File.Exists(sPathD) Then
                        My.Computer.FileSystem.CopyFile(sPath, sPathD, True)
                    End If
                    If err <> 0 Then
                        c.Init()
                    End If

                End If
                ' The connections go into the XML config, then the text file is deleted so this
                ' block does nothing on later starts.
                err = XMLDataFiles.NEWsaveServers(c, sDataPath & cte.CONF & cte.CONFIGXML)
                My.Computer.FileSystem.DeleteFile(sDataPath & cte.CONF & cte.SERVERS)
            End If

        Catch ex As Exception
            MsgBox("Error deleting old version servers" & vbCr, vbInformation, "Information")
        End Try

        'Extensions
        Try
            Dim err As Integer = 0
            If (File.Exists(sDataPath & cte.CONF & cte.EXTENSIONS)) Then
                Dim e As New oExtensions
                ' The extensions follow the same sequence as the servers block: read, seed the XML
                ' from the default if needed, reset to defaults on a read error, save, delete.
                err = ReadExtensions(e)
                If (Not File.Exists(sDataPath & cte.CONF & cte.CONFIGXML)) Or err <> 0 Then
                    'copiem la per defecte
                    Dim sPath As String
                    Dim sPathD As String
                    sPath = sAppPath & cte.CONF & cte.CONFIGXML
                    sPathD = sDataPath & cte.CONF & cte.CONFIGXML
                    If File.Exists(sPath) And Not File.Exists(sPathD) Then
                        My.Computer.FileSystem.CopyFile(sPath, sPathD, True)
                    End If
                    If err <> 0 Then
                        e.Init()
                    End If
                End If
                XMLDataFiles.NEWsaveExtensions(e, sDataPath & cte.CONF & cte.CONFIGXML)
                My.Computer.FileSystem.DeleteFile(sDataPath & cte.CONF & cte.EXTENSIONS)
            End If

        Catch ex As Exception
            MsgBox("Error deleting old version extensions" & vbCr, vbInformation, "Information")
        End Try

        'Pars
        Try
            Dim err As Integer = 0
            If (File.Exists(sDataPath & cte.CONF & cte.PARS)) Then
                Dim l As New oDefaultPars
                ' ReadParametres starts from initDefaultPars, so keys missing from the old file
                ' keep those values; on a read error, Init replaces them.
                err = ReadParametres(l)
                If (Not File.Exists(sDataPath & cte.CONF & cte.CONFIGXML)) Or err <> 0 Then
                    'copiem la per defecte
                    Dim sPath As String
                    Dim sPathD As String
                    sPath = sAppPath & cte.CONF & cte.CONFIGXML
                    sPathD = sDataPath & cte.CONF & cte.CONFIGXML
                    If File.Exists(sPath) And Not File.Exists(sPathD) Then
                        My.Computer.FileSystem.CopyFile(sPath, sPathD, True)
                    End If
                    If err <> 0 Then
                        l.Init()
                    End If
                End If
                XMLDataFiles.NEWsaveDefaults(l, sDataPath & cte.CONF & cte.CONFIGXML)
                My.Computer.FileSystem.DeleteFile(sDataPath & cte.CONF & cte.PARS)
            End If

        Catch ex As Exception
            MsgBox("Error deleting old version default parameters" & vbCr, vbInformation, "Information")
        End Try

        Try
            ' The constants file is not moved to the XML config, only removed; a failed delete
            ' just shows a message.
            If (File.Exists(sDataPath & cte.CONF & cte.CTES)) Then
                File.Delete(sDataPath & cte.CONF & cte.CTES)
            End If
        Catch ex As Exception
            MsgBox("Error deleting old version cte file" & vbCr, vbInformation, "Information")
        End Try

        Try
            If (Directory.Exists(sDataPath & cte.LANG)) Then
                ' The recursive flag removes the folder together with any files it still holds.
                Directory.Delete(sDataPath & cte.LANG, True)
            End If
        Catch ex As Exception
            MsgBox("Error deleting old version lang" & vbCr, vbInformation, "Information")
        End Try

        ' Problems in the blocks above reach the user only as message boxes; the caller always
        ' gets 0.
        Return 0
    End Function

    ''' <summary>
    ''' Loads the history file into slots 0 onward in file order, one job per line, with seven
    ''' semicolon fields: job number, path, file name, date text, state, host, port. The ring
    ''' counters are reset after the loop: iPrimer 0, iQuants the line count, and iUltim the next
    ''' free slot.
    ''' </summary>
    Public Function LlegirHistorial(ByRef myO As JobList.myPool) As Integer
        Dim index As Integer = 0
        Dim sL As String
        Dim a() As String
        Dim retorna As Integer = 0
        Dim objReader As StreamReader = Nothing

        Try
            Dim sPath As String
            Dim sDir As String
            sDir = sDataPath & cte.TMP & cte.HISTORIC
            sPath = sDir

            objReader = File.OpenText(sPath)

            While Not objReader.EndOfStream
                sL = objReader.ReadLine()
                a = Split(sL, ";")
                ' A non-numeric job number, state or port, or a line with fewer than seven fields,
                ' throws and ends the read with code 21.
                myO.vJobs(index).iJob = CInt(a(0))
                myO.vJobs(index).sPath = a(1)
                myO.vJobs(index).sFileName = a(2)
                myO.vJobs(index).dt = a(3)
                myO.vJobs(index).estat = CInt(a(4))
                myO.vJobs(index).Host = a(5)
                myO.vJobs(index).Port = CInt(a(6))
                index = index + 1
            End While
            myO.iPrimer = 0
            myO.iQuants = index
            ' A full file wraps the next free slot to 0. For example, with HIST_NUM at 4 and four
            ' lines, iUltim becomes 0; with three lines, it is 3.
            If index = cte.HIST_NUM Then
                myO.iUltim = 0
            Else
                myO.iUltim = index
            End If
            myO.iTmp = 0
            objReader.Close()
            objReader = Nothing

        Catch ex As Exception
            ' The reader is closed before returning 21. Entries read before the failure stay in
            ' vJobs, but the ring counters keep their earlier values because they are only set
            ' after the loop.
            If objReader IsNot Nothing Then objReader.Close()
            retorna = 21
        End Try
        Return retorna
    End Function

    ''' <summary>
    ''' Writes iQuants entries in ring order from iPrimer, with the seven-field layout
    ''' LlegirHistorial reads. After a save and load, the oldest entry therefore sits in slot 0.
    ''' </summary>
    Public Function GuardarHistorial(ByVal myO As JobList.myPool) As Integer
        Dim retorna As Integer = 0
        Try

            Dim objWriter As StreamWriter
            Dim sPath As String
            Dim sDir As String
            sDir = sDataPath & cte.TMP & cte.HISTORIC
            sPath = sDir


            ' File.CreateText replaces any existing history file with the new content.
            objWriter = File.CreateText(sPath)
            Dim sL As String
            Dim index As Integer = myO.iPrimer
            Dim j As Integer = 0
            While j < myO.iQuants
                sL = myO.vJobs(index).iJob & ";"
                sL = sL & myO.vJobs(index).sPath & ";"
                sL = sL & myO.vJobs(index).sFileName & ";"
                sL = sL & myO.vJobs(index).dt & ";"
                sL = sL & myO.vJobs(index).estat & ";"
                sL = sL & myO.vJobs(index).Host & ";"
                sL = sL & myO.vJobs(index).Port
                objWriter.WriteLine(sL)
                j = j + 1
                index = index + 1

                ' The index wraps at HIST_NUM. For example, with HIST_NUM at 4, iPrimer 3 and
                ' iQuants 3, slots 3, 0 and 1 are written in that order.
                If index >= cte.HIST_NUM Then
                    index = 0
                End If
            End While

            objWriter.Close()
            objWriter = Nothing
        Catch ex As Exception
            retorna = 20
        End Try
        Return retorna
    End Function

    ''' <summary>
    ''' File.Delete does not throw for a missing file in an existing folder, so that case returns 0;
    ''' -1 comes only from an exception.
    ''' </summary>
    Public Function Elimina_Arxiu(ByVal sPath As String) As Integer
        Dim retorna As Integer = 0
        Try
            File.Delete(sPath)
            Return retorna
        Catch ex As Exception
            retorna = -1
        End Try
        Return retorna
    End Function

    Public Function Path2FileName(ByVal sPath As String) As String
        Dim retorna As String
        Try
            ' '\' and '/' separate segments. "C:\a\plot.plt" gives "PLOT.PLT", and a path without
            ' either comes back whole, upper-cased.
            Dim a() As String = Split(sPath.Replace("/", "\"), "\", , CompareMethod.Binary)
            retorna = UCase(a(UBound(a)))
        Catch ex As Exception
            ' A Nothing path fails on Replace and comes back as "".
            retorna = ""
        End Try

        Return retorna
    End Function

    ''' <summary>
    ''' Reads exactly two lines: the first becomes the TYPE_HPGL entry and the second the TYPE_ISO
    ''' entry; any further lines are ignored. Init receives field 0, field 3, then fields 1 and 2
    ''' converted with Val, which turns non-numeric text into 0 instead of throwing.
    ''' </summary>
    Public Function ReadExtensions(ByVal e As oExtensions) As Integer
        Dim sL As String
        Dim a() As String
        Dim retorna As Integer = 0
        Dim poss As Long = 0
        Dim ex As New oExtFormat


        Dim sPathR As String = ""
        If File.Exists(sDataPath & cte.CONF & cte.EXTENSIONS) Then
            sPathR = sDataPath & cte.CONF & cte.EXTENSIONS
        Else
            sPathR = sAppPath & cte.CONF & cte.EXTENSIONS
        End If

        ' The file is opened before the Try, so a missing file reaches the caller as an exception
        ' rather than as code 21.
        Dim sr As StreamReader = File.OpenText(sPathR)
        Try

            sL = sr.ReadLine()
            a = Split(sL, ";", , CompareMethod.Binary)
            ex.Init(a(0), a(3), CInt(Val(a(1))), CInt(Val(a(2))))
            e.afegir(cte.TYPE_HPGL, ex)

            sL = sr.ReadLine()
            a = Split(sL, ";", , CompareMethod.Binary)
            ex.Init(a(0), a(3), CInt(Val(a(1))), CInt(Val(a(2))))
            e.afegir(cte.TYPE_ISO, ex)

            sr.Close()
            sr = Nothing


        Catch ex2 As Exception
            sr.Close()
            retorna = 21
        End Try

        Return retorna
    End Function

    ''' <summary>
    ''' Writes every entry in index order as name;unit;magnitude;poss, the field order
    ''' ReadExtensions splits. Only the first two lines are read back, as the HPGL and ISO entries.
    ''' </summary>
    Public Function SaveExtensions(ByVal e As oExtensions) As Integer
        Dim j, retorna As Integer
        Try
            retorna = 0
            Dim sP As String
            Dim sPath As String = sDataPath & cte.CONF & cte.EXTENSIONS
            Dim sw As StreamWriter = File.CreateText(sPath)

            For j = 0 To e.Quants() - 1
                sP = e.Consulta(j).getNom() & ";" & e.Consulta(j).getUnitat() & ";" & e.Consulta(j).getMagnitud() & ";" & e.Consulta(j).getPoss
                sw.WriteLine(sP)
            Next j

            sw.Close()
            sw = Nothing
            Return retorna
        Catch exc As Exception
            Return 20
        End Try
    End Function

    '===================================================================
    Public Function ReadServers(ByRef c As oConnections) As Integer
        ' Reads one connection per line, prefers the data folder copy over the application copy,
        ' and returns 22 when a line fails. As in ReadExtensions, opening the file happens outside
        ' the Try.
        Dim sL As String
        Dim a() As String
        Dim retorna As Integer = 0
        Dim poss As Long = 0
        Dim lcta As New oConnection

        Dim sPathR As String
        If File.Exists(sDataPath & cte.CONF & cte.SERVERS) Then
            sPathR = sDataPath & cte.CONF & cte.SERVERS
        Else
            sPathR = sAppPath & cte.CONF & cte.SERVERS
        End If

        Dim sr As StreamReader = File.OpenText(sPathR)
        Try

            While Not sr.EndOfStream
                sL = sr.ReadLine()
                a = Split(sL, ";", , CompareMethod.Binary)
                Dim codi As String = ""
                ' The queue path, field 8, is only taken when the line has more than nine fields.
                ' SaveServers ends each line with ";", so "A;h;1;u;p;21;/;X;Q;" splits into ten
                ' fields and codi becomes "Q". A line with exactly nine fields leaves codi empty.
                If a.Count > 9 Then
                    If String.Compare(a(8), "", True) <> 0 Then
                        codi = a(8)
                    End If
                End If
                lcta.setName(a(0))
                lcta.setHost(a(1))
                lcta.setPort(a(2))
                lcta.setFTPUser(a(3))
                lcta.setFTPPass(a(4))
                lcta.setFTPPort(a(5))
                lcta.setFTPRoot(a(6))
                lcta.setCodePlotter(a(7))
                lcta.setQueuePath(codi)
                ' The old file has no queue timer or transfer system: they take the defaults.
                lcta.setTimerQueue(cte.DEFAULT_TIMER_QUEUE)
                lcta.setFTPSystem(cte.DEFAULT_FTP_TRANSFER)
                c.Add(lcta)
                poss = poss + 1
            End While

            lcta = Nothing
            sr.Close()
            sr = Nothing
            ' The collection is marked valid only after every line has been read; on an error, the
            ' Catch returns 22 without setting it here.
            c.setValid(True)
        Catch ex As Exception
            sr.Close()
            retorna = 22
        End Try

        Return retorna
    End Function




    ''' <summary>
    ''' Writes every connection as nine fields followed by a trailing ";", the layout ReadServers
    ''' splits into ten parts. The queue timer and transfer system are not written; ReadServers sets
    ''' them to their defaults.
    ''' </summary>
    Public Function SaveServers(ByVal c As oConnections) As Integer
        Dim retorna As Integer = 0
        Dim j As Integer = 0
        Try
            retorna = 0
            Dim sP As String
            Dim sPath As String = sDataPath & cte.CONF & cte.SERVERS

            Dim sw As StreamWriter = File.CreateText(sPath)
            Dim lct As New oConnection

            j = 0
            While j < c.Quants()
                lct = c.GetThisConnection(j)
                sP = lct.getNom() & ";" & lct.getHost() & ";" _
                    & lct.getPort() & ";" & lct.getFTPUser() & ";" _
                    & lct.getFTPPass() & ";" & lct.getFTPPort() & ";" _
                    & lct.getFTPRoot & ";" _
                    & lct.getCodePlotter() & ";" _
                    & lct.getQueuePath() & ";"
                sw.WriteLine(sP)
                j = j + 1
            End While
            sw.Close()
            lct = Nothing
            Return retorna
        Catch exc As Exception
            Return 20
        End Try
    End Function


    '===================================================================

    '===================================================================
    Function initDefaultPars(ByRef o As oDefaultPars) As Integer
        ' These are the starting values ReadParametres uses, so any key absent from the file keeps
        ' the value set here. Nothing assigns the function result, so it returns 0.
        Try
            o.setMaxPrio(10)
            o.setMinPrio(0)
            o.setDefPrio(6)
            o.setMaxCopy(100)
            o.setMinCopy(1)
            o.setDefCopy(1)
            o.setMaxEscala(1000)
            o.setMinEscala(10)
            o.setDefEscala(100)
            o.setMaxGruixEstalvi(4)
            o.setMinGruixEstalvi(1)
            o.setDefGruixEstalvi(3)
            o.setRotate(2)
            o.setMaxVelo(100)
            o.setMinVelo(25)
            o.setDefVelo(75)
            o.setMaxSeparation(cte.MAX_SEPARATE)
            o.setMinSeparation(cte.MIN_SEPARATE)
            o.setDefSeparation(3)
            o.setPiquets(False)
            o.setSplit(False)
            o.setDirect(False)
            o.setInkBalance(False)
            o.setSaveInk(False)
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Each line has the form KEY:min:max:default, split on ":". A non-numeric value throws and
    ''' returns 21, and values already set from earlier lines remain.
    ''' </summary>
    Public Function ReadParametres(ByRef o As oDefaultPars) As Integer
        Dim j As Integer = 0
        Dim sL As String
        Dim a() As String
        Dim retorna As Integer = 0
        initDefaultPars(o)

        Dim sPathR As String
        If File.Exists(sDataPath & cte.CONF & cte.PARS) Then
            sPathR = sDataPath & cte.CONF & cte.PARS
        Else
            sPathR = sAppPath & cte.CONF & cte.PARS
        End If

        Dim sr As StreamReader = File.OpenText(sPathR)
        j = 0
        Try
            ' At most 10 lines are read. Keys match ignoring case, and unknown keys are skipped.
            While j < 10 And Not sr.EndOfStream
                sL = sr.ReadLine()
                a = Split(sL, ":", , CompareMethod.Binary)
                If StrComp(a(0), "PRIO", CompareMethod.Text) = 0 Then
                    o.setMinPrio(CInt(a(1)))
                    o.setMaxPrio(CInt(a(2)))
                    o.setDefPrio(CInt(a(3)))
                ElseIf StrComp(a(0), "SCALE", CompareMethod.Text) = 0 Then
                    o.setMinEscala(CInt(a(1)))
                    o.setMaxEscala(CInt(a(2)))
                    o.setDefEscala(CInt(a(3)))
                ElseIf StrComp(a(0), "WIDTH", CompareMethod.Text) = 0 Then
                    o.setMinGruixEstalvi(CInt(a(1)))
                    o.setMaxGruixEstalvi(CInt(a(2)))
                    o.setDefGruixEstalvi(CInt(a(3)))
                ElseIf StrComp(a(0), "SPEED", CompareMethod.Text) = 0 Then
                    o.setMinVelo(CInt(a(1)))
                    o.setMaxVelo(CInt(a(2)))
                    o.setDefVelo(CInt(a(3)))
                ElseIf StrComp(a(0), "COPIES", CompareMethod.Text) = 0 Then
                    o.setMinCopy(CInt(a(1)))
                    o.setMaxCopy(CInt(a(2)))
                    o.setDefCopy(CInt(a(3)))
                ElseIf StrComp(a(0), "NOTCH", CompareMethod.Text) = 0 Then
                ElseIf StrComp(a(0), "SPLIT", CompareMethod.Text) = 0 Then
                ElseIf StrComp(a(0), "DIRECT", CompareMethod.Text) = 0 Then
                ElseIf StrComp(a(0), "ROTATE", CompareMethod.Text) = 0 Then
                    ' ROTATE carries one value. The NOTCH, SPLIT and DIRECT keys just above are
                    ' matched but change nothing, so those settings keep their initDefaultPars
                    ' values.
                    o.setRotate(CInt(a(1)))
                ElseIf StrComp(a(0), "SPACE", CompareMethod.Text) = 0 Then
                    o.setMinSeparation(CInt(a(1)))
                    o.setMaxSeparation(CInt(a(2)))
                    o.setDefSeparation(CInt(a(3)))
                End If
                j = j + 1
            End While
            sr.Close()
            sr = Nothing
        Catch ex As Exception
            sr.Close()
            retorna = 21
        End Try
        Return retorna
    End Function

    Public Function SaveParametres(ByVal o As oDefaultPars) As Integer
        Dim retorna As Integer
        Try
            retorna = 0
            Dim sP As String
            Dim sPath As String = sDataPath & cte.CONF & cte.PARS

            Dim sw As StreamWriter = File.CreateText(sPath)

            ' Writes ten lines in a fixed order, matching the ten-line read limit in
            ' ReadParametres: five min:max:default triples, then NOTCH, SPLIT, DIRECT, ROTATE and
            ' SPACE.
            sP = "PRIO:" & o.getMinPrio() & ":" & o.getMaxPrio() & ":" & o.getDefPrio()
            sw.WriteLine(sP)

            sP = "SCALE:" & o.getMinEscala() & ":" & o.getMaxEscala() & ":" & o.getDefEscala()
            sw.WriteLine(sP)

            sP = "WIDTH:" & o.getMinGruixEstalvi() & ":" & o.getMaxGruixEstalvi() & ":" & o.getDefGruixEstalvi()
            sw.WriteLine(sP)

            sP = "SPEED:" & o.getMinVelo() & ":" & o.getMaxVelo() & ":" & o.getDefVelo()
            sw.WriteLine(sP)

            sP = "COPIES:" & o.getMinCopy() & ":" & o.getMaxCopy() & ":" & o.getDefCopy()
            sw.WriteLine(sP)

            ' CStr of a Boolean gives "True" or "False"; ReadParametres matches this key but does
            ' not apply the value.
            sP = "NOTCH:" & CStr(o.getPiquets())
            sw.WriteLine(sP)

            sP = "SPLIT:" & CStr(o.getSplit())
            sw.WriteLine(sP)

            sP = "DIRECT:" & CStr(o.getDirect())
            sw.WriteLine(sP)

            sP = "ROTATE:" & CStr(o.getRotate())
            sw.WriteLine(sP)
            sP = "SPACE:" & o.getMinSeparation() & ":" & o.getMaxSeparation() & ":" & o.getDefSeparation()
            sw.WriteLine(sP)

            sw.Close()
            sw = Nothing
            Return retorna


        Catch exc As Exception
            Return 20
        End Try
    End Function

    ''' <summary>
    ''' Reads the six-field history layout, which has no path column, so each field after the job
    ''' number sits one place earlier than in LlegirHistorial. The ring counters are set the same
    ''' way.
    ''' </summary>
    Public Function LlegirHistorial_old(ByRef myO As JobList.myPool) As Integer
        Dim index As Integer = 0
        Dim sL As String
        Dim a() As String
        Dim retorna As Integer = 0

        Try
            Dim sPath As String
            Dim sDir As String
            sDir = sDataPath & cte.TMP & cte.HISTORIC

            sPath = sDir

            Dim objReader As StreamReader = File.OpenText(sPath)

            While Not objReader.EndOfStream
                sL = objReader.ReadLine()
                a = Split(sL, ";")
                myO.vJobs(index).iJob = CInt(a(0))
                myO.vJobs(index).sFileName = a(1)
                myO.vJobs(index).dt = a(2)
                myO.vJobs(index).estat = CInt(a(3))
                myO.vJobs(index).Host = a(4)
                myO.vJobs(index).Port = CInt(a(5))
                index = index + 1
            End While
            myO.iPrimer = 0
            myO.iQuants = index
            If index = cte.HIST_NUM Then
                myO.iUltim = 0
            Else
                myO.iUltim = index
            End If
            myO.iTmp = 0
            objReader.Close()
            objReader = Nothing

        Catch ex As Exception
            retorna = 21
        End Try
        Return retorna
    End Function

    ''' <summary>
    ''' Writes the six-field history layout in ring order from iPrimer, omitting the path field that
    ''' GuardarHistorial includes.
    ''' </summary>
    Public Function GuardarHistorial_old(ByVal myO As JobList.myPool) As Integer
        Dim retorna As Integer = 0
        Try

            Dim objWriter As StreamWriter
            Dim sPath As String
            Dim sDir As String
            sDir = sDataPath & cte.TMP & cte.HISTORIC
            sPath = sDir


            objWriter = File.CreateText(sPath)
            Dim sL As String
            Dim index As Integer = myO.iPrimer
            Dim j As Integer = 0
            While j < myO.iQuants
                sL = myO.vJobs(index).iJob & ";"
                sL = sL & myO.vJobs(index).sFileName & ";"
                sL = sL & myO.vJobs(index).dt & ";"
                sL = sL & myO.vJobs(index).estat & ";"
                sL = sL & myO.vJobs(index).Host & ";"
                sL = sL & myO.vJobs(index).Port
                objWriter.WriteLine(sL)
                j = j + 1
                index = index + 1

                If index >= cte.HIST_NUM Then
                    index = 0
                End If
            End While

            objWriter.Close()
            objWriter = Nothing
        Catch ex As Exception
            retorna = 20
        End Try
        Return retorna
    End Function

    ''' <summary>
    ''' Returns the text after the last ".", upper-cased. For example, "plot.plt" gives "PLT", and a
    ''' name with no dot, such as "README", comes back whole as "README".
    ''' </summary>
    Public Function Path2Ext(ByVal sPath As String) As String
        Dim a() As String
        On Error GoTo L0
        a = Split(sPath, ".", , CompareMethod.Binary)
        Return UCase(a(UBound(a)))
' Execution only reaches this label through On Error, because the Return just above exits on
' success.
L0:
        Return ""
    End Function

#End Region

#Region "Logo"


#End Region

End Module
