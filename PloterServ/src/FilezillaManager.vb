' Launches FileZilla Server through a batch file unless it is already running; returns 0 on launch
' or when already running, -1 if the file is missing, -2 on error.
Imports System.Data.OleDb

Module FilezillaManager
    Function startFileZillaServer() As Integer
        Try
            If Not IsProcessOpen("FileZilla Server", False) Then
                Dim filePath As String

                filePath = sAppPath + ctePath.PLOTERS + "\StartFilezillaServer.bat"
                If System.IO.File.Exists(filePath) Then
                    ' Runs hidden, waiting at most 500 ms before continuing.
                    Shell(filePath, AppWinStyle.Hide, True, 500)
                    Return 0
                Else
                    MsgBox("Cannot find " + filePath)
                End If

                Return -1
            End If
        Catch ex As Exception
            Return -2
        End Try
    End Function

End Module
