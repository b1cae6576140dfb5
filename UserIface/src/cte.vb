' Central table of fixed values for the user interface: default job and connection settings stored
' as text, folder and file name fragments, numeric state and error codes, calibration distances
' and the command words of the plotter protocol. Nearly every member is a Const or a shared field
' behind a read-only property, so callers simply read cte.X. After type initialization, the only
' value that can change is the test flag, which is set through SET_TEST. The shared constructor
' runs once and may override six numeric limits from a key=value file in the application's conf
' folder; any error there is swallowed and the built-in defaults stay. Several code families reuse
' the same integers, so a value only has meaning alongside the property family it came from.
Imports System.IO


Public Class cte

#Region " Estructurals "
    ''' <summary>
    ''' Default job settings are kept as text, not as numbers or Booleans, so a caller must convert
    ''' them before use; for example, CInt(DEFAULT_SCALE) gives 100. Because they are Const, their
    ''' values are copied into each calling assembly at compile time, so changing one here also
    ''' needs those callers rebuilt.
    ''' </summary>
    Public Const DEFAULT_PRIORITY As String = "6"
    Public Const DEFAULT_SCALE As String = "100"
    Public Const DEFAULT_LINEWIDTH As String = "3"
    Public Const DEFAULT_SPEED As String = "4"
    Public Const DEFAULT_COPIES As String = "1"
    Public Const DEFAULT_ROTATION As String = "2"
    ''' <summary>
    ''' The Boolean-like defaults here and below are spelled "False", "false" or "FALSE".
    ''' Boolean.Parse accepts all three, but a case-sensitive string comparison against one of them
    ''' will not match the others.
    ''' </summary>
    Public Const DEFAULT_AUTOROTATION As String = "False"
    Public Const DEFAULT_SEPARATION As String = "20"
    Public Const DEFAULT_NOTCH As String = "False"
    Public Const DEFAULT_SPLIT As String = "False"
    Public Const DEFAULT_DIRECTION As String = "False"
    Public Const DEFAULT_INKBALANCE As String = "False"
    Public Const DEFAULT_SAVEINK As String = "False"

    ''' <summary>
    ''' Default connection values. The host is the loopback address, so out of the box the interface
    ''' talks to a server on the same machine at port 9999.
    ''' </summary>
    Public Const DEFAULT_CON_NAME As String = "UWP-DEFAULT"
    Public Const DEFAULT_CON_HOST As String = "127.0.0.1"
    Public Const DEFAULT_CON_PORT As Integer = 9999
    Public Const DEFAULT_CON_MULTIPLOTTER As Boolean = False


    Public Const DEFAULT_UWP_ID As String = "11111"

    'CREDENCIALS ESTANDAR FTP
    Public Const DEFAULT_CON_FTPUSER As String = "user"
    Public Const DEFAULT_CON_FTPPASSWORD As String = "<FTP_PASSWORD>"
    ''' <summary>
    ''' The FTP port is text while DEFAULT_CON_PORT is an Integer, so code that builds connections
    ''' from these defaults has to convert only the FTP one.
    ''' </summary>
    Public Const DEFAULT_CON_FTPPORT As String = "21"
    ''' <summary>
    ''' The FTP root default is a lone backslash, the same separator that starts the folder and file
    ''' fragments used elsewhere in this class.
    ''' </summary>
    Public Const DEFAULT_CON_FTPROOT As String = "\"

    ' DEFAULT COMPOSITION SETTINGS
    Public Const DEFAULT_COMP_PATTERN_RECOG As String = "false"
    ''' <summary>
    ''' Composition pattern defaults, also as text; once converted with CInt, the timer is 1000, the
    ''' dimensions 500 and the size 10000, and pattern recognition starts off.
    ''' </summary>
    Public Const DEFAULT_COMP_PATTERN_TIMER As String = "1000"
    Public Const DEFAULT_COMP_PATTERN_DIMENSIONS As String = "500"
    Public Const DEFAULT_COMP_PATTERN_SIZE As String = "10000"
    Public Const DEFAULT_COMP_PATTERN_FOLDER As String = ""
    Public Const DEFAULT_AUTOCOMP_NAME As String = "Automatic composition"

    ''' <summary>
    ''' DEFAULT_COMP_MODE carries the same text as COMPOSITION_MANUAL_MODE, so a freshly defaulted
    ''' setting compares equal to the manual mode constant.
    ''' </summary>
    Public Const DEFAULT_COMP_MODE As String = "MANUAL"

    ''' <summary>
    ''' Unlike most defaults, this one is an Integer. _AMP1500 further down is initialized from it,
    ''' so editing this value also moves that calibration step away from 1500.
    ''' </summary>
    Public Const DEFAULT_TIMER_QUEUE As Integer = 1500

    ''' <summary>
    ''' Same text as FTP_SIMPLE_SERVER, so the default transfer selects the first of the two FTP_*
    ''' choices just below.
    ''' </summary>
    Public Const DEFAULT_FTP_TRANSFER As String = "SIMPLE_TRANSFER"
    Public Const DEFAULT_HPGL_SEPARATION As String = "FALSE"
    Public Const DEFAULT_FOLDER_STATUS As String = "false"

    Public Const FTP_SIMPLE_SERVER As String = "SIMPLE_TRANSFER"
    Public Const FTP_FZ_SERVER As String = "FZ_TRANSFER"

    Public Const DEFAULT_DEALERNAME As String = "sampledealer"
    Public Const DEFAULT_DEALEREMAIL As String = "info@dealer.example"
    Public Const DEFAULT_DEALERWEB As String = "www.dealer.example"
    ''' <summary>
    ''' Language file name. PROG_DEF and MISS_DEF use the same name in upper case inside their
    ''' language subfolders, which on the usual case-insensitive Windows file system refers to the
    ''' same file name.
    ''' </summary>
    Public Const DEFAULT_LANGUAGE As String = "English.lang"
    Public Const DEFAULT_UNITS As String = "mm"
    Public Const DEFAULT_CAD As String = ""
    Public Const DEFAULT_MODE_DEBUG As String = "12345"

    ''' <summary>
    ''' Composition defaults in text form: a sheet width of 1700, a gap of 10 between items and
    ''' cropping off.
    ''' </summary>
    Public Const DEFAULT_COMP_PAPER_WIDTH As String = "1700"
    Public Const DEFAULT_COMP_SEPARATION As String = "10"
    Public Const DEFAULT_COMP_CROP As String = "False"

    ''' <summary>
    ''' The two composition modes that settings text is compared against; DEFAULT_COMP_MODE above
    ''' equals the second one.
    ''' </summary>
    Public Const COMPOSITION_AUTO_MODE As String = "AUTO"
    Public Const COMPOSITION_MANUAL_MODE As String = "MANUAL"

    ''' <summary>
    ''' Application identity values, readable through APP_DIR, VERSION and MANUFACTURER and never
    ''' written anywhere in this class.
    ''' </summary>
    Private Shared _APP_DIR As String = "UserIface"
    Private Shared _VERSION As String = "2.2 (150205)"
    Private Shared _MANUFACTURER As String = ""

    ''' <summary>
    ''' Folder fragments all start with a backslash and have no trailing one, so they are appended
    ''' directly to an application path that has no trailing separator, as in base.sAppPath &amp;
    ''' CONF &amp; CTES in the shared constructor.
    ''' </summary>
    Private Shared _PROG_DIR As String = "\prog"
    Private Shared _MISS_DIR As String = "\miss"
    Private Shared _LANG As String = "\lang"
    Private Shared _CONF As String = "\conf"
    Private Shared _TMP As String = "\tmp"
    Private Shared _SW As String = "\sw"
    Private Shared _INCOMING As String = "\incoming"
    Private Shared _PATTERNFOLDER As String = "\pattern"
    Private Shared _COMPOSITION As String = "\composition"

    ''' <summary>
    ''' File fragments also start with a backslash, so a full path is built as application path,
    ''' then folder fragment, then file fragment; for example, base.sAppPath &amp; "\conf" &amp;
    ''' "\ctes.txt".
    ''' </summary>
    Private Shared _EXTENSIONS As String = "\extensions.txt"
    Private Shared _SERVERS As String = "\servidors.txt"
    Private Shared _CONFIGXML As String = "\config.xml"

    Private Shared _CTES As String = "\ctes.txt"
    Private Shared _PARS As String = "\settings.txt"
    Private Shared _HISTORIC As String = "\hist.dat"
    ''' <summary>
    ''' These two names, like the executable names just below, carry no leading backslash, so
    ''' callers must add a separator themselves when joining them to a folder.
    ''' </summary>
    Private Shared _FONT As String = "font"
    Private Shared _FONT_SEND As String = "font_snd"
    ''' <summary>
    ''' EXTENSION_PRERASTER keeps its leading dot, so it can be appended straight onto a base file
    ''' name.
    ''' </summary>
    Private Shared _PRERASTER_NAME As String = "toraster.exe"
    Private Shared _FUSIO_NAME As String = "fusio.exe"
    Private Shared _EXTENSION_PRERASTER As String = ".tmp"
    ''' <summary>
    ''' Unlike the fragments above, these are complete relative paths that already contain the
    ''' language folder and a subfolder, so they go directly after the application path.
    ''' </summary>
    Private Shared _PROG_DEF As String = "\LANG\PROG\ENGLISH.LANG"
    Private Shared _MISS_DEF As String = "\LANG\MISS\ENGLISH.LANG"

    ''' <summary>
    ''' Runs once, on the first use of a shared field, property or constructor of cte; reading a
    ''' Const member does not trigger it, because Const values are compiled into the caller. Visual
    ''' Basic runs the shared field initializers before this body, so the six defaults declared near
    ''' the end of the class are already set and the file only overrides them.
    ''' </summary>
    Shared Sub New()
        ' Every exception is caught and dropped here, so a missing, unreadable or malformed
        ' settings file never makes type initialization fail. Settings assigned before the error
        ' keep their new values, no later line is read, and the rest keep their defaults. For
        ' example, with min_scale=20 followed by max_scale=abc, FRM_DIVISOR_MIN becomes 20, CInt
        ' throws on abc, and FRM_DIVISOR_MAX stays 1000.
        Try
            Dim trobat As Integer = 0
            Dim parms() As String

            ' LLEGEIX EL FITXER /conf/ctes.txt
            If IO.File.Exists(base.sAppPath & CONF & CTES) Then
                Dim nomf As String
                Dim fconsultes As StreamReader
                Dim l As String
                Dim pos As Integer
                ' CONF and CTES are read through their properties, whose fields are already
                ' initialized, giving the application path followed by \conf\ctes.txt.
                nomf = base.sAppPath & CONF & CTES
                fconsultes = IO.File.OpenText(nomf)
                ' The Finally block closes the reader even when a conversion throws, before the
                ' exception reaches the outer Catch.
                Try
                While fconsultes.EndOfStream = False
                    l = fconsultes.ReadLine
                    ' Everything from the first # to the end of the line is dropped, so a line
                    ' that starts with # becomes empty and a key written after a # is ignored.
                    pos = l.IndexOf("#")
                    If pos >= 0 Then
                        ' Eliminem els comentaris
                        l = l.Substring(0, pos)
                    End If
                    ' Separem parametres % "="
                    parms = Split(l, "=")
                    ' Only lines that split into exactly two parts are used. A blank line gives
                    ' one part and a value containing another = gives three, and both are skipped
                    ' silently. For example, "hist_num=2048#keep more" loses its comment, splits
                    ' into "hist_num" and "2048", and sets HIST_NUM to 2048.
                    If parms.Count = 2 Then
                        ' Keys are trimmed and lower-cased before comparison, so " Hist_Num "
                        ' matches, while values go to CInt without trimming. Each key is tested
                        ' separately rather than with Else, and a repeated key simply overwrites
                        ' the earlier one, so the last occurrence in the file wins.
                        If String.Compare(parms(0).Trim.ToLower, "min_scale") = 0 Then
                            ' Any integer that CInt accepts is stored as is, including zero,
                            ' negative numbers, or a minimum larger than the maximum.
                            _FRM_DIVISOR_MIN = CInt(parms(1))
                        End If

                        If String.Compare(parms(0).Trim.ToLower, "max_scale") = 0 Then
                            _FRM_DIVISOR_MAX = CInt(parms(1))
                        End If

                        If String.Compare(parms(0).Trim.ToLower, "ftp_timeout") = 0 Then
                            _TIMEOUT_FTP_CONN = CInt(parms(1))
                        End If

                        ' The file key queue_timeout fills TIMEOUT_PROTO and ftp_timeout fills
                        ' TIMEOUT_FTP_CONN, so the key names in the file differ from the property
                        ' names.
                        If String.Compare(parms(0).Trim.ToLower, "queue_timeout") = 0 Then
                            _TIMEOUT_PROTO = CInt(parms(1))
                        End If

                        If String.Compare(parms(0).Trim.ToLower, "hist_num") = 0 Then
                            _HIST_NUM = CInt(parms(1))
                        End If
                        If String.Compare(parms(0).Trim.ToLower, "save_days") = 0 Then
                            _SAVEDAYS = CInt(parms(1))
                        End If
                    End If
                End While

                Finally
                    fconsultes.Close()
                End Try
                fconsultes = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

    ' -----------------------------------------------
    '       CODIS DE RETORN (index de missatge de mMsgs)
    ' -----------------------------------------------
    Public Const OK As Integer = 0
    ''' <summary>
    ''' Per the heading, return codes are message indexes, so the numbers are not contiguous: 0 is
    ''' success, the client-side codes lie between 18 and 34, and the server-side codes between 111
    ''' and 120.
    ''' </summary>
    Public Const ERR_NO_XARXA As Integer = 18
    Public Const ERR_ACTUALISAR As Integer = 29
    Public Const ERR_NO_DADES_MARCADA As Integer = 30
    Public Const ERR_CLIENT_RECV As Integer = 31
    Public Const ERR_CLIENT_SEND As Integer = 33
    Public Const ERR_FTP_SEND As Integer = 34
    Public Const ERR_SERVER_LOAD_BLOCK As Integer = 111
    Public Const ERR_SERVER_INS_DATA As Integer = 112
    Public Const ERR_SERVER_NOT_EXIST As Integer = 113
    Public Const ERR_SERVER_IO As Integer = 114
    Public Const ERR_SERVER_NOT_UNIQUE_ID As Integer = 115
    Public Const ERR_SERVER_SIZE_TOO_BIG As Integer = 117
    Public Const ERR_SERVER_NOT_EXIST_11_0912 As Integer = 118
    Public Const ERR_SERVER_UNKNOWN As Integer = 120

    ' tipus de dades enviades (= oInfoUp.TYPE_OF_DATA_*)
    Public Const DATATYPE_VECTOR As Integer = oInfoUp.TYPE_OF_DATA_SOURCE
    ''' <summary>
    ''' Because these are Const, their values must be constant expressions, so the oInfoUp members
    ''' they copy have to be constants too; this class only gives the same three values a second
    ''' name.
    ''' </summary>
    Public Const DATATYPE_PRERASTER As Integer = oInfoUp.TYPE_OF_DATA_TMP
    Public Const DATATYPE_RASTER As Integer = oInfoUp.TYPE_OF_DATA_RASTER

#Region " Propietats "
    ' --------------------------------------------------------
    '     Directoris
    ' --------------------------------------------------------
    Public Shared ReadOnly Property APP_DIR() As String
        Get
            Return _APP_DIR
        End Get
    End Property
    Public Shared ReadOnly Property VERSION() As String
        Get
            Return _VERSION
        End Get
    End Property
    Public Shared ReadOnly Property MANUFACTURER() As String
        Get
            Return _MANUFACTURER
        End Get
    End Property
    ''' <summary>
    ''' _MODE_TEST is the only shared field here that can change after type initialization. It
    ''' starts False, is switched through SET_TEST, and every reader of MODE_TEST across the program
    ''' sees the change.
    ''' </summary>
    Private Shared _MODE_TEST As Boolean = False
    Public Shared ReadOnly Property MODE_TEST() As Boolean
        Get
            Return _MODE_TEST
        End Get
    End Property
    ''' <summary>
    ''' Write-only partner of MODE_TEST; assigning cte.SET_TEST = True turns test mode on for the
    ''' whole process.
    ''' </summary>
    Public Shared WriteOnly Property SET_TEST() As Boolean
        Set(ByVal value As Boolean)
            _MODE_TEST = value
        End Set
    End Property
    ' -----------------------------------------------
    '       VARIABLES PER GENERAR RASTERS
    ' -----------------------------------------------
    Private Shared _MODE_DEBUG As Integer = 0
    ''' <summary>
    ''' Fixed at 0, with no setter in this class; it is unrelated to DEFAULT_MODE_DEBUG, which is a
    ''' separate text constant.
    ''' </summary>
    Public Shared ReadOnly Property MODE_DEBUG() As Integer
        Get
            Return _MODE_DEBUG
        End Get
    End Property


    ''' <summary>
    ''' Fixed sizing values with no setter: NUM_OBJECT_FORM returns 75 and MAX_FORM_LANG returns 22.
    ''' </summary>
    Private Shared _NUM_OBJECT_FORM As Integer = 75
    Public Shared ReadOnly Property NUM_OBJECT_FORM() As Integer
        Get
            Return _NUM_OBJECT_FORM
        End Get
    End Property

    Private Shared _MAX_FORM_LANG As Integer = 22
    Public Shared ReadOnly Property MAX_FORM_LANG() As Integer
        Get
            Return _MAX_FORM_LANG
        End Get
    End Property

    Private Shared _ENCRIP_CODE As String = "<ENCRYPTION_KEY>"
    Public Shared ReadOnly Property ENCRIP_CODE() As String
        Get
            Return _ENCRIP_CODE
        End Get
    End Property


    ' --------------------------------------------------------
    '     TIPUS ENUMERATS
    ' --------------------------------------------------------
    Private Shared _TYPE_MM As Integer = 0
    ''' <summary>
    ''' TYPE_MM and TYPE_INCS form one 0/1 unit pair, and TYPE_HPGL and TYPE_ISO below reuse 0 and 1
    ''' for another family, so a stored value is only meaningful next to the family it was taken
    ''' from.
    ''' </summary>
    Public Shared ReadOnly Property TYPE_MM() As Integer
        Get
            Return _TYPE_MM
        End Get
    End Property
    Private Shared _TYPE_INCS As Integer = 1
    Public Shared ReadOnly Property TYPE_INCS() As Integer
        Get
            Return _TYPE_INCS
        End Get
    End Property
    Private Shared _TYPE_HPGL As Integer = 0
    Public Shared ReadOnly Property TYPE_HPGL() As Integer
        Get
            Return _TYPE_HPGL
        End Get
    End Property
    Private Shared _TYPE_ISO As Integer = 1
    Public Shared ReadOnly Property TYPE_ISO() As Integer
        Get
            Return _TYPE_ISO
        End Get
    End Property
    ''' <summary>
    ''' TYPE_TMP is 9, well apart from the 0 and 1 values above, so it cannot be confused with them.
    ''' </summary>
    Private Shared _TYPE_TMP As Integer = 9
    Public Shared ReadOnly Property TYPE_TMP() As Integer
        Get
            Return _TYPE_TMP
        End Get
    End Property
    Private Shared _INCPLGOTA As Integer = 29
    Public Shared ReadOnly Property INCPLGOTA() As Integer
        Get
            Return _INCPLGOTA
        End Get
    End Property
    Private Shared _GOTESM2 As Integer = 240000
    Public Shared ReadOnly Property GOTESM2() As Integer
        Get
            Return _GOTESM2
        End Get
    End Property
    ''' <summary>
    ''' The name of this backing field differs from the public ML_CARTRIDGE property that exposes
    ''' it, so a search for either name finds only half of the pair.
    ''' </summary>
    Private Shared _HP1645_ML As Integer = 45
    '---Estructural
    Public Shared ReadOnly Property ML_CARTRIDGE() As Integer
        Get
            Return _HP1645_ML
        End Get
    End Property
#End Region

#Region " Directoris "
    Public Shared ReadOnly Property PROG_DIR() As String
        Get
            Return _PROG_DIR
        End Get
    End Property
    Public Shared ReadOnly Property MISS_DIR() As String
        Get
            Return _MISS_DIR
        End Get
    End Property
    Public Shared ReadOnly Property LANG() As String
        Get
            Return _LANG
        End Get
    End Property
    Public Shared ReadOnly Property CONF() As String
        Get
            Return _CONF
        End Get
    End Property
    Public Shared ReadOnly Property TMP() As String
        Get
            Return _TMP
        End Get
    End Property
    Public Shared ReadOnly Property SW() As String
        Get
            Return _SW
        End Get
    End Property
    Public Shared ReadOnly Property INCOMING() As String
        Get
            Return _INCOMING
        End Get
    End Property
    Public Shared ReadOnly Property PATTERNFOLDER() As String
        Get
            Return _PATTERNFOLDER
        End Get
    End Property
    Public Shared ReadOnly Property COMPOSITION() As String
        Get
            Return _COMPOSITION
        End Get
    End Property
    ''' <summary>
    ''' EXTENSIONS, SERVERS and CONFIGXML return file fragments with a leading backslash, meant to
    ''' follow a folder fragment such as CONF.
    ''' </summary>
    Public Shared ReadOnly Property EXTENSIONS() As String
        Get
            Return _EXTENSIONS
        End Get
    End Property
    Public Shared ReadOnly Property SERVERS() As String
        Get
            Return _SERVERS
        End Get
    End Property
    Public Shared ReadOnly Property CONFIGXML() As String
        Get
            Return _CONFIGXML
        End Get
    End Property
#End Region

#Region " Fitxers "
    ''' <summary>
    ''' CTES is the same fragment the shared constructor uses to locate the settings file it reads.
    ''' </summary>
    Public Shared ReadOnly Property CTES() As String
        Get
            Return _CTES
        End Get
    End Property
    Public Shared ReadOnly Property PARS() As String
        Get
            Return _PARS
        End Get
    End Property
    Public Shared ReadOnly Property HISTORIC() As String
        Get
            Return _HISTORIC
        End Get
    End Property
    Public Shared ReadOnly Property FONT() As String
        Get
            Return _FONT
        End Get
    End Property
    Public Shared ReadOnly Property FONT_SEND() As String
        Get
            Return _FONT_SEND
        End Get
    End Property
    ''' <summary>
    ''' FUSIO_NAME and PRERASTER_NAME are bare executable names with no folder part.
    ''' </summary>
    Public Shared ReadOnly Property FUSIO_NAME() As String
        Get
            Return _FUSIO_NAME
        End Get
    End Property
    Public Shared ReadOnly Property PRERASTER_NAME() As String
        Get
            Return _PRERASTER_NAME
        End Get
    End Property
    Public Shared ReadOnly Property EXTENSION_PRERASTER() As String
        Get
            Return _EXTENSION_PRERASTER
        End Get
    End Property

    Public Shared ReadOnly Property PROG_DEF() As String
        Get
            Return _PROG_DEF
        End Get
    End Property
    Public Shared ReadOnly Property MISS_DEF() As String
        Get
            Return _MISS_DEF
        End Get
    End Property
#End Region

#Region " ESTADOS "
    ' ----------------------------------------------------------------
    '    Estats en base dades
    ' ----------------------------------------------------------------

    Private Shared _TIPUS_MARCADA_PRINT As Integer = 0
    ''' <summary>
    ''' Mark kinds: printing is 0 and every special mark is negative, so a sign test separates them;
    ''' -1 to -4 run in order, and -99 stands apart.
    ''' </summary>
    Public Shared ReadOnly Property TIPUS_MARCADA_PRINT() As Integer
        Get
            Return _TIPUS_MARCADA_PRINT
        End Get
    End Property
    Private Shared _TIPUS_MARCADA_STOP As Integer = -1
    Public Shared ReadOnly Property TIPUS_MARCADA_STOP() As Integer
        Get
            Return _TIPUS_MARCADA_STOP
        End Get
    End Property
    Private Shared _TIPUS_MARCADA_TALL As Integer = -2
    Public Shared ReadOnly Property TIPUS_MARCADA_TALL() As Integer
        Get
            Return _TIPUS_MARCADA_TALL
        End Get
    End Property
    Private Shared _TIPUS_MARCADA_TALL_PLUS As Integer = -3
    Public Shared ReadOnly Property TIPUS_MARCADA_TALL_PLUS() As Integer
        Get
            Return _TIPUS_MARCADA_TALL_PLUS
        End Get
    End Property

    Private Shared _TIPUS_MARCADA_CLEAN As Integer = -4
    Public Shared ReadOnly Property TIPUS_MARCADA_CLEAN() As Integer
        Get
            Return _TIPUS_MARCADA_CLEAN
        End Get
    End Property

    ''' <summary>
    ''' -99 also appears as ST_INVALID and -1 as ST_NO_EXIST further down; these families share
    ''' numbers, so a value must not be tested against constants from a different family.
    ''' </summary>
    Private Shared _TIPUS_MARCADA_DESC As Integer = -99
    Public Shared ReadOnly Property TIPUS_MARCADA_DESC() As Integer
        Get
            Return _TIPUS_MARCADA_DESC
        End Get
    End Property

    ' -----------------------------------------------------
    '      Estats de un objecte (rasters) en Base Dades
    ' -----------------------------------------------------


    Private Shared _ST_WAIT_RASTER As Integer = 1
    ''' <summary>
    ''' Stored object states are positive and ordered 1 to 4: waiting for raster, waiting for print,
    ''' printing, and discarded.
    ''' </summary>
    Public Shared ReadOnly Property ST_WAIT_RASTER() As Integer
        Get
            Return _ST_WAIT_RASTER
        End Get
    End Property
    Private Shared _ST_WAIT_PRINT As Integer = 2
    Public Shared ReadOnly Property ST_WAIT_PRINT() As Integer
        Get
            Return _ST_WAIT_PRINT
        End Get
    End Property
    Private Shared _ST_PRINTING As Integer = 3
    Public Shared ReadOnly Property ST_PRINTING() As Integer
        Get
            Return _ST_PRINTING
        End Get
    End Property
    Private Shared _ST_DESCARTED As Integer = 4
    Public Shared ReadOnly Property ST_DESCARTED() As Integer
        Get
            Return _ST_DESCARTED
        End Get
    End Property


    ' ------------------------------------------------------
    'Estats retornats en el procés
    ' ------------------------------------------------------
    'PREPROCES I PROCES
    Private Shared _ST_NO_EXIST As Integer = -1
    ''' <summary>
    ''' Process results: ST_OK_PRINT is 0 and every other outcome is negative. -21 sits beside -2 as
    ''' a width-specific print error, and the send error at -98 and the invalid code at -99 are kept
    ''' far from the small codes.
    ''' </summary>
    Public Shared ReadOnly Property ST_NO_EXIST() As Integer
        Get
            Return _ST_NO_EXIST
        End Get
    End Property
    Private Shared _ST_ERR_PRINT As Integer = -2
    Public Shared ReadOnly Property ST_ERR_PRINT() As Integer
        Get
            Return _ST_ERR_PRINT
        End Get
    End Property
    Private Shared _ST_ERR_PRNT_WIDTH As Integer = -21
    Public Shared ReadOnly Property ST_ERR_PRNT_WIDTH() As Integer
        Get
            Return _ST_ERR_PRNT_WIDTH
        End Get
    End Property
    Private Shared _ST_ERR_RASTER As Integer = -3
    Public Shared ReadOnly Property ST_ERR_RASTER() As Integer
        Get
            Return _ST_ERR_RASTER
        End Get
    End Property
    Private Shared _ST_OK_PRINT As Integer = 0
    Public Shared ReadOnly Property ST_OK_PRINT() As Integer
        Get
            Return _ST_OK_PRINT
        End Get
    End Property
    Private Shared _ST_DEL As Integer = -4
    Public Shared ReadOnly Property ST_DEL() As Integer
        Get
            Return _ST_DEL
        End Get
    End Property
    Private Shared _ST_PRINT_PART As Integer = -5
    Public Shared ReadOnly Property ST_PRINT_PART() As Integer
        Get
            Return _ST_PRINT_PART
        End Get
    End Property
    Private Shared _ST_ERR_SEND As Integer = -98
    Public Shared ReadOnly Property ST_ERR_SEND() As Integer
        Get
            Return _ST_ERR_SEND
        End Get
    End Property
    Private Shared _ST_INVALID As Integer = -99
    Public Shared ReadOnly Property ST_INVALID() As Integer
        Get
            Return _ST_INVALID
        End Get
    End Property

    ' -------------------------------------
    ' STATUS DELS PLOTTERS
    ' --------------------------------------
    Private Shared _ST_PLOTT_OFF As Integer = 255
    ''' <summary>
    ''' ST_PLOTT_OFF is 255, while ST_PLOTT_INCI is 3, the same number as ST_PLT_INCIDENCE in the
    ''' plotter state list further down.
    ''' </summary>
    Public Shared ReadOnly Property ST_PLOTT_OFF() As Integer
        Get
            Return _ST_PLOTT_OFF
        End Get
    End Property
    Private Shared _ST_PLOTT_INCI As Integer = 3
    Public Shared ReadOnly Property ST_PLOTT_INCI() As Integer
        Get
            Return _ST_PLOTT_INCI
        End Get
    End Property
#End Region

#Region " Lengths "
    ' -------------------------------------
    'LONGITUTS 
    ' --------------------------------------
    Private Shared _LEN_PAPER_SEPARATION As Integer = 10
    ''' <summary>
    ''' Lengths used per operation: separation, cut and clean are each 10, while the extended cut
    ''' below takes 810, which is 81 times a normal cut.
    ''' </summary>
    Public Shared ReadOnly Property LEN_PAPER_SEPARATION() As Integer
        Get
            Return _LEN_PAPER_SEPARATION
        End Get
    End Property
    Private Shared _LEN_PAPER_CUT As Integer = 10
    Public Shared ReadOnly Property LEN_PAPER_CUT() As Integer
        Get
            Return _LEN_PAPER_CUT
        End Get
    End Property
    Private Shared _LEN_PAPER_CUT_PLUS As Integer = 810
    Public Shared ReadOnly Property LEN_PAPER_CUT_PLUS() As Integer
        Get
            Return _LEN_PAPER_CUT_PLUS
        End Get
    End Property
    Private Shared _LEN_PAPER_CLEAN As Integer = 10
    Public Shared ReadOnly Property LEN_PAPER_CLEAN() As Integer
        Get
            Return _LEN_PAPER_CLEAN
        End Get
    End Property
    ' -------------------------------------
    'TINTES 
    ' --------------------------------------
    Private Shared _MAX_CARTUTXOS As Integer = 4
    ''' <summary>
    ''' MAX_CARTUTXOS sets the cartridge count at 4. INK_CUT and INK_CLEAN below give a fixed amount
    ''' per cut and per clean, both 200, in the unit stated by their trailing comments.
    ''' </summary>
    Public Shared ReadOnly Property MAX_CARTUTXOS() As Integer
        Get
            Return _MAX_CARTUTXOS
        End Get
    End Property

    Private Shared _INK_CUT As Integer = 200
    Public Shared ReadOnly Property INK_CUT() As Integer
        Get
            Return _INK_CUT
        End Get
    End Property ' Ink consumption of a cut in ml
    Private Shared _INK_CLEAN As Integer = 200
    Public Shared ReadOnly Property INK_CLEAN() As Integer
        Get
            Return _INK_CLEAN
        End Get
    End Property ' Ink consumption of a clean in ml

    ' -------------------------------------
    'TEMPS 
    ' --------------------------------------
    Private Shared _TIME_TALL As Integer = 4
    ''' <summary>
    ''' Times for a cut, an extended cut and a clean; the extended cut takes 15, nearly four times
    ''' the 4 of a plain cut, and a clean takes 6.
    ''' </summary>
    Public Shared ReadOnly Property TIME_TALL() As Integer
        Get
            Return _TIME_TALL
        End Get
    End Property
    Private Shared _TIME_TALL_PLUS As Integer = 15
    Public Shared ReadOnly Property TIME_TALL_PLUS() As Integer
        Get
            Return _TIME_TALL_PLUS
        End Get
    End Property

    Private Shared _TIME_CLEAN As Integer = 6
    Public Shared ReadOnly Property TIME_CLEAN() As Integer
        Get
            Return _TIME_CLEAN
        End Get
    End Property

#End Region

#Region "CODIS_DE_CALIBRACIO"
    ' -------------------------------------
    ' Distancies de separació entre objectes
    ' --------------------------------------
    Private Shared _AMP0000 As Integer = 0
    ''' <summary>
    ''' Separation steps in rising order 0, 500, 1000, 1500 and 2000, with AMP_INF at 2500 as the
    ''' value past the last step; each step except 0 has its own DIMX table below.
    ''' </summary>
    Public Shared ReadOnly Property AMP0000() As Integer
        Get
            Return _AMP0000
        End Get
    End Property
    Private Shared _AMP0500 As Integer = 500
    Public Shared ReadOnly Property AMP0500() As Integer
        Get
            Return _AMP0500
        End Get
    End Property
    Private Shared _AMP1000 As Integer = 1000
    Public Shared ReadOnly Property AMP1000() As Integer
        Get
            Return _AMP1000
        End Get
    End Property
    ''' <summary>
    ''' Not a literal: this takes DEFAULT_TIMER_QUEUE, currently 1500, so AMP1500 and the queue
    ''' timer default move together whenever that constant is edited.
    ''' </summary>
    Private Shared _AMP1500 As Integer = cte.DEFAULT_TIMER_QUEUE
    Public Shared ReadOnly Property AMP1500() As Integer
        Get
            Return _AMP1500
        End Get
    End Property
    Private Shared _AMP2000 As Integer = 2000
    Public Shared ReadOnly Property AMP2000() As Integer
        Get
            Return _AMP2000
        End Get
    End Property
    Private Shared _AMP_INF As Integer = 2500
    Public Shared ReadOnly Property AMP_INF() As Integer
        Get
            Return _AMP_INF
        End Get
    End Property
    ' -------------------------------------
    ' Marge longitudinal 
    ' --------------------------------------
    Private Shared _DIMX0000 As Integer = 13
    ''' <summary>
    ''' DIMX0000 is a single margin of 13 for the zero step, with no version or segment split,
    ''' unlike the tables that follow.
    ''' </summary>
    Public Shared ReadOnly Property DIMX0000() As Integer
        Get
            Return _DIMX0000
        End Get
    End Property

    ' -------------------------------------
    ' les Codis s'especifiquen segons:
    ' cte.DIMX0500_<version export>_<Qty segments>
    ' --------------------------------------
    Private Shared _DIMX0500_V1_UN As Integer = 130
    ''' <summary>
    ''' Following the naming rule above, each step has eight entries: versions V1 to V4, each with
    ''' UN and BI. For the 500 step, UN and BI are equal and fall from 130 at V1 to 98 at V4.
    ''' </summary>
    Public Shared ReadOnly Property DIMX0500_V1_UN() As Integer
        Get
            Return _DIMX0500_V1_UN
        End Get
    End Property
    Private Shared _DIMX0500_V1_BI As Integer = 130
    Public Shared ReadOnly Property DIMX0500_V1_BI() As Integer
        Get
            Return _DIMX0500_V1_BI
        End Get
    End Property
    Private Shared _DIMX0500_V2_UN As Integer = 105
    Public Shared ReadOnly Property DIMX0500_V2_UN() As Integer
        Get
            Return _DIMX0500_V2_UN
        End Get
    End Property
    Private Shared _DIMX0500_V2_BI As Integer = 105
    Public Shared ReadOnly Property DIMX0500_V2_BI() As Integer
        Get
            Return _DIMX0500_V2_BI
        End Get
    End Property
    Private Shared _DIMX0500_V3_UN As Integer = 99
    Public Shared ReadOnly Property DIMX0500_V3_UN() As Integer
        Get
            Return _DIMX0500_V3_UN
        End Get
    End Property
    Private Shared _DIMX0500_V3_BI As Integer = 99
    Public Shared ReadOnly Property DIMX0500_V3_BI() As Integer
        Get
            Return _DIMX0500_V3_BI
        End Get
    End Property
    Private Shared _DIMX0500_V4_UN As Integer = 98
    Public Shared ReadOnly Property DIMX0500_V4_UN() As Integer
        Get
            Return _DIMX0500_V4_UN
        End Get
    End Property
    Private Shared _DIMX0500_V4_BI As Integer = 98
    Public Shared ReadOnly Property DIMX0500_V4_BI() As Integer
        Get
            Return _DIMX0500_V4_BI
        End Get
    End Property
    ''' <summary>
    ''' The 1000 step is the only one where BI differs from UN, at roughly half of it: V1 gives 540
    ''' against 276, and V4 gives 320 against 165.
    ''' </summary>
    Private Shared _DIMX1000_V1_UN As Integer = 540
    Public Shared ReadOnly Property DIMX1000_V1_UN() As Integer
        Get
            Return _DIMX1000_V1_UN
        End Get
    End Property
    Private Shared _DIMX1000_V1_BI As Integer = 276
    Public Shared ReadOnly Property DIMX1000_V1_BI() As Integer
        Get
            Return _DIMX1000_V1_BI
        End Get
    End Property
    Private Shared _DIMX1000_V2_UN As Integer = 370
    Public Shared ReadOnly Property DIMX1000_V2_UN() As Integer
        Get
            Return _DIMX1000_V2_UN
        End Get
    End Property
    Private Shared _DIMX1000_V2_BI As Integer = 191
    Public Shared ReadOnly Property DIMX1000_V2_BI() As Integer
        Get
            Return _DIMX1000_V2_BI
        End Get
    End Property
    Private Shared _DIMX1000_V3_UN As Integer = 340
    Public Shared ReadOnly Property DIMX1000_V3_UN() As Integer
        Get
            Return _DIMX1000_V3_UN
        End Get
    End Property
    Private Shared _DIMX1000_V3_BI As Integer = 173
    Public Shared ReadOnly Property DIMX1000_V3_BI() As Integer
        Get
            Return _DIMX1000_V3_BI
        End Get
    End Property
    Private Shared _DIMX1000_V4_UN As Integer = 320
    Public Shared ReadOnly Property DIMX1000_V4_UN() As Integer
        Get
            Return _DIMX1000_V4_UN
        End Get
    End Property
    Private Shared _DIMX1000_V4_BI As Integer = 165
    Public Shared ReadOnly Property DIMX1000_V4_BI() As Integer
        Get
            Return _DIMX1000_V4_BI
        End Get
    End Property
    ''' <summary>
    ''' For the 1500 step, UN and BI are equal again and fall through 300, 270, 240 and 200 from V1
    ''' to V4.
    ''' </summary>
    Private Shared _DIMX1500_V1_UN As Integer = 300
    Public Shared ReadOnly Property DIMX1500_V1_UN() As Integer
        Get
            Return _DIMX1500_V1_UN
        End Get
    End Property
    Private Shared _DIMX1500_V1_BI As Integer = 300
    Public Shared ReadOnly Property DIMX1500_V1_BI() As Integer
        Get
            Return _DIMX1500_V1_BI
        End Get
    End Property
    Private Shared _DIMX1500_V2_UN As Integer = 270
    Public Shared ReadOnly Property DIMX1500_V2_UN() As Integer
        Get
            Return _DIMX1500_V2_UN
        End Get
    End Property
    Private Shared _DIMX1500_V2_BI As Integer = 270
    Public Shared ReadOnly Property DIMX1500_V2_BI() As Integer
        Get
            Return _DIMX1500_V2_BI
        End Get
    End Property
    Private Shared _DIMX1500_V3_UN As Integer = 240
    Public Shared ReadOnly Property DIMX1500_V3_UN() As Integer
        Get
            Return _DIMX1500_V3_UN
        End Get
    End Property
    Private Shared _DIMX1500_V3_BI As Integer = 240
    Public Shared ReadOnly Property DIMX1500_V3_BI() As Integer
        Get
            Return _DIMX1500_V3_BI
        End Get
    End Property
    Private Shared _DIMX1500_V4_UN As Integer = 200
    Public Shared ReadOnly Property DIMX1500_V4_UN() As Integer
        Get
            Return _DIMX1500_V4_UN
        End Get
    End Property
    Private Shared _DIMX1500_V4_BI As Integer = 200
    Public Shared ReadOnly Property DIMX1500_V4_BI() As Integer
        Get
            Return _DIMX1500_V4_BI
        End Get
    End Property
    ''' <summary>
    ''' For the 2000 step, the values fall through 780, 478, 386 and 353. In every table, a later
    ''' version gives a smaller value than an earlier one.
    ''' </summary>
    Private Shared _DIMX2000_V1_UN As Integer = 780
    Public Shared ReadOnly Property DIMX2000_V1_UN() As Integer
        Get
            Return _DIMX2000_V1_UN
        End Get
    End Property
    Private Shared _DIMX2000_V1_BI As Integer = 780
    Public Shared ReadOnly Property DIMX2000_V1_BI() As Integer
        Get
            Return _DIMX2000_V1_BI
        End Get
    End Property
    Private Shared _DIMX2000_V2_UN As Integer = 478
    Public Shared ReadOnly Property DIMX2000_V2_UN() As Integer
        Get
            Return _DIMX2000_V2_UN
        End Get
    End Property
    Private Shared _DIMX2000_V2_BI As Integer = 478
    Public Shared ReadOnly Property DIMX2000_V2_BI() As Integer
        Get
            Return _DIMX2000_V2_BI
        End Get
    End Property
    Private Shared _DIMX2000_V3_UN As Integer = 386
    Public Shared ReadOnly Property DIMX2000_V3_UN() As Integer
        Get
            Return _DIMX2000_V3_UN
        End Get
    End Property
    Private Shared _DIMX2000_V3_BI As Integer = 386
    Public Shared ReadOnly Property DIMX2000_V3_BI() As Integer
        Get
            Return _DIMX2000_V3_BI
        End Get
    End Property
    Private Shared _DIMX2000_V4_UN As Integer = 353
    Public Shared ReadOnly Property DIMX2000_V4_UN() As Integer
        Get
            Return _DIMX2000_V4_UN
        End Get
    End Property
    Private Shared _DIMX2000_V4_BI As Integer = 353
    Public Shared ReadOnly Property DIMX2000_V4_BI() As Integer
        Get
            Return _DIMX2000_V4_BI
        End Get
    End Property
#End Region

#Region " CIM "
    ' ------------------------------------------------------
    '  Controls del CIM
    ' ------------------------------------------------------
    Private Shared _CURRENT_INK_LEVEL As Integer = 1000
    ''' <summary>
    ''' Ink level starts at 1000 out of a maximum of 10000; both are fixed, with no setter in this
    ''' class.
    ''' </summary>
    Public Shared ReadOnly Property CURRENT_INK_LEVEL() As Integer
        Get
            Return _CURRENT_INK_LEVEL
        End Get
    End Property
    Private Shared _MAX_INK_LEVEL As Integer = 10000
    Public Shared ReadOnly Property MAX_INK_LEVEL() As Integer
        Get
            Return _MAX_INK_LEVEL
        End Get
    End Property
    ''' <summary>
    ''' MIN_SEPARATE and MAX_SEPARATE span 0 to 1000, and DEFAULT_SEPARATION, which is 20 once
    ''' converted, lies inside that range.
    ''' </summary>
    Private Shared _MAX_SEPARATE As Integer = 1000
    Public Shared ReadOnly Property MAX_SEPARATE() As Integer
        Get
            Return _MAX_SEPARATE
        End Get
    End Property
    Private Shared _MIN_SEPARATE As Integer = 0
    Public Shared ReadOnly Property MIN_SEPARATE() As Integer
        Get
            Return _MIN_SEPARATE
        End Get
    End Property
    '-----------------------------------
    'PARAMETRES DEL PLOTTER
    '----------------------------------------------
    Private Shared _ORDRE_PLAY As Integer = 1
    ''' <summary>
    ''' Order codes 1 to 3 for play, pause and replay; PROTO_PLAY and PROTO_PAUSE further down are
    ''' the matching text commands.
    ''' </summary>
    Public Shared ReadOnly Property ORDRE_PLAY() As Integer
        Get
            Return _ORDRE_PLAY
        End Get
    End Property
    Private Shared _ORDRE_PAUSE As Integer = 2
    ''' <summary>
    ''' The cte. prefix changes nothing; this getter reads the same shared field it would read
    ''' unqualified.
    ''' </summary>
    Public Shared ReadOnly Property ORDRE_PAUSE() As Integer
        Get
            Return cte._ORDRE_PAUSE
        End Get
    End Property
    Private Shared _ORDRE_REPLAY As Integer = 3
    Public Shared ReadOnly Property ORDRE_REPLAY() As Integer
        Get
            Return _ORDRE_REPLAY
        End Get
    End Property

    '---------------------------------------------------------------------
    'Estats del plotter 
    '---------------------------------------------
    Private Shared _ST_PLT_DISC As Integer = -1
    ''' <summary>
    ''' Plotter states run from -1 for disconnected up to 5, then jump to 10 for pause, so code that
    ''' treats states as a contiguous range has to allow for the gap from 6 to 9.
    ''' </summary>
    Public Shared ReadOnly Property ST_PLT_DISC() As Integer
        Get
            Return _ST_PLT_DISC
        End Get
    End Property
    Private Shared _ST_PLT_WAIT As Integer = 0
    Public Shared ReadOnly Property ST_PLT_WAIT() As Integer
        Get
            Return _ST_PLT_WAIT
        End Get
    End Property
    Private Shared _ST_PLT_PRINT As Integer = 1
    Public Shared ReadOnly Property ST_PLT_PRINT() As Integer
        Get
            Return _ST_PLT_PRINT
        End Get
    End Property
    Private Shared _ST_PLT_BUSY As Integer = 2
    Public Shared ReadOnly Property ST_PLT_BUSY() As Integer
        Get
            Return _ST_PLT_BUSY
        End Get
    End Property
    Private Shared _ST_PLT_INCIDENCE As Integer = 3
    Public Shared ReadOnly Property ST_PLT_INCIDENCE() As Integer
        Get
            Return _ST_PLT_INCIDENCE
        End Get
    End Property
    Private Shared _ST_PLT_FAIL As Integer = 4
    Public Shared ReadOnly Property ST_PLT_FAIL() As Integer
        Get
            Return _ST_PLT_FAIL
        End Get
    End Property
    Private Shared _ST_PLT_LOST_PRINT As Integer = 5
    Public Shared ReadOnly Property ST_PLT_LOST_PRINT() As Integer
        Get
            Return _ST_PLT_LOST_PRINT
        End Get
    End Property

    Private Shared _ST_PLT_PAUSE As Integer = 10
    Public Shared ReadOnly Property ST_PLT_PAUSE() As Integer
        Get
            Return _ST_PLT_PAUSE
        End Get
    End Property
    '--------------------------------------------------------------
    ' MISSATGES DE CONTROL DE PROTOCOL
    ' -------------------------------------------------------------
    Private Shared _PROTO_GETID As String = "GETID"
    ''' <summary>
    ''' Protocol command words sent as text. Callers use the property name, but the string is what
    ''' actually travels, and the two differ in several places below.
    ''' </summary>
    Public Shared ReadOnly Property PROTO_GETID() As String
        Get
            Return _PROTO_GETID
        End Get
    End Property
    Private Shared _PROTO_ALTA As String = "ALTA"
    Public Shared ReadOnly Property PROTO_ALTA() As String
        Get
            Return _PROTO_ALTA
        End Get
    End Property

    Private Shared _PROTO_NEW_PRERASTER As String = "NEW_PRERASTER"
    Public Shared ReadOnly Property PROTO_NEW_PRERASTER() As String
        Get
            Return _PROTO_NEW_PRERASTER
        End Get
    End Property


    Private Shared _PROTO_NEW_RASTER As String = "NEW_RASTER"
    Public Shared ReadOnly Property PROTO_NEW_RASTER() As String
        Get
            Return _PROTO_NEW_RASTER
        End Get
    End Property

    ''' <summary>
    ''' PROTO_MODI sends CHANGE rather than its own name; likewise, PROTO_DEL sends BAIXA and
    ''' PROTO_LOAD sends LIST.
    ''' </summary>
    Private Shared _PROTO_MODI As String = "CHANGE"
    Public Shared ReadOnly Property PROTO_MODI() As String
        Get
            Return _PROTO_MODI
        End Get
    End Property
    Private Shared _PROTO_CHK As String = "CHK"
    Public Shared ReadOnly Property PROTO_CHK() As String
        Get
            Return _PROTO_CHK
        End Get
    End Property
    ''' <summary>
    ''' Each FIRST variant is its base word with FIRST appended: CHK and CHKFIRST, TALL and
    ''' TALLFIRST, TALLPLUS and TALLPLUSFIRST, CLEAN and CLEANFIRST.
    ''' </summary>
    Private Shared _PROTO_FIRST_CHK As String = "CHKFIRST"
    Public Shared ReadOnly Property PROTO_FIRST_CHK() As String
        Get
            Return _PROTO_FIRST_CHK
        End Get
    End Property
    Private Shared _PROTO_TALL As String = "TALL"
    Public Shared ReadOnly Property PROTO_TALL() As String
        Get
            Return _PROTO_TALL
        End Get
    End Property
    Private Shared _PROTO_FIRST_TALL As String = "TALLFIRST"
    Public Shared ReadOnly Property PROTO_FIRST_TALL() As String
        Get
            Return _PROTO_FIRST_TALL
        End Get
    End Property
    Private Shared _PROTO_TALL_PLUS As String = "TALLPLUS"
    Public Shared ReadOnly Property PROTO_TALL_PLUS() As String
        Get
            Return _PROTO_TALL_PLUS
        End Get
    End Property
    Private Shared _PROTO_FIRST_TALL_PLUS As String = "TALLPLUSFIRST"
    Public Shared ReadOnly Property PROTO_FIRST_TALL_PLUS() As String
        Get
            Return _PROTO_FIRST_TALL_PLUS
        End Get
    End Property

    Private Shared _PROTO_CLEAN As String = "CLEAN"
    Public Shared ReadOnly Property PROTO_CLEAN() As String
        Get
            Return _PROTO_CLEAN
        End Get
    End Property
    Private Shared _PROTO_FIRST_CLEAN As String = "CLEANFIRST"
    Public Shared ReadOnly Property PROTO_FIRST_CLEAN() As String
        Get
            Return _PROTO_FIRST_CLEAN
        End Get
    End Property

    Private Shared _PROTO_DEL As String = "BAIXA"
    Public Shared ReadOnly Property PROTO_DEL() As String
        Get
            Return _PROTO_DEL
        End Get
    End Property

    Private Shared _PROTO_CANCEL As String = "CANCEL"
    Public Shared ReadOnly Property PROTO_CANCEL() As String
        Get
            Return _PROTO_CANCEL
        End Get
    End Property

    ''' <summary>
    ''' Priority changes are two separate commands, MOVEUP and MOVEDOWN, rather than one command
    ''' carrying a direction.
    ''' </summary>
    Private Shared _PROTO_PRIO_UP As String = "MOVEUP"
    Public Shared ReadOnly Property PROTO_PRIO_UP() As String
        Get
            Return _PROTO_PRIO_UP
        End Get
    End Property
    Private Shared _PROTO_PRIO_DOWN As String = "MOVEDOWN"
    Public Shared ReadOnly Property PROTO_PRIO_DOWN() As String
        Get
            Return _PROTO_PRIO_DOWN
        End Get
    End Property

    Private Shared _PROTO_PLAY As String = "PLAY"
    Public Shared ReadOnly Property PROTO_PLAY() As String
        Get
            Return _PROTO_PLAY
        End Get
    End Property
    Private Shared _PROTO_PAUSE As String = "PAUSE"
    Public Shared ReadOnly Property PROTO_PAUSE() As String
        Get
            Return _PROTO_PAUSE
        End Get
    End Property
    Private Shared _PROTO_INCI_CONT As String = "INCI_CONT"
    Public Shared ReadOnly Property PROTO_INCI_CONT() As String
        Get
            Return _PROTO_INCI_CONT
        End Get
    End Property
    Private Shared _PROTO_LOAD As String = "LIST"
    Public Shared ReadOnly Property PROTO_LOAD() As String
        Get
            Return _PROTO_LOAD
        End Get
    End Property
    Private Shared _PROTO_STATUS As String = "GETSTATUS"
    Public Shared ReadOnly Property PROTO_STATUS() As String
        Get
            Return _PROTO_STATUS
        End Get
    End Property
    ''' <summary>
    ''' GETSTATUS is a prefix of GETSTATUS2, so the two can only be told apart by comparing whole
    ''' words, not by checking how a message starts.
    ''' </summary>
    Private Shared _PROTO_STATUS2 As String = "GETSTATUS2"
    Public Shared ReadOnly Property PROTO_STATUS2() As String
        Get
            Return _PROTO_STATUS2
        End Get
    End Property
    Private Shared _PROTO_VERSION As String = "VERSION"
    Public Shared ReadOnly Property PROTO_VERSION() As String
        Get
            Return _PROTO_VERSION
        End Get
    End Property
    Private Shared _PROTO_FIRMWARE_VERSION As String = "FIRM_VERSION"
    Public Shared ReadOnly Property PROTO_FIRMWARE_VERSION() As String
        Get
            Return _PROTO_FIRMWARE_VERSION
        End Get
    End Property
    Private Shared _PROTO_INFO As String = "GETINFO"
    Public Shared ReadOnly Property PROTO_INFO() As String
        Get
            Return _PROTO_INFO
        End Get
    End Property

    Private Shared _PROTO_ADVANCED_INFO As String = "GET_ADVANCED_INFO"
    Public Shared ReadOnly Property PROTO_ADVANCED_INFO() As String
        Get
            Return _PROTO_ADVANCED_INFO
        End Get
    End Property



    ''' <summary>
    ''' CALIBRATION and DEF_CALIBRATION are separate commands, and the second is the first with a
    ''' DEF_ prefix.
    ''' </summary>
    Private Shared _PROTO_CALIBRATION As String = "CALIBRATION"
    Public Shared ReadOnly Property PROTO_CALIBRATION() As String
        Get
            Return _PROTO_CALIBRATION
        End Get
    End Property

    Private Shared _PROTO_DEFCALIBRATION As String = "DEF_CALIBRATION"
    Public Shared ReadOnly Property PROTO_DEFCALIBRATION() As String
        Get
            Return _PROTO_DEFCALIBRATION
        End Get
    End Property

    ''' <summary>
    ''' These CC_ command words are private and have no property in this class, so nothing outside
    ''' cte can read them.
    ''' </summary>
    Private Shared _PROTO_CC_SETPARAMETERS As String = "CC_SETPARAMETERS"
    Private Shared _PROTO_CC_GETPARAMETERS As String = "CC_GETPARAMETERS"
    Private Shared _PROTO_CC_RESTOREPARAMETERS As String = "CC_RESTOREPARAMETERS"
    Private Shared _PROTO_CC_PRINTTEST As String = "CC_PRINTTEST"
    Private Shared _PROTO_CC_SETPOSITION As String = "CC_SETPOSITION"
    Private Shared _PROTO_CC_GETPOSITION As String = "CC_GETPOSITION"


#End Region

    '------- CONSTANTS
    Private Shared _FRM_DIVISOR_MIN As Integer = 10
    ''' <summary>
    ''' Defaults that the shared constructor may replace from ctes.txt: min_scale maps to
    ''' _FRM_DIVISOR_MIN, max_scale to _FRM_DIVISOR_MAX, ftp_timeout to _TIMEOUT_FTP_CONN,
    ''' queue_timeout to _TIMEOUT_PROTO, hist_num to _HIST_NUM and save_days to _SAVEDAYS.
    ''' </summary>
    Private Shared _FRM_DIVISOR_MAX As Integer = 1000
    ''' <summary>
    ''' 5000 and 2000 remain as the timeouts when the file lacks the key, is absent, or fails before
    ''' reaching that line.
    ''' </summary>
    Private Shared _TIMEOUT_FTP_CONN As Integer = 5000
    Private Shared _TIMEOUT_PROTO As Integer = 2000

    ''' <summary>
    ''' 1024 stays in effect unless a hist_num line is read successfully.
    ''' </summary>
    Private Shared _HIST_NUM As Integer = 1024
    ''' <summary>
    ''' These getters return whatever the shared constructor left, so the values are fixed after
    ''' type initialization, and the file is not reread if it changes later.
    ''' </summary>
    Public Shared ReadOnly Property FRM_DIVISOR_MIN() As Integer
        Get
            Return _FRM_DIVISOR_MIN
        End Get
    End Property
    Public Shared ReadOnly Property FRM_DIVISOR_MAX() As Integer
        Get
            Return _FRM_DIVISOR_MAX
        End Get
    End Property
    Public Shared ReadOnly Property TIMEOUT_FTP_CONN() As Integer
        Get
            Return _TIMEOUT_FTP_CONN
        End Get
    End Property
    Public Shared ReadOnly Property TIMEOUT_PROTO() As Integer
        Get
            Return _TIMEOUT_PROTO
        End Get
    End Property
    Public Shared ReadOnly Property HIST_NUM() As Integer
        Get
            Return _HIST_NUM
        End Get
    End Property
    '----- HISTORIC
    Private Shared _SAVEDAYS As Integer = 7 'DIES DE CONSERVACIO D'UNA COLA
    ''' <summary>
    ''' The fallback of 7 applies unless save_days is read; like the other file-driven values, it is
    ''' set only once, when the type initializes.
    ''' </summary>
    Public Shared ReadOnly Property SAVEDAYS() As Integer
        Get
            Return _SAVEDAYS
        End Get
    End Property

End Class
