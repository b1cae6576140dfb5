' Drives a dump of a server's state, one step per timer tick, then lets the user save a report
' built from it. init stores the server and starts the timer. Timer1_Tick moves _iState through
' deleting the old dump, waiting for the server to stop, restarting it, requesting a dump and
' waiting for the file. The save button unlocks only when a final state is reached and a path has
' been picked, so the order is init, then browse, then save.
Option Strict On

Public Class frmDump

    Private _oServer As oServer
    ''' <summary>
    ''' Current step of the tick state machine; 0 to 5 are working steps and 6 to 10 are end states
    ''' (6 ready, 7 aborted after start, 8 start failed, 9 dump request failed, 10 dump timed out).
    ''' </summary>
    Private _iState As Integer = 0
    Private _iReturnValue As Integer = 0
    ''' <summary>
    ''' Number of tick polls left for the dump file to appear in state 5.
    ''' </summary>
    Private _iTime As Integer = 5

    Sub init(ByVal o As oServer)
        Me._oServer = o
        Me.TextBox2.Text = o.getoPars().getName()
        ButtonSave.Enabled = False
        ' The one-second interval is what turns _iTime into seconds.
        Timer1.Interval = 1000
        Timer1.Enabled = True
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        Dim bResult As Boolean
        ' Passes the current state and last return value along, so a report can be written even
        ' when the state machine ended in an error state.
        bResult = serverIface_info.makeInfo(Me.Path.Text, ctePath.__PATH_FILENAME_DUMP(Me._oServer.getoPars().getName().Trim), _iState, _iReturnValue)
        If bResult = True Then
            Try
                Process.Start("notepad.exe", Me.Path.Text)
            Catch ex As Exception
                MsgBox("File generated")
            End Try
        Else
            MsgBox("Can't generate file")
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonBrowse.Click
        SaveFileDialog1.Filter = "txt files (*.txt)|*.txt"
        SaveFileDialog1.FilterIndex = 0
        SaveFileDialog1.ShowDialog()
        ' If the dialog is cancelled, FileName keeps its earlier value, which may be empty.
        Path.Text = SaveFileDialog1.FileName
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim iReturn As Integer = 0
        Dim iReturn2 As Integer = 0
        If _iState = 0 Then
            ListBox.Items.Add("Delete last dump ...")
            PloterServ.mData.DeleteFile(ctePath.__PATH_FILENAME_DUMP(_oServer.getoPars().getName()))
            iReturn = _oServer.isAlive(_iReturnValue)
            ' Any other return code leaves the state at 0, so the next tick deletes the file and
            ' polls again.
            If iReturn = -2 Or iReturn = -3 Then
                _iState = 1
            ElseIf iReturn = -1 Or iReturn = -10 Then
                _iState = 2
            ElseIf iReturn = 0 Or iReturn = 10 Then
                _iState = 4
            End If

        ElseIf _iState = 1 Then
            ListBox.Items.Add("Waiting the server stop ...")
            iReturn = _oServer.isAlive(_iReturnValue)
            If iReturn = -2 Or iReturn = -3 Then
                _iState = 1
            ElseIf iReturn = -1 Or iReturn = -10 Then
                _iState = 2
            End If

        ElseIf _iState = 2 Then
            ListBox.Items.Add("Server stoped")
            iReturn2 = _oServer.StartServer(True)
            If iReturn2 <> 0 Then
                _iState = 8
                ListBox.Items.Add("Can't start service ...")
            Else
                _iState = 3
            End If

        ElseIf _iState = 3 Then
            ListBox.Items.Add("Starting server ...")
            iReturn = _oServer.isAlive(_iReturnValue)
            If iReturn = -1 Or iReturn = -10 Then
                _iState = 7
                ListBox.Items.Add("Server started and program has aborted ...")
            ElseIf iReturn = 0 Or iReturn = 10 Then
                _iState = 4
            End If

        ElseIf _iState = 4 Then
            ListBox.Items.Add("Server started")
            iReturn2 = _oServer.generateDump()
            ListBox.Items.Add("Asking for dump file ...")
            If iReturn2 <> 0 Then
                _iState = 9
                ListBox.Items.Add("Error during dump file requirement ...")
            Else
                _iState = 5
            End If

        ElseIf _iState = 5 Then
            ListBox.Items.Add("Waiting dump file ...")
            If IO.File.Exists(ctePath.__PATH_FILENAME_DUMP(_oServer.getoPars().getName())) Then
                _iState = 6
                ListBox.Items.Add("Dump file ready ")
            Else
                ' Starting from 5, this gives up after five ticks without the file, about five
                ' seconds.
                _iTime = _iTime - 1
                If _iTime = 0 Then
                    _iState = 10
                    ListBox.Items.Add("Dump file can't be generated ...")
                End If
            End If
        End If

        Label2.Text = (Str(_iState))
        ' States above 5 match no branch above, so they are final. The timer stops only once a
        ' path has been chosen; until then each tick only refreshes Label2.
        If _iState > 5 And Me.SaveFileDialog1.FileName <> "" Then
            Me.Timer1.Enabled = False
            ButtonSave.Enabled = True
        End If
    End Sub

    Private Sub frmSelectPath_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
