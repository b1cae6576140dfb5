''' <summary>
''' PloterServ's rest of oProgSettings (the class is UserIface/src/oProgSettings.vb): the FileZilla
''' folder and the test-mode password of RENNEREN/PROGRAM, saved to the config.xml of SW.
''' </summary>
Partial Public Class oProgSettings
    Private FilezillaPath As String = ""
    Private DebugPassword As String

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
