' Checks for and deletes the data folders of UserIface and PloterServ, whose locations come from
' AuxPath.GetDataPathFromComputer.
Imports System.IO

Module AuxFunctionsSettings

#Region "Check for directories"

    Public Function SettingsUserIfaceExist() As Boolean
        Dim sPath As String = ""

        AuxPath.GetDataPathFromComputer(sPath, "UserIface")
        If Directory.Exists(sPath) Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function SettingsPloterServExist() As Boolean
        Dim sPath As String = ""

        AuxPath.GetDataPathFromComputer(sPath, "PloterServ")
        If Directory.Exists(sPath) Then
            Return True
        Else
            Return False
        End If
    End Function

#End Region

#Region "Del settings"

    ''' <summary>
    ''' Deletes the UserIface data folder and everything under it, but only when the path lookup
    ''' returns True and the folder exists. A missing folder, or any delete error such as a file in
    ''' use, returns False.
    ''' </summary>
    Public Function DelSettingsUserIface() As Boolean
        Try
            Dim sPath As String = ""

            If AuxPath.GetDataPathFromComputer(sPath, "UserIface") Then
                ' The existence check looks the path up again itself rather than reusing sPath.
                If SettingsUserIfaceExist() Then
                    Directory.Delete(sPath, True)
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same rules as DelSettingsUserIface, applied to the PloterServ data folder.
    ''' </summary>
    Public Function DelSettingsPloterServ() As Boolean
        Try
            Dim sPath As String = ""

            If AuxPath.GetDataPathFromComputer(sPath, "PloterServ") Then
                If SettingsPloterServExist() Then
                    Directory.Delete(sPath, True)
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

End Module
