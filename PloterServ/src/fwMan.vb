''' <summary>
''' Runs plotter server maintenance in two ways: by launching the external pltserver.exe with a
''' quoted command line, and by short socket exchanges that read version strings. Each transfer
''' method builds arguments that begin with a command word such as SET_FIRMWARE or GETPARS, usually
''' followed by the server's folder under sDataPath and then files, port or flags. It then hands
''' them to SendProgram, which returns the process exit code or -2. All launches share the pProc
''' field, and each one switches the working directory to __PATH_ROOT. The version methods return 0,
''' a helper's nonzero code, or 1 on an exception.
''' </summary>
Class fwMan

#Region "setFirmware private functions"

    ''' <summary>
    ''' Enviar un programa por línea de comandos
    ''' </summary>
    ''' <param name="sArguments">Argumentos a enviar</param>
    ''' <param name="wait">Si espera a que acabe o sigue ejecutando</param>
    ''' <param name="hideWindow">Si abre una ventanita de consola (True: No la abre)</param>
    ''' <returns>Codigo de error</returns>
    Dim pProc As Process
    ''' <summary>
    ''' The wait flag chooses whether to block in WaitForExit before ExitCode is read. Any exception
    ''' raised during setup, start or reading the code becomes -2, so callers cannot tell which step
    ''' failed.
    ''' </summary>
    Private Function SendProgram(ByVal sArguments As String, ByVal wait As Boolean, Optional ByVal hideWindow As Boolean = True) As Integer
        Dim code As Integer = 0
        Dim retCode As Integer
        Dim pInf As New ProcessStartInfo
        Try
            ' Only the latest launch is kept, and the previous Process object is disposed before a
            ' new one is created.
            If pProc IsNot Nothing Then pProc.Dispose()
            pProc = New Process

            ' SetCurrentDirectory changes the working directory of the whole program, not just the
            ' child. The child starts in __PATH_ROOT, and relative paths elsewhere resolve against
            ' it afterwards.
            System.IO.Directory.SetCurrentDirectory(__PATH_ROOT)

            pInf.FileName = "pltserver.exe"
            pInf.Arguments = sArguments
            pInf.UseShellExecute = False
            pInf.ErrorDialog = False

            'Evitamos las ventanas de DOS que se creaban al comunicar
            'con los pluggin, separando el CreateNoWindow del WindowStyle
            If hideWindow = True Then
                pInf.CreateNoWindow = True
                pInf.WindowStyle = ProcessWindowStyle.Hidden
            End If

            pProc.StartInfo = pInf
            pProc.Start()
            Try
                ' WaitForInputIdle throws InvalidOperationException for a process without a
                ' message loop, such as a console program. The inner catch ignores that so the
                ' launch carries on.
                pProc.WaitForInputIdle()
            Catch ex As Exception
            End Try
            If wait Then
                pProc.WaitForExit()
            End If
            retCode = pProc.ExitCode

        Catch ex As Exception
            retCode = -2
        End Try
        Return retCode
    End Function
#End Region

#Region "Ploter files management"

    ''' <summary>
    ''' Reads the server's parameter file into pp only to get its port, then sends UPDATE_FRM
    ''' without waiting. The port and trailing 0 are unquoted, so a port of 5000 ends the line with
    ''' 5000 0.
    ''' </summary>
    Public Function downFirmWare(ByVal sServer As String, ByVal sFirm As String _
                                 , Optional ByVal hide As Boolean = True) As Integer
        Dim pp As New oPars
        XMLDataFiles.recoveryConfig(pp, sDataPath & SW & PLOTERS & "\" & sServer & CONF & "\" & PARSXML)
        Dim Args As String = """UPDATE_FRM"" """ & sDataPath & SW & PLOTERS & "\" & sServer & _
                             """ """ & FIRMWARE_LOADER_FILE & _
                             """ """ & sFirm & """ " & pp.getPort & " 0"
        Return SendProgram(Args, False, hide)
    End Function
    ''' <summary>
    ''' Takes the port from getServerParsByName instead of the XML file, quotes every value, and
    ''' ends with "0" TRUE. It also returns without waiting.
    ''' </summary>
    Public Function DownFirmwareV2(ByVal sServer As String, ByVal sFirm As String _
                                   , Optional ByVal hide As Boolean = True) As Integer
        Dim code As Integer
        Dim pp As oPars = getServerParsByName(sServer)
        code = 0
        Dim Args As String = """DOWN_FRM_V2"" """ & sDataPath & SW & PLOTERS & "\" & sServer & """ """ & _
            FIRMWARE_LOADER_FILE & _
            """ """ & sFirm & """ """ & pp.getPort & """ """ & code & """ TRUE"
        Return SendProgram(Args, False, hide)
    End Function
    ''' <summary>
    ''' Same as downFirmWare but without the server folder argument, so the loader file follows
    ''' UPDATE_FRM directly.
    ''' </summary>
    Public Function downFirmWareNoPipe(ByVal sServer As String, ByVal sFirm As String, Optional ByVal hide As Boolean = True) As Integer
        Dim pp As New oPars
        XMLDataFiles.recoveryConfig(pp, sDataPath & SW & PLOTERS & "\" & sServer & CONF & "\" & PARSXML)
        Dim Args As String = """UPDATE_FRM"" """ & _
                             FIRMWARE_LOADER_FILE & _
                             """ """ & sFirm & """ " & pp.getPort & " 0"

        Return SendProgram(Args, False, hide)
    End Function
    ''' <summary>
    ''' Waits for the child with its window hidden. The file, port and 0 are each quoted.
    ''' </summary>
    Public Function UpFirmwareV2(ByVal sServer As String, ByVal sFirm As String) As Integer
        Dim code As Integer
        Dim pp As oPars = getServerParsByName(sServer)
        code = 0
        Dim Args As String = """UP_FRM_V2"" """ & sFirm & """ """ & pp.getPort & """ """ & code & """"
        Return SendProgram(Args, True, True)
    End Function

    ''' <summary>
    ''' Uses the path from __FIRMWARE_UP(sServer) followed by an unquoted 0, and waits.
    ''' </summary>
    Public Function upFirmWare(ByVal sServer As String, ByVal sFirm As String) As Integer
        Dim Args As String = """UP_FRM_V2"" """ & __FIRMWARE_UP(sServer) & """ 0"
        Return SendProgram(Args, True, True)
    End Function

    ''' <param name="hideWindow">Para desarrollo.</param>
    Public Function SetFirmware(ByVal serverName As String, ByVal firmwareFile As String _
                                , Optional ByVal hideWindow As Boolean = True _
                                , Optional ByVal activeHwTest As Boolean = True) As Integer
        Dim Args As String
        Dim waitLimit As Boolean
        Dim wait As Boolean = False

        waitLimit = True

        ' Concatenating a Boolean yields True or False as text, so with the defaults the command
        ' ends "True" "True". Because wait stays False, this returns right after launch.
        Args = """SET_FIRMWARE"" """ & sDataPath & SW & PLOTERS & "\" & serverName & _
                """ """ & FIRMWARE_HWTESTER_FILE() & """ """ & FIRMWARE_LOADER_FILE() & _
                """ """ & firmwareFile & """ """ & waitLimit & """ """ & activeHwTest & """"

        Return SendProgram(Args, wait, hideWindow)

    End Function

    Public Function GetFirmware(ByVal serverName As String, ByVal firmwareFile As String _
                                , Optional ByVal hideWindow As Boolean = True) As Integer
        Dim Args As String
        Dim wait As Boolean

        ' GET_FIRMWARE, SETPARS, GETPARS and GETTAG share one shape (command, server folder, one
        ' file path) and all wait for pltserver.exe to exit.
        Args = """GET_FIRMWARE"" """ & sDataPath & SW & PLOTERS & "\" & serverName & _
                """ """ & firmwareFile & """"
        wait = True
        Return SendProgram(Args, wait, hideWindow)

    End Function

    Public Function SetEeprom(ByVal serverName As String, ByVal eepromFile As String _
                                , Optional ByVal hideWindow As Boolean = True) As Integer
        Dim Args As String
        Dim wait As Boolean

        Args = """SETPARS"" """ & sDataPath & SW & PLOTERS & "\" & serverName & _
                """ """ & eepromFile & """"
        wait = True
        Return SendProgram(Args, wait, hideWindow)

    End Function

    Public Function GetEeprom(ByVal serverName As String, ByVal eepromFile As String _
                                , Optional ByVal hideWindow As Boolean = True) As Integer
        Dim Args As String
        Dim wait As Boolean

        Args = """GETPARS"" """ & sDataPath & SW & PLOTERS & "\" & serverName & _
                """ """ & eepromFile & """"
        wait = True
        Return SendProgram(Args, wait, hideWindow)

    End Function

    Public Function GetTag(ByVal serverName As String, ByVal tagFile As String _
                                , Optional ByVal hideWindow As Boolean = True) As Integer
        Dim Args As String
        Dim wait As Boolean

        Args = """GETTAG"" """ & sDataPath & SW & PLOTERS & "\" & serverName & _
                """ """ & tagFile & """"
        wait = True
        Return SendProgram(Args, wait, hideWindow)

    End Function
    ''' <summary>
    ''' This is the only launch here that leaves the console window visible, and it waits for
    ''' completion.
    ''' </summary>
    Public Function downPlugin(ByVal sServer As String, ByVal sPluginPath As String) As Integer
        Dim code As Integer = 0
        Dim Args As String = """SEND_FILE"" """ & sDataPath & SW & PLOTERS & "\" & sServer & _
                """ """ & sPluginPath & """ """ & code & """""" & 0 & """"
        Return SendProgram(Args, True, False)
    End Function
    ''' <summary>
    ''' The code text goes inside one quoted argument, so a double quote in sCode would split it.
    ''' </summary>
    Public Function downCode(ByVal sServer As String, ByVal sCode As String) As Integer
        Dim code As Integer = 0
        Dim Args As String = """SEND_CODE"" """ & sDataPath & SW & PLOTERS & "\" & sServer & _
                """ """ & sCode & """ """ & code & """"
        Return SendProgram(Args, True, True)
    End Function

    Public Function GetAcumulated(ByVal sServer As String, ByVal sAcumulatedFile As String) As Integer

        Dim code As Integer = 0
        ' The path comes from __ACUMULATED(sServer) rather than the server folder, followed by
        ' "0", and the call waits.
        Dim Args As String = """GETACUMULATED"" """ & __ACUMULATED(sServer) & _
                """ """ & code & """"
        Return SendProgram(Args, True, True)

    End Function

    Public Function getEthernetConfigUsb(ByVal sServer As String, ByVal sEthernetFilePath As String) As Integer
        Dim code As Integer = 0
        Dim Args As String = """GET_ETHINFO"" """ & sEthernetFilePath & _
                """ """ & code & """"
        Return SendProgram(Args, True, True)
    End Function

    Public Function setEthernetConfigUsb(ByVal sServer As String, ByVal sIpAddress As String, _
            ByVal sMacAddress As String, ByVal sIpMask As String, ByVal iUdpPort As Integer) As Integer
        Dim code As Integer = 0
        ' The integer port is turned into text by &, so 9100 is sent as "9100". All five values
        ' are quoted.
        Dim Args As String = """SET_ETHINFO"" """ & sIpAddress & _
                """ """ & sMacAddress & """ """ & sIpMask & """ """ & iUdpPort & """ """ & code & """"
        Return SendProgram(Args, True, True)
    End Function

#End Region

#Region "Firmware Version"

    ''' <summary>
    ''' Obtiene la version del firmware
    ''' </summary>
    ''' <returns>Version del firmware</returns>
    Public Function GetFirmwareVersion(ByVal o As oPars, ByRef sVers As String) As Integer
        ' Opens a socket from the parameters in o, sends FIRM_VERSION and passes sVers ByRef to
        ' RcvMsg. Each step runs only if the previous one returned 0, so the first nonzero code is
        ' what comes back.
        Dim retCode As Integer
        Dim s As System.Net.Sockets.Socket = Nothing
        retCode = 0

        Try
            retCode = OpenConnection(s, o)
            If retCode = 0 Then
                retCode = SendMsg(s, "FIRM_VERSION")
                If retCode = 0 Then
                    retCode = RcvMsg(s, sVers)
                End If
            End If
            CloseConnection(s)
        Catch ex As Exception
            ' An exception anywhere in the block gives 1 and skips CloseConnection.
            retCode = 1
        End Try
        Return retCode
    End Function

    ''' <summary>
    ''' Same exchange as GetFirmwareVersion, using the PIC_VERSION request.
    ''' </summary>
    Public Function GetPicVersion(ByVal o As oPars, ByRef sVers As String) As Integer
        Dim retCode As Integer
        Dim s As System.Net.Sockets.Socket = Nothing
        retCode = 0

        Try
            retCode = OpenConnection(s, o)
            If retCode = 0 Then
                retCode = SendMsg(s, "PIC_VERSION")
                If retCode = 0 Then
                    retCode = RcvMsg(s, sVers)
                End If
            End If
            CloseConnection(s)
        Catch ex As Exception
            retCode = 1
        End Try
        Return retCode
    End Function

    ''' <summary>
    ''' Funcion especial para obtener el firmware de los servidores
    ''' manteniendo la ñapa que hay por el op-93 más antiguo
    ''' </summary>
    ''' <remarks>Hay que empezar OP-93 con un Advanced Firm Request, que contiene la versión</remarks>
    Public Function GetServerVersion(ByVal o As oPars, ByRef sVers As String) As Integer
        ' Sends the plain VERSION request, the same request GetAdvancedInfo sends.
        Dim retCode As Integer
        Dim s As System.Net.Sockets.Socket = Nothing
        retCode = 0

        Try
            retCode = OpenConnection(s, o)
            If retCode = 0 Then
                retCode = SendMsg(s, "VERSION")
                If retCode = 0 Then
                    retCode = RcvMsg(s, sVers)
                End If
            End If
            CloseConnection(s)
        Catch ex As Exception
            retCode = 1
        End Try
        Return retCode
    End Function
    ''' <summary>
    ''' Same exchange as GetServerVersion: a VERSION request, the reply passed to RcvMsg, and 1 on
    ''' exception.
    ''' </summary>
    Public Function GetAdvancedInfo(ByVal o As oPars, ByRef sVers As String) As Integer
        Dim retCode As Integer
        Dim s As System.Net.Sockets.Socket = Nothing
        retCode = 0

        Try
            retCode = OpenConnection(s, o)
            If retCode = 0 Then
                retCode = SendMsg(s, "VERSION")
                If retCode = 0 Then
                    retCode = RcvMsg(s, sVers)
                End If
            End If
            CloseConnection(s)
        Catch ex As Exception
            retCode = 1
        End Try
        Return retCode
    End Function

#End Region

End Class
