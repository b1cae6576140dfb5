' Holds the user interface's shared objects in module fields and builds them at startup. init
' calls the program settings, composition settings, language, FirstUse, extension and server
' initialisers in a fixed order, reports each failure in a message box and carries on. It then
' builds the info and status objects and chooses the task screen or the connection screen. Each
' initialiser returns 0 or a nonzero code, and the get functions hand the objects to the rest of
' the program. The prerasterisation functions copy an input file into a work folder and run an
' external raster program on it.
Imports System.IO

Module base

    ''' <summary>
    ''' Each of these stays Nothing until its initialiser has run, and the getters at the end return
    ''' them as they stand.
    ''' </summary>
    Dim oServers As oConnections
    Dim oDefault As oDefaultPars
    Dim oInfo As oInfoUp
    Dim oEstat As oStatus
    Dim oAdvancedStatus As oAdvancedInfo
    Private myLang As New lang
    Private oProg As oProgSettings
    Private oComp As oCompositionSettings
    Dim bConn As Boolean
    ''' <summary>
    ''' Set by Init_paths; the prerasterisation functions build their work folder from sDataPath, so
    ''' it must be set before they run.
    ''' </summary>
    Public sDataPath As String
    Public sAppPath As String

    ''' <summary>
    ''' A failing step does not stop the sequence, so later steps can run while earlier objects are
    ''' missing or only partly set up. Any exception ends the sequence, marks trans as unavailable
    ''' and shows the text for code 44.
    ''' </summary>
    Sub init()

        
        Dim iErr As Integer = 0

        Try

            iErr = InitProgramSettings()
            If (iErr <> 0) Then
                MsgBox("Error starting program settings", MsgBoxStyle.Information, mMsgs.getText(52, False))
            End If

            iErr = InitCompositionSettings()
            If (iErr <> 0) Then
                MsgBox("Error starting composition settings", MsgBoxStyle.Information, mMsgs.getText(52, False))
            End If

            iErr = InitIdioma()
            If iErr <> 0 Then
                MsgBox("Error starting language", MsgBoxStyle.Information, mMsgs.getText(52, False))
            End If

            iErr = FirstUse()
            If (iErr <> 0) Then
                MsgBox("Error starting directories", MsgBoxStyle.Information, mMsgs.getText(52, False))
            End If

            iErr = InitExtensions()
            If (iErr <> 0) Then
                MsgBox("Error starting extensions", MsgBoxStyle.Information, mMsgs.getText(52, False))
            End If

            iErr = InitServers()
            If (iErr <> 0) Then

                MsgBox("Error starting servers", MsgBoxStyle.Information, mMsgs.getText(52, False))
            Else
                FRM0600.serverTabInit(oServers)
            End If


            ' oInfo is seeded from oDefault, so InitExtensions has to run before this line.
            oInfo = New oInfoUp
            oInfo.Init(oDefault)

            oEstat = New oStatus
            oEstat.InitZero()

            oAdvancedStatus = New oAdvancedInfo

            JobList.Init()


            ' iErr holds only the InitServers result here, because each earlier step overwrote it;
            ' earlier failures were already reported and do not affect which screen is chosen.
            If iErr = 0 Then
                ' pantalla de tasques.
                trans.setDisponible(True)
                FRM0600.ActivaAuto()
                If getServers().getConnexio().getFolderStatus() Then
                    FRM0600.ActivateSendFolder()
                End If

            Else
                ' pantalla de connexió: cal definir una nova connexió
                trans.setDisponible(False)
                MsgBox(mMsgs.getText(iErr, True), MsgBoxStyle.Exclamation, mMsgs.getText(52, False))

            End If


        Catch e As Exception
            trans.setDisponible(False)
            iErr = 44
            MsgBox(mMsgs.getText(iErr, True), MsgBoxStyle.Exclamation, mMsgs.getText(52, False))

        End Try


    End Sub

    ''' <summary>
    ''' A 64-bit process (pointer size 8), or a 32-bit one under WOW64 where PROCESSOR_ARCHITEW6432
    ''' is set, gets ProgramFiles(x86); any other process gets ProgramFiles. An exception gives an
    ''' empty string.
    ''' </summary>
    Private Function ProgramFilesX86() As String
        Try

       
            If (8 = IntPtr.Size Or _
                      (Not String.IsNullOrEmpty(Environment.GetEnvironmentVariable("PROCESSOR_ARCHITEW6432")))) Then
                Return Environment.GetEnvironmentVariable("ProgramFiles(x86)")
            End If

            Return Environment.GetEnvironmentVariable("ProgramFiles")
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' sDataPath becomes the per-user local application data folder. For sAppPath, mode_debug 0
    ''' uses the startup folder, 1 and 2 use fixed subfolders under ProgramFilesX86, 3 clears it,
    ''' and any other value leaves it unchanged. If an exception occurs, sAppPath falls back to the
    ''' startup folder and the function returns 1.
    ''' </summary>
    Function Init_paths() As Integer
        Dim iErr As Integer = 0
        Dim sProgramFiles As String = ""
        Try

            sDataPath = Application.LocalUserAppDataPath

            sProgramFiles = ProgramFilesX86()

            Select Case mode_debug
                Case 0
                    sAppPath = Application.StartupPath
                Case 1
                    sAppPath = sProgramFiles & "\RENNEREN Plotter\Plotter UserIface"

                Case 2
                    sAppPath = sProgramFiles & "\Ultra Wide Printer\UWP manager"

                Case 3
                    sAppPath = ""
            End Select

            backUp.init(sDataPath & "\BACKUP")
            backUp.purgeFiles(SAVEDAYS)
        Catch ex As Exception
            sAppPath = Application.StartupPath
            iErr = 1

        End Try
        Return iErr
    End Function

    ''' <summary>
    ''' initMsgs runs only when NEWInitLang returns 0, so the message texts load after the language;
    ''' an exception gives 2.
    ''' </summary>
    Function InitIdioma() As Integer
        Dim iErr As Integer = 0

        Try
            iErr = myLang.NEWInitLang()
            If iErr = 0 Then
                iErr = initMsgs()
            End If
        Catch e As Exception
            iErr = 2

        End Try

        Return iErr

    End Function
    ''' <summary>
    ''' oProg is cleared before construction, so a throwing constructor leaves it as Nothing rather
    ''' than as the old object. On success initMsgs also runs here, so in init the messages load
    ''' both before and after the language step.
    ''' </summary>
    Function InitProgramSettings() As Integer
        Dim iErr As Integer = 0

        Try
            oProg = Nothing
            oProg = New oProgSettings
            iErr = oProg.Init()

            If iErr = 0 Then
                iErr = initMsgs()
            End If

        Catch e As Exception
            iErr = 1
        End Try
        Return iErr
    End Function
    Function InitCompositionSettings() As Integer
        Dim iErr As Integer = 0

        Try
            oComp = Nothing
            oComp = New oCompositionSettings()
            iErr = oComp.Init()
        Catch ex As Exception
            iErr = 1
        End Try
        Return iErr
    End Function

    ''' <summary>
    ''' The filter becomes the label of the extension record chosen by iType, a bar, and then *.ext
    ''' patterns joined by semicolons, taken from the record's comma-separated list with spaces
    ''' removed. With bAdd, the new pair is appended after the existing filter, so the earlier
    ''' entries stay available.
    ''' </summary>
    Public Sub setFilter2Dialog(ByVal oD As OpenFileDialog, ByVal iType As Integer, Optional ByVal bAdd As Boolean = False)
        Dim sFilter As String
        Dim sArray() As String

        Dim i As Integer
        sFilter = ""

        If bAdd Then
            sFilter = oD.Filter & "|"
            '                                   oD.Filter son les d emes i les velles
        Else
            sFilter = "" ' només la nova
        End If

        sFilter = sFilter & oDefault.getExtensions().consulta(iType).getNom() & "|"

        sArray = Split(Replace(oDefault.getExtensions().consulta(iType).getPoss(), " ", ""), ",")
        If UBound(sArray) > 0 Then
            sFilter = sFilter & "*." & sArray(0)
            For i = 1 To UBound(sArray) - 1
                sFilter = sFilter & ";" & "*." & sArray(i)
            Next i
        End If

        oD.Filter = sFilter

    End Sub

    ''' <summary>
    ''' oDefault owns the extension records used by setFilter2Dialog and by oInfo in init; an
    ''' exception gives 1.
    ''' </summary>
    Function InitExtensions() As Integer
        Dim oE As oExtensions
        Dim iErr As Integer = 0
        Try
            oDefault = Nothing

            oDefault = New oDefaultPars
            iErr = oDefault.Init()

            If iErr = 0 Then
                oE = oDefault.getExtensions()

            End If

        Catch e As Exception
            iErr = 1
        End Try

        Return iErr

    End Function

    ''' <summary>
    ''' If Init fails, the function stops with its code. Otherwise an account is created for each
    ''' connection name before trans.Init receives the list. An exception gives 44.
    ''' </summary>
    Function InitServers() As Integer
        Dim iErr As Integer = 0
        Try
            oServers = Nothing

            oServers = New oConnections
            iErr = oServers.Init()
            If iErr <> 0 Then
                Return iErr
            End If

            For i As Integer = 0 To oServers.Quants() - 1
                createNewAccount( oServers.GetThisConnection(i).getNom() )
            next


            ' Once the connection list has started, the result returned is the one from trans.Init.
            iErr = trans.Init(oServers)
            FRM0600.serverTabInit(oServers)

        Catch e As Exception
            iErr = 44
        End Try

        Return iErr
    End Function

    ''' <summary>
    ''' The given name is trimmed and upper-cased and then compared byte for byte with each stored
    ''' name as stored, so only stored names that are already upper-case can match. Any exception
    ''' during the scan gives False.
    ''' </summary>
    Function ConnectionNameExists(ByVal name As String) As Boolean
        Dim end1 As Integer = base.getServers.Quants
        Dim i As Integer = 0
        Try

       
        For i = 0 To end1
            If StrComp(name.Trim.ToUpper, base.getServers.GetThisConnection(i).getNom, CompareMethod.Binary) = 0 Then
                Return True
            End If
        Next i
        Return False
        Catch e As Exception
            Return False
        End Try
     End Function

    ''' <summary>
    ''' The current directory is changed to sAuxDir first, because the stale-output check and the
    ''' delete use a relative name. The program runs hidden with two quoted arguments, the aux name
    ''' and the extension code. For example, aux name img with extension 3 gives "img" "3", because
    ''' Trim removes the leading space that Str puts before 3.
    ''' </summary>
    Function execPreRasteritza(ByVal sFile As String, ByVal sAuxDir As String, ByVal sAuxName As String, ByVal sRasterExec As String, ByRef o As oInfoUp) As Boolean
        Dim sCurrDir As String

        Dim oProc As Process
        Dim iReturn As Integer
        Dim procInfo As New ProcessStartInfo


        Directory.SetCurrentDirectory(sAuxDir)
        sCurrDir = Directory.GetCurrentDirectory()


        My.Computer.FileSystem.CopyFile(sFile, sAuxDir & "\" & sAuxName, True)
        o.setPath(sFile)

        If My.Computer.FileSystem.FileExists(sAuxName & EXTENSION_PRERASTER) Then
            My.Computer.FileSystem.DeleteFile(sAuxName & EXTENSION_PRERASTER)
        End If

        procInfo.FileName = sRasterExec
        procInfo.Arguments = Chr(34) & sAuxName & ((Chr(34) & " " & Chr(34)) & (Trim(Str(o.getExtensio)) & Chr(34)))

        procInfo.WindowStyle = ProcessWindowStyle.Hidden

        oProc = Process.Start(procInfo)

        ' WaitForInputIdle throws for a process without a message loop, so the error is ignored
        ' and Finally still waits for the process to exit.
        Try
            oProc.WaitForInputIdle()
        Catch ex As Exception

        Finally
            oProc.WaitForExit()
        End Try
        ' The output name is recorded even on a nonzero exit code; only the return value reports
        ' the failure.
        o.setPreRasterName(sAuxDir & "\" & sAuxName & EXTENSION_PRERASTER)
        iReturn = oProc.ExitCode ' segons resultat de la execució
        oProc.Dispose()
        Return (iReturn = 0)
    End Function

    ''' <summary>
    ''' Unlike execPreRasteritza, this deletes the stale output before the copy, records the output
    ''' name only on exit code 0, and turns any exception into False. The argument line is the aux
    ''' name with #100, then the extension code, the unit, and the divisor followed by #1, so
    ''' extension 3 gives a line starting img#100 3.
    ''' </summary>
    Private Function execNewPreRasteritza(ByVal sFile As String, ByVal sAuxDir As String, ByVal sAuxName As String, ByVal sRasterExec As String, ByRef o As oInfoUp) As Boolean
        Dim sCurrDir As String

        Dim oProc As Process
        Dim iReturn As Integer
        Dim procInfo As New ProcessStartInfo


        Try
            Directory.SetCurrentDirectory(sAuxDir)
            sCurrDir = Directory.GetCurrentDirectory()


            If My.Computer.FileSystem.FileExists(sAuxName & EXTENSION_PRERASTER) Then
                File.Delete(sAuxName & EXTENSION_PRERASTER)
            End If
            My.Computer.FileSystem.CopyFile(sFile, sAuxDir & "\" & sAuxName, True)
            o.setPath(sFile)

            procInfo.FileName = sRasterExec
            procInfo.Arguments = sAuxName & "#100 " & Trim(Str(o.getExtensio)) & " "
            procInfo.Arguments &= o.getUnitat() & " "
            procInfo.Arguments &= o.getDivisor()
            procInfo.Arguments &= "#1"

            procInfo.WindowStyle = ProcessWindowStyle.Hidden

            ' If Process.Start throws, oProc is still this unstarted object, so WaitForExit in
            ' Finally also throws and the outer handler returns False.
            oProc = New Process

            Try
                oProc = Process.Start(procInfo)
                oProc.WaitForInputIdle()
            Catch ex As Exception

            Finally
                oProc.WaitForExit()
            End Try

            iReturn = oProc.ExitCode ' segons resultat de la execució
            oProc.Dispose()

            If mode_test Then
                MsgBox("Preraster: return value is " & iReturn)
            End If

            If iReturn = 0 Then
                o.setPreRasterName(sAuxDir & "\" & sAuxName & EXTENSION_PRERASTER)
                Return True
            Else

                Return False
            End If

        Catch e As Exception
            If mode_test Then
                MsgBox("Exception in raster execution")
            End If
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The work folder is sDataPath plus TMP and the copy is named cte.FONT; exceptions from the
    ''' copy or the process start are not caught here and reach the caller.
    ''' </summary>
    Function preRasteritza(ByVal sFile As String, ByVal o As oInfoUp) As Boolean
        preRasteritza = execPreRasteritza(sFile, sDataPath & TMP, cte.FONT, PRERASTER_NAME, o)

    End Function
    ''' <summary>
    ''' Success needs a zero exit code and an output file of at least 40 bytes, so a missing or
    ''' 39-byte output gives False.
    ''' </summary>
    Function NewpreRasteritza(ByVal sFile As String, ByVal o As oInfoUp) As Boolean
        Dim r As Boolean = False
        Try

            r = execNewPreRasteritza(sFile, sDataPath & TMP, cte.FONT, PRERASTER_NAME, o)

            If My.Computer.FileSystem.FileExists(sDataPath & TMP & "\" & cte.FONT & EXTENSION_PRERASTER) And r Then
                If My.Computer.FileSystem.GetFileInfo(sDataPath & TMP & "\" & cte.FONT & EXTENSION_PRERASTER).Length >= 40 Then


                Else
                    r = False
                End If
            Else
                r = False
            End If
        Catch e As Exception
            If mode_test Then
                MsgBox("Preraster: Exception ocurred")

            End If
            Return False

        End Try
        Return r
    End Function

    Public Function getInfo() As oInfoUp
        Return oInfo
    End Function

    Public Function getEstat() As oStatus
        Return oEstat
    End Function
    Public Function getAdvancedStatus() As oAdvancedInfo
        Return oAdvancedStatus
    End Function

    Public Function getServers() As oConnections
        Return oServers
    End Function

    Public Function getDefPars() As oDefaultPars
        Return oDefault
    End Function

    Public Function getConn() As Boolean
        Return bConn
    End Function

    Public Function getLang() As lang
        Return myLang
    End Function
    Public Function getProgSettings() As oProgSettings
        Return oProg
    End Function

    Public Function getCompSettings() As oCompositionSettings
        Return oComp
    End Function

End Module
