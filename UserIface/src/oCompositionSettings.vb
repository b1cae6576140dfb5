' Holds the composition settings (default width, separation, crop flag) and loads them from the
' configuration XML. The copy under sDataPath is preferred, with the one under sAppPath as
' fallback. Save always writes under sDataPath, so a saved copy takes precedence on the next Init.
Imports System.IO


Public Class oCompositionSettings
    Dim DefaultWidth As Int32
    Dim Separation As Int32
    Dim Crop As Boolean

    Public Function Init() As Integer
        Dim iErr As Integer = 0
        Try
            If File.Exists(sDataPath & CONF & CONFIGXML) Then
                iErr = readCompositionSettings(Me, sDataPath & CONF & CONFIGXML)
                ' Any nonzero code counts as failure and triggers a read of the application copy,
                ' whose code is returned. An exception leaves the last stored code, which is 0 if
                ' none was stored.
                If iErr Then
                    iErr = readCompositionSettings(Me, sAppPath & CONF & CONFIGXML)
                    Return iErr
                End If
            Else

                iErr = readCompositionSettings(Me, sAppPath & CONF & CONFIGXML)
            End If
        Catch ex As Exception

        End Try
        Init = iErr
    End Function

    Public Function getDefaultWidth() As Int32
        getDefaultWidth = Me.DefaultWidth
    End Function

    Public Function getSeparation() As Int32
        getSeparation = Me.Separation
    End Function

    Public Function getcrop() As Boolean
        getcrop = Me.Crop
    End Function

    Public Sub setDefaultWidth(ByVal val As Int32)
        Me.DefaultWidth = val
    End Sub

    Public Sub setSeparation(ByVal val As Int32)
        Me.Separation = val
    End Sub

    Public Sub setCrop(ByVal val As Boolean)
        Me.Crop = val
    End Sub
    Public Function Save() As Integer
        Save = saveCompositionSettings(Me, sDataPath & CONF & CONFIGXML)
    End Function
End Class
