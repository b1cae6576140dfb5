' Holds three integer timing settings in private fields, each read and written only through its
' paired get and set method.
Imports System.Data.OleDb

Public Class oTimers
    ''' <summary>
    ''' Setters store any value unchecked; a get before its set returns zero.
    ''' </summary>
    Private iTimeSend As Integer = 0
    Private iTimeChk As Integer = 0
    Private iTimeUpdateE2Prom As Integer = 0

    Public Sub setTIME_SEND(ByVal i As Integer)
        iTimeSend = i
    End Sub
    Public Function getTIME_SEND() As Integer
        Return iTimeSend
    End Function

    Public Sub setTIME_CHK(ByVal i As Integer)
        iTimeChk = i
    End Sub
    Public Function getTIME_CHK() As Integer
        Return iTimeChk
    End Function


    Public Sub setTIME_UPDATE_E2PROM(ByVal i As Integer)
        iTimeUpdateE2Prom = i
    End Sub
    Public Function getTIME_UPDATE_E2PROM() As Integer
        Return iTimeUpdateE2Prom
    End Function
End Class
