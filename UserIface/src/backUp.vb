''' <summary>
''' Keeps timestamped backup copies of files under one root folder. init must succeed first, because
''' addFile and purgeFiles check its flag and return -1 until it is set. addFile copies into a
''' per-day subfolder named year.MM.dd and names each copy by milliseconds since midnight.
''' purgeFiles deletes day folders older than a given number of days.
''' </summary>
Module backUp
    Dim sRootPath As String = ""
    Dim sRootPathDefined As Boolean = False

    Function isRootDefined() As Boolean
        Return sRootPathDefined
    End Function

    ''' <summary>
    ''' The path is stored even when creating the folder fails, but the flag then stays False.
    ''' </summary>
    Sub init(ByVal s As String)
        sRootPath = s
        Try
            If Not System.IO.Directory.Exists(s) Then
                System.IO.Directory.CreateDirectory(s)
            End If

            sRootPathDefined = True
        Catch ex As Exception
            sRootPathDefined = False
        End Try
    End Sub

    ''' <summary>
    ''' Pads to two digits so folder names sort by date, e.g. month 3 gives "03".
    ''' </summary>
    Private Function c2digs(ByVal i As Integer) As String
        If i < 10 Then
            Return "0" & i
        Else
            Return i
        End If
    End Function

    ''' <summary>
    ''' Returns 0 with sCopyName set to the copy's path, -1 before init succeeds, or -2 if any step
    ''' throws.
    ''' </summary>
    Function addFile(ByVal sPath As String, ByRef sCopyName As String) As Integer
        Dim dtNow As DateTime = Now()
        If Not sRootPathDefined Then
            Return -1
        End If
        Try
            Dim sSubDirName As String = dtNow.Year & "." & c2digs(dtNow.Month) & "." & c2digs(dtNow.Day)
            Dim dtZero As New DateTime(dtNow.Year, dtNow.Month, dtNow.Day)
            Dim iFolderMS As Integer
            ' Integer conversion rounds the milliseconds. A day has at most 86,400,000 ms, so the
            ' value fits. If a copy with that name already exists, the next free number is used.
            iFolderMS = (dtNow - dtZero).TotalMilliseconds

            Dim sFullPath As String

            sFullPath = sRootPath & "\" & sSubDirName
            If Not System.IO.Directory.Exists(sFullPath) Then
                System.IO.Directory.CreateDirectory(sFullPath)
            End If

            While IO.File.Exists(sFullPath & "\" & iFolderMS)
                iFolderMS += 1
            End While

            IO.File.Copy(sPath, sFullPath & "\" & iFolderMS)
            sCopyName = sFullPath & "\" & iFolderMS

        Catch ex As Exception
            Return -2
        End Try
        Return 0
    End Function

    Function purgeFiles(ByVal iNumDays As Integer) As Integer
        If Not sRootPathDefined Then Return -1
        Try
            Dim sDir As String
            Dim as2DirParts() As String
            Dim asDateArray() As String
            Dim dtDir As DateTime
            For Each sDir In System.IO.Directory.GetDirectories(sRootPath)
                Try
                    as2DirParts = Split(sDir, "\")
                    asDateArray = Split(as2DirParts(as2DirParts.Count() - 1), ".")
                    ' Any subfolder not named as year.MM.dd throws here, and that folder is skipped.
                    dtDir = New DateTime(CInt(asDateArray(0)), CInt(asDateArray(1)), CInt(asDateArray(2)))
                    ' Age counts from midnight of the folder's date, so with iNumDays 7 a folder
                    ' dated seven days back is deleted once today's midnight has passed.
                    If (Now() - dtDir).TotalDays > iNumDays Then
                        System.IO.Directory.Delete(sDir, True)
                    End If
                Catch exDir As Exception
                End Try
            Next
        Catch ex As Exception
            ' Only a failure listing the root lands here; otherwise the function returns the
            ' default 0.
            Return -1
        End Try
    End Function

End Module
