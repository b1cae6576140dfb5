Option Strict On
Option Explicit On
Public Class oProgSettings
    Private DealerName As String
    Private DealerEmail As String
    Private DealerWeb As String

    Private Language As String
    Private Unit As String
    Private CAD As String
    Private Debug As Boolean

    ''' <summary>
    ''' Reads the copy under sDataPath when it exists, and falls back to the copy under sAppPath
    ''' when that read returns non-zero. A missing data-path file goes straight to the app-path
    ''' copy.
    ''' </summary>
    Public Function Init() As Integer
        ' Any exception is swallowed, and Init then returns 0, the same as a successful read.
        Try
            If System.IO.File.Exists(sDataPath & cte.CONF & cte.CONFIGXML) Then
                Init = XMLDataFiles.readProgramSettings(Me, sDataPath & cte.CONF & cte.CONFIGXML)
                If Init <> 0 Then Init = XMLDataFiles.readProgramSettings(Me, sAppPath & cte.CONF & cte.CONFIGXML)

            Else
                Init = XMLDataFiles.readProgramSettings(Me, sAppPath & cte.CONF & cte.CONFIGXML)
            End If

            Exit Function
        Catch ex As Exception
        End Try

    End Function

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

    ''' <summary>
    ''' Always writes to the data path, so the app-path copy is only ever read.
    ''' </summary>
    Public Function Save() As Integer
        Save = XMLDataFiles.saveProgramSettings(Me, sDataPath & cte.CONF & cte.CONFIGXML)
    End Function

End Class
