''' <summary>
''' Defines the numeric message and error codes used across the interface and turns them into
''' display texts from msgArray, which initMsgs fills from the active language. Codes below 1000
''' index msgArray directly. Larger codes are built by Error2Trasa as err * 1000 + id, and getErr
''' recovers the message index by integer division. Codes that land outside 0 to MAX_POS show the
''' last slot's text instead.
''' </summary>
Module mMsgs
    Public Const MAX_CONN = 10
    Public Const TIME_ACT = 10000
    Public Const ERR_NO_SERVER As Integer = 10
    Public Const ERR_NO_FTP As Integer = 11
    Public Const ERR_NO_CAMPS As Integer = 12
    Public Const ERR_PORT_NOT_NUM As Integer = 13
    Public Const ERR_FORM_NUM As Integer = 14
    Public Const ERR_RANG As Integer = 15
    Public Const ERR_NUM_POS As Integer = 16
    Public Const ERR_MINDEFMAX As Integer = 17
    Public Const ERR_CON_SOCK As Integer = 18
    Public Const ERR_SAVE_FILE As Integer = 20
    Public Const ERR_READ_FILE As Integer = 21
    Public Const ERR_READ_FILE_SRV As Integer = 22
    Public Const ERR_READ_FILE_LNG As Integer = 23
    Public Const ERR_MNG_CUA As Integer = 29
    Public Const ERR_NO_MARCADA As Integer = 30
    Public Const ERR_RCV_MSG As Integer = 31
    Public Const ERR_RCV_FTP As Integer = 32
    Public Const ERR_SND_MSG As Integer = 33
    Public Const ERR_SND_FTP As Integer = 34
    Public Const ERR_ZOOM_0 As Integer = 35
    Public Const ERR_NO_WIN As Integer = 36
    Public Const ERR_RASTER As Integer = 37
    Public Const ERR_DEL_SRV As Integer = 38
    Public Const ERR_NO_IMG As Integer = 39
    Public Const ERR_STATE_IN As Integer = 40
    Public Const ERR_STATE_OUT As Integer = 41
    Public Const ERR_OPER_SRV As Integer = 42
    Public Const ERR_TYPE_RASTER As Integer = 43
    Public Const ERR_VB_OBJ As Integer = 44
    Public Const INF_DELETE As Integer = 46
    Public Const INF_QUESTION As Integer = 48
    Public Const INF_WARN As Integer = 49
    Public Const INF_GLOBUS_TIT As Integer = 50
    Public Const INF_GLOBUS_TEXT As Integer = 51
    Public Const INF_ERROR As Integer = 52
    Public Const INF_SELEC_FITXER As Integer = 53
    Public Const INF_CON_CUA_STBL As Integer = 60
    Public Const INF_CON_CUA_CLOSE As Integer = 61
    Public Const INF_CON_FTP_STBL As Integer = 62
    Public Const INF_CON_FTP_CLOSE As Integer = 63
    Public Const INF_CONN_BUSY As Integer = 70
    Public Const INF_STATUS_1 As Integer = 72
    Public Const INF_STATUS_2 As Integer = 73
    Public Const ERR_FRM_SRV_NAME As Integer = 74
    Public Const ERR_FRM_SRV_PORT As Integer = 75
    Public Const ERR_FRM_SRV_ID_PLT As Integer = 76
    Public Const ERR_FRM_SRV_ADMIN As Integer = 77
    Public Const ERR_FRM_SRV_HOST As Integer = 78
    Public Const ERR_FRM_SRV_RESERVED As Integer = 79
    Public Const ERR_MNG_IMPORT_FILE As Integer = 80
    Public Const INF_ERR_SEND As Integer = 88
    Public Const INF_PRINT_PART As Integer = 89
    Public Const INF_DESCART As Integer = 90
    Public Const INF_PRINT_WAIT As Integer = 91
    Public Const INF_PRINT_ERR_RASTER As Integer = 92
    Public Const INF_PRINT_ERR_PRINT As Integer = 93
    Public Const INF_PRINT_NO_EXIST As Integer = 94
    Public Const INF_PRINT_OK As Integer = 95
    Public Const INF_PRINT_WAIT_RAST As Integer = 96
    Public Const INF_PRINTING As Integer = 97
    Public Const INF_DEL As Integer = 98
    Public Const INF_PRNT_WIDTH As Integer = 99
    Public Const INF_RASTER_ERR As Integer = 100
    Public Const INF_NO_INCI_REBO As Integer = 101
    Public Const INF_REBOINADOR_PLE_NEXT As Integer = 102
    Public Const ERR_PROTO_IDENT As Integer = 110
    Public Const ERR_PROTO_RECURS As Integer = 111
    Public Const ERR_PROTO_NO_PARS As Integer = 112
    Public Const ERR_PROTO_NO_JOB As Integer = 113
    Public Const ERR_PROTO_NO_OP As Integer = 114
    Public Const ERR_PROTO_NO_ID As Integer = 115
    Public Const ERR_PROTO_CALIB As Integer = 116
    Public Const ERR_PROTO_DESCO As Integer = 120
    Public Const CALIBRATION_OK As Integer = 121
    Public Const CALIBRATION_KO As Integer = 122
    Public Const CALIBRATION_TIMEOUT As Integer = 123
    Public Const CALIBRATION_PROCESSING As Integer = 124
    Public Const INF_ERR_DESCO As Integer = 199

    Public Const MISS_BASE As Integer = 150
    Public Const TXT_CLEAN As Integer = 153
    Public Const TXT_CUTPLUS As Integer = 154
    Public Const TXT_CUT As Integer = 155
    Public Const TXT_STOP As Integer = 156
    Public Const TXT_UNKNOWN As Integer = 157
    Public Const PROCES_COMP_CLEAN As Integer = 170
    Public Const PROCES_COMP_PRERASTER As Integer = 171
    Public Const PROCES_COMP_COMPOSE As Integer = 172
    Public Const PROCES_COMP_DONE As Integer = 173
    Public Const PROCES_COMP_ERROR As Integer = 174
    Public Const NO_MISS As Integer = 160

    'estats de calibració (frmCalibrate)
    Public Enum CST_TXT
        ''' <summary>
        ''' These values continue the message numbering after CALIBRATION_PROCESSING (124).
        ''' </summary>
        CALIBRATION_STATE_UNDEF = 125
        CALIBRATION_STATE_IN_PROGRESS = 126
        CALIBRATION_STATE_CALIBRATED = 127
        CALIBRATION_STATE_DEFAULT = 128
    End Enum
    Private Const MAX_POS As Integer = 200
    ''' <summary>
    ''' Holds indexes 0 to MAX_POS, 201 slots in all. Slot MAX_POS also serves as the fallback text
    ''' for out-of-range codes.
    ''' </summary>
    Private msgArray(MAX_POS) As String

    Public Function initMsgs() As Integer
        ' Returns whatever NEWInitMiss returns. getErr does not check that this has run; before
        ' it, every slot is Nothing, so lookups yield Nothing or only the number prefix.
        initMsgs = getLang().NEWInitMiss(msgArray)
    End Function
    ''' <summary>
    ''' With num True, the default, the full code is prefixed: getErr(44003) gives "44003: "
    ''' followed by msgArray(44). With num False only the text is returned. Negative codes, codes
    ''' 201 to 999 and codes of 201000 or more all fall back to msgArray(MAX_POS), while 200999
    ''' still maps to slot 200.
    ''' </summary>
    Function getErr(ByVal err As Integer, Optional ByVal num As Boolean = True) As String
        'Get the error string for a Given error code
        'Returns: the error string
        Dim pos As Integer
        Dim s As String
        If err >= 1000 Then
            ' Integer division truncates. For example, 44003 and 44600 both give 44.
            pos = err \ 1000
        Else
            pos = err
        End If

        ' The bounds check comes before indexing, so an out-of-range code still yields text rather
        ' than an IndexOutOfRangeException. The Try blocks turn any other failure into "???".
        If pos < 0 Or pos > MAX_POS Then
            Try
                If num = False Then
                    s = msgArray(MAX_POS)
                Else
                    s = CStr(err) & ": " & msgArray(MAX_POS)
                End If

            Catch EX As Exception
                s = "???"
            End Try

        Else
            Try
                If num = False Then
                    s = msgArray(pos)
                Else
                    s = CStr(err) & ": " & msgArray(pos)
                End If

            Catch EX As Exception
                s = "???"
            End Try

        End If
        Return s

    End Function
    Function getText(ByVal txt As Integer, Optional ByVal num As Boolean = True) As String

        ' Same lookup and same default as getErr. Callers such as mostraEstats pass False to get
        ' the bare text.
        getText = getErr(txt, num)
    End Function

    Public Function Error2Trasa(ByVal err As Integer, ByVal id As Integer) As Integer
        ' Packs an error code and an identifier into one number: Error2Trasa(44, 3) = 44003, which
        ' getErr maps back to message 44. The round trip needs err of at least 1 and id from 0 to
        ' 999. For example, Error2Trasa(44, 1500) = 45500 decodes to message 45, and
        ' Error2Trasa(0, 5) = 5 decodes to message 5.
        Error2Trasa = err * 1000 + id
    End Function


End Module
