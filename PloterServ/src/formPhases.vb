' Shows a small progress window, runs a threadControl job on a separate worker thread, and then
' reports the job's return code in a message box. StartRunning shows the form and starts the
' thread, and the worker hands the form itself to threadControl. The public delegate fields are
' bound in the constructor to the list, progress bar and label update methods, so code on another
' thread can run those updates on the form's thread through Invoke. The Close button aborts the
' worker before closing the form.
Partial Public Class formPhases

    ''' <summary>
    ''' Each delegate type below matches one update method, and its field is bound to that method
    ''' only at the end of the constructor, so every field is Nothing until construction finishes.
    ''' </summary>
    Public Delegate Sub AddListItem(ByVal line As String)
    Public myAddListItem As AddListItem
    Public Delegate Sub ShowEndListItem()
    Public myShowEndListItem As ShowEndListItem
    Public Delegate Sub UpdateProgressBar(ByVal percent As Integer)
    Public myUpdateProgressBar As UpdateProgressBar
    Public Delegate Sub UpdateLabel(ByVal text As String)
    Public myUpdateLabel As UpdateLabel

    Private myThread As Threading.Thread

    Public Sub StartRunning()

        ' Showing the form first creates its window handle, which Invoke calls from the worker
        ' need.
        Me.Show()

        'Create a Thread and run it
        myThread = New Threading.Thread(New Threading.ThreadStart(AddressOf CreateAndRunThread))

        myThread.Start()

    End Sub

    Sub SetProgressBarMethod(ByVal value As Integer)
        ' The value must lie within the bar's Minimum and Maximum, 0 to 100 since they are not
        ' changed here, or ProgressBar throws ArgumentOutOfRangeException.
        myProgressBar.Value = value
    End Sub
    Sub AddListItemMethod(ByVal s As String)
        myListBox.Items.Add(s)
        ' Selecting the last item scrolls it into view, and clearing the selection straight after
        ' keeps the newest line visible without leaving it highlighted.
        myListBox.SelectedIndex = myListBox.Items.Count - 1
        myListBox.SelectedIndex = -1
    End Sub
    Sub ShowEndListItemMethod()
        myListBox.SelectedIndex = myListBox.Items.Count - 1
        myListBox.SelectedIndex = -1
    End Sub
    Sub UpdateLabelMethod(ByVal s As String)
        myLabelSteps.Text = s
    End Sub

    Private Sub ButtonStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub ButtonFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Abort raises ThreadAbortException in the worker, so Run and the result message are cut
        ' short before the form closes.
        myThread.Abort()
        Me.Close()
    End Sub

    Private Sub CreateAndRunThread()


        Dim progress As threadControl
        Dim retCode As Integer = 0

        progress = New threadControl(Me)

        retCode = progress.Run()
        ' The message boxes go to the form's thread: under Mono a message box on this worker thread
        ' hangs the program once the main window's timer scrolls its log (one X connection, two readers).
        Me.Invoke(Sub()

        ' Invoke waits for this lambda, so the worker stays alive until the user dismisses the
        ' box. Code 0 means success. Above 30 except 62, for example 45, gives the restart
        ' message. Exactly 62 gives the unknown-test message, and 26 gives the contact-service
        ' message. Any other value, such as 5 or -1, shows nothing.
        If retCode = 0 Then
            MsgBox("UWP is programmed succesfully. Firmware installed.")
        ElseIf (retCode > 30) And (retCode <> 62) Then
            MsgBox("Cannot program UWP. Hardware test is passed correctly." & vbNewLine & "Restart plotter and wait until restart complete before trying again.")
        ElseIf retCode = 62 Then
            MsgBox("Cannot program UWP. Hardware test is unknown." & vbNewLine & "Restart plotter and wait until restart complete before trying again.")
        ElseIf retCode = 26 Then
            MsgBox("Cannot program UWP. Hardware test is not passed. Firmware cannot be set." & vbNewLine & "Contact service to solve the issue.")
        End If
        End Sub)


    End Sub




    Public Sub New()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(formPhases))
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(350, 288)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "formPhases"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ". . ."
        Me.ResumeLayout(False)

        ' This overrides the CenterParent set above, so the window opens centred on the screen.
        StartPosition = FormStartPosition.CenterScreen

        myButtonStart = New Button()
        myButtonFinish = New Button()
        myListBox = New ListBox()
        myProgressBar = New ProgressBar
        myLabelSteps = New Label

        myButtonStart.Location = New Drawing.Point(90, 225)
        myButtonStart.Size = New Drawing.Size(132, 31)
        myButtonStart.TabIndex = 1
        myButtonStart.Text = "Start"
        ' Start stays hidden and disabled, which leaves Close as the only button the user sees.
        myButtonStart.Enabled = False
        myButtonStart.Visible = False
        AddHandler myButtonStart.Click, New EventHandler(AddressOf ButtonStart_Click)

        myButtonFinish.Location = New Drawing.Point(170, 225)
        myButtonFinish.Size = New Drawing.Size(122, 31)
        myButtonFinish.TabIndex = 2
        myButtonFinish.Text = "Close"
        myButtonFinish.Enabled = True
        myButtonFinish.Visible = True
        AddHandler myButtonFinish.Click, New EventHandler(AddressOf ButtonFinish_Click)

        myProgressBar.Location = New Drawing.Point(20, 177)
        myProgressBar.Size = New Drawing.Size(310, 28)
        myProgressBar.Name = "ProgressBarStatus"

        myListBox.Location = New Drawing.Point(20, 13)
        myListBox.Size = New Drawing.Size(310, 148)
        myListBox.TabIndex = 3
        myListBox.Name = "ListBoxStatus"
        myListBox.Enabled = True
        myListBox.Visible = True

        myLabelSteps.Location = New Drawing.Point(0, 217)
        myLabelSteps.Size = New Drawing.Point(79, 34)
        myLabelSteps.TabIndex = 4
        myLabelSteps.Name = "LabelSteps"
        myLabelSteps.Enabled = True
        myLabelSteps.Visible = True

        Me.Controls.AddRange(New Control() _
        {myListBox, myButtonStart, myButtonFinish, myProgressBar, myLabelSteps})

        Me.myAddListItem = New AddListItem(AddressOf AddListItemMethod)
        Me.myShowEndListItem = New ShowEndListItem(AddressOf ShowEndListItemMethod)
        Me.myUpdateProgressBar = New UpdateProgressBar(AddressOf SetProgressBarMethod)
        Me.myUpdateLabel = New UpdateLabel(AddressOf UpdateLabelMethod)
    End Sub

End Class
