' Builds a composition of several plot files into one pre-raster output by running an external
' merge executable, and then previews it or passes it on for printing. Files are added to the
' FilesComposeList grid with a copy count, and each row's Tag holds its oInfoUp. makeOutput
' empties sCompositionDir, pre-rasterizes every row, checks it against the paper width and
' separation, and copies each accepted pre-raster into that folder under numbered names (0, 1,
' 2…). executeComposa then merges that folder into sTargetDir, and the shared infResult field
' describes the result for FRM1200 (preview) or FRM0200 (print). makeOutputFromFolder runs the
' same pipeline on every file of a folder, taking its settings from an oCompositionSettings
' object.
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D


Public Class FRM1400

#Region "Variables Declarations"
    ''' <summary>
    ''' Folder that receives the merged pre-raster, named after CompositionName.Text plus
    ''' EXTENSION_PRERASTER.
    ''' </summary>
    Private sTargetDir As String = sDataPath & TMP
    ''' <summary>
    ''' Working folder holding the numbered pre-raster copies that the merge executable reads;
    ''' clearDirectory empties it before each composition.
    ''' </summary>
    Private sCompositionDir As String = sDataPath & COMPOSITION
    ''' <summary>
    ''' Detected file type used to pick the open-dialog filter; -1 means none detected.
    ''' CreateAuxInfoUp overwrites it during makeOutputFromFolder, and Button_DeleteAll_Click resets
    ''' it.
    ''' </summary>
    Private iCompType As Int32 = -1
    Private iCompUni As Int32 = 0
    Private iCompMag As Integer = 40
    ''' <summary>
    ''' Description of the last composed output, filled by makeOutput or makeOutputFromFolder and
    ''' read afterwards by PrintComposition.
    ''' </summary>
    Private infResult As New oInfoUp
#End Region

#Region "Init"
    ''' <summary>
    ''' Prepares the form before it is shown, and returns 0 on success or -1 after any exception.
    ''' Paper width comes first from FRM0600 if its text is numeric, then from the stored default
    ''' width if it is positive, otherwise a placeholder that later fails the IsNumeric checks.
    ''' </summary>
    Public Function init() As Int32
        Try
            ' The composition folder must exist before clearDirectory or File.Copy write into it.
            If Not (Directory.Exists(sCompositionDir)) Then
                Directory.CreateDirectory(sCompositionDir)
            End If
            FileType.Text = "- - - -"
            FileSize.Text = "- - - -"

            If (IsNumeric(FRM0600.PaperSize.Text)) Then 'FRM0600 conte la configuracio definida del model
                PaperSize.Text = FRM0600.PaperSize.Text
            Else
                If (getCompSettings.getDefaultWidth > 0) Then
                    PaperSize.Text = getCompSettings.getDefaultWidth
                Else
                    PaperSize.Text = "- - - -"
                End If
            End If

            FilesComposeList.RowHeadersVisible = False
            ' Column 0 holds the file path and column 1 the copy count read by makeOutput; only
            ' the path column stretches.
            FilesComposeList.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            CB_separation.Text = getCompSettings.getSeparation

            CHK_Crop.Checked = getCompSettings.getcrop

            LoadLanguage()
        Catch ex As Exception

            MsgBox("Error initialize composition form")
            Return -1
        End Try

        Return 0
    End Function
#End Region

#Region "Config"
    ''' <summary>
    ''' Saves the crop flag, separation and paper width to the composition settings. The width is
    ''' written only when it is numeric and rounds to a positive integer: for example "0.4" gives
    ''' CInt 0 and is not saved, while "600" is.
    ''' </summary>
    Public Function SaveSettings() As Int32
        If CHK_Crop.Checked Then
            getCompSettings.setCrop(True)
        Else
            getCompSettings.setCrop(False)
        End If

        ' PrintComposition checks that this text is numeric before calling here.
        getCompSettings.setSeparation(Trim(CB_separation.Text))

        If (IsNumeric(PaperSize.Text)) Then
            If CInt(PaperSize.Text) > 0 Then
                getCompSettings.setDefaultWidth(Trim(PaperSize.Text))
            End If
        End If

        getCompSettings.Save()
    End Function
#End Region

#Region "Old View & Preview"
    ''' <summary>
    ''' Shows a pre-raster in PIC_preview and writes its size scaled by the file's own divisor. For
    ''' example, a measurement of 8000 with divisor 40 gives 200. GetFileSize below uses a fixed 40
    ''' instead.
    ''' </summary>
    Private Sub OldPreView(ByVal o As oInfoUp)
        Dim i As Int64 = 0
        Dim dWidth As Double = 0
        Dim ii As Int64 = 0
        Dim dHeight As Double = 0
        Try

            fotografia.Init(PIC_preview)

            fotografia.DibuixaFigura(o.getPreRasterName)

            ' The first ByRef argument is treated as the height here, while GetFileSize treats the
            ' same position as the width.
            fotografia.getMides(ii, i)

            dHeight = ii / o.getDivisor
            dWidth = i / o.getDivisor

            FileSize.Text = DimensionToText(CInt(dWidth), CInt(dHeight)) & "  " & getUnitats(0)

        Catch ex As Exception

            MsgBox("Error on preview")

        End Try

    End Sub
#End Region

#Region "New preview"
    ''' <summary>
    ''' Fills FileSize for one file using GetFileSize. Values are in millimetres unless the unit
    ''' setting is "inch", in which case they are converted with mm2inchs first.
    ''' </summary>
    Private Sub NewPreView(ByVal o As oInfoUp)
        Dim bOk As Boolean
        Dim iHeight As Long
        Dim iWidth As Long
        Dim sSuffix As String

        Try

            sSuffix = getUnitats(0)
            bOk = False

            ' The Long locals are passed to Double ByRef parameters, so VB converts the results
            ' back into whole numbers when the call returns.
            If GetFileSize(o, iWidth, iHeight) Then

                If getUnitats(0) = "inch" Then
                    iWidth = mm2inchs(iWidth)
                    iHeight = mm2inchs(iHeight)
                End If

                ' Text is written as height x width followed by the unit name.
                FileSize.Text = iHeight & " x " & iWidth & "  " & getUnitats(0)
            End If

        Catch ex As Exception

            MsgBox("Error on preview")

        End Try

    End Sub

    ''' <summary>
    ''' Draws the file's pre-raster into PIC_preview and returns its size by dividing the drawing's
    ''' measurements by 40. For example, 24000 and 16000 give 600 and 400. Returns False, after
    ''' showing a message, when drawing fails or throws, and in that case the ByRef outputs keep the
    ''' values they had before the call.
    ''' </summary>
    Public Function GetFileSize(ByVal o As oInfoUp, ByRef dWidth As Double, ByRef dHeight As Double) As Boolean
        Dim ii As Int64 = 0
        Dim i As Int64 = 0

        Try

            fotografia.Init(PIC_preview)

            If (fotografia.DibuixaFigura(CStr(o.getPreRasterName))) Then

                fotografia.getMides(ii, i)

                dWidth = ii / 40
                dHeight = i / 40
                GetFileSize = True
            Else
                MsgBox("Error in preview. Check File: " & o.getName)
                GetFileSize = False
            End If

        Catch ex As Exception

            MsgBox("Error getting file size")
            GetFileSize = False

        End Try

    End Function
#End Region

#Region "Executes"
    ''' <summary>
    ''' Runs the merge executable on sCompositionDir and waits for it. Returns the process exit
    ''' code, 1 if the executable is missing, or 2 if building the arguments or starting the process
    ''' throws. Arguments, in order and all quoted: input folder, output file path, crop flag,
    ''' separation×20, paper×40, option.
    ''' </summary>
    Private Function executeComposa(ByVal iCrop As Int32, ByVal sSep As Int32, ByVal sPaper As Int32, ByVal iOption As Int32) As Int32
        Dim i As Int32
        Dim stInfo As New System.Diagnostics.ProcessStartInfo
        Dim sFusioPath As String
        Dim iResult As Int32 = 0

        Try

            sFusioPath = sAppPath & SW & "\" & FUSIO_NAME
            If My.Computer.FileSystem.FileExists(sFusioPath) Then

                'Path i nom fitxer de composicio.
                stInfo.FileName = sFusioPath 'executable
                ' Double quotes are removed from the composition name so they cannot break the
                ' quoted output-path argument.
                stInfo.Arguments = """" & sCompositionDir & """ """ & sTargetDir & "\" & Replace(CompositionName.Text, """", "") & EXTENSION_PRERASTER & """ "

                'Crop
                stInfo.Arguments = stInfo.Arguments & """" & iCrop & """ " 'Parameters fusiona.exe

                'Separacio.
                stInfo.Arguments = stInfo.Arguments & """" & sSep * 20.0 & """ " 'Parameters fusiona.exe

                'Paper
                Try
                    ' Int32 multiplication can overflow for very large paper values; the fallback
                    ' then passes the fixed value 88000. A paper width of 1000 gives "40000".
                    stInfo.Arguments = stInfo.Arguments & """" & sPaper * 40 & """ " 'Parameters fusiona.exe
                Catch ex As Exception

                    stInfo.Arguments = stInfo.Arguments & """" & "88000" & """ " 'Parameters fusiona.exe

                End Try

                'Opcio.
                stInfo.Arguments = stInfo.Arguments & """" & iOption & """"
                stInfo.WindowStyle = ProcessWindowStyle.Hidden
                iResult = ExecuteAndWait(stInfo)
            Else
                iResult = 1
                MsgBox("Can't find: " & sFusioPath)
            End If

        Catch ex As Exception


            iResult = 2
        End Try

        Return iResult
    End Function
    ''' <summary>
    ''' Starts the process and blocks the UI thread until it exits, then returns its exit code.
    ''' </summary>
    Private Function ExecuteAndWait(ByVal stinfo As ProcessStartInfo) As Int32
        Dim ExecutableProcess = Process.Start(stinfo)
        Dim exitCode As Int32

        Try
            ' WaitForInputIdle throws for processes without a message loop, such as a hidden
            ' console tool; the exception is ignored so waiting continues.
            ExecutableProcess.WaitForInputIdle()
        Catch ex As Exception
        End Try

        ExecutableProcess.WaitForExit()
        exitCode = ExecutableProcess.ExitCode
        ExecutableProcess.Dispose()
        Return exitCode
    End Function
#End Region

#Region "Clear directory"
    ''' <summary>
    ''' Deletes every file under the folder, including subfolders, but leaves the subfolders
    ''' themselves. A file that cannot be deleted is skipped. Returns 1 only when listing fails, for
    ''' example when the folder is missing, and 0 otherwise.
    ''' </summary>
    Private Function clearDirectory(ByVal sCompositionPath As String) As Int32
        Dim i As Integer = 0

        Try
            For Each foundFile As String In My.Computer.FileSystem.GetFiles(sCompositionPath, FileIO.SearchOption.SearchAllSubDirectories, "*.*")
                Try
                    System.IO.File.Delete(foundFile)
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception

            Return 1
        End Try
        Return 0
    End Function
#End Region

#Region "Item 2 List Of Item"
    ''' <summary>
    ''' Wraps one oInfoUp in a new single-item list, because FRM1200.Init takes a list.
    ''' </summary>
    Private Function item2ListOfItem(ByVal o As oInfoUp) As List(Of oInfoUp)
        Dim l As New List(Of oInfoUp)
        l.Add(o)
        Return l
    End Function
#End Region

#Region "Make output a composition output"
    ''' <summary>
    ''' Builds the composition from the grid rows and returns 1 when no copy was produced; otherwise
    ''' it returns executeComposa's code (0 means success). With preview True and success it opens
    ''' FRM1200 on infResult. The progress window is closed and disposed in the Finally block on
    ''' every path out of the second Try.
    ''' </summary>
    Public Function makeOutput(ByVal preview As Boolean) As Int32
        Dim bOk As Boolean
        Dim dWidth As Double
        Dim dHeight As Double
        Dim iResult As Int32
        Dim frmResult As New frmInfo
        Dim empty As Boolean = True

        Try

            frmResult.Show()
            frmResult.add(getText(170)) 'Fent la composicio
            System.Windows.Forms.Application.DoEvents()

            ' Leftover numbered files from an earlier run would otherwise be merged again.
            clearDirectory(sCompositionDir)
            frmResult.add(getText(171)) 'Esborrant els fitxers
            System.Windows.Forms.Application.DoEvents()

        Catch ex As Exception

            frmResult.add("Error on cleaning directory.")

        End Try

        Try
        Dim iComp As Int32 = 0
        Dim bRes As Boolean = False

        Dim auxInfoUp As New oInfoUp


        ' CType throws on non-numeric text; both callers check IsNumeric on these fields
        ' beforehand.
        Dim dPaperSize As Double = CType(PaperSize.Text, Double)
        Dim separation As Double = CType(CB_separation.Text, Double)

        For Each row As DataGridViewRow In FilesComposeList.Rows

            auxInfoUp.setName(Path2FileName(row.Cells(0).Value))
            auxInfoUp.setLocalPath(row.Cells(0).Value)

            ' Each row is pre-rasterized again here, so rows added through Button_AddSingle_Click,
            ' which only creates the info object, also get a pre-raster.
            bRes = NewpreRasteritza(row.Cells(0).Value, CType(row.Tag, oInfoUp))

            If (GetFileSize(CType(row.Tag, oInfoUp), dWidth, dHeight)) Then

                ' The size rule depends on the row count and matches the option sent to the
                ' executable below. With fewer than 7 rows a file is rejected only when both
                ' dimensions plus two separations exceed the paper. With 7 or more rows, width
                ' alone decides.
                If (FilesComposeList.RowCount < 7) Then

                    ' Example with paper 600 and separation 5: a 650×400 file gives 660 and 410,
                    ' so it is accepted here because only one dimension exceeds, but it is
                    ' rejected in the 7-row branch.
                    If ((dWidth + (separation * 2) > dPaperSize) And (dHeight + (separation * 2) > dPaperSize)) Then

                        MsgBox("File  " & row.Tag.getName & "  is too large for this paper.")

                    Else


                        If bRes Then

                            ' Column 1 is the copy count. Each copy gets the next integer file
                            ' name, so the folder ends up holding 0…iComp-1, and the count of
                            ' copies is iComp.
                            For i As Int32 = 0 To CInt(row.Cells(1).Value) - 1

                                File.Copy(row.Tag.getPreRasterName, sCompositionDir & "\" & iComp, True)

                                iComp = iComp + 1

                            Next

                        Else

                            frmResult.add("Can't preraster files.")

                        End If

                    End If
                Else
                    If (dWidth + (separation * 2) > dPaperSize) Then
                        MsgBox("File  " & row.Tag.getName & "  is too large for this paper.")
                    Else
                        If bRes Then

                            For i As Int32 = 0 To CInt(row.Cells(1).Value) - 1

                                File.Copy(row.Tag.getPreRasterName, sCompositionDir & "\" & iComp, True)

                                iComp = iComp + 1
                            Next
                        Else
                            frmResult.add("Can't preraster files.")
                        End If
                    End If
                End If
            End If
        Next

        If iComp > 0 Then

            Try
                frmResult.add(getText(172)) 'Compose files component
                System.Windows.Forms.Application.DoEvents() 'Enable operator interface

            Catch ex As Exception

                frmResult.add("Error on compose files.")

            End Try

            ' The result is described with unit 0, divisor 40 and the same X range as
            ' CreateAuxInfoUp. Its path matches the output argument that executeComposa builds
            ' from CompositionName.Text.
            infResult.Init(getDefPars)
            infResult.setUnitat(0)
            infResult.setDivisor(40)
            infResult.setMinX(0)
            infResult.setMaxX(100)
            infResult.setPreRasterName(sTargetDir & "\" & CompositionName.Text & EXTENSION_PRERASTER)
            infResult.setDataTypePreraster()
            infResult.setName(CompositionName.Text)
            infResult.setLocalPath(sTargetDir & "\" & CompositionName.Text & EXTENSION_PRERASTER)

            Dim crop As Int32 = 0
            Dim opt As Int32 = 1
            Try
                If (CHK_Crop.Checked) Then
                    crop = 1
                Else
                    crop = 0
                End If

                ' Option 0 for fewer than 7 rows and 1 otherwise, the same threshold as the size
                ' check above.
                If (CType(FilesComposeList.Rows.Count, Int32) < 7) Then
                    opt = 0
                Else
                    opt = 1
                End If
                ' CInt rounds the separation and paper values before executeComposa scales them.
                iResult = executeComposa(crop, CInt(separation), CInt(dPaperSize), opt)

            Catch ex As Exception

                frmResult.add("Error executing composition.")

            End Try

            If (iResult = 0) And (preview = True) Then
                Try
                    frmResult.add(getText(173)) 'Visualitzant la composicio
                    System.Windows.Forms.Application.DoEvents() 'Enable operator interface

                Catch ex As Exception

                    frmResult.add("Error in composition.")

                End Try

                Try
                    Dim frm As New FRM1200

                    frm.TRB0600.Value = 0
                    frm.TRB0601.Value = 100
                    frm.ICON_PLT_STATE.Visible = False
                    frm.PercentPrint.Visible = False
                    frm.enableControls(False)
                    frm.GB_information.Visible = False
                    frm.GB_controls.Visible = False
                    ' Passes the result to FRM1200 as a one-item list, after hiding its plotting,
                    ' progress and control groups and setting TRB0600 and TRB0601 to 0 and 100.
                    frm.Init(item2ListOfItem(infResult))
                    frm.Show()
                    frmResult.Close()

                Catch ex As Exception
                    frmResult.add("Error viewing result file")
                    System.Windows.Forms.Application.DoEvents()
                End Try
            ElseIf iResult <> 0 Then
                Try
                    frmResult.add(getText(174))
                    System.Windows.Forms.Application.DoEvents()
                Catch ex As Exception
                    frmResult.add("Error in composition.")
                End Try
            End If
        End If

        ' No copies means nothing was composed; 1 tells PrintComposition to report an error.
        If iComp = 0 Then
            Return 1
        End If
        Return iResult
        Finally
            frmResult.Close()
            frmResult.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Composes every file directly inside sFolderPath using the crop, separation and width from
    ''' oComp, and collects a text report in sMsg. It deletes each original once it has been copied.
    ''' It either shows the report and FRM0200 (bShow) or, on success without bShow, passes the
    ''' result to enviaFitxer.
    ''' </summary>
    Public Function makeOutputFromFolder( _
    ByVal sFolderPath As String, _
    ByVal oComp As oCompositionSettings, _
    ByVal sOutName As String, ByVal bShow As Boolean) _
    As Int32


        Dim bOk As Boolean
        Dim dWidth As Double
        Dim dHeight As Double
        Dim iResult As Int32
        Dim sMsg As String = ""
        Dim empty As Boolean = True

        Try

            sMsg = getText(170) & vbCrLf 'Fent la composicio
            System.Windows.Forms.Application.DoEvents()

            clearDirectory(sCompositionDir)
            sMsg = sMsg & getText(171) & vbCrLf & vbCrLf 'Esborrant els fitxers
            System.Windows.Forms.Application.DoEvents()

        Catch ex As Exception

            sMsg = sMsg & "Error on cleaning directory." & vbCrLf

        End Try

        Dim iComp As Int32 = 0
        Dim bRes As Boolean = False


        Dim auxInfoUp As New oInfoUp


        ' Paper width and separation come from the passed settings, not from the form's text
        ' boxes.
        Dim dPaperSize As Double = oComp.getDefaultWidth
        Dim separation As Double = oComp.getSeparation

        For Each sPath As String In System.IO.Directory.GetFiles(sFolderPath)

            auxInfoUp.setName(Path2FileName(sPath))
            auxInfoUp.setLocalPath(sPath)

            ' The field iCompType is passed ByRef, so after the loop it holds the type detected
            ' for the last file. This affects later open-dialog filters.
            auxInfoUp = CreateAuxInfoUp(sPath, iCompType)
            bRes = NewpreRasteritza(sPath, auxInfoUp)

            If bRes Then

                ' iComp is the number of files accepted so far, so rejected files share a number
                ' with the next accepted one.
                sMsg = sMsg & _
                "    File " & iComp & " added: " & auxInfoUp.getName & vbCrLf
            Else

                sMsg = sMsg & _
                "    File " & iComp & " not added: " & auxInfoUp.getName & vbCrLf
            End If

            If (GetFileSize(auxInfoUp, dWidth, dHeight)) Then

                ' Same rule as the fewer-than-7-rows case in makeOutput: a file counts as too
                ' large only when both dimensions plus two separations exceed the paper.
                If ((dWidth + (separation * 2) > dPaperSize) And (dHeight + (separation * 2) > dPaperSize)) Then

                    If MsgBox("File  " & auxInfoUp.getName & _
                    "  is too large for this paper. Do you " & _
                    "want to delete it?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        Try
                            ' Deletion failures are ignored, and the file stays out of the
                            ' composition either way.
                            System.IO.File.Delete(auxInfoUp.getPath)
                        Catch ex As Exception
                        End Try
                    End If
                Else


                    If bRes Then


                        ' Exactly one copy per source file here, with no copy count.
                        System.IO.File.Copy(auxInfoUp.getPreRasterName, _
                         sCompositionDir & "\" & iComp, True)


                        'Esborar original
                        System.IO.File.Delete(auxInfoUp.getPath)


                        iComp = iComp + 1


                    Else

                        sMsg = sMsg & "Can't preraster files." & vbCrLf

                    End If

                End If
            End If
        Next

        If iComp > 0 Then

            Try
                sMsg = sMsg & vbCrLf & _
                getText(172) & vbCrLf  'Compose files component
                System.Windows.Forms.Application.DoEvents() 'Enable operator interface

            Catch ex As Exception

                sMsg = sMsg & "Error on compose files." & vbCrLf

            End Try

            infResult.Init(getDefPars)
            infResult.setUnitat(0)
            infResult.setDivisor(40)
            infResult.setMinX(0)
            infResult.setMaxX(100)
            infResult.setPreRasterName(sTargetDir & "\" & CompositionName.Text & _
             EXTENSION_PRERASTER)
            infResult.setDataTypePreraster()
            ' The reported name is sOutName, while the pre-raster path still uses
            ' CompositionName.Text, so that text box determines where the output is written.
            infResult.setName(sOutName)
            infResult.setLocalPath(sTargetDir & "\" & CompositionName.Text & _
             EXTENSION_PRERASTER)

            Dim crop As Int32 = If(oComp.getcrop, 1, 0)
            Dim opt As Int32 = 1

            Try


                ' Here the option switches at 5 accepted files, not at 7 grid rows as in
                ' makeOutput.
                If iComp < 5 Then
                    opt = 0
                Else
                    opt = 1
                End If

                iResult = executeComposa(crop, CInt(separation), _
                CInt(dPaperSize), opt)

            Catch ex As Exception

                sMsg = sMsg & "Error executing composition." & vbCrLf

            End Try

            If iResult <> 0 Then
                Try
                    sMsg = sMsg & getText(174) & vbCrLf
                    System.Windows.Forms.Application.DoEvents()

                Catch ex As Exception

                    sMsg = sMsg & "Error in composition." & vbCrLf

                End Try
            Else
                sMsg = sMsg & vbCrLf & "Out file: " & infResult.getName & vbCrLf
            End If

            If bShow Then
                ' MsgBox returns MsgBoxResult.Ok, which is non-zero and converts to True, so
                ' FRM0200 opens after the report is dismissed, even when the composition failed.
                If MsgBox(sMsg) Then
                    Dim frm As New FRM0200
                    Dim l As New List(Of oInfoUp)
                    Try
                        l.Add(infResult)
                        frm.setPars(l)
                        ' Init(2) is the same mode PrintComposition uses when handing over
                        ' infResult.
                        frm.Init(2)
                        frm.ShowDialog()
                        Me.Close()
                        Me.Dispose()

                    Catch ex As Exception

                        frm.Close()
                        Me.Close()
                        Me.Dispose()
                    End Try
                End If
            ElseIf iResult = 0 Then
                ' Without bShow, a successful result is sent on directly with no dialog.
                enviaFitxer(infResult)
            End If

        Else

            If bShow Then
                sMsg = sMsg & "No files to compose" & vbCrLf
                MsgBox(sMsg)
            End If

        End If


    End Function
#End Region

#Region "open file original"
    ''' <summary>
    ''' With a known type, the dialog is limited to that filter. Otherwise the HPGL filter is set,
    ''' ISO is added through the extra True argument, and HPGL is preselected.
    ''' </summary>
    Private Sub setType(ByVal o As OpenFileDialog)
        If iCompType <> -1 Then
            setFilter2Dialog(o, iCompType)
            o.FilterIndex = iCompType
        Else
            setFilter2Dialog(o, TYPE_HPGL)
            setFilter2Dialog(o, TYPE_ISO, True)
            o.FilterIndex = TYPE_HPGL
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick one file for the path box and preview, showing its detected type and
    ''' size. The file is not added to the grid here.
    ''' </summary>
    Private Sub Button_file_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_file.Click

        Dim bRes As Boolean
        Dim iType As Int32
        Dim auxInfoUp As New oInfoUp
        Dim myDialog As New OpenFileDialog()
        bRes = False

        PIC_preview.Visible = True

        myDialog.Multiselect = False
        myDialog.RestoreDirectory = True
        If myDialog.ShowDialog(Me) = DialogResult.OK Then
            TXT1400.Text = myDialog.FileName
            auxInfoUp = CreateAuxInfoUp(myDialog.FileName, iType)
            ' Types 0 and 1 are labelled HPGL and ISO; any other type leaves the previous label.
            If iType = 0 Then
                FileType.Text = "HPGL"
            ElseIf iType = 1 Then
                FileType.Text = "ISO"
            End If
            bRes = NewpreRasteritza(myDialog.FileName, auxInfoUp)
            If Not bRes Then
                MsgBox(getText(43, True), MsgBoxStyle.Exclamation, getText(52))

            Else
                NewPreView(auxInfoUp)
                auxInfoUp = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds an oInfoUp for a file: detects its type with getFileType and gets the unit and
    ''' divisor for that type from the extensions table. Returns the type through iType. On an
    ''' exception it shows a message and still returns the partly filled object.
    ''' </summary>
    Private Function CreateAuxInfoUp(ByVal sPath As String, ByRef iType As Integer) As oInfoUp
        Dim iDiv As Integer
        Dim iUnitats As Integer
        Dim oInfo As New oInfoUp

        Try


            oInfo.Init(getDefPars)
            iType = getFileType(sPath, 100)
            oInfo.setExtensio(iType)
            getDefPars.getExtensions.UnitatMagnitud(iType, iUnitats, iDiv)
            oInfo.setUnitat(iUnitats)
            oInfo.setDivisor(iDiv)
            oInfo.setMinX(0)
            oInfo.setMaxX(100)
            oInfo.setName(Path2FileName(sPath))
            oInfo.setLocalPath(sPath)

            Return oInfo
        Catch ex As Exception
            MsgBox("Error creating auxiliar info.", MsgBoxStyle.Information)
            Return oInfo

        End Try
    End Function

    ''' <summary>
    ''' Adds the path in TXT1400 as one row with 1 copy, but only if FRM1100 is accepted. The row's
    ''' Tag keeps the oInfoUp that makeOutput casts back.
    ''' </summary>
    Private Sub Button_AddSingle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_AddSingle.Click

        Dim bRes As Boolean
        Dim iType As Int32
        Dim oInfo As oInfoUp

        Dim row As Integer

        Try
            If System.IO.File.Exists(TXT1400.Text) Then
                oInfo = New oInfoUp()
                bRes = False
                oInfo = CreateAuxInfoUp(TXT1400.Text, iType)

                Dim frm As New FRM1100

                frm.setPars(oInfo)
                frm.ShowDialog(Me)

                If frm.GetAccept_Cancel Then

                    'Original file (normalized) text and 1 copy.

                    row = FilesComposeList.Rows.Add(New String() {TXT1400.Text, 1})
                    FilesComposeList.Rows.Item(row).Tag = oInfo
                    ' Refreshes the file-count label from the grid, since Button_Delete_Click
                    ' later subtracts from this value.
                    FileNum.Text = FilesComposeList.RowCount

                End If

            Else

                MsgBox("File path doesn't exists.", MsgBoxStyle.Information)

            End If


        Catch ex As Exception
            MsgBox("Error adding single file.", MsgBoxStyle.Information)
        End Try

    End Sub

    ''' <summary>
    ''' Adds many files at once, pre-rasterizing each one. A file that fails is reported and
    ''' skipped, and the loop continues with the rest. Each successful file becomes a row with 1
    ''' copy.
    ''' </summary>
    Private Sub Button_AddMultiple_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_AddMultiple.Click
        Dim myDialog As New OpenFileDialog()
        Dim bRes As Boolean
        Dim i As Int32 = 0
        Dim iType As Int32
        Dim auxInfoUp As New oInfoUp

        Try
            PIC_preview.Visible = False
            FileSize.Text = "- - - -"
            FileType.Text = "- - - -"
            myDialog.Multiselect = True
            myDialog.RestoreDirectory = True
            If myDialog.ShowDialog(Me) = DialogResult.OK Then

                'set copies and text
                Dim count As Integer = FilesComposeList.RowCount() 'Nomes s'insereix 1 copia mentre sigui del directori

                While i < myDialog.FileNames.Count()

                    auxInfoUp = CreateAuxInfoUp(myDialog.FileNames(i), iType)
                    ' Keeps the form responsive between the possibly slow pre-raster calls.
                    Application.DoEvents()
                    bRes = NewpreRasteritza(myDialog.FileNames(i), auxInfoUp)

                    If bRes Then

                        'Original file (normalized)
                        Dim iRow As Integer = FilesComposeList.Rows.Add(New String() {myDialog.FileNames(i), 1})
                        FilesComposeList.Rows.Item(iRow).Tag = auxInfoUp
                    Else

                        MsgBox("Can't add: " & myDialog.FileNames(i), MsgBoxStyle.Information)
                    End If

                    i = i + 1
                End While
                FileNum.Text = FilesComposeList.RowCount

            End If
        Catch ex As Exception
            MsgBox("Error adding multiple files.", MsgBoxStyle.Information)
        End Try

    End Sub
#End Region

#Region "Delete"
    ''' <summary>
    ''' Resets the composition: empties the grid and working folder, and clears the detected type so
    ''' setType offers both filters again.
    ''' </summary>
    Private Sub Button_DeleteAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_DeleteAll.Click
        FilesComposeList.Rows.Clear()
        clearDirectory(sCompositionDir)
        iCompType = -1
        FileType.Text = "- - - -"
        FileNum.Text = 0
    End Sub

    Private Sub Button_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Delete.Click
        Dim iCount As Int32 = 0
        Dim iRet As Int32 = 0

        iCount = FilesComposeList.SelectedRows.Count()
        For Each r As DataGridViewRow In FilesComposeList.SelectedRows
            FilesComposeList.Rows.Remove(r)
        Next
        ' Relies on FileNum holding a number; it is decremented by the selected count instead of
        ' re-read from RowCount.
        FileNum.Text = CType(FileNum.Text, Integer) - iCount
    End Sub

    Private Sub DGV1400_UserDeletedRow(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles FilesComposeList.UserDeletedRow

        FileNum.Text = FilesComposeList.RowCount

    End Sub
#End Region

#Region "Preview"

    ''' <summary>
    ''' Runs a previewed composition after checking for rows, a numeric paper size and a numeric
    ''' separation, so that the CType conversions in makeOutput succeed.
    ''' </summary>
    Private Sub PBPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBPreview.Click
        Dim row As DataGridViewRow
        Dim sFilename As String = ""

        If FilesComposeList.RowCount = 0 Then
            MsgBox("No files to compose", MsgBoxStyle.Information, "")
        Else

            If IsNumeric(PaperSize.Text) Then

                If IsNumeric(CB_separation.Text) Then

                    For Each row In FilesComposeList.Rows

                    Next

                    makeOutput(True)

                Else
                    MsgBox("Set separation.", MsgBoxStyle.Information)
                End If

            Else
                MsgBox("Set paper size.", MsgBoxStyle.Information)
            End If


        End If


    End Sub
#End Region

#Region "Print"

    ''' <summary>
    ''' Saves settings, composes without preview, and on a 0 result hands infResult to FRM0200 in
    ''' mode 2 and closes this form. A non-zero result from makeOutput stops the process before
    ''' FRM0200 opens.
    ''' </summary>
    Private Sub PrintComposition()

        Dim frmInfo As New FRM0200
        Dim listAuxInfo As New List(Of oInfoUp)

        Try
            ' SaveSettings stores the separation as a number, so it is checked first.
            If Not IsNumeric(CB_separation.Text) Then
                MsgBox("Set separation.", MsgBoxStyle.Information, "")
                Return
            End If
            SaveSettings()

            ' Settings are saved even when the grid is empty.
            If FilesComposeList.RowCount() = 0 Then
                MsgBox("No files to compose.", MsgBoxStyle.Information, "")
            Else

                If (IsNumeric(PaperSize.Text)) Then
                    If makeOutput(False) <> 0 Then
                        MsgBox("Error in composition.", MsgBoxStyle.Information, "")
                        Return
                    End If
                    listAuxInfo.Add(infResult)
                    frmInfo.setPars(listAuxInfo)
                    frmInfo.Init(2)
                    frmInfo.ShowDialog()
                    ' The form is disposed after FRM0200 returns because the print dialog is
                    ' modal.
                    Me.Close()
                    Me.Dispose()
                Else
                    MsgBox("Set paper size.", MsgBoxStyle.Information, "")
                End If

            End If
        Catch ex As Exception

            MsgBox("Error printing composition.", MsgBoxStyle.Information, "")
            frmInfo.Close()
            Me.Close()
            Me.Dispose()

        End Try
    End Sub

    Private Sub PBPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBPrint.Click
        PrintComposition()
    End Sub

#End Region

#Region "Language and close"

    ''' <summary>
    ''' Replaces control captions with entries from language table 17, but only when an entry is
    ''' non-empty, so the designer text stays otherwise. Index 14 is not used. Paper-size and
    ''' separation labels get " (mm)" appended. Errors are swallowed, leaving whichever captions
    ''' were already set.
    ''' </summary>
    Private Sub LoadLanguage()
        Try
            Dim ffl As FormLang = getLang.getFormLang(17)
            If (String.Compare(ffl.getNom(0), "") <> 0) Then
                Text = ffl.getNom(0)
            End If

            If (String.Compare(ffl.getNom(1), "") <> 0) Then
                GBadd.Text = ffl.getNom(1)
            End If

            If (String.Compare(ffl.getNom(2), "") <> 0) Then
                GBcompose.Text = ffl.getNom(2)
            End If

            If (String.Compare(ffl.getNom(3), "") <> 0) Then
                Button_AddSingle.Text = ffl.getNom(3)
            End If

            If (String.Compare(ffl.getNom(4), "") <> 0) Then
                Button_AddMultiple.Text = ffl.getNom(4)
            End If

            If (String.Compare(ffl.getNom(5), "") <> 0) Then
                LBLfilesize.Text = ffl.getNom(5)
            End If

            If (String.Compare(ffl.getNom(6), "") <> 0) Then
                LBLpapersize.Text = ffl.getNom(6) + " (mm)"
            End If

            If (String.Compare(ffl.getNom(7), "") <> 0) Then
                LBLfilename.Text = ffl.getNom(7)
            End If

            If (String.Compare(ffl.getNom(8), "") <> 0) Then
                Button_DeleteAll.Text = ffl.getNom(8)
            End If

            If (String.Compare(ffl.getNom(9), "") <> 0) Then
                LBLnumfiles.Text = ffl.getNom(9)
            End If

            If (String.Compare(ffl.getNom(10), "") <> 0) Then
                GBadvanced.Text = ffl.getNom(10)
            End If

            If (String.Compare(ffl.getNom(11), "") <> 0) Then
                CHK_Crop.Text = ffl.getNom(11)
            End If

            If (String.Compare(ffl.getNom(12), "") <> 0) Then
                Files_sep.Text = ffl.getNom(12) + " (mm)"
            End If

            If (String.Compare(ffl.getNom(13), "") <> 0) Then
                LBLfileType.Text = ffl.getNom(13)
            End If

            If (String.Compare(ffl.getNom(15), "") <> 0) Then
                FilesComposeList.Columns(0).HeaderText = ffl.getNom(15)
            End If

            If (String.Compare(ffl.getNom(16), "") <> 0) Then
                FilesComposeList.Columns(1).HeaderText = ffl.getNom(16)
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub ButtonEscape_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEscape.Click

        Me.Close()
    End Sub
    ''' <summary>
    ''' Same action as PBPrint_Click.
    ''' </summary>
    Private Sub ButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrint.Click
        PrintComposition()
    End Sub
#End Region

End Class
