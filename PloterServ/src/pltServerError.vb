''' <summary>
''' Holds one server error record as ten values: an error type, a user code, two sets of module,
''' function and trassa numbers (the S-prefixed set also carries a system error code), and a data
''' string. init sets all of them at once, and the getters only read them back. FRM0900 passes a
''' list of these, filled by getListOfErrors, to the error log form.
''' </summary>
Public Class pltServerError
    Private iType_error As Integer
    Private iUserCode As Integer
    Private iSModule As Integer
    Private iSFunction As Integer
    Private iSTrassa As Integer
    Private iSSystemError As Integer
    Private iModule As Integer
    Private iFunction As Integer
    Private iTrassa As Integer
    Private sData As String

    ''' <summary>
    ''' Every field is overwritten on each call; the result is never assigned, so callers always get
    ''' 0.
    ''' </summary>
    Public Function init(ByVal liType_error As Integer, ByVal liUserCode As Integer, _
                         ByVal liSModule As Integer, ByVal liSFunction As Integer, _
                         ByVal liSTrassa As Integer, ByVal liSSystemError As Integer, _
                         ByVal liModule As Integer, ByVal liFunction As Integer, _
                         ByVal liTrassa As Integer, ByVal lsData As String) As Integer
        iType_error = liType_error
        iUserCode = liUserCode
        iSModule = liSModule
        iSFunction = liSFunction
        iSTrassa = liSTrassa
        iSSystemError = liSSystemError
        iModule = liModule
        iFunction = liFunction
        iTrassa = liTrassa
        sData = lsData
    End Function

    ''' <summary>
    ''' No setters exist, so values change only through another init call.
    ''' </summary>
    Public Function getType_error() As Integer
        getType_error = iType_error
    End Function
    Public Function getUserCode() As Integer
        getUserCode = iUserCode
    End Function
    Public Function getSModule() As Integer
        getSModule = iSModule
    End Function
    Public Function getSFunction() As Integer
        getSFunction = iSFunction
    End Function
    Public Function getSTrassa() As Integer
        getSTrassa = iSTrassa
    End Function
    Public Function getSSystemError() As Integer
        getSSystemError = iSSystemError
    End Function
    Public Function getModule() As Integer
        getModule = iModule
    End Function
    Public Function getFunction() As Integer
        getFunction = iFunction
    End Function
    Public Function getTrassa() As Integer
        getTrassa = iTrassa
    End Function
    Public Function getData() As String
        getData = sData
    End Function

End Class
