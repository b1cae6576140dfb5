Imports System.Data.OleDb
Imports System.Net

Public Class oRange
    Private sNet As String
    Private sMask As String
    Public Shared Function makeRange(ByVal sR As String) As String
        Dim sNet As String
        Dim sMask As String
        Dim s() As String
        s = Split(sR, "/")
        If s.Count = 2 Then
            If (IPAddress.TryParse(s(0), Nothing)) Then
                sNet = s(0)
            Else
                sNet = "0.0.0.0"
            End If
            sMask = s(1)
        ElseIf s.Count = 1 Then
            If (IPAddress.TryParse(s(0), Nothing)) Then
                sNet = s(0)
            Else
                sNet = "0.0.0.0"
            End If
            sMask = "255.255.255.255"
        Else
            sNet = "0.0.0.0"
            sMask = "0.0.0.0"
        End If
        makeRange = sNet & "/" & sMask
    End Function
    Public Shared Function makeRange2(ByVal IP As String, ByVal MASK As String) As String
        If (IPAddress.TryParse(IP, Nothing)) Then
            If (IPAddress.TryParse(MASK, Nothing)) Then
                makeRange2 = IP & "/" & MASK
            Else
                makeRange2 = IP & "/255.255.255.255"
            End If
        Else
            If (IPAddress.TryParse(MASK, Nothing)) Then
                makeRange2 = "0.0.0.0" & "/" & MASK
            Else
                makeRange2 = "0.0.0.0" & "/0.0.0.0"
            End If
        End If
    End Function
    ''' <summary>
    ''' The input needs a "/"; without one, ss(1) throws IndexOutOfRangeException.
    ''' </summary>
    Public Sub setRange(ByVal s As String)
        Dim ss() As String
        ss = Split(s, "/")
        ' Both parts are stored unchecked, and anything after a second "/" is dropped.
        sNet = ss(0)
        sMask = ss(1)
    End Sub
    Public Function getRange() As String
        getRange = sNet & "/" & sMask
    End Function
    Public Function getMask() As String
        getMask = sMask
    End Function
    Public Function getNet() As String
        getNet = sNet
    End Function
    Public Sub setMask(ByVal s As String)
        sMask = s
    End Sub
    Public Sub setNet(ByVal s As String)
        sNet = s
    End Sub

End Class
