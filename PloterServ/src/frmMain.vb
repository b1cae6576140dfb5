' Main window of the plotter server manager. It lists the configured servers in a two-column grid,
' shows status messages in a capped list box, and routes menu, context-menu and icon actions to
' the selected grid row. Nearly every action reads the first selected row's index and uses it as
' the index into [Base].getServer, so grid rows and the server collection must stay in the same
' order. A timer started by NotificarInitComplete calls [Base].RefrescaTaula every 6 s, and
' ActualitzaTaula rebuilds the grid from an oServer array. Closing goes through MatarProcs, which
' may set the ENDING state and cancel the close; ActualitzaTaula then ends the process once the
' grid is rebuilt with no rows.
Imports System.Drawing
Public Class frmMain
    ''' <summary>
    ''' On load, initialises [Base] and then tries to start the selected server; the integer results
    ''' are stored in i but nothing is done with them. The tray icon starts hidden and only appears
    ''' while the window is minimised. A missing or unreadable logo image is ignored.
    ''' </summary>
    Private Sub frmList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim i As Integer = 0

        i = [Base].Init()
        i = StartServer()
        NTF0100.Visible = False

        Try
            logo.Image = getICO("\distrib\name.png")
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Lets the window close only when MatarProcs returns True. When servers are running,
    ''' MatarProcs returns False whether or not the user agrees to stop them, so the close is
    ''' cancelled in both cases.
    ''' </summary>
    Private Sub FRM0100_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim bRes As Boolean = MatarProcs()
        If Not bRes Then

            e.Cancel = True
        End If

    End Sub


    ''' <summary>
    ''' Minimising hides the window from the taskbar and shows the tray icon instead. Any other size
    ''' change hides the tray icon again.
    ''' </summary>
    Private Sub FRM0100_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If Me.WindowState = FormWindowState.Minimized Then
            Me.Hide()
            NTF0100.Visible = True
        Else
            NTF0100.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Restores the hidden window from the tray. Show must come before the WindowState change, or
    ''' the window stays invisible.
    ''' </summary>
    Private Sub NTF0100_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles NTF0100.DoubleClick
        Me.Show()
        Me.WindowState = FormWindowState.Normal
    End Sub

    Private Sub restore()
        Me.Show()
        Me.WindowState = FormWindowState.Normal
    End Sub

    ''' <summary>
    ''' Fills captions and tooltips from entry 1 of the current language, using each string's index
    ''' in that entry. Everything is in one Try, so the first failing lookup stops the remaining
    ''' assignments, leaving those controls with their previous text.
    ''' </summary>
    Public Sub CarregaIdioma()

        Try
            Dim oFormLang As FormLang = [Base].getLang().getFormLang(1)
            Me.Text = oFormLang.getNom(0)
            Me.CNT0101.Text = oFormLang.getNom(2)
            Me.MNU0110.Text = oFormLang.getNom(3)
            Me.MNU0111.Text = oFormLang.getNom(4)
            Me.ExportarToExcel.Text = oFormLang.getNom(19)
            Me.MNU0120.Text = oFormLang.getNom(5)
            Me.MNU_NewServer.Text = oFormLang.getNom(6)
            Me.MNU0130.Text = oFormLang.getNom(7)
            Me.MNU0131.Text = oFormLang.getNom(8)
            Me.PPU0111.Text = oFormLang.getNom(9)
            Me.PPU0112.Text = oFormLang.getNom(10)
            Me.PPU0113.Text = oFormLang.getNom(11)
            Me.PPU0114.Text = oFormLang.getNom(12)
            Me.PPU011141.Text = oFormLang.getNom(13)
            Me.PPU011142.Text = oFormLang.getNom(14)
            Me.PPU011143.Text = oFormLang.getNom(15)
            Me.PPU0211.Text = oFormLang.getNom(16)
            Me.PPU0115.Text = oFormLang.getNom(17)
            Me.PPU0116.Text = oFormLang.getNom(18)
            Me.DumpMenuItem.Text = oFormLang.getNom(28)
            Me.NTF0100.Text = oFormLang.getNom(29)
            Me.MNU_SetDefSettings.Text = oFormLang.getNom(30)
            Me.MNU_NewServer.Text = oFormLang.getNom(31)
            Me.MNU_DeleteServer.Text = oFormLang.getNom(32)
            Me.MNU_RunServer.Text = oFormLang.getNom(33)
            Me.MNU_StopServer.Text = oFormLang.getNom(34)
            Me.MNU_CleanQueue.Text = oFormLang.getNom(35)
            Me.ServerInfoMenuItem.Text = oFormLang.getNom(36)
            

            Me.ToolTipServManager.SetToolTip(Me.icon_PLAY, oFormLang.getNom(20))
            Me.ToolTipServManager.SetToolTip(Me.icon_PAUSE, oFormLang.getNom(21))
            Me.ToolTipServManager.SetToolTip(Me.icon_ADD, oFormLang.getNom(22))
            Me.ToolTipServManager.SetToolTip(Me.icon_DELETE, oFormLang.getNom(23))
            Me.ToolTipServManager.SetToolTip(Me.icon_USERS, oFormLang.getNom(24))
            Me.ToolTipServManager.SetToolTip(Me.icon_CONF, oFormLang.getNom(25))
            Me.ToolTipServManager.SetToolTip(Me.icon_LANG, oFormLang.getNom(26))
            Me.ToolTipServManager.SetToolTip(Me.icon_MAN, oFormLang.getNom(27))
            

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Resets the server grid to two columns: a 20-pixel image column for status and a text column
    ''' that fills the remaining width for the name. Headers are hidden and all rows are cleared.
    ''' Returns 0 on success, or 15 through the On Error handler if any step fails.
    ''' </summary>
    Private Function ServerGridView() As Integer

        On Error GoTo L0

        Me.DGV0100.ColumnCount = 0
        Me.DGV0100.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Dim imgColOK As New DataGridViewImageColumn
        imgColOK.ImageLayout = DataGridViewImageCellLayout.NotSet
        imgColOK.Width = 20
        Dim tbxColDsc As New DataGridViewTextBoxColumn

        tbxColDsc.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        Me.DGV0100.Columns.Add(imgColOK)
        Me.DGV0100.Columns.Add(tbxColDsc)


        Me.DGV0100.RowHeadersVisible = False
        Me.DGV0100.ColumnHeadersVisible = False
        Me.DGV0100.RowCount = 0
        Me.DGV0100.Refresh()


        ServerGridView = 0   ' OK

        Exit Function
L0:

        ServerGridView = 15
        Exit Function

    End Function

    ''' <summary>
    ''' Rebuilds every grid row from the first iNum entries of oServeis and returns
    ''' [Base].ServeisActius(i), or 15 if an exception occurs. The previously selected row index is
    ''' reselected if it still exists. With no selection iRow stays 0, so row 0 becomes selected
    ''' after the rebuild.
    ''' </summary>
    Public Function ActualitzaTaula(ByVal oServeis() As oServer, ByVal iNum As Integer) As Integer

        Dim i As Short = 0
        Dim numActius As Integer = 0
        Dim iRow As Integer

        'https://msdn.microsoft.com/en-us/library/system.drawing.image(v=vs.110).aspx

        If Me.DGV0100.SelectedRows.Count > 0 Then
            ' The selection is captured before RowCount is set to 0, because clearing the rows
            ' discards the selection.
            iRow = Me.DGV0100.SelectedRows.Item(0).Index
        End If

        Try
            Dim state As Integer = 0
            Me.DGV0100.RowCount = 0
            i = 0
            Dim stateErrTcp As Integer
            ' Status icon by isAlive result: 0 and 10 use image 2, -1 and -10 use image 0, and -9
            ' through -2 use image 1. Any other value leaves the image cell empty. For example,
            ' state -5 falls in the last branch and gets image 1. stateErrTcp is read after the
            ' call to pick the message text.
            While i < iNum
                Me.DGV0100.Rows.Add()

                ' state = 10 -> conectado
                state = oServeis(i).isAlive(stateErrTcp)

                If state = 0 Then
                    Me.DGV0100.Rows(i).Cells(0).Value = Me.ImagesConnection.Images(2)

                ElseIf state = 10 Then

                    Me.DGV0100.Rows(i).Cells(0).Value = Me.ImagesConnection.Images(2)
                    Mostrar(oServeis(i).getoPars().getName & ": " & mMsgs.getText(53, False))
                ElseIf state = -1 Then
                    Me.DGV0100.Rows(i).Cells(0).Value = Me.ImagesConnection.Images(0)

                    If stateErrTcp <> 0 Then
                        Me.Mostrar(oServeis(i).getoPars().getName & ": " & Val(stateErrTcp) & "." & mMsgs.getText(stateErrTcp, False))
                    End If

                ElseIf state = -10 Then
                    Me.DGV0100.Rows(i).Cells(0).Value = Me.ImagesConnection.Images(0)
                    Me.Mostrar(oServeis(i).getoPars().getName & ": " & Val(stateErrTcp) & "." & mMsgs.getText(54, False))

                ElseIf state > -10 And state < -1 Then
                    Me.DGV0100.Rows(i).Cells(0).Value = Me.ImagesConnection.Images(1)

                End If

                ' Connector name visualizer
                Me.DGV0100.Rows(Me.DGV0100.RowCount - 1).Cells(1).Value = Path2Fitxer(oServeis(i).getoPars().getName())
                ' Rows(RowCount - 1) above is the row just added, which has the same index as i.
                i = i + 1
            End While

            If iRow >= 0 AndAlso iRow < Me.DGV0100.RowCount Then
                Me.DGV0100.Rows(iRow).Selected = True
            End If

            numActius = [Base].ServeisActius(i)

            ' With no rows left and the state set to ENDING by MatarProcs, End terminates the
            ' whole process at once. This is how an exit request completes after all servers have
            ' been stopped.
            If i = 0 And [Base].getServerState() = cte.SERVER_STATE_ENDING Then

                End
            End If
        Catch ex As Exception

            numActius = 15
        End Try

        ActualitzaTaula = numActius
    End Function

    ''' <summary>
    ''' Attaches the context menu to the grid, applies the language strings and rebuilds the grid.
    ''' Returns the ServerGridView code (0 or 15), or 1 if an exception occurs. iRes is still 0 at
    ''' the check, so the block always runs.
    ''' </summary>
    Public Function InicialitzacioFormulari() As Integer

        Dim iRes As Integer = 0
        Try
            Me.DGV0100.ContextMenuStrip = PPU0100

            If iRes = 0 Then
                CarregaIdioma()

                iRes = ServerGridView()
            End If

        Catch ex As Exception

            iRes = 1
        End Try

        InicialitzacioFormulari = iRes

    End Function

    Public Function NotificarInitComplete(ByVal iErr As Integer) As Integer

        ' 6000 ms interval, so the table is refreshed every 6 seconds from this point on.
        Me.TMR0100.Interval = 6000
        Me.TMR0100.Enabled = True

        If iErr <> 0 Then
            Mostrar("Program failed starting.")

        End If
    End Function

    ''' <summary>
    ''' Thin wrappers over [Base] so other code can add or remove servers through the form.
    ''' </summary>
    Public Function AfegirServei(ByVal sText As String) As Integer
        Return [Base].AfegirServei(sText)
    End Function

    Public Function AfegirServei(ByVal s As String, ByVal o As oPars) As Integer
        Return [Base].AfegirServei(s, o)
    End Function

    Public Function EliminaServei(ByVal i As Short) As Integer
        Return [Base].EliminaServei(i)
    End Function

    ''' <summary>
    ''' Appends a message, then selects the last item and clears the selection; this scrolls the
    ''' list to the newest line without leaving it highlighted. Once the list reaches 62 items
    ''' (Count - 1 &gt; 60), it is emptied completely, including the message just added.
    ''' </summary>
    Public Sub Mostrar(ByVal sText As String)
        Me.LST0100.Items.Add(sText)
        Me.LST0100.SelectedIndex = Me.LST0100.Items.Count - 1
        Me.LST0100.SelectedIndex = -1

        If Me.LST0100.Items.Count - 1 > 60 Then
            Me.LST0100.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the program may exit. That happens when [Base].ServeisActius reports a
    ''' negative or zero count through numServeisActius, or on no exception in those cases. With
    ''' running servers it asks the user (MsgBox style 4 is Yes/No). On Yes it sets the ENDING state
    ''' and stops the servers. It returns False either way, so the actual exit happens later in
    ''' ActualitzaTaula. Any exception also returns False.
    ''' </summary>
    Public Function MatarProcs() As Boolean

        Dim bMatarProcs As Boolean = True
        Dim numActius As Integer = 0
        Dim numServeisActius As Integer

        Try
            numActius = [Base].ServeisActius(numServeisActius)
            If numServeisActius < 0 Then
                ' No hi ha cap servidor
                bMatarProcs = True
            ElseIf numServeisActius > 0 Then


                If MsgBox(vbCrLf & "   " & mMsgs.getText(100, False) & "   " & vbCrLf, 4, Me.Text) = MsgBoxResult.Yes Then
                    ' Trampa per a no tornar a iniciar
                    [Base].setServerState(cte.SERVER_STATE_ENDING)

                    numActius = [Base].FinalitzarServeisActius

                End If

                bMatarProcs = False
            End If

        Catch ex As Exception
            bMatarProcs = False
        End Try

        MatarProcs = bMatarProcs

    End Function

    ''' <summary>
    ''' Context-menu handlers. Most delegate to the row-based helpers below and report a non-zero
    ''' result either with a message box or in the message list.
    ''' </summary>
    Private Sub PPU0111_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PPU0111.Click
        'Start server
        If StartServer() <> 0 Then
            MsgBox("Error starting server", MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub PPU0112_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PPU0112.Click
        'Stop server
        If StopServer() <> 0 Then
            MsgBox("Error stoping server", MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub PPU0113_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PPU0113.Click
        'Show configuration
        If ShowConf() <> 0 Then
            MsgBox("Error", MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub PPU011141_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PPU011141.Click

        If CleanFTPFiles() <> 0 Then
            Mostrar("Error deleting files")
        End If
    End Sub

    Private Sub PPU011142_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PPU011142.Click

        If CleanTemporaryFiles() <> 0 Then
            Mostrar("Error deleting temporary files")
        End If
    End Sub

    Private Sub PPU011143_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PPU011143.Click
        ' Clean logs      
        Try
            Dim iRow As Integer = -1

            If Me.DGV0100.SelectedRows.Count > 0 Then
                iRow = Me.DGV0100.SelectedRows.Item(0).Index
            End If

            If iRow >= 0 Then

            End If

        Catch ex As Exception

        End Try


    End Sub

    Private Sub PPU0115_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PPU0115.Click
        ' Delete server
        If DeleteServer() <> 0 Then
            Mostrar("Error deleting server")
        End If
    End Sub

    Private Sub PPU0116_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PPU0116.Click
        Try
            Dim iRow As Integer = -1

            If Me.DGV0100.SelectedRows.Count > 0 Then
                iRow = Me.DGV0100.SelectedRows.Item(0).Index
            End If

            If iRow >= 0 Then
                ' The path is wrapped in double quotes so Explorer receives it as one argument
                ' even when it contains spaces.
                Process.Start("explorer.exe", """" & [Base].getServer(iRow).getPath & ctePath.__SUFIX_DIR_TMP & """")

            End If
        Catch ex As Exception

        End Try


    End Sub

    Private Sub DumpMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DumpMenuItem.Click
        Try
            Dim iRow As Integer = -1

            If Me.DGV0100.SelectedRows.Count > 0 Then
                iRow = Me.DGV0100.SelectedRows.Item(0).Index
            End If

            If iRow >= 0 Then

                ' The dump is generated first so that FRM0800 opens the file that has just been
                ' written.
                [Base].getServer(iRow).generateDump()
                Dim oDump As New FRM0800
                oDump.init([Base].getServer(iRow).getPath() & ctePath.__SUFIX_FILENAME_DUMP)
                oDump.ShowDialog()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ServerInfoMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ServerInfoMenuItem.Click
        Try
            Dim iRow As Integer = -1

            If Me.DGV0100.SelectedRows.Count > 0 Then
                iRow = Me.DGV0100.SelectedRows.Item(0).Index
            End If

            If iRow >= 0 Then

                ' Opens a modal info window for the selected oServer instance itself, not for its
                ' parameters.
                Dim oSrvInfTst As New frmDump
                oSrvInfTst.init([Base].getServer(iRow))
                oSrvInfTst.ShowDialog()

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Exits only when MatarProcs returns True; otherwise the ENDING path in ActualitzaTaula
    ''' finishes the shutdown.
    ''' </summary>
    Private Sub MNU0111_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU0111.Click

        ' Exit
        Dim bRes As Boolean = MatarProcs()
        If bRes Then
          End
        End If

    End Sub

    Private Sub MNU_NewServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_NewServer.Click
        ' New 
        If NewServer() <> 0 Then
            MsgBox("Error creating new server", MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub MNU0131_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU0131.Click
        Dim ofrmLang As New frm0300
        ofrmLang.ShowDialog()
    End Sub

    Private Sub ExportToExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportarToExcel.Click
        Dim ofrmExport As New FRM0900
        ofrmExport.Show()

    End Sub

    Private Sub MNU_DeleteServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_DeleteServer.Click
        ' Delete server
        If DeleteServer() <> 0 Then
            Mostrar("Error deleting server")
        End If
    End Sub

    Private Sub MNU_RunServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_RunServer.Click
        'Start server
        If StartServer() <> 0 Then
            Mostrar("Cannot start server.")
        End If

    End Sub

    Private Sub MNU_StopServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_StopServer.Click
        'Stop server
        If StopServer() <> 0 Then
            Mostrar("Error stopping server")
        End If
    End Sub

    ''' <summary>
    ''' Clears the FTP queue, then the temporary files, for the selected server. The two steps run
    ''' independently, so a failure in the first does not skip the second.
    ''' </summary>
    Private Sub MNU_CleanQueue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_CleanQueue.Click
        If CleanFTPFiles() <> 0 Then
            Mostrar("Error deleting files")
        End If

        If CleanTemporaryFiles() <> 0 Then
            Mostrar("Error deleting temporary files")
        End If


    End Sub

    ''' <summary>
    ''' Exceptions are swallowed so the timer keeps ticking even when a refresh fails.
    ''' </summary>
    Private Sub TMR0100_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TMR0100.Tick
        Try
            [Base].RefrescaTaula()
        Catch ex As Exception

        End Try
    End Sub


    '-------------------------------------------------------------
    '   Floating menu flow
    '-------------------------------------------------------------
    Private Sub icon_PLAY_down(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles icon_PLAY.MouseDown
        ' Each toolbar icon shows its "dis" or "disable" image on MouseDown and restores the
        ' normal image on MouseUp after running its action. Because the dialogs opened there are
        ' modal, the pressed image stays visible until they close.
        Try
            icon_PLAY.Image = getICO("\Button Play_27 disable.png")
        Catch ex As Exception

        End Try

    End Sub

    Private Sub icon_PLAY_up(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles icon_PLAY.MouseUp
        Try
            ' comand's de arrancar el servidor
            If StartServer() <> 0 Then
                Mostrar("Cannot start server.")
            End If
            icon_PLAY.Image = getICO("\Button Play_27.png")
        Catch ex As Exception

        End Try

    End Sub

    Private Sub icon_PAUSE_down(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles icon_PAUSE.MouseDown
        Try
            icon_PAUSE.Image = getICO("\Button Pause_27 disable.png")
        Catch ex As Exception

        End Try

    End Sub

    Private Sub icon_PAUSE_up(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles icon_PAUSE.MouseUp
        Try
            ' comand's de detener el servidor
            If StopServer() <> 0 Then
                MsgBox(mMsgs.getText(99, False), MsgBoxStyle.Information)
            End If
            icon_PAUSE.Image = getICO("\Button Pause_27.png")
        Catch ex As Exception

        End Try

    End Sub

    Private Sub icon_ADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles icon_ADD.Click
        ' Add
        ' New 
        Try
            ' A non-zero result from NewServer, or an exception, is reported with message 99.
            If NewServer() <> 0 Then
                MsgBox(mMsgs.getText(99, False), MsgBoxStyle.Information)
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub icon_DELETE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles icon_DELETE.Click
        ' Delete server
        If DeleteServer() <> 0 Then
            MsgBox(mMsgs.getText(99, False), MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub icon_USERS_down(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles icon_USERS.MouseDown
        Try
            icon_USERS.Image = getICO("\User-32 dis.png")
        Catch ex As Exception

        End Try

    End Sub

    Private Sub icon_USERS_up(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles icon_USERS.MouseUp
        Try
            Dim ofrmUsers As New FRM0400

            ofrmUsers.init()
            ofrmUsers.ShowDialog()
            icon_USERS.Image = getICO("\User-32.png")
        Catch ex As Exception

        End Try

    End Sub

    Private Sub icon_LANG_down(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles icon_LANG.MouseDown
        ' Unlike the other icon handlers, this image swap has no Try.
        icon_LANG.Image = getICO("\lang 32 dis.png")
    End Sub

    Private Sub icon_LANG_up(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles icon_LANG.MouseUp
        Try
            Dim ofrmLang As New frm0300
            ofrmLang.ShowDialog()
            icon_LANG.Image = getICO("\lang 32.png")
        Catch ex As Exception

        End Try

    End Sub

    Private Sub icon_CONF_down(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles icon_CONF.MouseDown
        Try
            icon_CONF.Image = getICO("\configure-27 dis.png")
        Catch ex As Exception

        End Try

    End Sub

    Private Sub icon_CONF_up(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles icon_CONF.MouseUp
        Try
            If ShowConf() <> 0 Then
                MsgBox(mMsgs.getText(99, False), MsgBoxStyle.Information)
            End If

            icon_CONF.Image = getICO("\configure-27.png")
        Catch ex As Exception

        End Try

    End Sub

    Private Sub icon_MAN_down(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles icon_MAN.MouseDown
        Try
            icon_MAN.Image = getICO("\firmUpdate dis.png")
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' ShowManager runs outside the Try, so only the image restore is guarded.
    ''' </summary>
    Private Sub icon_MAN_up(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles icon_MAN.MouseUp
        If ShowManager() <> 0 Then
            MsgBox(mMsgs.getText(99, False), MsgBoxStyle.Information)
        End If

        Try
            icon_MAN.Image = getICO("\firmUpdate.png")
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Deletes every file directly inside the selected server's getPath &amp; ctePath.TMP folder;
    ''' subfolders are left alone. The first file that cannot be deleted stops the loop with -1,
    ''' leaving the rest in place. With no selected row it does nothing and returns 0.
    ''' </summary>
    Private Function CleanTemporaryFiles() As Integer
        Dim iRes As Integer = 0

        Try
            Dim iRow As Integer = -1
            Dim sDirTmp As String
            Dim sFTPFile As String

            If Me.DGV0100.SelectedRows.Count > 0 Then
                iRow = Me.DGV0100.SelectedRows.Item(0).Index
            End If

            If iRow >= 0 Then
                sDirTmp = [Base].getServer(iRow).getPath & ctePath.TMP

                For Each sFTPFile In System.IO.Directory.GetFiles(sDirTmp)
                    System.IO.File.Delete(sFTPFile)
                Next

                Mostrar([Base].getServer(iRow).getoPars().getName & ": deleting temporary files... ")
            End If

        Catch ex As Exception
            iRes = -1
        End Try

        CleanTemporaryFiles = iRes

    End Function

    ''' <summary>
    ''' Returns 0 when no row is selected. The result of DeleteFileExtensionInDirectory is not
    ''' checked, so only an exception produces -1.
    ''' </summary>
    Private Function CleanFTPFiles() As Integer

        Dim iRes As Integer = 0

        Try
            Dim iRow As Integer = -1
            Dim sDirIncoming As String

            If Me.DGV0100.SelectedRows.Count > 0 Then
                iRow = Me.DGV0100.SelectedRows.Item(0).Index
            End If

            If iRow >= 0 Then

                ' Clean all FTP files
                sDirIncoming = ""
                ' The queue folder is per plotter: data path, SW, INCOMING, then the plotter id.
                ' Only *.renneren files there are removed.
                sDirIncoming = [Base].sDataPath & ctePath.SW & ctePath.INCOMING & "\" & [Base].getServer(iRow).getoPars.getIdPlot()

                DeleteFileExtensionInDirectory(sDirIncoming, "*.renneren")

                Mostrar([Base].getServer(iRow).getoPars().getName & ": deleting FTP... ")
            End If
        Catch ex As Exception
            iRes = -1
        End Try

        CleanFTPFiles = iRes

    End Function

    ''' <summary>
    ''' Opens the configuration dialog for the selected server's parameters, with the second Init
    ''' argument True; NewServer passes False. After the dialog closes, reloadWidth is called on the
    ''' server, and its result is not used. Returns 0 after the dialog, -1 on an exception, and the
    ''' Integer default of 0 when no row is selected.
    ''' </summary>
    Private Function ShowConf() As Integer

        Try

            Dim iRow As Integer = -1

            If Me.DGV0100.SelectedRows.Count > 0 Then
                iRow = Me.DGV0100.SelectedRows.Item(0).Index
            End If

            If iRow >= 0 Then
                Dim ofrmConf As New FRM0200
                ofrmConf.Init([Base].getServer(iRow).getoPars(), True)
                ofrmConf.ShowDialog()
                Dim i As Integer = [Base].getServer(iRow).reloadWidth

                Return 0
            End If
        Catch ex As Exception
            Return -1
        End Try

    End Function


    ''' <summary>
    ''' The FileZilla default-user check runs before the selection test, so it happens on every
    ''' call, including the one made at load. A positive result is a count of users; 0 or negative
    ''' only changes the message shown. Starting then continues in every case.
    ''' </summary>
    Private Function StartServer() As Integer

        Dim iRes As Integer = 0
        iRes = FZCom.CheckAndCreateDefUser("user", "user", "11111")
        If iRes = 0 Then
            Mostrar("No FZ users created")
        ElseIf iRes < 0 Then
            ' A negative result is reported as "not working with FileZilla" when the configured
            ' FileZilla path equals "False", compared case-insensitively through ToUpper on both
            ' sides.
            If String.Compare([Base].getProgSettings.getFilezillaPath.ToUpper, "False".ToUpper) <> 0 Then
                Mostrar("Error creating default user for FZ")
            Else
                Mostrar("Not working with FileZilla Server")
            End If

        ElseIf iRes > 0 Then
            Mostrar("Current FZ users created: " & iRes)
        End If

        Try
            Dim iRowAdded As Integer = -1
            Dim iNumPlots As Integer = [Base].getNumServers()
            Dim numMultiPlot As Integer = 0
            Dim allStarted As Boolean = False
            Dim allDiffPort As Boolean = False
            Dim isMultiPlot As Boolean = True

            If Me.DGV0100.SelectedRows.Count > 0 Then
                iRowAdded = Me.DGV0100.SelectedRows.Item(0).Index
            End If

            If iRowAdded >= 0 Then


                allStarted = [Base].canStartMultiplotter(numMultiPlot)

                ' With more than one configured server, starting is refused when
                ' canStartMultiplotter returns False. It is also refused when it returns True but
                ' the selected server is not a multiplotter and more than one server is in
                ' multiplotter mode. For example, 3 servers, allStarted True, selected
                ' non-multiplotter and numMultiPlot 2 is refused. Refusals return 0, so callers
                ' show no error.
                If iNumPlots > 1 And (allStarted = False Or (allStarted = True And [Base].getServer(iRowAdded).getoPars().getMultiPlotter = False And numMultiPlot > 1)) Then

                    Mostrar("All started servers must be in multiplotter mode")
                    Return 0
                End If


                allDiffPort = [Base].canStartServerDifferentPort()

                If allDiffPort = False Then
                    Mostrar("All servers running must be in different port")
                    Return 0
                End If

                ' In test mode, servers are always started with the multiplotter flag off.
                If cte.MODE_TEST Then
                    isMultiPlot = False
                End If


                iRes = [Base].getServer(iRowAdded).StartServer(isMultiPlot)

                If iRes = 0 Then
                    Mostrar([Base].getServer(iRowAdded).getoPars.getName & ": " & mMsgs.getText(52, False))
                    Me.DGV0100.Rows(iRowAdded).Cells(0).Value = Me.ImagesConnection.Images(1)

                Else
                    ' Result 50 means the server is already running; it is reported in the list
                    ' but returned as 0, so callers do not also show an error.
                    If iRes = 50 Then
                        Mostrar("Server is already running")
                        Return 0
                    Else
                        Mostrar("Error starting server")
                    End If

                End If

                Return iRes
            End If

        Catch ex As Exception
            Return -1
        End Try

    End Function

    ''' <summary>
    ''' Returns 0 whenever a row is selected, even when oServer.StopServer fails; the row image is
    ''' set to image 1 only on success. With no selection it also returns the default 0.
    ''' </summary>
    Private Function StopServer() As Integer

        Try
            Dim iRowDeleted As Integer = -1

            If Me.DGV0100.SelectedRows.Count > 0 Then
                iRowDeleted = Me.DGV0100.SelectedRows.Item(0).Index
            End If

            If iRowDeleted >= 0 Then
                Dim iRes As Integer = [Base].getServer(iRowDeleted).StopServer()

                If iRes = 0 Then
                    Mostrar([Base].getServer(iRowDeleted).getoPars.getName & ": " & mMsgs.getText(59, False))
                    Me.DGV0100.Rows(iRowDeleted).Cells(0).Value = Me.ImagesConnection.Images(1)

                End If
                Return 0
            End If
        Catch ex As Exception
            Return -1
        End Try

    End Function


    ''' <summary>
    ''' Removal runs in a fixed order: the FileZilla XML entry, then local folders and database
    ''' through mData.DeletePlotter, then the in-memory entry. The getServer lookups depend on the
    ''' entry still existing, so EliminaServei must stay last. Each later step runs only while iRes1
    ''' is still 0, and the FileZilla step never changes iRes1.
    ''' </summary>
    Private Function DeleteServer() As Integer
        Dim iRowDeleted As Integer = -1
        Dim iRes1 As Integer = 0
        Try

            ' When the grid has exactly one row, the method returns 0 without prompting, so the
            ' last server can never be deleted from here.
            If Me.DGV0100.RowCount = 1 Then
                Return 0
            End If

            If MsgBox(mMsgs.getText(65, False), MsgBoxStyle.OkCancel, mMsgs.getText(64, False)) = MsgBoxResult.Ok Then
                If Me.DGV0100.SelectedRows.Count > 0 Then
                    iRowDeleted = Me.DGV0100.SelectedRows.Item(0).Index
                End If

                If iRowDeleted >= 0 Then

                    'Delete server from Filezilla server
                    If iRes1 = 0 Then
                        Dim oFZUser As New oFZUser
                        oFZUser.deleteServerIdtoFZxml([Base].getServer(iRowDeleted).getoPars.getIdPlot())
                    End If
                    ' Delete local folders and database 
                    If iRes1 = 0 Then
                        iRes1 = mData.DeletePlotter([Base].getServer(iRowDeleted).getoPars.getName, [Base].getServer(iRowDeleted).getoPars.getIdPlot)
                    End If
                    ' Delete from memory
                    If iRes1 = 0 Then
                        iRes1 = EliminaServei(iRowDeleted)

                    End If
                End If
            End If

        Catch ex As Exception
            iRes1 = -1

        End Try

        Return iRes1

    End Function

    ''' <summary>
    ''' Builds a new oPars with fixed defaults and opens the configuration dialog with the second
    ''' Init argument False. Returns 0 once the dialog closes; only an exception gives -1.
    ''' </summary>
    Private Function NewServer() As Integer

        Dim ofrmNewServer As FRM0200

        Try

            Dim oNewPlotter As New oPars
            oNewPlotter.setName("UWP-DEFAULT")
            oNewPlotter.setPort(9999)
            oNewPlotter.setIdPlot("11111")
            oNewPlotter.setMultiplotter(False)
            oNewPlotter.setWidth(2000)
            oNewPlotter.setUserAdmin("admin")
            oNewPlotter.setPassAdmin("admin")
            oNewPlotter.setReuse(True)

            ofrmNewServer = New FRM0200
            ofrmNewServer.Init(oNewPlotter, False)
            ofrmNewServer.ShowDialog()

            Return 0


        Catch ex As Exception
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Opens the frmDFU dialog for the selected server's name. The return follows the same pattern
    ''' as ShowConf: 0 after the dialog or with no selection, and -1 on an exception.
    ''' </summary>
    Private Function ShowManager() As Integer

        Try

            Dim iRow As Integer = -1

            If Me.DGV0100.SelectedRows.Count > 0 Then
                iRow = Me.DGV0100.SelectedRows.Item(0).Index
            End If

            If iRow >= 0 Then
                Dim frmDFUfromFrmMain As New frmDFU
                frmDFUfromFrmMain.initialize([Base].getServer(iRow).getoPars.getName)

                frmDFUfromFrmMain.ShowDialog()

                Return 0
            End If

        Catch ex As Exception
            Return -1
        End Try

    End Function

    Private Sub QuickStartConfigurationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuickStartConfigurationToolStripMenuItem.Click
        Try

            Dim frmQuickConf As New ConfStep0
            frmQuickConf.Init()
            frmQuickConf.Show()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub About_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles About.Click
        Dim frmAbout As New About
        frmAbout.ShowDialog()


    End Sub

    Private Sub SetDefaultSettingsMenu_Click(sender As System.Object, e As System.EventArgs) Handles MNU_SetDefSettings.Click
        ' MsgBox style 4 shows Yes/No buttons, so only Yes continues with the reset.
        Dim ans As Integer = MsgBox(vbCrLf & "   Are you sure you want to set default settings?   " & vbCrLf & _
                                    vbCrLf & "   All current settings will be deleted.   " & vbCrLf, 4)
        If ans = MsgBoxResult.Yes Then
            Mostrar("Cleaning program folder structure.")
            ' "Server shut down." is shown only when IsProcessOpen("pltServer", True) returns
            ' True.
            If oServer.IsProcessOpen("pltServer", True) Then Mostrar("Server shut down.")
            Try
                ' Both the INCOMING and PLOTERS trees under the data path are deleted recursively.
                ' If the first delete throws, the second is skipped.
                IO.Directory.Delete([Base].sDataPath + ctePath.SW + ctePath.INCOMING, True)
                IO.Directory.Delete([Base].sDataPath + ctePath.SW + ctePath.PLOTERS, True)
                Mostrar("Program folder structure cleaned")
            Catch ex As Exception
                Mostrar("Error cleaning folder structure. Verify server stoped.")
            End Try
            ' The form is reinitialised and [Base] re-read whether or not the folder delete
            ' succeeded. The grid is rebuilt before [Base].Init runs.
            InicialitzacioFormulari()
            [Base].Init()
        End If
    End Sub

    ''' <summary>
    ''' Although the method name says CellContentClick, it is wired to CellContentDoubleClick. It
    ''' opens the configuration for the selected row rather than for e.RowIndex.
    ''' </summary>
    Private Sub DGV0100_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV0100.CellContentDoubleClick
        If ShowConf() <> 0 Then
            MsgBox("Error", MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub PPU0100_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles PPU0100.Opening
        'Herramienta de testing
        'Muestra menuItems solo para devs si se modifica la varible mode_test
        If cte.MODE_TEST Then
            DumpMenuItem.Visible = True
            ServerInfoMenuItem.Visible = True
        Else
            DumpMenuItem.Visible = False
            ServerInfoMenuItem.Visible = False
        End If
    End Sub
End Class
