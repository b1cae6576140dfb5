''' <summary>
''' Constants del programa PloterServ
''' </summary>
Public Module cte
    Public Const VERSION As String = "1.0.0"
    Public Const APP_DIR As String = "PloterServ"

    'mode de proves (SetModeTest)
    Public MODE_TEST As Boolean = False

    ''' <summary>
    ''' NOERROR and ERR_NO_ERROR are both 0, so callers can compare results against either.
    ''' </summary>
    Public Const NOERROR As Integer = 0
    Public Const ERR_NO_ERROR As Integer = 0
    Public Const ERR_FILE_NOT_EXITS As Integer = 1
    Public Const ERR_NO_CONTROL_ERR As Integer = 2
    ''' <summary>
    ''' Returned by frm0300.Init when listing a folder into a combo fails.
    ''' </summary>
    Public Const ERR_INIT_CONTROL_COMBO_LANG As Integer = 4
    ''' <summary>
    ''' Message index passed to mMsgs.getText to get the caption of error message boxes.
    ''' </summary>
    Public Const MB_TITLE_00099 As Integer = 99

    Public Const MAX_NUM_FORMS As Integer = 15
    Public Const MAX_NUM_ITEMS_LANG_FORM As Integer = 40

    ''' <summary>
    ''' Values held by Base through getServerState and setServerState; Base starts in
    ''' SERVER_STATE_RUNNING.
    ''' </summary>
    Public Const SERVER_STATE_RUNNING As Integer = 0
    Public Const SERVER_STATE_ENDING As Integer = 1

    Public Const SENDKILL_ERRORLIST As Integer = 1

    ''' <summary>
    ''' Kept private behind a read-only property so other code can read it but not reassign it.
    ''' </summary>
    Private _ENCRIP_CODE As String = "<ENCRYPTION_KEY>"
    Public ReadOnly Property ENCRIP_CODE() As String
        Get
            Return _ENCRIP_CODE
        End Get
    End Property
End Module

''' <summary>
''' Noms de directoris i fitxers del programa
''' </summary>
Public Class ctePath
    ''' <summary>
    ''' Directory names carry their leading backslash so they can be chained, e.g. sDataPath &amp;
    ''' SW &amp; PLOTERS gives &lt;data&gt;\SW\PLOTERS. File names below have none, so callers add
    ''' "\" themselves, as Base does before CONFIGXML.
    ''' </summary>
    Public Const SW As String = "\SW"
    Public Const PLOTERS As String = "\PLOTERS"
    Public Const INCOMING As String = "\INCOMING"
    Public Const CONF As String = "\CONF"
    Public Const TMP As String = "\TMP"
    Public Const LANG As String = "\LANG"
    Public Const PROG As String = "\PROG"
    Public Const MISS As String = "\MISS"
    Public Const FIRMWARE As String = "\FW"
    Public Const BACKUP As String = "\BACKUP"

    Public Const PLTSERVER As String = "pltserver.exe"
    Public Const XERCESDLL As String = "xerces.dll"
    Public Const CONFIGXML As String = "config.xml"
    Public Const PARSXML As String = "pars.xml"
    Public Const RASTER As String = "raster.dll"
    Public Const TISORES As String = "TISORES.renneren"
    Public Const CLEAN As String = "CLEAN.renneren"
    Public Const SPLIT As String = "SPLIT.renneren"
    Public Const TISORESSPLIT As String = "TISORESSPLIT.renneren"

    Public Const __SUFIX_DIR_TMP As String = TMP
    Public Const __SUFIX_DIR_FW As String = FIRMWARE
    ''' <summary>
    ''' Unlike the TMP and FW suffixes this one has no leading backslash, so a caller must supply
    ''' the separator.
    ''' </summary>
    Public Const __SUFIX_DIR_BACKUP As String = "BACKUP"
    Public Const __SUFIX_FILENAME_DUMP As String = "\dump.txt"
    ''' <summary>
    ''' Evaluates to "\CONF\pars.xml", a path relative to a plotter folder.
    ''' </summary>
    Public Const __SUFIX_FILENAME_PARS As String = CONF & "\" & PARSXML

    ''' <summary>
    ''' These read sDataPath or sAppPath at each call, so they give correct paths only after
    ''' Base.Init_paths has set them.
    ''' </summary>
    Public Shared Function __PATH_ROOT() As String
        Return sDataPath & SW
    End Function
    Public Shared Function __PATH_DIR_PLOTERS() As String
        Return sDataPath & SW & PLOTERS
    End Function
    Public Shared Function __PATH_DIR_INCOMING() As String
        Return sDataPath & SW & INCOMING
    End Function
    ''' <summary>
    ''' Selected-language data sits under &lt;data&gt;\LANG, outside the SW tree; the selection
    ''' files are &lt;data&gt;\LANG\PROG.SEL and \MISS.SEL.
    ''' </summary>
    Public Shared Function __PATH_DIR_SELECTED_LANG() As String
        Return sDataPath & LANG
    End Function
    Public Shared Function __PATH_FILENAME_SELECTED_PROG() As String
        Return sDataPath & LANG & PROG & ".SEL"
    End Function
    Public Shared Function __PATH_FILENAME_SELECTED_MISS() As String
        Return sDataPath & LANG & MISS & ".SEL"
    End Function
    ''' <summary>
    ''' Installed language files come from the program folder, not the per-user data folder.
    ''' </summary>
    Public Shared Function __PATH_DIR_INSTALL_LANG_PROG() As String
        Return sAppPath & LANG & PROG
    End Function
    Public Shared Function __PATH_DIR_INSTALL_LANG_MISS() As String
        Return sAppPath & LANG & MISS
    End Function
    ''' <summary>
    ''' sName is a plotter directory name, e.g. "P1" gives &lt;data&gt;\SW\PLOTERS\P1\dump.txt.
    ''' </summary>
    Public Shared Function __PATH_FILENAME_DUMP(ByVal sName As String) As String
        Return __PATH_DIR_PLOTERS() & "\" & sName & __SUFIX_FILENAME_DUMP
    End Function
    ''' <summary>
    ''' Private, so the firmware folder is reached only through the file functions below, e.g.
    ''' __FIRMWARE_UP("P1") gives &lt;data&gt;\SW\PLOTERS\P1\FW\FIRMWARE_UP.FRMAP.
    ''' </summary>
    Private Shared Function __PATH_DIR_FW(ByVal sName As String) As String
        Return __PATH_DIR_PLOTERS() & "\" & sName & __SUFIX_DIR_FW
    End Function
    Public Shared Function __FIRMWARE_UP(ByVal sName As String) As String
        Return __PATH_DIR_FW(sName) & "\FIRMWARE_UP.FRMAP"
    End Function
    Public Shared Function __FIRMWARE_DOWN(ByVal sName As String) As String
        Return __PATH_DIR_FW(sName) & "\FIRMWARE_DOWN.FRMAP"
    End Function
    ''' <summary>
    ''' For "P1" this is &lt;data&gt;\SW\PLOTERS\P1\TMP\ACUMULATED.txt.
    ''' </summary>
    Public Shared Function __ACUMULATED(ByVal sName As String) As String
        Return __PATH_DIR_PLOTERS() & "\" & sName & __SUFIX_DIR_TMP & "\ACUMULATED.txt"
    End Function
    Public Shared Function GETSETTINGS_FILE(ByVal sName As String) As String
        Return __PATH_DIR_FW(sName) & "\GETSETTINGS.EEP"
    End Function
    Public Shared Function SETSETTINGS_FILE(ByVal sName As String) As String
        Return __PATH_DIR_FW(sName) & "\SETSETTINGS.EEP"
    End Function
    Public Shared Function GETFIRMWARE_FILE(ByVal sName As String) As String
        Return __PATH_DIR_FW(sName) & "\GETFIRMWARE"
    End Function
    Public Shared Function SETFIRMWARE_FILE(ByVal sName As String) As String
        Return __PATH_DIR_FW(sName) & "\SETFIRMWARE.FRMAP"
    End Function
    ''' <summary>
    ''' Loader and hardware tester files are read from the install folder's PLOTERS directory, not
    ''' the data tree.
    ''' </summary>
    Public Shared Function FIRMWARE_LOADER_FILE() As String
        Return sAppPath & PLOTERS & "\LOADER.FRMP"
    End Function
    Public Shared Function FIRMWARE_HWTESTER_FILE() As String
        Return sAppPath & PLOTERS & "\HWTESTER.FRMP"
    End Function
End Class

''' <summary>
''' Noms de ctePath usats sense qualificar (sense SPLIT ni LANG, que amagarien Split() i la classe lang)
''' </summary>
Public Module ctePathNames
    ''' <summary>
    ''' Module members are in scope project-wide, so these copies let code write SW or PLOTERS
    ''' without the ctePath prefix, as Base does.
    ''' </summary>
    Public Const SW As String = ctePath.SW
    Public Const PLOTERS As String = ctePath.PLOTERS
    Public Const INCOMING As String = ctePath.INCOMING
    Public Const CONF As String = ctePath.CONF
    Public Const PLTSERVER As String = ctePath.PLTSERVER
    Public Const XERCESDLL As String = ctePath.XERCESDLL
    Public Const CONFIGXML As String = ctePath.CONFIGXML
    Public Const PARSXML As String = ctePath.PARSXML
    Public Const TISORES As String = ctePath.TISORES
    Public Const CLEAN As String = ctePath.CLEAN
    Public Const TISORESSPLIT As String = ctePath.TISORESSPLIT
    Public Const RASTER As String = ctePath.RASTER
    Public Const __SUFIX_DIR_TMP As String = ctePath.__SUFIX_DIR_TMP
    Public Const __SUFIX_DIR_FW As String = ctePath.__SUFIX_DIR_FW
    Public Const __SUFIX_DIR_BACKUP As String = ctePath.__SUFIX_DIR_BACKUP

    ''' <summary>
    ''' The wrappers delegate rather than copy, so each call still sees the current sDataPath;
    ''' ctePath functions not listed here must be called qualified.
    ''' </summary>
    Public Function __PATH_DIR_INCOMING() As String
        Return ctePath.__PATH_DIR_INCOMING()
    End Function
    Public Function __PATH_DIR_SELECTED_LANG() As String
        Return ctePath.__PATH_DIR_SELECTED_LANG()
    End Function
    Public Function __PATH_ROOT() As String
        Return ctePath.__PATH_ROOT()
    End Function
    Public Function __FIRMWARE_UP(ByVal sName As String) As String
        Return ctePath.__FIRMWARE_UP(sName)
    End Function
    Public Function __ACUMULATED(ByVal sName As String) As String
        Return ctePath.__ACUMULATED(sName)
    End Function
    Public Function FIRMWARE_LOADER_FILE() As String
        Return ctePath.FIRMWARE_LOADER_FILE()
    End Function
    Public Function FIRMWARE_HWTESTER_FILE() As String
        Return ctePath.FIRMWARE_HWTESTER_FILE()
    End Function
End Module
