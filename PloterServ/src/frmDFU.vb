''' <summary>
''' Drives a per-server maintenance window for a plotter: it reads and writes the UWP settings
''' (EEPROM) and firmware, installs plug-ins or option codes, and shows version information.
''' `initialize` must be called first, because it stores the server name that every handler later
''' uses to look up server parameters and the `ctePath` staging files. Each transfer handler follows
''' the same pattern. It refreshes the information panel, checks the path typed or picked in a text
''' box, and copies between the user's file and a per-server staging file around a `fwMan` call. It
''' then reports the outcome with a message box. Invalid selections are marked by turning the path
''' text box red until its text changes.
''' </summary>
Public Class frmDFU
    Private serverName As String = String.Empty

    Public Sub initialize(ByVal server As String)
        ' Stored before the other steps, because `LoadInformation` and `LoadLanguage` both read
        ' `serverName`, and the window title is built from it.
        serverName = server
        Upgrade.SelectedTab = TabFIRMWARE
        LoadPluginList(PluginList)
        LoadInformation()
        LoadLanguage()
    End Sub
    ''' <summary>
    ''' Rebuilds the information box from scratch, so it can be called before every transfer without
    ''' stacking old text. It always writes one connection line, then adds a firmware line only when
    ''' `GetFirmwareVersion` returns 0.
    ''' </summary>
    Private Sub LoadInformation()
        Dim _err As Integer

        PictureBoxInformation.Visible = True
        RichTextBoxInformation.Clear()
        RichTextBoxInformation.Visible = True

        '_______________Type connection '_______________
        If base.getServerParsByName(serverName).getConnectionType = "USB" Then
            RichTextBoxInformation.AppendText("Server is configured to work with USB connection." & vbCr & vbLf)
        ElseIf base.getServerParsByName(serverName).getConnectionType = "ETHERNET" Then
            RichTextBoxInformation.AppendText("Server is configured to work with ethernet (LAN) connection. Some options cannot be avaiable." & vbCr & vbLf)
        Else
            RichTextBoxInformation.AppendText("Server configuration is unknown. Some options cannot be avaiable." & vbCr & vbLf)
        End If


        '_______________Last firmware version '_______________
        Dim _fwMan As New fwMan
        Dim _textPlotter As String = String.Empty
        _err = _fwMan.GetFirmwareVersion(base.getServerParsByName(serverName), _textPlotter)
        If _err = 0 Then
            ' A reported version of "0.0.0" is treated as no known last connection rather than as
            ' a real version.
            If _textPlotter <> "0.0.0" Then
                RichTextBoxInformation.AppendText("Server last connection: UWP with firmware version " + _textPlotter + vbCr & vbLf)
            Else
                RichTextBoxInformation.AppendText("Server last connection: Unknown " + vbCr & vbLf)
            End If
        End If


    End Sub
    ''' <summary>
    ''' Fills the grid with a fixed list of four plug-ins, each marked "Not installed". The status
    ''' column is not read from the server. Any exception is swallowed, so the grid may stay partly
    ''' filled.
    ''' </summary>
    Private Function LoadPluginList(ByRef List As DataGridView) As Integer
        Try
            List.RowCount = 4
            List.ColumnCount = 3
            List.ColumnHeadersDefaultCellStyle.Font = New Font("Arial", 7, FontStyle.Bold)
            List.Columns(0).HeaderText = "#"
            List.Columns(0).Width = 30
            List.Columns(1).HeaderText = "Plug-in name"
            List.Columns(1).Width = 400
            List.Columns(2).HeaderText = "Status"
            List.Columns(2).Width = 90

            List.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            List.AllowUserToResizeColumns = False
            ' The header height is only applied while resizing is enabled, so the mode is switched
            ' on, the height set to 22, and then resizing is locked again.
            List.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing
            List.ColumnHeadersHeight = 22
            List.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            List.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            List.Rows(0).Cells(0).Value = Trim("001")
            List.Rows(0).Cells(1).Value = Trim("Giant collector bar")
            List.Rows(0).Cells(2).Value = Trim("Not installed")

            List.Rows(1).Cells(0).Value = Trim("002")
            List.Rows(1).Cells(1).Value = Trim("4 printheads")
            List.Rows(1).Cells(2).Value = Trim("Not installed")

            List.Rows(2).Cells(0).Value = Trim("003")
            List.Rows(2).Cells(1).Value = Trim("Ethernet")
            List.Rows(2).Cells(2).Value = Trim("Not installed")

            List.Rows(3).Cells(0).Value = Trim("004")
            List.Rows(3).Cells(1).Value = Trim("End paper")
            List.Rows(3).Cells(2).Value = Trim("Not installed")

        Catch ex As Exception

        End Try


    End Function
    ''' <summary>
    ''' Takes every caption from language form 13 by entry index. Entry 6 labels the "up" (get) path
    ''' buttons and entry 7 the "down" (set) path buttons. If any lookup throws, the captions
    ''' already assigned stay and the rest keep their previous text.
    ''' </summary>
    Private Sub LoadLanguage()
        Try
            Dim Form As FormLang
            Form = base.getLang.getFormLang(13)
            Me.Text = Form.getNom(0) + ": " + serverName
            Me.TabFIRMWARE.Text = Form.getNom(2)
            Me.TabE2PROM.Text = Form.getNom(3)
            Me.TabSW.Text = Form.getNom(5)
            Me.ButtonPathE2PROMdown.Text = Form.getNom(7)
            Me.ButtonPathE2PROMup.Text = Form.getNom(6)
            Me.ButtonPathFWdown.Text = Form.getNom(7)
            Me.ButtonPathFWup.Text = Form.getNom(6)
            Me.GetSwInfo.Text = Form.getNom(14)
            Me.Lbl_prog_version.Text = Form.getNom(15)
            Me.Lbl_server_version.Text = Form.getNom(16)
            Me.Lbl_raster_version.Text = Form.getNom(17)
            Me.Lbl_firmware_version.Text = Form.getNom(18)
            Me.FWdownSecure.Text = Form.getNom(19)
            Me.ButtonGetFirmware.Text = Form.getNom(20).ToUpper
            Me.ButtonSetFirmware.Text = Form.getNom(21).ToUpper
            Me.ButtonGetEeprom.Text = Form.getNom(22).ToUpper
            Me.ButtonSetEeprom.Text = Form.getNom(23).ToUpper
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Shows the shared open dialog and, on OK, writes the full path into the given text box;
    ''' cancelling leaves the box unchanged. Returns 0 unless an exception occurs, in which case it
    ''' returns -1.
    ''' </summary>
    Private Function SelectOpenFile(ByVal title As String, ByVal Actualserver As String, ByVal initialdirectory As String, _
                                    ByVal textbox As TextBox)
        Try
            Dim DialogResult As DialogResult
            Dim fileName As String
            Dim FullPathFileName As String

            With OpenFile
                ' Reset clears settings left over from the previous use of the same dialog, such
                ' as an earlier filter or file name.
                .Reset()

                .Title = title + "  -  " + Actualserver
                .InitialDirectory = initialdirectory
                .Multiselect = False
                .Filter = "TAG files|*.TXT|Firmware files|*.frmap|All files |*.*|Plug-in and configuration|*.cnf"
                ' The index is 1-based over the filter pairs, so 3 preselects "All files".
                .FilterIndex = 3
                .RestoreDirectory = True

                DialogResult = .ShowDialog()
                If (DialogResult = Windows.Forms.DialogResult.OK) Then
                    FullPathFileName = IO.Path.GetFullPath(.FileName)
                    fileName = IO.Path.GetFileName(.FileName)
                    textbox.Text = FullPathFileName
                End If
                .Dispose()
            End With
            Return 0
        Catch ex As Exception
            Return -1
        End Try
    End Function
    ''' <summary>
    ''' Shows the shared save dialog and, on OK, writes the full path plus `extension` into the text
    ''' box. Every caller here passes an empty extension, so the chosen path is used as is.
    ''' </summary>
    Private Function SelectSaveFile(ByVal title As String, ByVal Actualserver As String, ByVal initialdirectory As String, _
                                    ByVal textbox As TextBox, ByVal extension As String)
        Try
            Dim DialogResult As DialogResult
            Dim fileName As String

            With SaveFile
                .Reset()
                .Title = title + "  -  " + Actualserver
                .InitialDirectory = initialdirectory
                .Filter = "All files |*.*"
                .FilterIndex = 1
                .RestoreDirectory = True

                DialogResult = .ShowDialog()
                If (DialogResult = Windows.Forms.DialogResult.OK) Then

                    If (.ValidateNames = True) Then
                        If (.CheckPathExists = True) Then
                            fileName = IO.Path.GetFullPath(.FileName)
                            textbox.Text = fileName + extension
                        Else
                            MsgBox("The path doesn't exists.")
                        End If
                    Else
                        MsgBox("Is not a valid name.")
                    End If

                End If
                .Dispose()
            End With
            Return 0
        Catch ex As Exception
            Return -1
        End Try
    End Function
    ''' <summary>
    ''' Lets the user pick an existing folder, since creating a new one is disabled, and puts the
    ''' selected path into the text box. Returns 0, or -1 on an exception.
    ''' </summary>
    Private Function SelectFolder(ByVal title As String, ByVal Actualserver As String, ByVal initialdirectory As String, _
                                  ByVal textbox As TextBox)
        Try
            Dim DialogResult As DialogResult

            With FolderBrowser
                .Reset()
                .ShowNewFolderButton = False
                .Description = title
                DialogResult = .ShowDialog()
                If (DialogResult = Windows.Forms.DialogResult.OK) Then
                    textbox.Text = .SelectedPath
                End If
                .Dispose()
            End With
            Return 0
        Catch ex As Exception
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Reads the settings from the UWP into the per-server staging file, then copies that file to
    ''' the path chosen by the user.
    ''' </summary>
    Private Sub ButtonGetEeprom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonGetEeprom.Click
        Dim _fwMan As New fwMan
        Dim _err As Integer = 0
        LoadInformation()
        Try
            If (TextBoxPathEepromGet.Text = String.Empty) Then
                MsgBox("No path selected to get the settings.", MsgBoxStyle.Information, "Path error")
                Return
            End If

            ' The old staging file is removed first, so that the existence check after `GetEeprom`
            ' can only succeed with a file produced by this run.
            If IO.File.Exists(ctePath.GETSETTINGS_FILE(serverName)) Then _
                        IO.File.Delete(ctePath.GETSETTINGS_FILE(serverName))

            _err = _fwMan.GetEeprom(serverName, ctePath.GETSETTINGS_FILE(serverName), True)
            ' Waits one second after the call before the staging file is checked.
            System.Threading.Thread.Sleep(1000)

            If _err <> 0 Then
                MsgBox("Cannot upload settings. Verify UWP connection.")

            ElseIf IO.File.Exists(ctePath.GETSETTINGS_FILE(serverName)) Then
                ' `File.Copy` without an overwrite flag fails on an existing target, so any
                ' earlier file at the user's path is deleted first.
                If IO.File.Exists(TextBoxPathEepromGet.Text) Then _
                    IO.File.Delete(TextBoxPathEepromGet.Text)
                IO.File.Copy(ctePath.GETSETTINGS_FILE(serverName), TextBoxPathEepromGet.Text)
                MsgBox("Settings uploaded on:" + vbCr & vbLf + TextBoxPathEepromGet.Text)

            End If
        Catch ex As Exception

            MsgBox("Cannot get UWP settings.")
        End Try
    End Sub
    ''' <summary>
    ''' Sends a settings file to the UWP. It first stages a copy of the file, then accepts it only
    ''' if the file can be opened exclusively and its size lies strictly between 3000 and 7000
    ''' bytes.
    ''' </summary>
    Private Sub ButtonSetEeprom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSetEeprom.Click
        Dim _fwMan As New fwMan
        Dim _err As Integer = 0
        Dim fileLenght As Integer = 0
        LoadInformation()
        Try

            If (TextBoxPathEepromSet.Text = String.Empty) Then
                MsgBox("No file selected to send the settings to the UWP.", MsgBoxStyle.Information, "File error")
                Return
            End If

            If IO.File.Exists(TextBoxPathEepromSet.Text) Then

                ' The staging file is deleted only when it differs from the selected path. `And`
                ' evaluates both sides, so the comparison runs even when no staging file exists.
                If IO.File.Exists(ctePath.SETSETTINGS_FILE(serverName)) And (String.Compare(ctePath.SETSETTINGS_FILE(serverName), TextBoxPathEepromSet.Text) <> 0) Then _
                        IO.File.Delete(ctePath.SETSETTINGS_FILE(serverName))
                IO.File.Copy(TextBoxPathEepromSet.Text, ctePath.SETSETTINGS_FILE(serverName))

                ' `GetFileSize` returns -1 when the file cannot be opened exclusively. A size too
                ' large for `Integer` makes `CInt` throw, which ends in the generic error message.
                fileLenght = CInt(GetFileSize(TextBoxPathEepromSet.Text))
                ' Bounds are exclusive. For example, a 5000-byte file is sent, while files of
                ' exactly 3000 or 7000 bytes fall to the invalid-file branch.
                If (fileLenght > 3000 And fileLenght < 7000) Then

                    ' The staged copy is what gets sent, not the user's original path.
                    _err = _fwMan.SetEeprom(serverName, ctePath.SETSETTINGS_FILE(serverName), True)
                    If (_err = 0) Then
                        MsgBox(IO.Path.GetFileName(TextBoxPathEepromSet.Text) + " settings downloaded")
                    Else
                        MsgBox(IO.Path.GetFileName(TextBoxPathEepromSet.Text) + " settings not downloaded")
                    End If

                ElseIf fileLenght < 0 Then
                    TextBoxPathEepromSet.ForeColor = Color.Red
                    MsgBox("File is not avaiable.", MsgBoxStyle.Information, "File error")

                Else
                    TextBoxPathEepromSet.ForeColor = Color.Red
                    MsgBox("You are trying to send an invalid UWP settings file.", MsgBoxStyle.Information, "File error")

                End If

            Else
                TextBoxPathEepromSet.ForeColor = Color.Red
                MsgBox("File doesn't exist", MsgBoxStyle.Information, "File error")

            End If
        Catch ex As Exception
            MsgBox("Cannot send UWP settings.")
        End Try
    End Sub
    Private Sub ButtonPathE2PROMup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPathE2PROMup.Click
        SelectSaveFile("E2PROM UP", serverName, "", TextBoxPathEepromGet, "")
    End Sub
    Private Sub ButtonPathE2PROMdown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPathE2PROMdown.Click
        SelectOpenFile("E2PROM DOWN", serverName, "", TextBoxPathEepromSet)
    End Sub

    ''' <summary>
    ''' Pulls the firmware from the UWP into the staging path, then copies the result to the user's
    ''' path. Nonzero error codes are reported with the text from `ShowGetFirmwareError`.
    ''' </summary>
    Private Sub ButtonGetFirmware_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonGetFirmware.Click
        Dim _fwMan As New fwMan
        Dim _err As Integer = 0
        LoadInformation()
        Try
            If (TextBoxPathGetFW.Text = String.Empty) Then
                MsgBox("Select a path to save the firmware.", MsgBoxStyle.Information, "Incorrect path")
            Else
                If IO.File.Exists(ctePath.GETFIRMWARE_FILE(serverName)) Then _
                            IO.File.Delete(ctePath.GETFIRMWARE_FILE(serverName))

                ' The button stays disabled while the call runs, and both the normal path and the
                ' exception path re-enable it.
                ButtonGetFirmware.Enabled = False
                _err = _fwMan.GetFirmware(serverName, ctePath.GETFIRMWARE_FILE(serverName), True)

                If _err <> 0 Then
                    MsgBox("Cannot upload firmware." & vbCr & vbLf & ShowGetFirmwareError(_err))

                ElseIf IO.File.Exists(ctePath.GETFIRMWARE_FILE(serverName) + ".FRMAP") Then
                    If IO.File.Exists(TextBoxPathGetFW.Text) Then _
                        IO.File.Delete(TextBoxPathGetFW.Text)
                    IO.File.Copy(ctePath.GETFIRMWARE_FILE(serverName) + ".FRMAP", TextBoxPathGetFW.Text)
                    MsgBox("Firmware uploaded on:" + vbCr & vbLf + TextBoxPathGetFW.Text)

                End If
            End If

            PictureBoxViewStatus.Visible = False
            ButtonGetFirmware.Enabled = True
        Catch ex As Exception
            ButtonGetFirmware.Enabled = True
            MsgBox("Firmware not uploaded")
        End Try
    End Sub
    ''' <summary>
    ''' Maps `GetFirmware` error codes 70 to 87 to readable text. For example, 80 gives "Error
    ''' connection with UWP." Any other code returns an empty string, so the caller's message then
    ''' shows only its first line.
    ''' </summary>
    Private Function ShowGetFirmwareError(ByVal err As Integer) As String
        Select Case err
            Case 70
                Return "Error starting data structure."
            Case 71
                Return "Error starting headers structure."
            Case 72
                Return "Error getting firmware version."
            Case 73
                Return "Incompatible firmware version."
            Case 74
                Return "Error receiving Atmel."
            Case 75
                Return "Error adding atmel to package."
            Case 76
                Return "Error getting pic version."
            Case 77
                Return "Error receiving pic."
            Case 78
                Return "Error adding pic to package."
            Case 79
                Return "Error closing firmware file."
            Case 80
                Return "Error connection with UWP."

            Case 81
                Return "Error getting size."
            Case 82
                Return "Error reading size."
            Case 83
                Return "Error reading size."

            Case 84
                Return "Getting block."
            Case 85
                Return "Reading data."
            Case 86
                Return "Writing file."

            Case 87
                Return "File size is unknown."

            Case Else
                Return String.Empty
        End Select
    End Function
    ''' <summary>
    ''' Sends a firmware file to the UWP. The size check decides whether sending happens. The
    ''' extension check only colours the path: a name ending in .frmap, .frma or .frmp (any case)
    ''' stays black, and anything else turns red but can still be sent.
    ''' </summary>
    Private Sub ButtonSetFirmware_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSetFirmware.Click
        Dim _fwMan As New fwMan
        Dim phaseManger As New formPhases
        Dim fileExtension As String = String.Empty
        Dim fileLenght As Integer = 0
        Dim _err As Integer = 0
        LoadInformation()
        Try
            If (TextBoxPathSetFW.Text = String.Empty) Then
                MsgBox("No file selected to set firmware to UWP.", MsgBoxStyle.Information, "File information")
                Return
            End If

            If IO.File.Exists(TextBoxPathSetFW.Text) Then

                ' As with the settings, the staging copy is deleted only when it differs from the
                ' selected path. The file is staged before any validation runs.
                If IO.File.Exists(ctePath.SETFIRMWARE_FILE(serverName)) And (String.Compare(ctePath.SETFIRMWARE_FILE(serverName), TextBoxPathSetFW.Text) <> 0) Then _
                        IO.File.Delete(ctePath.SETFIRMWARE_FILE(serverName))
                IO.File.Copy(TextBoxPathSetFW.Text, ctePath.SETFIRMWARE_FILE(serverName))

                fileExtension = IO.Path.GetExtension(TextBoxPathSetFW.Text)
                If (String.Compare(fileExtension.ToUpper, ".FRMAP") = 0 Or
                    String.Compare(fileExtension.ToUpper, ".FRMA") = 0 Or
                    String.Compare(fileExtension.ToUpper, ".FRMP") = 0) Then
                    TextBoxPathSetFW.ForeColor = Color.Black
                Else
                    TextBoxPathSetFW.ForeColor = Color.Red
                End If

                fileLenght = CInt(GetFileSize(TextBoxPathSetFW.Text))
                ' Exclusive bounds: only files from 1,000,001 to 2,699,999 bytes are sent. A
                ' 2,700,000-byte file is rejected as invalid.
                If (fileLenght > 1000000 And fileLenght < 2700000) Then
                    ' The phase window is started, and a one-second pause follows, before the
                    ' transfer begins.
                    phaseManger.StartRunning()
                    System.Threading.Thread.Sleep(1000)

                    ' The user's original path is passed here, not the staging copy made above.
                    _err = _fwMan.SetFirmware(serverName, TextBoxPathSetFW.Text, True, True)

                ElseIf fileLenght < 0 Then
                    TextBoxPathSetFW.ForeColor = Color.Red
                    MsgBox("File is not avaiable.", MsgBoxStyle.Information, "File error")
                Else
                    TextBoxPathSetFW.ForeColor = Color.Red
                    MsgBox("You are trying to send an invalid UWP firmware file.", MsgBoxStyle.Information, "File error")
                End If

            Else
                TextBoxPathSetFW.ForeColor = Color.Red
                MsgBox("File doesn't exist" + vbCr & vbLf + TextBoxPathSetFW.Text, MsgBoxStyle.Information, "File information")
            End If
        Catch ex As Exception
            MsgBox("Restart plotter could be necessary. Error changing plotter firmware", MsgBoxStyle.Information, "Information")
        End Try
    End Sub
    ''' <summary>
    ''' Makes sure the per-server firmware backup folder exists, then deletes surplus .frmap files
    ''' found in it.
    ''' </summary>
    Private Sub FirmwareAutomaticBackup(ByVal serverName As String)
        Dim _err As Integer = 0
        Dim _formatFirmwareName As String
        Dim _pathDestinyFolder As String = ctePath.__PATH_DIR_PLOTERS + "\" + serverName + ctePath.FIRMWARE + ctePath.BACKUP
        Dim _firmwareList As String()
        Dim _i As Integer

        If IO.Directory.Exists(_pathDestinyFolder) = False Then
            IO.Directory.CreateDirectory(_pathDestinyFolder)
        End If

        'Max 10 Backups
        _firmwareList = IO.Directory.GetFiles(_pathDestinyFolder, "*.frmap", IO.SearchOption.TopDirectoryOnly)
        ' The loop runs from 0 through Count and deletes entry `_i - 1` once `_i` reaches 10. With
        ' 12 files, for example, entries 9, 10 and 11 are deleted and entries 0 to 8 remain. The
        ' order of `GetFiles` decides which files those are.
        For _i = 0 To _firmwareList.Count
            If (_i >= 10) Then
                If IO.File.Exists(_firmwareList(_i - 1)) Then
                    IO.File.Delete(_firmwareList(_i - 1))
                End If
            End If
        Next

        _formatFirmwareName = System.DateTime.Now.Year.ToString() + _
                              System.DateTime.Now.Month.ToString("##00") + _
                              System.DateTime.Now.Day.ToString("##00") + "_" + _
                              System.DateTime.Now.Hour.ToString("##00") + ":" + _
                              System.DateTime.Now.Minute.ToString("##00") + "-Firmware Backup.frmap"
    End Sub
    ''' <summary>
    ''' Sends the selected file through `downFirmWareNoPipe` after copying it over the per-server
    ''' `__FIRMWARE_DOWN` file. Unlike `ButtonSetFirmware_Click`, no size or extension check is made
    ''' and the result code is not shown.
    ''' </summary>
    Private Sub FWdownSecure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FWdownSecure.Click
        Dim _fwMan As New fwMan
        Dim _sendFirmware As New FRM5000
        Dim _err As Integer = 0
        Try
            If (TextBoxPathSetFW.Text = "") Then
                MsgBox("Select a file", MsgBoxStyle.Information, "File error")
                Return
            End If

            If System.IO.File.Exists(TextBoxPathSetFW.Text) Then

                ' Any existing target is removed first, because `File.Copy` without overwrite
                ' throws when the destination exists.
                If System.IO.File.Exists(ctePath.__FIRMWARE_DOWN(serverName)) Then
                    System.IO.File.Delete(ctePath.__FIRMWARE_DOWN(serverName))
                    System.IO.File.Copy(TextBoxPathSetFW.Text, ctePath.__FIRMWARE_DOWN(serverName))
                Else
                    System.IO.File.Copy(TextBoxPathSetFW.Text, ctePath.__FIRMWARE_DOWN(serverName))
                End If

                Dim _frm5Name As String = "_pltServer_FRM"
                _err = _fwMan.downFirmWareNoPipe(serverName, ctePath.__FIRMWARE_DOWN(serverName), False)

            Else
                MsgBox("File doesn't exist", MsgBoxStyle.Information, "File error")
            End If
        Catch ex As Exception
            MsgBox("Restart plotter could be necessary. Error changing plotter firmware", MsgBoxStyle.Information, "Information")
        End Try
    End Sub
    Private Sub ButtonPathFWup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPathFWup.Click
        SelectSaveFile("GET FIRMWARE", serverName, "", TextBoxPathGetFW, "")
    End Sub

    ''' <summary>
    ''' Returns the file length in bytes, or -1 when the file cannot be opened with `FileShare.None`
    ''' (missing, or held open elsewhere) or its length cannot be read. Callers treat any negative
    ''' value as "not available".
    ''' </summary>
    Private Function GetFileSize(ByVal MyFilePath As String) As Long
        'declares
        Dim MyFile As System.IO.FileStream = Nothing

        Try
            Try

                'Try to open the file in the 'Open existing file' mode without allowing anyone to use it
                MyFile = System.IO.File.Open(MyFilePath, IO.FileMode.Open, System.IO.FileAccess.Read, IO.FileShare.None)

                'No error returned so the file exists in the specified folder 
                MyFile.Close()
                'Dispose the object
                MyFile.Dispose()
            Catch ex As Exception
                'Could not open the file so it's currently used or it does not exist. 
                'Just catch the error
                If MyFile IsNot Nothing Then MyFile.Close()
                If MyFile IsNot Nothing Then MyFile.Dispose()
                Return -1
            End Try

            'Now it doesn't exist or it's currently used by another process or user
            MyFile = Nothing

            'Return the result
            Try
                Dim MyFileLen As New System.IO.FileInfo(MyFilePath)
                Return MyFileLen.Length
            Catch ex As Exception
                Return -1
            End Try
        Catch ex As IO.IOException
            Return -1
        Catch ex As Exception
            Return -2
        End Try
    End Function
    Private Sub ButtonPathFWdown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPathFWdown.Click
        TextBoxPathSetFW.ForeColor = Color.Black
        SelectOpenFile("SET FIRMWARE", serverName, "", TextBoxPathSetFW)
    End Sub
    ''' <summary>
    ''' Uses the per-server accumulated-data file, asking `GetAcumulated` to produce it only when it
    ''' does not already exist. It then reads up to eight lines from it.
    ''' </summary>
    Private Sub Button_InfoAcumulated_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim _fwMan As New fwMan
        Dim i As Integer = 0
        Dim PathFile As String = String.Empty
        Dim linea As String = String.Empty
        Dim Leerchivo As System.IO.StreamReader
        Dim _err As Integer = 0
        Try
            PathFile = ctePath.__ACUMULATED(serverName)
            If System.IO.File.Exists(PathFile) Then
            Else
                _err = _fwMan.GetAcumulated(serverName, "GETACUMULATED")
            End If

            If System.IO.File.Exists(PathFile) Then
                Leerchivo = System.IO.File.OpenText(PathFile)
                ' `ReadLine` returns Nothing once the file ends, so files shorter than eight lines
                ' do not raise an error here.
                While (i < 8)
                    linea = Leerchivo.ReadLine()
                    If (i = 0) Then

                    ElseIf (i = 1) Then

                    ElseIf (i = 2) Then


                    ElseIf (i = 3) Then


                    ElseIf (i = 4) Then


                    ElseIf (i = 5) Then


                    ElseIf (i = 6) Then

                    ElseIf (i = 7) Then

                    End If
                    i = i + 1
                End While
                Leerchivo.Close()

            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Fills the three version boxes: the program version from `cte.VERSION`, and the server and
    ''' firmware versions from `fwMan`. If `fwMan` takes those parameters ByRef, VB copies the
    ''' returned string back into each `Text` property. Any exception is ignored, so boxes filled
    ''' earlier keep their values.
    ''' </summary>
    Private Sub GetSwInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetSwInfo.Click
        Dim _fwMan As New fwMan

        Try
            ProgramVersion.Text = cte.VERSION

            _fwMan.GetServerVersion(base.getServerParsByName(serverName), ServerVersion.Text)
            _fwMan.GetFirmwareVersion(base.getServerParsByName(serverName), FirmwareVersion.Text)

        Catch ex As Exception

        End Try
    End Sub
    Private Sub ButtonPathSendFile_Click(sender As System.Object, e As System.EventArgs) Handles ButtonOpenPluginPath.Click
        SelectOpenFile("Plug-in", serverName, "", TxtPathSendFile)
    End Sub
    ''' <summary>
    ''' Treats the text box in one of three ways. An existing file is sent as a plug-in. Text under
    ''' 16 characters without a backslash is sent upper-cased as an option code; for example, "ab12"
    ''' is sent as "AB12". Anything else is reported as a missing file.
    ''' </summary>
    Private Sub ButtonInstallPlugin_Click(sender As System.Object, e As System.EventArgs) Handles ButtonInstallPlugin.Click
        Dim _fwMan As New fwMan
        Dim err As Integer = 0
        Try

            If String.Compare(TxtPathSendFile.Text, String.Empty) = 0 Then

                MsgBox("Select a file", MsgBoxStyle.Information, "File")
                Return

            ElseIf System.IO.File.Exists(TxtPathSendFile.Text) Then
                err = _fwMan.downPlugin(serverName, TxtPathSendFile.Text)

            ElseIf TxtPathSendFile.Text.Length < 16 And Not (TxtPathSendFile.Text.Contains("\") = True) Then
                err = _fwMan.downCode(serverName, TxtPathSendFile.Text.ToUpper)

            Else
                MsgBox("File doesn't exist", MsgBoxStyle.Information, "File")
                Return

            End If

            ' Result codes: 0 means installed, -8 means wrong code and -1 means a connection
            ' problem. -7 and every other value give "Option not installed". Focus returns to this
            ' window once the message is closed.
            If (err = 0) Then
                If MsgBox("Option installed correctly") = MsgBoxResult.Ok Then
                    Me.Focus()
                End If

            ElseIf (err = -7) Then
                If MsgBox("Option not installed") = MsgBoxResult.Ok Then
                    Me.Focus()
                End If


            ElseIf (err = -8) Then
                If MsgBox("Wrong code. Option not installed") = MsgBoxResult.Ok Then
                    Me.Focus()
                End If

            ElseIf (err = -1) Then
                If MsgBox("Verify plotter connection") = MsgBoxResult.Ok Then
                    Me.Focus()
                End If

            Else
                If MsgBox("Option not installed") = MsgBoxResult.Ok Then
                    Me.Focus()
                End If

            End If

        Catch ex As Exception
            MsgBox("Error installing plug-in", MsgBoxStyle.Information, "Information")
        End Try
    End Sub

    Private Sub ButtonRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    'Change TextBox Text property 
    Private Sub TxtPathFWdown_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxPathSetFW.TextChanged
        ' Editing the path clears any red invalid-file marking left by an earlier send attempt.
        TextBoxPathSetFW.ForeColor = Color.Black
    End Sub

    'Change TextBox Text property 
    Private Sub TextBoxPathEepromSet_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxPathEepromSet.TextChanged
        ' Same reset for the settings path, so a red warning lasts only until the path is changed.
        TextBoxPathEepromSet.ForeColor = Color.Black
    End Sub

End Class
