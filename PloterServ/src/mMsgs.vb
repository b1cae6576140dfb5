''' <summary>
''' Maps numeric codes to message texts held in msgArray, a 201-slot table (indexes 0 to MAX_POS)
''' that initMsgs passes to Base.getLang.InitializeMessage and that getText then reads. A code can
''' carry a second number: Error2Trasa packs a code and an id as code*1000+id. getErr unpacks the
''' code with integer division before indexing, while still printing the full packed number. Codes
''' that fall outside the table use slot MAX_POS. A single last error code is kept as shared module
''' state through setLastCodeError and getLastCodeError.
''' </summary>
Friend Module mMsgs

    ''' <summary>
    ''' Each constant below is used directly as an index into msgArray by getErr, so its value must
    ''' stay between 0 and MAX_POS. The values are not contiguous.
    ''' </summary>
    Public Const ERR_READ_FILE_LNG As Integer = 1
    Public Const ERR_READ_FILE_MISS As Integer = 2
    Public Const ERR_WRITE_FILE_LNG As Integer = 3
    Public Const ERR_SHOW_LANG As Integer = 4
    Public Const ERR_INIT_LOG As Integer = 5
    Public Const ERR_INIT_STUCTURE As Integer = 6
    Public Const ERR_WRITE_FILE_PARS As Integer = 7
    Public Const INF_RDWR_FILE_PARS As Integer = 9

    Public Const ERR_DEL_FILE As Integer = 10
    Public Const ERR_NEW_SERVER As Integer = 11
    Public Const ERR_CREATE_SERVER As Integer = 12
    Public Const ERR_START_SERVICE As Integer = 13
    Public Const ERR_STOP_SERVICE As Integer = 14
    Public Const ERR_INIT_GRAF As Integer = 15
    Public Const ERR_SHOW_SERVER As Integer = 16
    Public Const ERR_NO_ADMIN As Integer = 17
    Public Const ERR_LOAD_SRVS As Integer = 18
    Public Const ERR_FIRST_SRVS As Integer = 19
    Public Const ERR_INVALID_PARS As Integer = 20
    Public Const ERR_NO_PARS As Integer = 21
    Public Const ERR_DEL_SERVER As Integer = 22
    Public Const ERR_FZ_USER_EXIST As Integer = 24
    Public Const ERR_FZ_USER_NOEXIST As Integer = 25
    Public Const ERR_FZ_INVLID_OP As Integer = 26
    Public Const ERR_FZ_NO_DATA As Integer = 27
    Public Const ERR_FZ_INVALID_SRV As Integer = 28
    Public Const ERR_FRM_PROP_NAME_EXIST As Integer = 29
    Public Const ERR_FRM_PROP_PORT_WRONG As Integer = 30
    Public Const ERR_FRM_PROP_ID_WRONG As Integer = 31
    Public Const ERR_FRM_PROP_ADMIN As Integer = 32
    Public Const ERR_FRM_PROP_ID_EXIST As Integer = 33
    ''' <summary>
    ''' Has the same value, 33, as ERR_FRM_PROP_ID_EXIST, so both resolve to the same msgArray entry
    ''' and show the same text.
    ''' </summary>
    Public Const ERR_FZ_USRPWD_NUL As Integer = 33
    Public Const ERR_FZ_PWD_REP As Integer = 34
    Public Const ERR_FZ_SRV_NULL As Integer = 35
    Public Const ERR_MNG_SRV As Integer = 36
    Public Const ERR_NO_PERM As Integer = 37
    Public Const ERR_MNG_FZ As Integer = 38
    Public Const ERR_LNG_SEL As Integer = 39
    Public Const ERR_SERV_PARS As Integer = 41
    Public Const ERR_INIT_SERVER As Integer = 42
    Public Const ERR_MAKE_DUMP As Integer = 43
    Public Const ERR_LOAD_DUMP As Integer = 44
    Public Const ERR_UPDATE_SERVER As Integer = 45

    Public Const ERR_PLOTTER_IP As Integer = 46
    Public Const ERR_PLOTTER_MASK As Integer = 47
    Public Const ERR_PLOTTER_UDP As Integer = 48
    Public Const ERR_PLOTTER_MAC As Integer = 49

    Public Const INF_INIT_PROG As Integer = 50
    Public Const INF_CREATE_SRV As Integer = 51
    Public Const INF_STARTING As Integer = 52
    Public Const INF_START As Integer = 53
    Public Const INF_PARAT As Integer = 54
    Public Const INF_SERVICE_NAME As Integer = 55
    Public Const INF_NEW_SERVER As Integer = 56
    Public Const INF_SERV_DELETE As Integer = 58
    Public Const INF_STOPPING As Integer = 59
    Public Const ERROR_ETH_CONFIG_GET_CONNECTION As Integer = 60
    Public Const ERROR_ETH_CONFIG_SET_CONNECTION As Integer = 61
    Public Const ERROR_ETH_CONFIG_WRONG_PARAMETERS As Integer = 62
    Public Const ETH_CONFIG_SUCCESFULLY As Integer = 63
    Public Const CONF_DELETE As Integer = 64
    Public Const INF_DELETE As Integer = 65
    Public Const INF_EXCEL As Integer = 67
    Public Const INF_SERVER_RESTARTED As Integer = 70
    Public Const INF_ERROR_STARTING_FZ_SERVER As Integer = 71
    Public Const INF_ERROR_FZ_SERVER_DEL_STARTUP As Integer = 72
    Public Const INF_ERROR_WINUSB_INSTALL As Integer = 73
    Public Const INF_ERROR_ADDING_DEF_PLOTTER As Integer = 74
    Public Const INF_ERROR_ADDING_DEF_USER As Integer = 75
    Public Const INF_ERROR_STARTING_SERVER As Integer = 76
    Public Const INF_SERVERS_LOADED As Integer = 77
    Public Const INF_ERROR_LOAD_PLOTTER_TABLE As Integer = 78


    Public Const INF_ERROR As Integer = 99

    Public Const TXT_PROC_END As Integer = 100

    Public Const END_SRV_CLOSED As Integer = 149
    Public Const END_SRV_ERR_RET_INIT_ED As Integer = 150
    Public Const END_SRV_ERR_RET_INIT_MISS As Integer = 151
    Public Const END_SRV_ERR_RET_MEMDIN As Integer = 152
    Public Const END_SRV_ERR_RET_PARS As Integer = 153
    Public Const END_SRV_ERR_RET_SOCK_BIND As Integer = 154
    Public Const END_SRV_SOCK_LISTEN As Integer = 155
    ''' <summary>
    ''' Unlike the constants around it, this is a count, not a message index.
    ''' </summary>
    Public Const MAX_CONN As Integer = 10      'Number max clients

    ''' <summary>
    ''' msgArray is declared with upper bound MAX_POS, giving 201 slots (0 to 200). The last slot
    ''' doubles as the text for any out-of-range code.
    ''' </summary>
    Const MAX_POS As Integer = 200
    Dim msgArray(MAX_POS) As String

    ''' <summary>
    ''' Shared by every caller of setLastCodeError. Each call overwrites the previous value, and
    ''' nothing here clears it.
    ''' </summary>
    Dim iLastError = 0

    ''' <summary>
    ''' getErr only reads msgArray, so this must run before getText can return message text. The
    ''' result is InitializeMessage's own return code, passed through unchanged.
    ''' </summary>
    Public Function initMsgs() As Integer
        Dim res As Integer = 0
        res = Base.getLang.InitializeMessage(msgArray)
        Return res
    End Function

    Private Function getErr(ByVal err As Integer, Optional ByVal ViewNum As Boolean = True) As String
        Dim msg As String
        Dim iPos As Integer

        ' Packed values from Error2Trasa are reduced to their code. For example, 12003 \ 1000
        ' gives 12, so the text of code 12 is shown with the full number as "12003: ...". Values
        ' below 1000, including negative ones, are used as they are.
        If (err >= 1000) Then
            iPos = err \ 1000
        Else
            iPos = err
        End If

        ' A negative code, or a quotient above 200, falls back to msgArray(MAX_POS). For example,
        ' 201000 \ 1000 = 201 is out of range. Any exception while building the text gives "???".
        If iPos < 0 Or iPos > MAX_POS Then

            Try
                If (ViewNum = True) Then
                    msg = err & ": " & msgArray(MAX_POS)
                Else
                    msg = msgArray(MAX_POS)
                End If

            Catch e As Exception
                msg = "???"
            End Try

        Else

            Try
                If (ViewNum = True) Then
                    msg = err & ": " & msgArray(iPos)
                Else
                    msg = msgArray(iPos)
                End If
            Catch e As Exception
                msg = "???"
            End Try
        End If

        Return msg
    End Function

    ''' <summary>
    ''' Public entry for message lookup. Passing num = False returns the bare text without the
    ''' "code: " prefix.
    ''' </summary>
    Public Function getText(ByVal txt As Integer, Optional ByVal num As Boolean = True) As String
        Return getErr(txt, num)
    End Function

    ''' <summary>
    ''' Packs a message code with an id, e.g. Error2Trasa(12, 3) = 12003. The id must be below 1000,
    ''' or getErr's division reads back a different code: code 12 with id 1500 gives 13500, which is
    ''' read as code 13.
    ''' </summary>
    Public Function Error2Trasa(ByVal err As Integer, ByVal id As Integer) As Integer
        Return err * 1000 + id
    End Function


    Public Function getLastCodeError() As Integer
        Return iLastError
    End Function

    Public Sub setLastCodeError(ByVal iCode As Integer)
        iLastError = iCode
    End Sub

End Module
