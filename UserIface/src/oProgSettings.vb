Option Strict On
Option Explicit On
Partial Public Class oProgSettings
    ''' <summary>
    ''' The dealer fields start as Nothing and change only through the setters below. Those setters
    ''' store any value, including Nothing or an empty string, without checks.
    ''' </summary>
    Private DealerName As String
    Private DealerEmail As String
    Private DealerWeb As String

    ''' <summary>
    ''' Language, unit and CAD are free strings with no allowed values enforced, so callers that
    ''' write and read them must agree on the spellings.
    ''' </summary>
    Private Language As String
    Private Unit As String
    Private CAD As String
    ''' <summary>
    ''' Debug is False until setDebug is called.
    ''' </summary>
    Private Debug As Boolean

    Public Function getDealerName() As String
        getDealerName = DealerName
    End Function

    Public Function getDealerEmail() As String
        getDealerEmail = DealerEmail
    End Function

    Public Function getDealerWeb() As String
        getDealerWeb = DealerWeb
    End Function

    Public Sub setDealerName(ByVal val As String)
        DealerName = val
    End Sub

    Public Sub setDealerEmail(ByVal val As String)
        DealerEmail = val
    End Sub

    Public Sub setDealerWeb(ByVal val As String)
        DealerWeb = val
    End Sub

    Public Function getLanguage() As String
        getLanguage = Language
    End Function

    ''' <summary>
    ''' getUnits and setUnits use the field Unit; only the method names are plural.
    ''' </summary>
    Public Function getUnits() As String
        getUnits = Unit
    End Function

    Public Sub setLanguage(ByVal val As String)
        Language = val
    End Sub

    Public Sub setUnits(ByVal val As String)
        Unit = val
    End Sub

    Public Function getCAD() As String
        getCAD = CAD
    End Function

    Public Function getDebug() As Boolean
        getDebug = Debug
    End Function

    Public Sub setCAD(ByVal val As String)
        CAD = val
    End Sub

    Public Sub setDebug(ByVal val As Boolean)
        Debug = val
    End Sub

End Class
