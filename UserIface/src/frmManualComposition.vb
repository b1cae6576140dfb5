''' <summary>
''' Lets the user choose which pattern files in the current server's pattern folder get composed and
''' printed. init reads the folder and creates one oInfoUp per file, kept in lInfoUp. Each file's
''' name is shown, checked, in CHKList_MarkerName, and list positions match lInfoUp indexes. The
''' user ticks or clears items, singly or with the select-all and unselect-all buttons. Compose and
''' print first deletes every unchecked file from disk, then has FRM1400 compose the whole folder.
''' init must run before the handlers, since they index lInfoUp by list position.
''' </summary>
Public Class frmManualComposition
    ''' <summary>
    ''' Returns the number of pattern files found, or -1 when the folder is missing or loading
    ''' throws.
    ''' </summary>
    Function init() As Integer
        Try
            LoadLanguage()
            lInfoUp.Clear()
            ' Filled separately and assigned only at the end, so lInfoUp stays empty if any file
            ' fails to load.
            Dim lInfoUpAux As New List(Of oInfoUp)
            If IO.Directory.Exists(base.getServers.Actual.getPatternFolder) = False Then
                MsgBox("Wrong pattern path.")
                init = -1
                Exit Function
            End If
            Dim sfiles() As String = IO.Directory.GetFiles(base.getServers.Actual.getPatternFolder)
            For Each sfile In sfiles
                Dim oinfoUp As New oInfoUp
                oinfoUp.Init(base.getDefPars)
                oinfoUp.setExtensio(-1)
                oinfoUp.setUnitat(0)
                oinfoUp.setDivisor(40)
                oinfoUp.setName(mData.Path2FileName(sfile))
                oinfoUp.setLocalPath(sfile)
                ' Added at the same index as its oInfoUp in lInfoUpAux; deleteNonSelectedFile
                ' depends on this one-to-one order.
                CHKList_MarkerName.Items.Add(oinfoUp.getName, CheckState.Checked)
                lInfoUpAux.Add(oinfoUp)
            Next
            lInfoUp = lInfoUpAux
        Catch ex As Exception
            MsgBox("Error initializing manual composition")
            init = -1
            Exit Function
        End Try
        Return lInfoUp.Count
    End Function

    Private Sub preView(ByVal iPos As Integer)
        Try
            fotografia.Init(PIC_preview)
            ' An out-of-range iPos lands in the catch and only shows a message.
            fotografia.DibuixaFigura(lInfoUp(iPos).getLocalPath, False)
        Catch ex As Exception
            MsgBox("Error on preview in manual composition")
        End Try
    End Sub

    Private Sub CHKList_MarkerName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHKList_MarkerName.SelectedIndexChanged
    End Sub

    Private lInfoUp As New List(Of oInfoUp)

    Private Function deleteNonSelectedFile() As Integer
        Try
            For k As Integer = 0 To CHKList_MarkerName.Items.Count - 1
                If CHKList_MarkerName.GetItemCheckState(k) = CheckState.Unchecked Then
                    ' The existence check skips files already gone; a file that can't be deleted
                    ' throws, ends the loop, and leaves later unchecked files in place.
                    If IO.File.Exists(lInfoUp(k).getLocalPath) Then 'windows will not allow to delete
                        IO.File.Delete(lInfoUp(k).getLocalPath)
                    End If
                End If
            Next
        Catch ex As Exception 'not allow delete patterns
            MsgBox("Error deleting file in manual composition.")
            ' -1 tells ComposeAndPrint_Click to skip composing.
            deleteNonSelectedFile = -1
            Exit Function
        End Try
        Return 0
    End Function

    Private Sub ComposeAndPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_ComposeAndPrint.Click
        Dim lRet As Integer = 0
        Try
            lRet = deleteNonSelectedFile() 'files that are no selected, must be deleted
            If lRet = 0 Then
                ' Composes from the folder itself, not from lInfoUp, so deleting the unchecked
                ' files first is what limits output to the checked ones.
                FRM1400.makeOutputFromFolder(base.getServers.Actual.getPatternFolder, base.getCompSettings, base.getServers.Actual.getAutocomposeName, False)
            End If
        Catch ex As Exception
            MsgBox("Error in manual composition")
        End Try
        ' Closes the form whether composing succeeded, failed or was skipped.
        Me.Close()
    End Sub

    Private Sub Button_Select_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Select.Click
        For k As Integer = 0 To CHKList_MarkerName.Items.Count - 1
            CHKList_MarkerName.SetItemChecked(k, True)
        Next
    End Sub


    Private Sub Button_Unselect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Unselect.Click
        For k As Integer = 0 To CHKList_MarkerName.Items.Count - 1
            CHKList_MarkerName.SetItemChecked(k, False)
        Next
    End Sub

    Private Sub LoadLanguage()
        Try
            ' Language entry 19 holds this form's texts; any empty entry keeps the designer's
            ' default caption.
            Dim lang As FormLang = base.getLang.getFormLang(19)
            If String.Compare(lang.getNom(0), "") <> 0 Then
                Me.Text = lang.getNom(0) + ": " + base.getServers.Actual.getNom
            End If
            If String.Compare(lang.getNom(1), "") <> 0 Then
                Button_Select.Text = lang.getNom(1)
            End If
            If String.Compare(lang.getNom(2), "") <> 0 Then
                Button_Unselect.Text = lang.getNom(2)
            End If
            If String.Compare(lang.getNom(3), "") <> 0 Then
                Button_ComposeAndPrint.Text = lang.getNom(3)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub
End Class
