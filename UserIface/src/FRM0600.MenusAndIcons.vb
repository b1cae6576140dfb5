' Handles the menus, toolbar icons, timers and tabs of the FRM0600 window, which is built around
' the job grid utl. Menu items, popup items, icons and double clicks all route to the same shared
' actions (OpcioModificar, OpcioEliminar, OptionCut and the rest), so a change to one action
' reaches every entry point. Timers poll trans for queue contents and states, watch the paper
' width box and the send-folder flag, and rotate maintenance messages. One set of controls is
' shared by every server tab and is moved to whichever tab is selected, with TTB0600.Tag holding
' the index of the tab that currently owns them.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Resources
Imports System.Security.Principal
Imports System.Threading
Imports System.Data.SqlClient


Partial Public Class FRM0600
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Opens FRM0700 modally, initialised with the extensions from base's default parameters; any
    ''' exception while building or showing it is caught and dropped, so a failure shows no message.
    ''' </summary>
    Private Sub MNU0613_Click(sender As Object, e As EventArgs) Handles MNU0613.Click
        Try

            Dim F As New FRM0700
            F.Init(base.getDefPars.getExtensions)
            F.ShowDialog()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Modal server-list dialog fed with base.getServers; FRM0600_Shown opens the same dialog at
    ''' start-up when that list is not valid.
    ''' </summary>
    Private Sub MNU0611_Click(sender As Object, e As EventArgs) Handles MNU0611.Click
        Try
            Dim F As New FRM0800
            F.Init(base.getServers)
            F.ShowDialog()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' FRM0500 receives the whole default parameter object rather than one of its parts.
    ''' </summary>
    Private Sub MNU0612_Click(sender As Object, e As EventArgs) Handles MNU0612.Click
        Try
            Dim F As New FRM0500
            F.Init(base.getDefPars)
            F.ShowDialog()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs one grid refresh on demand, without the isDisponible check and result-code handling
    ''' that TMR_Refresh_Tick applies.
    ''' </summary>
    Private Sub MNU0621_Click(sender As Object, e As EventArgs) Handles MNU0621.Click
        Try
            trans.Actualitza(Me)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' FRM0400, frmCalibrate and FRM1000 are opened the same way: a new modal instance on each
    ''' click, with no Init call before showing.
    ''' </summary>
    Private Sub MNU0631_Click(sender As Object, e As EventArgs) Handles MNU0631.Click
        Try
            Dim F As New FRM0400
            F.ShowDialog()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub MNU0632_Click(sender As Object, e As EventArgs) Handles MNU0632.Click
        Try
            Dim F As New frmCalibrate
            F.ShowDialog()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub MNU0641_Click(sender As Object, e As EventArgs) Handles MNU0641.Click
        Try
            Dim F As New FRM1000
            F.ShowDialog()
        Catch ex As Exception

        End Try
    End Sub


    Private Sub About_Click(sender As Object, e As EventArgs) Handles About.Click
        Dim About As New About
        About.ShowDialog()
    End Sub

    ''' <summary>
    ''' The popup items only forward to the shared actions; whether each one is enabled is decided
    ''' in PPU0600_Opening.
    ''' </summary>
    Private Sub Menu_modify_Click(sender As Object, e As EventArgs) Handles Menu_modify.Click
        OpcioModificar()
    End Sub
    Private Sub Menu_delete_Click(sender As Object, e As EventArgs) Handles Menu_delete.Click
        OpcioEliminar()
    End Sub

    Private Sub Menu_MoveUp_Click(sender As Object, e As EventArgs) Handles Menu_MoveUp.Click
        OpcioMesPrio()
    End Sub

    Private Sub Menu_MoveDown_Click(sender As Object, e As EventArgs) Handles Menu_MoveDown.Click
        OpcioMenysPrio()

    End Sub

    ''' <summary>
    ''' The four Add items share one enabling rule in PPU0600_Opening: zero or one selected row
    ''' whose state is printing, waiting or invalid.
    ''' </summary>
    Private Sub Menu_AddStop_Click(sender As Object, e As EventArgs) Handles Menu_AddStop.Click
        OptionChk()
    End Sub

    Private Sub Menu_AddCut_Click(sender As Object, e As EventArgs) Handles Menu_AddCut.Click
        OptionCut()
    End Sub

    Private Sub Menu_AddCutPlus_Click(sender As Object, e As EventArgs) Handles Menu_AddCutPlus.Click
        OptionCutPlus()
    End Sub

    Private Sub Menu_View_Click(sender As Object, e As EventArgs) Handles Menu_View.Click
        OpcioZoom()
    End Sub

    Private Sub Menu_AddClean_Click(sender As Object, e As EventArgs) Handles Menu_AddClean.Click
        OptionClean()
    End Sub


    ''' <summary>
    ''' Sets the popup items' Enabled flags from the number of selected rows and the state trans
    ''' reports for the first of them, each time the menu opens.
    ''' </summary>
    Private Sub PPU0600_Opening(sender As Object, e As CancelEventArgs) Handles PPU0600.Opening
        Dim iNum As Integer = utl.SelectedRows.Count
        Dim iEstat As Integer
        ' Only the first selected row's state is read; with no selection the state is taken as
        ' ST_INVALID, which the Add rules accept, so stops, cuts and cleans can be added with no
        ' row chosen.
        If iNum > 0 Then
            iEstat = trans.pos2State(utl.SelectedRows(0).Index)
        Else
            iEstat = cte.ST_INVALID
        End If
        Try
            ' Example: two rows selected, first one ST_WAIT_PRINT: delete is enabled (it ignores
            ' the count), modify and the moves need exactly one row so they are disabled, and the
            ' Add items need iNum < 2 so they are disabled too.
            Menu_modify.Enabled = (iEstat = cte.ST_WAIT_PRINT) And (iNum = 1)
            Menu_delete.Enabled = (iEstat = cte.ST_WAIT_PRINT)
            Menu_MoveUp.Enabled = (iEstat = cte.ST_WAIT_PRINT) And (iNum = 1)
            Menu_MoveDown.Enabled = (iEstat = cte.ST_WAIT_PRINT) And (iNum = 1)
            Menu_AddStop.Enabled = ((iEstat = cte.ST_PRINTING) Or (iEstat = cte.ST_WAIT_PRINT) Or (iEstat = cte.ST_INVALID)) And (iNum < 2)
            Menu_AddCut.Enabled = ((iEstat = cte.ST_PRINTING) Or (iEstat = cte.ST_WAIT_PRINT) Or (iEstat = cte.ST_INVALID)) And (iNum < 2)
            Menu_AddCutPlus.Enabled = ((iEstat = cte.ST_PRINTING) Or (iEstat = cte.ST_WAIT_PRINT) Or (iEstat = cte.ST_INVALID)) And (iNum < 2)
            Menu_AddClean.Enabled = ((iEstat = cte.ST_PRINTING) Or (iEstat = cte.ST_WAIT_PRINT) Or (iEstat = cte.ST_INVALID)) And (iNum < 2)
            ' View depends only on having exactly one row selected, whatever its state.
            Menu_View.Enabled = (iNum = 1)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Each toolbar icon follows one pattern: MouseDown loads the " dis" image through getICO, and
    ''' MouseUp runs the action, then reloads the normal image, so the pressed look stays until the
    ''' action returns.
    ''' </summary>
    Private Sub icon_EDITFILE_down(sender As Object, e As EventArgs) Handles icon_EDITFILE.MouseDown

        icon_EDITFILE.Image = getICO("\gestio cua\edit_page dis.png")


    End Sub
    Private Sub icon_EDITFILE_up(sender As Object, e As EventArgs) Handles icon_EDITFILE.MouseUp
        OpcioModificar()
        icon_EDITFILE.Image = getICO("\gestio cua\edit_page.png")
    End Sub

    Private Sub icon_DELETE_down(sender As Object, e As EventArgs) Handles icon_DELETE.MouseDown
        icon_DELETE.Image = getICO("\gestio cua\eliminar dis.png")

    End Sub
    Private Sub icon_DELETE_up(sender As Object, e As EventArgs) Handles icon_DELETE.MouseUp
        OpcioEliminar()
        icon_DELETE.Image = getICO("\gestio cua\eliminar.png")

    End Sub

    Private Sub icon_MOVEUP_down(sender As Object, e As EventArgs) Handles icon_MOVEUP.MouseDown
        icon_MOVEUP.Image = getICO("\gestio cua\up 35 dis.png")

    End Sub
    Private Sub icon_MOVEUP_up(sender As Object, e As EventArgs) Handles icon_MOVEUP.MouseUp
        OpcioMesPrio()
        icon_MOVEUP.Image = getICO("\gestio cua\up 35.png")
    End Sub
    Private Sub icon_MOVEDOWN_down(sender As Object, e As EventArgs) Handles icon_MOVEDOWN.MouseDown
        icon_MOVEDOWN.Image = getICO("\gestio cua\down 35 dis.png")


    End Sub
    Private Sub icon_MOVEDOWN_up(sender As Object, e As EventArgs) Handles icon_MOVEDOWN.MouseUp
        OpcioMenysPrio()
        icon_MOVEDOWN.Image = getICO("\gestio cua\down 35.png")
    End Sub
    Private Sub icon_ADDSTOP_down(sender As Object, e As EventArgs) Handles icon_ADDSTOP.MouseDown
        icon_ADDSTOP.Image = getICO("\gestio cua\stop dis.png")

    End Sub
    Private Sub icon_ADDSTOP_up(sender As Object, e As EventArgs) Handles icon_ADDSTOP.MouseUp
        OptionChk()
        icon_ADDSTOP.Image = getICO("\gestio cua\stop.png")
    End Sub

    Private Sub icon_ADDCUT_down(sender As Object, e As EventArgs) Handles icon_ADDCUT.MouseDown
        icon_ADDCUT.Image = getICO("\gestio cua\cut 35 dis.png")

    End Sub
    Private Sub icon_ADDCUT_up(sender As Object, e As EventArgs) Handles icon_ADDCUT.MouseUp
        OptionCut()
        icon_ADDCUT.Image = getICO("\gestio cua\cut 35.png")
    End Sub

    Private Sub icon_ADDCUTPLUS_down(sender As Object, e As EventArgs) Handles icon_ADDCUTPLUS.MouseDown
        icon_ADDCUTPLUS.Image = getICO("\gestio cua\cut +dis.png")

    End Sub
    Private Sub icon_ADDCUTPLUS_up(sender As Object, e As EventArgs) Handles icon_ADDCUTPLUS.MouseUp
        OptionCutPlus()
        icon_ADDCUTPLUS.Image = getICO("\gestio cua\cut +.png")
    End Sub

    Private Sub icon_ADDCLEAN_down(sender As Object, e As EventArgs) Handles icon_ADDCLEAN.MouseDown
        icon_ADDCLEAN.Image = getICO("\gestio cua\clean dis.png")

    End Sub
    Private Sub icon_ADDCLEAN_up(sender As Object, e As EventArgs) Handles icon_ADDCLEAN.MouseUp
        OptionClean()
        icon_ADDCLEAN.Image = getICO("\gestio cua\clean.png")
    End Sub

    Private Sub icon_ZOOM_down(sender As Object, e As EventArgs) Handles icon_ZOOM.MouseDown
        icon_ZOOM.Image = getICO("\gestio cua\zoom_in 35 dis.png")

    End Sub
    ''' <summary>
    ''' Same single-row check as utl_DoubleClick; the normal image is reloaded after the Try block,
    ''' so it comes back even when the lookup throws.
    ''' </summary>
    Private Sub icon_ZOOM_up(sender As Object, e As EventArgs) Handles icon_ZOOM.MouseUp
        Try
            If utl.SelectedRows.Count = 1 Then
                ' The selected row's job id comes from trans.getLastPartialInfo and is checked
                ' with JobList.Existeix against the host and port of the current server; a job
                ' that is not found leads to no action and no message.
                If JobList.Existeix(trans.getLastPartialInfo(utl.SelectedRows(0).Index).getJob, base.getServers().Actual.getHost, base.getServers().Actual.getPort) Then
                    ShowFromQueue(utl.SelectedRows(0).Index)
                End If
            End If
        Catch ex As Exception

        End Try
        icon_ZOOM.Image = getICO("\gestio cua\zoom_in 35.png")
    End Sub

    Private Sub Print_down(sender As Object, e As EventArgs) Handles Print.MouseDown
        Print.Image = getICO("\preview\print dis.png")

    End Sub
    Private Sub Print_up(sender As Object, e As EventArgs) Handles Print.MouseUp
        DirectPrint()
        Print.Image = getICO("\preview\print.png")
    End Sub

    ''' <summary>
    ''' ICON_CONNECT is hidden while pressed; on release it reappears and automatic mode starts, the
    ''' same two steps as AutomaticRefreshMenuItem_Click.
    ''' </summary>
    Private Sub IMG0608_down(sender As Object, e As EventArgs) Handles ICON_CONNECT.MouseDown
        ICON_CONNECT.Visible = False

    End Sub
    Private Sub IMG0608_up(sender As Object, e As EventArgs) Handles ICON_CONNECT.MouseUp
        ICON_CONNECT.Visible = True
        ActivaAuto()

    End Sub

    Private Sub FolderToPrint_down(sender As Object, e As EventArgs) Handles FolderToPrint.MouseDown
        FolderToPrint.Image = getICO("\gestio cua\print folder dis.png")

    End Sub
    ''' <summary>
    ''' TMR_Incoming_Tick reads FolderToPrint.Tag = 1 as the signal to send from the incoming and
    ''' pattern folders.
    ''' </summary>
    Private Sub FolderToPrint_up(sender As Object, e As EventArgs) Handles FolderToPrint.MouseUp
        ActivateSendFolder()
    End Sub

    ''' <summary>
    ''' Selects the row under the pointer on a press of any mouse button, so handlers that read
    ''' SelectedRows, such as PPU0600_Opening, see the clicked row; header rows (index -1) are
    ''' skipped.
    ''' </summary>
    Private Sub utl_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles utl.CellMouseDown
        If e.RowIndex >= 0 And e.RowIndex < utl.RowCount Then
            utl.Rows(e.RowIndex).Selected = True
        End If
    End Sub

    Private Sub utl_DoubleClick(sender As Object, e As EventArgs) Handles utl.DoubleClick
        Try
            If utl.SelectedRows.Count = 1 Then
                If JobList.Existeix(trans.getLastPartialInfo(utl.SelectedRows(0).Index).getJob, base.getServers().Actual.getHost, base.getServers().Actual.getPort) Then
                    ShowFromQueue(utl.SelectedRows(0).Index)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs on every cell paint and changes the grid's AdvancedCellBorderStyle: left edges are
    ''' removed after column 0, right edges before column 6, and every bottom edge is drawn inset.
    ''' </summary>
    Private Sub utl1_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles utl.CellPainting
        If e.ColumnIndex > 0 Then
            utl.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.None

        End If
        If e.ColumnIndex < 6 Then
            utl.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.None
        End If

        utl.AdvancedCellBorderStyle.Bottom = DataGridViewAdvancedCellBorderStyle.Inset

    End Sub

    ''' <summary>
    ''' Refreshes only while trans reports itself available; a nonzero result turns automatic mode
    ''' off before the modal message box opens, with text 52 as its title.
    ''' </summary>
    Private Sub TMR_Refresh_Tick(sender As Object, e As EventArgs) Handles TMR_Refresh.Tick
        Dim iR As Integer = 0
        If trans.isDisponible Then
            iR = trans.Actualitza(Me)
            If (iR <> 0) Then
                DesactivaAuto()
                MsgBox(mMsgs.getErr(iR, True), MsgBoxStyle.Information, mMsgs.getText(52, False))
            End If

        End If
    End Sub


    ''' <summary>
    ''' The code returned by GetAdvancedInfo is kept in iR but not inspected.
    ''' </summary>
    Private Sub TMR_AdvancedStatus_Tick(sender As Object, e As EventArgs) Handles TMR_AdvancedStatus.Tick
        Dim iR As Integer = 0
        If trans.isDisponible Then
            iR = trans.GetAdvancedInfo(base.getAdvancedStatus)
        End If
    End Sub

    ''' <summary>
    ''' States are polled only while automatic refresh is on, i.e. while TMR_Refresh is enabled.
    ''' </summary>
    Private Sub TMR_status_Tick(sender As Object, e As EventArgs) Handles TMR_status.Tick
        If (trans.isDisponible And TMR_Refresh.Enabled) Then
            Dim iR As Integer

            iR = trans.Estats2()
        End If

        ' When the grid holds exactly one row and it is selected, the selection is cleared, so
        ' PPU0600_Opening then sees no selection and treats the state as ST_INVALID.
        If (utl.SelectedRows.Count = 1) And (utl.RowCount = 1) Then
            utl.ClearSelection()
        End If
    End Sub

    Private Sub TMR_Incoming_Tick(sender As Object, e As EventArgs) Handles TMR_Incoming.Tick
        ' The paper width box is written back only when its trimmed text is numeric and differs
        ' from the stored default. Example: text " 1600 " against stored "1500" gives "1600",
        ' which is set and saved; on the next tick the texts match and no save happens.
        If IsNumeric(Trim(PaperSize.Text)) Then
            Dim OCompSettings As oCompositionSettings = base.getCompSettings

            If String.Compare(OCompSettings.getDefaultWidth, Trim(PaperSize.Text)) <> 0 Then
                OCompSettings.setDefaultWidth(Trim(PaperSize.Text))
                OCompSettings.Save()
            End If
        End If

        ' The incoming folder is sent before the pattern-folder composition runs, on every tick
        ' while the folder flag is set.
        If (FolderToPrint.Tag = 1) Then
            sndFile2Print.sendFromIncoming()
            sndFile2Print.compositionAndSendFormPatternFolder()
        End If

    End Sub
    ''' <summary>
    ''' Collapses the tabs to one: the shared controls are first moved from the tab recorded in Tag
    ''' to tab 0, then tab 0 is selected and recorded, then every other tab is removed.
    ''' </summary>
    Public Function Init2() As Integer
        Dim i As Short
        Arrastrar_Controls(TTB0600.Tag, 0)
        TTB0600.SelectedIndex = 0
        TTB0600.Tag = 0

        ' The bound is evaluated once and index 1 is removed each time. Example: 4 tabs gives i =
        ' 1..3, three removals, leaving tab 0.
        For i = 1 To TTB0600.TabPages.Count - 1
            TTB0600.TabPages.RemoveAt(1)

        Next


    End Function

    ''' <summary>
    ''' The new tab copies tab 0's background colour and is inserted at iPos; it holds no controls
    ''' until it is selected and Arrastrar_Controls moves them in.
    ''' </summary>
    Public Function Crear_Pestanya2(iPos As Short, sNom As String) As Integer
        Dim Nova_TAB As New TabPage
        Nova_TAB.BackColor = TTB0600.TabPages.Item(0).BackColor
        Nova_TAB.Text = sNom
        TTB0600.TabPages.Insert(iPos, Nova_TAB)
    End Function

    ''' <summary>
    ''' Moves every control from tab iOld to tab iNew. Adding a control that already has a parent to
    ''' another WinForms collection removes it from the old one, so this is a move, not a copy.
    ''' </summary>
    Public Function Arrastrar_Controls(iOld As Short, iNew As Short) As Integer
        Dim TAB_OLD As TabPage
        Dim TAB_NEW As TabPage

        TAB_OLD = TTB0600.TabPages.Item(iOld)
        TAB_NEW = TTB0600.TabPages.Item(iNew)

        ' Has room for 1001 controls; CopyTo throws if the old tab holds more.
        Dim aControls(1000) As Control

        TAB_OLD.Controls.CopyTo(aControls, 0)

        TAB_NEW.Controls.AddRange(aControls)
    End Function

    ''' <summary>
    ''' The controls are moved using the old index in Tag before Tag is updated; swapping these two
    ''' steps would make the move a no-op and leave the controls on the previous tab.
    ''' </summary>
    Private Sub TTB0600_Click(sender As Object, e As EventArgs) Handles TTB0600.Click
        Arrastrar_Controls(TTB0600.Tag, TTB0600.SelectedIndex)
        TTB0600.Tag = TTB0600.SelectedIndex

        ' The server list's current entry follows the tab index, so tab n matches connection n as
        ' built by serverTabInit.
        base.getServers.Seleccionar(TTB0600.SelectedIndex)

        TableLookAndFeel.Init(utl, 0)
        Dim iR As Integer
        ' iR starts at zero, so the refresh always runs; a nonzero refresh result re-initialises
        ' the table look.
        If iR = 0 Then
            iR = trans.Actualitza(Me)
        End If

        If iR <> 0 Then
            TableLookAndFeel.Init(utl, 0)
        End If

    End Sub

    '************************************************************************************************
    'Subrutina    : serverTabInit
    'Descripció   : Crea els TAB segons les connexions que se li passen
    '************************************************************************************************
    Public Sub serverTabInit(o As oConnections)
        ' Example with three connections: tab 0 is renamed to connection 0, Init2 strips the other
        ' tabs, and the loop inserts tabs 1 and 2 for connections 1 and 2. An exception partway
        ' through leaves the tabs built so far.
        Dim iNum As Integer = 0

        Try
            iNum = 1

            TTB0600.TabPages(0).Text = o.GetThisConnection(0).getNom

            Init2()

            Do While iNum < o.Quants
                Crear_Pestanya2(iNum, o.GetThisConnection(iNum).getNom)
                iNum += 1
            Loop


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' PLAY and PAUSE load the same animated image on press and release, so their look does not
    ''' change between the two.
    ''' </summary>
    Private Sub icon_PLAY_down(sender As Object, e As EventArgs) Handles icon_PLAY.MouseDown

        icon_PLAY.Image = getICO("\gestio cua\Button Play_27_anim.gif")
    End Sub

    Private Sub icon_PLAY_up(sender As Object, e As EventArgs) Handles icon_PLAY.MouseUp
        trans.CanviEstatPlayPause(cte.ORDRE_PLAY)

        icon_PLAY.Image = getICO("\gestio cua\Button Play_27_anim.gif")
    End Sub

    Private Sub icon_PAUSE_down(sender As Object, e As EventArgs) Handles icon_PAUSE.MouseDown

        icon_PAUSE.Image = getICO("\gestio cua\Button Pause_27_anim.gif")
    End Sub

    Private Sub icon_PAUSE_up(sender As Object, e As EventArgs) Handles icon_PAUSE.MouseUp
        trans.CanviEstatPlayPause(cte.ORDRE_PAUSE)
        icon_PAUSE.Image = getICO("\gestio cua\Button Pause_27_anim.gif")
    End Sub

    Private Sub icon_CANCEL_down(sender As Object, e As EventArgs) Handles icon_CANCEL.MouseDown

        icon_CANCEL.Image = getICO("\gestio cua\Button Close_27 dis.png")
    End Sub

    ''' <summary>
    ''' The normal image is reloaded before the cancel is sent. With a selected row (iPos1Sel &gt;=
    ''' 0), that row's job id is passed to trans.Elimina; otherwise -1 is passed.
    ''' </summary>
    Private Sub icon_CANCEL_up(sender As Object, e As EventArgs) Handles icon_CANCEL.MouseUp
        Dim iPos As Integer

        icon_CANCEL.Image = getICO("\gestio cua\Button Close_27.png")

        iPos = iPos1Sel()
        If iPos >= 0 Then
            trans.Elimina(trans.getLastPartialInfo(iPos1Sel()).getJob, True)
        Else
            trans.Elimina(-1, True)
        End If

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)
        Dim sEn As String
        Dim sDEn As String

        sEn = secur.Encripta("1234")
        sDEn = secur.DesEncripta(sEn)

        MsgBox(sEn & "-" & sDEn)
    End Sub

    ''' <summary>
    ''' GetVersion fills sVer by reference; 0 means success, and any other code is shown through
    ''' mMsgs.getText.
    ''' </summary>
    Private Sub server_version_Click(sender As Object, e As EventArgs) Handles server_version.Click
        Dim iR As Integer
        Dim sVer As String = ""

        iR = trans.GetVersion(sVer)
        If (iR = 0) Then
            MsgBox("VERSION: " + sVer, MsgBoxStyle.OkOnly, "VERSION")

        Else
            MsgBox(mMsgs.getText(iR, True), MsgBoxStyle.Exclamation, "VERSION")

        End If


    End Sub

    Private Sub nxtMsg_down(sender As Object, e As EventArgs) Handles nxtMsg.MouseDown
        nxtMsg.Image = getICO("\info\Button Fast Forward_27 dis.png")

    End Sub
    ''' <summary>
    ''' Both arrows move through the maintenance messages by passing num_miss and lblmessage to
    ''' MaintenanceMessage, the same call the maintenance timer makes.
    ''' </summary>
    Private Sub nxtMsg_up(sender As Object, e As EventArgs) Handles nxtMsg.MouseUp
        MaintenanceMessage.nextMiss(num_miss, lblmessage)
        nxtMsg.Image = getICO("\info\Button Fast Forward_27.png")

    End Sub

    Private Sub prwMsg_down(sender As Object, e As EventArgs) Handles prvMsg.MouseDown
        prvMsg.Image = getICO("\info\Button Rewind_27 dis.png")


    End Sub
    Private Sub prwMsg_up(sender As Object, e As EventArgs) Handles prvMsg.MouseUp
        MaintenanceMessage.prevMiss(num_miss, lblmessage)
        prvMsg.Image = getICO("\info\Button Rewind_27.png")

    End Sub

    ''' <summary>
    ''' Runs once when the window is first shown: if the server list is not valid, the server dialog
    ''' opens before the user can work.
    ''' </summary>
    Private Sub FRM0600_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            If Not base.getServers().getValid Then
                Dim F As New FRM0800
                F.Init(base.getServers)
                F.ShowDialog()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Advances to the next message on each tick, but only while the message flag is enabled.
    ''' </summary>
    Private Sub TMR_Maintenance_Tick(sender As Object, e As EventArgs) Handles TMR_Maintenance.Tick
        If MaintenanceMessage.getEnable Then
            MaintenanceMessage.nextMiss(num_miss, lblmessage)
        End If
    End Sub


    ''' <summary>
    ''' Flips the maintenance flag and, in a separate step, the Tag/Text pair (Tag 1 shows "MAN",
    ''' Tag 0 or unset shows "AUTO"); the label follows the flag only if both start in step.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        MaintenanceMessage.setEnable(Not MaintenanceMessage.getEnable)
        If (Button3.Tag = 1) Then
            Button3.Tag = 0
            Button3.Text = "AUTO"
        Else
            Button3.Tag = 1
            Button3.Text = "MAN"
        End If
    End Sub

    Private Sub PlayPauseMsg_down(sender As Object, e As EventArgs) Handles PlayPause_Msg.MouseDown
        PlayPause_Msg.Image = getICO("\info\PlayPause dis.png")

    End Sub

    ''' <summary>
    ''' Flips the same maintenance flag as Button3_Click but leaves Button3's Tag and text
    ''' unchanged.
    ''' </summary>
    Private Sub PlayPauseMsg_up(sender As Object, e As EventArgs) Handles PlayPause_Msg.MouseUp
        MaintenanceMessage.setEnable(Not MaintenanceMessage.getEnable)
        PlayPause_Msg.Image = getICO("\info\PlayPause.png")
    End Sub

    Private Sub PIC_INCI_2_Click(sender As Object, e As EventArgs) Handles PIC_INCI_2.Click

    End Sub


    ''' <summary>
    ''' Accepts a drag over the grid only when it carries dropped files; any other data keeps the
    ''' default no-drop effect.
    ''' </summary>
    Private Sub utl_DragEnter(sender As Object, e As DragEventArgs) Handles utl.DragEnter
        If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then
            e.Effect = DragDropEffects.All
        End If
    End Sub
    Private Sub utl_DragDrop(sender As Object, e As DragEventArgs) Handles utl.DragDrop
        If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then
            ' The FileDrop data (an array of file paths in WinForms) is passed to sndFile2Print as
            ' it is.
            sndFile2Print.sendFromDragDrop(e.Data.GetData(DataFormats.FileDrop))
        End If
    End Sub
    Private Sub MNU0604_Click(sender As Object, e As EventArgs) Handles MNU0604.Click

        Try

            Dim F As New FRM1400
            F.init()

            F.ShowDialog()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' ConfStep0 is shown modelessly, so this handler returns at once and the grid keeps running
    ''' while it is open.
    ''' </summary>
    Private Sub MNU0614_Click(sender As Object, e As EventArgs) Handles MNU0614.Click
        Try
            Dim F As New ConfStep0

            F.Init(base.getServers)

            F.Show()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Exactly one file can be picked; Cancel sends nothing.
    ''' </summary>
    Private Sub Menu_SendRenneren_Click(sender As Object, e As EventArgs) Handles Menu_SendRenneren.Click
        Dim OFD As New OpenFileDialog

        OFD.Multiselect = False
        If (OFD.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
            sndRENNERENFile.sndRENNEREN(OFD.FileName)
        End If

    End Sub

    ''' <summary>
    ''' init's result picks the outcome: positive shows the composition window modelessly, zero
    ''' reports that there is nothing to compose, and negative does nothing.
    ''' </summary>
    Private Sub Menu_PatternPrint_Click(sender As Object, e As EventArgs) Handles Menu_PatternPrint.Click
        Dim F As New frmManualComposition
        Dim iRes As Integer
        iRes = F.init()
        If iRes > 0 Then
            F.Show()
        ElseIf iRes = 0 Then
            MsgBox("No files to compose")
        ElseIf iRes < 0 Then
            'Error
        End If
    End Sub

    ''' <summary>
    ''' These items reuse the same shared actions as the popup menu and the toolbar icons.
    ''' </summary>
    Private Sub MoveUpMenuItem_Click(sender As Object, e As EventArgs) Handles MoveUpMenuItem.Click
        OpcioMesPrio()

    End Sub

    Private Sub DeleteMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteMenuItem.Click
        OpcioEliminar()

    End Sub


    Private Sub MoveDownMenuItem_Click(sender As Object, e As EventArgs) Handles MoveDownMenuItem.Click
        OpcioMenysPrio()
    End Sub

    Private Sub AutomaticRefreshMenuItem_Click(sender As Object, e As EventArgs) Handles AutomaticRefreshMenuItem.Click
        ICON_CONNECT.Visible = True
        ActivaAuto()
    End Sub

    Private Sub Menu_DirectPrint_Click(sender As Object, e As EventArgs) Handles Menu_DirectPrint.Click
        DirectPrint()
    End Sub


    Private Sub LabelInk_Click(sender As Object, e As EventArgs) Handles LabelInk.MouseEnter
    End Sub

    ''' <summary>
    ''' This handler and the two below create a new modeless window on each click, so repeated
    ''' clicks open several copies.
    ''' </summary>
    Private Sub ServiceSaverToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ServiceSaverToolStripMenuItem.Click
        Dim F As New ServiceSaver
        F.Show()
    End Sub

    Private Sub PlotterPluginsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PlotterPluginsToolStripMenuItem.Click
        Dim F As New PluginAndOptions
        F.Show()
    End Sub

    Private Sub FinanceProgramToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FinanceProgramToolStripMenuItem.Click
        Dim F As New FinanceAndWarranty
        F.Show()
    End Sub




End Class
