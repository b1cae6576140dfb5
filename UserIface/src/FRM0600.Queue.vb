Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Resources
Imports System.Threading


Partial Public Class FRM0600
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns -1 when zero rows or several rows are selected, so callers must accept -1 as "no
    ''' single position".
    ''' </summary>
    Public Function iPos1Sel() As Integer

        'mirem que si 2 files en ordre impossible
        If utl.SelectedRows.Count > 1 Or utl.SelectedRows.Count = 0 Then Return -1
        'agafem que realment hi ha un item seleccionat
        Return utl.SelectedRows(0).Index

    End Function


#Region "Event Procedures"

    Private Function dialog2list(ByVal o As OpenFileDialog, ByRef l As List(Of oInfoUp), Optional ByVal checkRaster As Boolean = True) As Integer

        Dim i As Integer = 0
        Dim divisor As Integer, magni As Integer
        Dim ftype As Integer
        ' Only files that pass rasterising are counted here, while i counts every selected file.
        ' The message below appears only when the two differ.
        Dim workok As Integer = 0
        Dim results As Boolean = True

        'passem els filenames a la llista
        While i < o.FileNames.Count

            Dim ofile As New oInfoUp

            ofile.Init(getDefPars)
            'we found the file type
            ftype = RasterAndTypes.getFileType(o.FileNames(i), 100)
            'we ask for unit and divisor
            getDefPars.getExtensions().UnitatMagnitud(ftype, magni, divisor)
            ofile.setExtensio(ftype)
            ofile.setUnitat(magni)
            ofile.setDivisor(divisor)
            'per defecte només imprimim 1 patró
            ofile.setMinX(0)
            ofile.setMaxX(100)
            'we keep the readable name of the file
            ofile.setName(Path2FileName(o.FileNames(i)))
            ofile.setLocalPath(o.FileNames(i))
            If (checkRaster) Then
                ' With checkRaster False every file is accepted without rasterising, so the caller
                ' must handle files that cannot be rasterised.
                results = NewpreRasteritza(o.FileNames(i), ofile)
            Else
                results = True
            End If
            'check if fits in plotter
            If getDefPars.getAutoRotate Then
                Dim dlg1400 As New FRM1400
                Dim Wsource As Double, Wplotter As Double
                dlg1400.GetFileSize(ofile, Wplotter, Wsource)
                ' Switch to mode 3 only when the file is wider than the plotter but its width at
                ' the current scale fits the default width. Example: source 1200, plotter 900,
                ' scale 50 gives 600; with a default width of 1000 the mode is 3. Any other case
                ' gives 2.
                If Wsource > Wplotter And Wsource * ofile.getScale / 100 < getCompSettings().getDefaultWidth Then
                    ofile.setMirror(3)
                Else
                    ofile.setMirror(2)
                End If
            End If

            If results Then
                l.Add(ofile)
                ' Keeps the window responsive while a long multi-file selection is processed one
                ' file at a time.
                Application.DoEvents()
                workok += 1 'comptem els que s'han afegit correctament
            End If

            i += 1

        End While

        'avisem si algun arxiu no s'ha convertit
        If workok < i Then
            MsgBox(vbCrLf & "            Files added: " & workok & " of " & i & "            " & vbCrLf)
        End If
        ' Returns the number of files added to l. Rejected files are left out, so l can be shorter
        ' than the selection or empty.
        Return workok

    End Function


    ''' <summary>
    ''' Mostra la imatge, sempre a escala 100%
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub view_Click()

        Dim form5 As OpenFileDialog

        Dim numOK As Integer

        'check if the actFormShow is already visible to Hide or Close it
        Try
            ' Only one preview window is kept. Errors while closing a previous one are ignored so
            ' a new preview can still open.
            If actFormShow IsNot Nothing Then actFormShow.Close()
        Catch ex As Exception

        End Try

        form5 = New OpenFileDialog()
        form5.Multiselect = False


        'desem en una llista d'objectes per transportar a la pantalla
        'seleccionem com filtre els tipus de fitxers gràfics suportats
        'canvi per a pdf i que permeti veure tot. Primer menú obert
        setFilter2Dialog(form5, cte.TYPE_HPGL, False)      'gràfic vectorial actualment
        setFilter2Dialog(form5, cte.TYPE_ISO, True)       'ISO-6 aviation chart

        form5.Filter &= "|All|*.*"                  'tots els fitxers
        ' FilterIndex is 1-based, so 3 picks the third filter pair. That pair is the All entry
        ' only while each setFilter2Dialog call adds one pair.
        form5.FilterIndex = 3 'mostra tots els tipus 

        If form5.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            'registrem el que demana el client
            form5.RestoreDirectory = True
            Dim lFiles As New List(Of oInfoUp)

            numOK = dialog2list(form5, lFiles)

            ' The preview opens only when the single chosen file was rasterised; otherwise nothing
            ' is shown.
            If numOK = 1 Then
                actFormShow = New FRM1200
                ' Sets the trackbars to the full 0 to 100 range, matching the ViewPartialPrint
                ' call below.
                actFormShow.TRB0600.Value = 0
                actFormShow.TRB0601.Value = 100
                actFormShow.ICON_PLT_STATE.Visible = False
                actFormShow.PercentPrint.Visible = False
                actFormShow.TimerPreviewPrint.Stop()
                actFormShow.GB_controls.Enabled = True
                actFormShow.GB_information.Visible = True
                actFormShow.GB_controls.Visible = True
                actFormShow.Init(lFiles)
                'direem que és un arxiu només i escalem 100%
                actFormShow.ViewPartialPrint(0, 100, lFiles(0).getMirror)
                actFormShow.Show()
            End If

        End If


    End Sub


    Private Sub afegir_Click()
        Dim form2 As New OpenFileDialog


        'desem en una llista d'objectes per transportar a la pantalla
        'seleccionem com filtre els tipus de fitxers gràfics suportats
        form2.Multiselect = True
        setFilter2Dialog(form2, cte.TYPE_HPGL, False)       'gràfic vectorial actualment
        setFilter2Dialog(form2, cte.TYPE_ISO, True)       'ISO-6 aviation chart
        form2.Filter &= "|All|*.*"                    'tots els fitxers
        form2.FilterIndex = 3 'mostra tots els tipus 

        If form2.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            'registrem el que demana el client
            form2.RestoreDirectory = True

            Dim lFiles2 As New List(Of oInfoUp)
            'afegir-lo a la cua
            Dim numOK As Integer = dialog2list(form2, lFiles2)
            ' The queue dialog opens only when at least one file was accepted.
            If numOK > 0 Then
                Dim dlg0200 As New FRM0200
                FRM0200.setPars(lFiles2) 'l'afegeix sense esc.
                FRM0200.ShowDialog()
            End If

        End If

    End Sub

    Private Sub ShowFromQueue(ByVal iTablePos As Integer)
        Dim filename As String = ""
        Dim humanName As String = ""
        Dim ok As Boolean = True
        Dim estat As Integer
        Dim oInfo As New oInfoUp
        Dim lFiles As New List(Of oInfoUp)
        Dim divisor As Integer, magni As Integer, ftype As Integer

        'check if the actFormShow is already visible to close it
        Try
            ' Closes any open preview first so only one preview window is kept.
            If actFormShow IsNot Nothing Then actFormShow.Close()
        Catch ex As Exception

        End Try

        Try

            'existeix. Agafem el nom
            oInfo.Init(getDefPars)
            'mirem si és estàtica o dinàmica segons desem al FIFO
            oInfo.setExtensio(trans.getLastPartialInfo(iTablePos).getExtensio)

            ' This uses the current server's host and port, so the same queue position can resolve
            ' to a different file after the server changes.
            ok = JobList.Job2Name(trans.getLastPartialInfo(iTablePos).getJob, getServers.Actual.getHost, getServers.Actual.getPort, filename, humanName)

            If Not ok Then
                MsgBox("No file")
                Exit Sub
            End If

            oInfo.setPath(filename)
            oInfo.setLocalPath(filename)
            oInfo.setName(humanName)

            ftype = RasterAndTypes.getFileType(filename, 100)

            'obtenim els valors de l'extensió de la llista que carrega el prog.
            'segons si són d'usuari o de sistema
            getDefPars.getExtensions.UnitatMagnitud(ftype, magni, divisor)
            oInfo.setUnitat(magni)
            oInfo.setDivisor(divisor)

            ' The type detected from the file replaces the one copied from the queue entry above.
            oInfo.setExtensio(ftype)

            ' A TMP file is used as its own preraster, so it is not rasterised again. Printing is
            ' also hidden for it further down.
            If ftype = cte.TYPE_TMP Then
                oInfo.setPreRasterName(filename)
                oInfo.setDataTypePreraster()
            Else
                ok = NewpreRasteritza(filename, oInfo)
            End If

            'Si existeix arxiu, comencem a construir el formulari
            'Sinó no. 
            If ok Then
                lFiles.Add(oInfo)
                Dim frm As New FRM1200
                actFormShow = frm
                estat = trans.getLastPartialInfo(iTablePos).getServerState
                frm.Init(lFiles)
                frm.GB_information.Visible = True
                frm.GB_controls.Visible = True
                If ftype = cte.TYPE_TMP Then
                    frm.ICON_PRINT.Visible = False
                Else
                    frm.ICON_PRINT.Visible = True
                End If
                ' A job waiting to print shows only the strip range returned by trans. A printing
                ' job shows live progress and its controls are locked. Any other state shows the
                ' full 0 to 100 range.
                Select Case estat
                    'adaptem la visualització segons el que pot fer/veure
                    Case cte.ST_WAIT_PRINT
                        trans.GetInfo(oInfo, iTablePos) 'li demanem quins strips pot visualitzar
                        frm.ViewPartialPrint(oInfo.getMinX, oInfo.getMaxX, oInfo.getMirror)
                        frm.ICON_PLT_STATE.Visible = False
                        frm.PercentPrint.Visible = False
                        frm.TimerPreviewPrint.Stop()
                        frm.GB_controls.Enabled = True
                    Case cte.ST_PRINTING
                        trans.GetInfo(oInfo, iTablePos) 'li demanem quins strips pot visualitzar
                        frm.ICON_PLT_STATE.Visible = True
                        frm.PercentPrint.Visible = True
                        frm.TimerPreviewPrint.Start()
                        frm.GB_controls.Enabled = False
                    Case Else
                        frm.TRB0600.Value = 0
                        frm.TRB0601.Value = 100
                        frm.ICON_PLT_STATE.Visible = False
                        frm.PercentPrint.Visible = False
                        frm.TimerPreviewPrint.Stop()
                        frm.GB_controls.Enabled = True
                End Select
                frm.Show()
            Else
                MsgBox("Cannot raster file")
            End If

        Catch ex As Exception
            MsgBox("Error searching file")
        End Try


    End Sub

    'Enviament directe a plotter sense passar per la cua
    Private Sub DirectPrint()
        Dim form2 As New OpenFileDialog
        Dim i As Integer
        Dim numOK As Integer

        'desem en una llista d'objectes per transportar a la pantalla
        'seleccionem com filtre els tipus de fitxers gràfics suportats
        form2.Multiselect = True
        setFilter2Dialog(form2, cte.TYPE_HPGL, False)      'gràfic vectorial actualment
        setFilter2Dialog(form2, cte.TYPE_ISO, True)       'ISO-6 aviation chart
        form2.Filter &= "|All|*.*"                    'tots els fitxers
        form2.FilterIndex = 3 'mostra tots els tipus 

        If form2.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            'registrem el que demana el client
            form2.RestoreDirectory = True

            Dim lFiles2 As New List(Of oInfoUp)
            'nomes gestiona els arxius que poden ser rasteritzats a plotter
            numOK = dialog2list(form2, lFiles2)

            'afegir-lo a la cua
            'posar a tinta, paper, retallar.
            i = 0
            While i < lFiles2.Count
                Dim filename As String
                ' Only files accepted by dialog2list are sent, each by its local path and without
                ' entering the queue.
                filename = lFiles2(i).getLocalPath()
                sndFile2Print.sendFromDirectPrint(filename)
                i += 1
            End While
        End If
    End Sub

    Private Sub OpcioModificar()
        Dim iLast As Integer
        Dim lList As New List(Of Integer)

        trans.ListOfIndex(lList)

        Try
            ' Editing is only offered when trans lists exactly one item.
            If lList.Count = 1 Then

                ' Print jobs are edited in FRM0200 with Init(1); any other mark type is edited in
                ' FRM0300.
                If trans.getLastPartialInfo(lList(0)).getTipusMarcada = cte.TIPUS_MARCADA_PRINT Then
                    Dim dlg0200 As FRM0200
                    Dim oInfo As New oInfoUp
                    iLast = trans.GetInfo(oInfo, lList(0))
                    dlg0200 = New FRM0200
                    dlg0200.setPars(oInfo)
                    dlg0200.Init(1)
                    dlg0200.ShowDialog()
                Else
                    Dim dialeg As New FRM0300()
                    dialeg.setPars(trans.getLastPartialInfo(lList(0)))
                    dialeg.ShowDialog()
                End If

            End If
        Catch ex As Exception

        End Try

        lList = Nothing

    End Sub

    Private Sub OpcioEliminar()
        Dim iRes As Integer
        Dim lList As New List(Of Integer)
        Dim i As Integer

        If utl.SelectedRows.Count > 0 Then
            'duu diàleg només un cop 
            If MsgBox(mMsgs.getText(46, False), MsgBoxStyle.OkCancel, mMsgs.getText(48, False)) = MsgBoxResult.Ok Then
                'demana posició de la cua i l'elimina
                Try
                    ' The jobs to delete come from trans, not from the grid rows. An exception
                    ' stops the remaining deletions and leaves the selection as it is.
                    trans.ListOfJobs(lList)
                    For Each i In lList
                        iRes = trans.Elimina(i, False)
                    Next
                    lList = Nothing
                    utl.ClearSelection()
                Catch ex As Exception
                End Try
            End If
        End If

    End Sub

    Private Sub OpcioMesPrio()
        ' iPos1Sel can pass -1 here when the selection is empty or has several rows.
        Dim iRes As Integer = trans.MesPrio(iPos1Sel)
    End Sub

    Private Sub OpcioMenysPrio()
        Dim iRes As Integer = trans.MenysPrio(iPos1Sel)
    End Sub

    Private Sub Old_OpcioChk()

        Dim i As Integer

        Try
            ' This older variant calls ChkAdd for any selection and does not check for a printing
            ' row.
            If utl.SelectedRows.Count > 0 Then

                i = trans.ChkAdd()

            Else

                i = trans.ChkFirstAdd()

            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub OptionChk()

        Dim i As Integer

        Try
            If utl.SelectedRows.Count = 0 Then

                i = trans.ChkFirstAdd()

            Else

                ' With exactly one row selected, a job already printing cannot receive a step
                ' before it, so the step goes to the first position, as when nothing is selected.
                If utl.SelectedRows.Count = 1 Then
                    If trans.pos2State(utl.SelectedRows.Item(0).Index) = cte.ST_PRINTING Then
                        i = trans.ChkFirstAdd()
                    Else
                        i = trans.ChkAdd()
                    End If

                Else
                    'mes d'un seleccionats, la primera al final
                    i = trans.ChkAdd()
                End If

            End If


        Catch ex As Exception

        End Try
    End Sub

    ''' <remarks>
    ''' Actualment si la posició seleccionada és ST_PRINT, es posa en posició 0. 
    ''' Es podria afegir a la posició 0 tant si es selecciona posició 0 com la posició ST_PRINT
    ''' </remarks>
    Private Sub OptionCut()

        Dim i As Integer

        Try
            If utl.SelectedRows.Count = 0 Then

                'afegir stop a primera posició
                i = trans.ChkFirstTall()

            Else

                If utl.SelectedRows.Count = 1 Then
                    ' Same rule as OptionChk: a printing row sends the cut to the first position.
                    If trans.pos2State(utl.SelectedRows.Item(0).Index) = cte.ST_PRINTING Then
                        'afegir stop a primera posició
                        i = trans.ChkFirstTall()
                    Else
                        'afegir stop a seleccionats
                        i = trans.ChkTall()
                    End If
                Else
                    'mes d'un seleccionat
                    i = trans.ChkTall()
                End If

            End If


        Catch ex As Exception

        End Try
    End Sub

    Private Sub OptionCutPlus()
        Dim i As Integer = 0

        Try
            If utl.SelectedRows.Count = 0 Then

                'afegir stop a primera posició
                i = trans.ChkFirstTallPlus()

            Else

                If utl.SelectedRows.Count = 1 Then
                    ' Same rule as OptionChk: a printing row sends the cut-plus to the first
                    ' position.
                    If trans.pos2State(utl.SelectedRows.Item(0).Index) = cte.ST_PRINTING Then
                        'afegir stop a primera posició
                        i = trans.ChkFirstTallPlus()
                    Else
                        'afegir stop a seleccionats
                        i = trans.ChkTallPlus()
                    End If
                Else
                    'mes d'un seleccionat
                    i = trans.ChkTallPlus()
                End If

            End If


        Catch ex As Exception

        End Try
    End Sub


    Private Sub OptionClean()
        Dim i As Integer = 0

        Try
            If utl.SelectedRows.Count = 0 Then

                'afegir stop a primera posició
                i = trans.AddFirstClean()

            Else

                If utl.SelectedRows.Count = 1 Then
                    ' Same rule as OptionChk: a printing row sends the clean step to the first
                    ' position.
                    If trans.pos2State(utl.SelectedRows.Item(0).Index) = cte.ST_PRINTING Then
                        'afegir stop a primera posició
                        i = trans.AddFirstClean()
                    Else
                        'afegir stop a seleccionats
                        i = trans.AddClean()
                    End If
                Else
                    'mes d'un seleccionat
                    i = trans.AddClean()
                End If

            End If


        Catch ex As Exception

        End Try
    End Sub


    Private Sub OpcioZoom()
        Try
            'només permetem si està seleccionat un treball
            If utl.SelectedRows.Count = 1 Then
                'Ens assegurem que l'arxiu està al servidor abans que el demanem
                If JobList.Existeix(trans.getLastPartialInfo(utl.SelectedRows.Item(0).Index).getJob, getServers.Actual.getHost, getServers.Actual.getPort) Then
                    ShowFromQueue(utl.SelectedRows.Item(0).Index)
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    'TinyProt provisional
    Public Sub ActivateSendFolder()

        ' The interval is reloaded from connection 0 on every call, so an edited timer setting
        ' takes effect the next time watching starts.
        TMR_Incoming.Interval = getServers.GetThisConnection(0).getTimerQueue()

        'mirem si la carpeta ja està definida
        'si no, l'activem
        getServers.GetThisConnection(0).setFolderStatus(True)
        XMLDataFiles.NEWsaveServers(getServers, sDataPath & cte.CONF & cte.CONFIGXML)

        ' A Tag of 1 means the folder is being watched and TMR_Incoming is running; 0 means it is
        ' stopped. These two methods are the only ones shown that change it.
        If FolderToPrint.Tag = 1 Then
            DisactivateSendFolder()
        Else

            FolderToPrint.Tag = 1
            TMR_Incoming.Enabled = True

            FolderToPrint.Image = getICO("\gestio cua\print folder ok.png")
        End If

    End Sub

    'TinyProt provisional
    Public Sub DisactivateSendFolder()

        getServers.GetThisConnection(0).setFolderStatus(False)
        XMLDataFiles.NEWsaveServers(getServers, sDataPath & cte.CONF & cte.CONFIGXML)

        FolderToPrint.Tag = 0
        TMR_Incoming.Enabled = False

        FolderToPrint.Image = getICO("\gestio cua\print folder ko.png")

    End Sub

    Public Sub ActivaAuto()
        'activa botó
        TMR_Refresh.Enabled = True 'timer activat
        TMR_status.Enabled = True
        ICON_CONNECT.Image = getICO("\indicadors\connect ok.png")
    End Sub

    Public Sub DesactivaAuto()
        'desactiva botó
        TMR_Refresh.Enabled = False
        TMR_status.Enabled = False
        ' The timers are stopped outside the Try, so a missing image or a failing ShowZeroState
        ' cannot leave them running.
        Try
            ICON_CONNECT.Image = getICO("\indicadors\NoConnection_anim.gif")
            StateLookAndFeel.ShowZeroState(Me)
        Catch ex As Exception

        End Try
    End Sub


    'Loads all the text in the corresponding language
    'Carrega tots els textos amb l'idioma corresponent
    Public Sub LoadLanguage()
        Try

            'Carrega nom
            'Loads name


            Dim fL As FormLang = getLang().getFormLang(6)

            If String.Compare(fL.getNom(0), "") <> 0 Then
                Me.Text = fL.getNom(0)
            End If
            If String.Compare(fL.getNom(1), "") <> 0 Then
                Me.CNTstate.Text = fL.getNom(1)
            End If

            If String.Compare(fL.getNom(4), "") <> 0 Then
                Me.MNU0604.Text = fL.getNom(4)
            End If
            If String.Compare(fL.getNom(5), "") <> 0 Then
                Me.CNTqueue.Text = fL.getNom(5)
            End If

            ' contextuals
            ' CONTEXTUALS and TOOLBAR

            If String.Compare(fL.getNom(6), "") <> 0 Then
                Me.MNU0600.Text = fL.getNom(6)   ' cua
            End If
            If String.Compare(fL.getNom(7), "") <> 0 Then
                Me.MNU0601.Text = fL.getNom(7)   ' veure
            End If
            If String.Compare(fL.getNom(8), "") <> 0 Then
                Me.MNU0602.Text = fL.getNom(8)   ' afegir
            End If
            If String.Compare(fL.getNom(9), "") <> 0 Then
                Me.MNU0603.Text = fL.getNom(9)   ' sortir
            End If

            If String.Compare(fL.getNom(10), "") <> 0 Then
                Me.MNU0610.Text = fL.getNom(10)   ' plotter
            End If
            If String.Compare(fL.getNom(11), "") <> 0 Then
                Me.MNU0611.Text = fL.getNom(11)   ' regle
            End If
            If String.Compare(fL.getNom(12), "") <> 0 Then
                Me.MNU0612.Text = fL.getNom(12)   ' programa
            End If
            If String.Compare(fL.getNom(13), "") <> 0 Then
                Me.MNU0613.Text = fL.getNom(13)   ' comunicacio
            End If

            If String.Compare(fL.getNom(15), "") <> 0 Then
                Me.MNU0620.Text = fL.getNom(15)   ' ajuda
            End If
            If String.Compare(fL.getNom(16), "") <> 0 Then
                Me.MNU0621.Text = fL.getNom(16)   ' Acerca de
            End If
            If String.Compare(fL.getNom(17), "") <> 0 Then
                Me.MNU0630.Text = fL.getNom(17)   ' servidors
            End If
            If String.Compare(fL.getNom(18), "") <> 0 Then
                Me.MNU0631.Text = fL.getNom(18)   ' servidor local
            End If
            If String.Compare(fL.getNom(29), "") <> 0 Then
                Me.MNU0640.Text = fL.getNom(29)   ' programes externs 1
            End If
            If String.Compare(fL.getNom(30), "") <> 0 Then
                Me.MNU0641.Text = fL.getNom(30)   ' programes externs 2
            End If

            If String.Compare(fL.getNom(21), "") <> 0 Then
                Me.PPU0600.Text = fL.getNom(21)   ' menu contextual
            End If

            If String.Compare(fL.getNom(22), "") <> 0 Then
                Me.Menu_modify.Text = fL.getNom(22)   ' modificar
            End If
            If String.Compare(fL.getNom(23), "") <> 0 Then
                Me.Menu_delete.Text = fL.getNom(23)   ' eliminar
            End If
            If String.Compare(fL.getNom(24), "") <> 0 Then
                Me.Menu_MoveUp.Text = fL.getNom(24)   ' moure amunt
            End If
            If String.Compare(fL.getNom(25), "") <> 0 Then
                Me.Menu_MoveDown.Text = fL.getNom(25)   ' moure abaix
            End If
            If String.Compare(fL.getNom(26), "") <> 0 Then
                Me.Menu_AddStop.Text = fL.getNom(26)   ' afegir stop
            End If
            If String.Compare(fL.getNom(27), "") <> 0 Then
                Me.Menu_AddCut.Text = fL.getNom(27)   ' retallar
            End If
            If String.Compare(fL.getNom(28), "") <> 0 Then
                Me.Menu_View.Text = fL.getNom(28)   ' veure
            End If
            If String.Compare(fL.getNom(20), "") <> 0 Then
                Me.Menu_AddCutPlus.Text = fL.getNom(20)   ' retall plus
            End If
            If String.Compare(fL.getNom(31), "") <> 0 Then
                Me.MNU0632.Text = fL.getNom(31)   ' sortir
            End If
            If String.Compare(fL.getNom(32), "") <> 0 Then
                Me.Menu_PatternPrint.Text = fL.getNom(32)   ' patró
            End If
            If String.Compare(fL.getNom(33), "") <> 0 Then
                Me.Menu_SendRenneren.Text = fL.getNom(33)   ' enviar tiquet
            End If
            If String.Compare(fL.getNom(34), "") <> 0 Then
                Me.Menu_DirectPrint.Text = fL.getNom(34)    'Directe a plotter
            End If

            If String.Compare(fL.getNom(40), "") <> 0 Then
                Me.ToolTip.SetToolTip(Me.icon_EDITFILE, fL.getNom(40))
            End If
            If String.Compare(fL.getNom(41), "") <> 0 Then
                Me.ToolTip.SetToolTip(Me.icon_DELETE, fL.getNom(41))
            End If
            If String.Compare(fL.getNom(42), "") <> 0 Then
                Me.ToolTip.SetToolTip(Me.icon_MOVEUP, fL.getNom(42))
            End If
            If String.Compare(fL.getNom(43), "") <> 0 Then
                Me.ToolTip.SetToolTip(Me.icon_MOVEDOWN, fL.getNom(43))
            End If
            If String.Compare(fL.getNom(44), "") <> 0 Then
                Me.ToolTip.SetToolTip(Me.icon_ADDSTOP, fL.getNom(44))
            End If
            If String.Compare(fL.getNom(45), "") <> 0 Then
                Me.ToolTip.SetToolTip(Me.icon_ADDCUT, fL.getNom(45))
            End If
            If String.Compare(fL.getNom(46), "") <> 0 Then
                Me.ToolTip.SetToolTip(Me.icon_ZOOM, fL.getNom(46))
            End If
            If String.Compare(fL.getNom(64), "") <> 0 Then
                Me.ToolTip.SetToolTip(Me.icon_ADDCUTPLUS, fL.getNom(64))
            End If
            'nou TinyProt

            If String.Compare(fL.getNom(69), "") <> 0 Then
                Me.ToolTip.SetToolTip(Me.icon_ADDCLEAN, fL.getNom(69))
            End If
            If String.Compare(fL.getNom(47), "") <> 0 Then
                Me.ToolTip.SetToolTip(Me.ICON_CONNECT, fL.getNom(47))
            End If
            If String.Compare(fL.getNom(48), "") <> 0 Then
                Me.ToolTip.SetToolTip(Me.ICON_PLT_STATE, fL.getNom(48))
            End If
            If String.Compare(fL.getNom(49), "") <> 0 Then
                Me.ToolTip.SetToolTip(Me.CNT0602, fL.getNom(49))
            End If

            If String.Compare(fL.getNom(50), "") <> 0 Then
                Me.ToolTip.SetToolTip(Me.icon_PLAY, fL.getNom(50))
            End If
            If String.Compare(fL.getNom(51), "") <> 0 Then
                Me.ToolTip.SetToolTip(Me.icon_PAUSE, fL.getNom(51))
            End If
            If String.Compare(fL.getNom(52), "") <> 0 Then
                Me.ToolTip.SetToolTip(Me.icon_CANCEL, fL.getNom(52))
            End If

            If String.Compare(fL.getNom(54), "") <> 0 Then
                Me.ToolTip.SetToolTip(Me.PIC_INCI_1, fL.getNom(54))
            End If
            If String.Compare(fL.getNom(55), "") <> 0 Then
                Me.ToolTip.SetToolTip(Me.PIC_INCI_2, fL.getNom(55))
            End If
            If String.Compare(fL.getNom(56), "") <> 0 Then
                Me.ToolTip.SetToolTip(Me.PIC_INCI_3, fL.getNom(56))
            End If
            If String.Compare(fL.getNom(57), "") <> 0 Then
                Me.ToolTip.SetToolTip(Me.PIC_INCI_4, fL.getNom(57))
            End If

            If String.Compare(fL.getNom(59), "") <> 0 Then
                Me.ToolTip.SetToolTip(Me.Print, fL.getNom(59))
            End If

            If String.Compare(fL.getNom(60), "") <> 0 Then
                Me.ToolTip.SetToolTip(Me.FolderToPrint, fL.getNom(60))
            End If

            If String.Compare(fL.getNom(61), "") <> 0 Then
                Me.ToolTip.SetToolTip(Me.nxtMsg, fL.getNom(61))
            End If

            If String.Compare(fL.getNom(62), "") <> 0 Then
                Me.ToolTip.SetToolTip(Me.prvMsg, fL.getNom(62))
            End If

            If String.Compare(fL.getNom(63), "") <> 0 Then
                Me.ToolTip.SetToolTip(Me.PlayPause_Msg, fL.getNom(63))
            End If

            If String.Compare(fL.getNom(65), "") <> 0 Then
                Me.DeleteMenuItem.Text = fL.getNom(65)  ' eliminar
            End If
            If String.Compare(fL.getNom(66), "") <> 0 Then
                Me.MoveUpMenuItem.Text = fL.getNom(66)  ' moure amunt
            End If
            If String.Compare(fL.getNom(67), "") <> 0 Then
                Me.MoveDownMenuItem.Text = fL.getNom(67)  ' moure abaix
            End If
            If String.Compare(fL.getNom(68), "") <> 0 Then
                Me.AutomaticRefreshMenuItem.Text = fL.getNom(68)  ' refrescamnent automàtic
            End If


        Catch ex As Exception
            MsgBox("Error loading language in main window", MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub frmCua_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' base.init runs before the state look and the language load, which come after it.
            base.init()
            StateLookAndFeel.Init(Me, getEstat())
            LoadLanguage()
            utl.ContextMenuStrip = PPU0600
            ' Every image load shares one Try, so a missing image file skips all the settings
            ' after it without any message.
            logo.Image = getICO("\distrib\name.png ")
            ICON_PLT_STATE.Image = getICO("\indicadors\PlotterOff.png")
            PIC_TINTA_1.Image = getICO("\tinta\UNKNOWN.png")
            PIC_TINTA_2.Image = getICO("\tinta\UNKNOWN.png")
            PIC_TINTA_3.Image = getICO("\tinta\UNKNOWN.png")
            PIC_TINTA_4.Image = getICO("\tinta\UNKNOWN.png")
            PIC_INCI_1.Image = getICO("\info\ink.png")
            PIC_INCI_2.Image = getICO("\info\paper in.png")
            PIC_INCI_3.Image = getICO("\info\paper out.png")
            PIC_INCI_4.Image = getICO("\info\plt tapa.png")
            ' Placeholder texts shown until ink and paper readings are set.
            LabelInk.Text = "- - - ml"
            LabelPaper.Text = "- - - m"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub MNU0601_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MNU0601.Click
        view_Click()
    End Sub

    Private Sub MNU0602_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MNU0602.Click
        afegir_Click()
    End Sub

    ''' <summary>
    ''' End terminates the process at once, without raising the form's closing events.
    ''' </summary>
    Private Sub MNU0603_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MNU0603.Click
        End
    End Sub


#End Region


End Class
