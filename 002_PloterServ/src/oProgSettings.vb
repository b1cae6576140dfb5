''' <summary>
''' Configuració del programa (RENNEREN/PROGRAM del config.xml de dades)
''' </summary>
Public Class oProgSettings
    Private DealerName As String
    Private DealerEmail As String
    Private DealerWeb As String

    Private Language As String = "ENGLISH.LANG"
    Private Unit As String
    Private FilezillaPath As String = ""
    Private DebugPassword As String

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

    Public Function getFilezillaPath() As String
        getFilezillaPath = FilezillaPath
    End Function

    Public Sub setFilezillaPath(ByVal val As String)
        FilezillaPath = val
    End Sub

    Public Function getDebugPassword() As String
        getDebugPassword = DebugPassword
    End Function

    Public Sub setDebugPassword(ByVal val As String)
        DebugPassword = val
    End Sub

    Public Function Guardar() As Integer
        Guardar = XMLConfigFile.saveProgramSettings(Me, sDataPath & SW & "\" & CONFIGXML)
    End Function

End Class
