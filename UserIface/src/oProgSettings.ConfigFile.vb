' Reads settings from the data-folder config file, or from the application folder's copy when that
' file is missing or its read returns nonzero; saving always writes the data-folder copy.
Option Strict On
Option Explicit On
Partial Public Class oProgSettings
    Public Function Init() As Integer
        ' An exception leaves Init at its last assigned code, or 0 if none was assigned.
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

    Public Function Save() As Integer
        Save = XMLDataFiles.saveProgramSettings(Me, sDataPath & cte.CONF & cte.CONFIGXML)
    End Function

End Class
