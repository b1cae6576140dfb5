''' <summary>
''' Runs a fixed six-step installation in a window and reports progress through a progress bar, two
''' step labels, an error label and a running list of outcome lines. A caller invokes init, which
''' stores the FileZilla choice in FZ, shows the form and runs RunProcess; RunProcess calls step1
''' through step6 in order on the caller's thread and combines their Boolean results. Each step sets
''' its own progress value and labels, skips work when a component is already present, and launches
''' installers through the AuxFunctionsInstall and InstallDriver helpers. FZ must be set before
''' step3 runs. A BackgroundWorker path can also run step3 and stores its result in iStep3.
''' </summary>
Public Class InstallAll

    ''' <summary>
    ''' Receives step3's result from the BackgroundWorker path as an Integer; it starts at 1 until a
    ''' worker run completes.
    ''' </summary>
    Dim iStep3 As Integer = 1
    ''' <summary>
    ''' Set only by init; when False, step3 logs that FileZilla Server is not used and returns True.
    ''' </summary>
    Dim FZ As Boolean = False

    ''' <summary>
    ''' Puts the window back in its starting state each time it loads, with Complete disabled until
    ''' init finishes or a step enables it.
    ''' </summary>
    Private Sub InstallAll_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Text = sProgramName
        Lbl_version.Text = sVersion & "    by " & sManufacturer

        Button_Complete.Enabled = False
        ProgressInstall.Value = 0
        Lbl_step.Text = "Starting install..."
        Lbl_totalStep.Text = "Step 0/6"
        List_step.Items.Clear()
    End Sub

    ' Pass to init() the value of FZ ("I use filezilla - Yes/No")
    Public Function init(ByVal checkFZ As Boolean) As Boolean

        ' Showing the form first makes its Load handler run before the steps write to the labels,
        ' so the reset cannot overwrite step output.
        Me.Show()
        FZ = checkFZ
        ' The result is True only if all six steps returned True and nothing escaped to
        ' RunProcess's handler.
        init = RunProcess()
        ' On failure the bar stays at the value set by the last step that ran, and Lbl_errors
        ' keeps whatever message the failing step wrote.
        If (init) Then
            Lbl_errors.Text = "No errors"
            ProgressInstall.Value = 100
            Lbl_step.Text = "Installation completed"
            Lbl_totalStep.Text = "Step 6/6"
        Else
            Lbl_step.Text = "Installation incomplete"
        End If
        ' Complete is enabled on both outcomes, so the user can always close the window
        ' afterwards.
        Button_Complete.Enabled = True
    End Function

    ''' <summary>
    ''' Every step is called even after an earlier one fails, and bo can only change from True to
    ''' False. For example, if step2 returns False, steps 3 to 6 still run and the overall result is
    ''' False.
    ''' </summary>
    Private Function RunProcess() As Boolean

        Dim bo As Boolean = True

        Try

            If step1() = False Then bo = False
            If step2() = False Then bo = False
            If step3() = False Then bo = False
            If step4() = False Then bo = False
            If step5() = False Then bo = False
            If step6() = False Then bo = False

            Return bo
        Catch ex As Exception
            Lbl_step.Text = "Error in installation"
            Button_Complete.Enabled = True
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Checks the installed framework version. A missing framework only triggers a warning, and the
    ''' step still returns True, so the installation continues.
    ''' </summary>
    Private Function step1() As Boolean

        Try
            ' Starts empty and is displayed after the check, so any version text shown comes from
            ' FrameworkInstalled.
            Dim buffer As String = ""

            ProgressInstall.Value = 2
            Lbl_step.Text = "Testing framework"
            Lbl_totalStep.Text = "Step 1/6"

            If (AuxTest.FrameworkInstalled(buffer)) Then

                List_step.Items.Add("")
                List_step.Items.Add(" Windows Framework version installed. " & buffer)
                List_step.Items.Add("")
            Else
                MsgBox("Windows Framework 3.5 is minimum version required to run the software." & vbCrLf & _
        "You can download and install from Microsoft website." & vbCrLf & vbCrLf & _
        "http://www.microsoft.com/download/en/details.aspx?id=21")
            End If
            Me.Show()
            Return True
        Catch ex As Exception
            Lbl_errors.Text = "Error in step 1"
            Button_Complete.Enabled = True
            Me.Show()
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Runs the bundled VC++ redistributable interactively and treats an ExecProgram result of 0 as
    ''' success.
    ''' </summary>
    Private Function step2() As Boolean

        Try

            Dim param As String
            Dim filename As String

            ProgressInstall.Value = 17
            Lbl_step.Text = "Installing VC++ Redistributable package"
            Lbl_totalStep.Text = "Step 2/6"

            filename = ""
            param = ""

            ' The path is built from the process's current working directory, not from the
            ' executable's folder, so the installer layout must sit under the directory the
            ' program was started in.
            filename = System.Environment.CurrentDirectory
            filename &= "\ploterserv\vcredist_x86\vcredist_x86.exe"

            ' is present the file?
            If (Not System.IO.File.Exists(filename)) Then
                ' This early return leaves Lbl_errors and the Complete button unchanged.
                MsgBox("Error in redistributable folder name. Must be '\ploterserv\vcredist_x86\vcredist_x86.exe'.")
                Return False
            End If

            param = ""

            If (AuxFunctionsInstall.ExecProgram(filename, param) = 0) Then

                List_step.Items.Add(" Windows C++ Redistributable installed")
                List_step.Items.Add("")
                Return True
            Else
                List_step.Items.Add(" C++ Redistributable installation was aborted")
                List_step.Items.Add("")
                Lbl_errors.Text = "Error in step 2"
                Button_Complete.Enabled = True
                Return False
            End If

        Catch ex As Exception
            ' Exceptions here return False without writing to Lbl_errors.
            Return False
        End Try

    End Function

    ''' <summary>
    ''' The checks run in this order: FZ is False gives a skip, FileZilla already installed gives
    ''' success, and otherwise the bundled installer is run with no arguments.
    ''' </summary>
    Private Function step3() As Boolean

        Try

            Dim param As String
            Dim filename As String

            ProgressInstall.Value = 33
            Lbl_step.Text = "Installing Filezilla Server package"
            Lbl_totalStep.Text = "Step 3/6"

            If (FZ = False) Then

                List_step.Items.Add(" Filezilla Server not used")
                List_step.Items.Add("")
                Me.Show()

                Return True

            End If

            If (AuxTest.FilezillaServerInstalled = True) Then

                List_step.Items.Add(" Filezilla Server already installed")
                List_step.Items.Add("")
                Me.Show()
                Return True

            End If

            filename = ""
            param = ""

            filename = System.Environment.CurrentDirectory
            filename &= "\ploterserv\instal\FileZilla_Server-0_9_40.exe"

            ' is present the file?
            If (Not System.IO.File.Exists(filename)) Then
                MsgBox("Error in Filezilla folder name. Must be '\ploterserv\instal\FileZilla_Server-0_9_40.exe'.")
                Me.Show()
                Return False
            End If

            param = ""

            If (AuxFunctionsInstall.ExecProgram(filename, param) = 0) Then

                List_step.Items.Add(" Filezilla Server installed")
                List_step.Items.Add("")
                Me.Show()
                Return True
            Else
                List_step.Items.Add(" Filezilla Server installation was aborted")
                List_step.Items.Add("")
                Lbl_errors.Text = "Error in step 3"
                Button_Complete.Enabled = True
                Me.Show()
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Installs the UserIface MSI through msiexec unless UserIfaceInstalled reports 1. The exit
    ''' code is judged by InstallSucceeded instead of the comparison with 0 used in step2 and step3.
    ''' </summary>
    Private Function step4() As Boolean

        Try

            Dim param As String
            Dim filename As String

            ProgressInstall.Value = 50
            Lbl_step.Text = "Installing UserIface"
            Lbl_totalStep.Text = "Step 4/6"

            If (AuxFunctionsInstall.UserIfaceInstalled = 1) Then

                List_step.Items.Add(" UserIface already installed")
                List_step.Items.Add("")
                Me.Show()
                Return True

            End If
            filename = ""
            param = ""

            filename = System.Environment.CurrentDirectory
            filename &= "\useriface\SetupUserIface.msi"

            ' is present the file?
            If (Not System.IO.File.Exists(filename)) Then
                MsgBox("Error in UserIface folder name. Must be '\useriface\SetupUserIface.msi'.")
                Me.Show()
                Return False
            End If

            param = "/package " & Chr(34) & filename & Chr(34) & " "

            param &= "/passive "

            param &= "/norestart" ' do not restart after the install

            If (AuxFunctionsInstall.InstallSucceeded(AuxFunctionsInstall.ExecProgram("msiexec.exe", param))) Then

                List_step.Items.Add(" UserIface installed")
                List_step.Items.Add("")
                Me.Show()
                Return True
            Else
                List_step.Items.Add(" UserIface installation was aborted")
                List_step.Items.Add("")
                Lbl_errors.Text = "Error in step 4"
                Button_Complete.Enabled = True
                Me.Show()
                Return False
            End If

        Catch ex As Exception
            Lbl_errors.Text = "Error in step 4"
            Button_Complete.Enabled = True
            Me.Show()
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Follows the same pattern as step4 for the PloterServ MSI, with PloterServInstalled = 1
    ''' meaning it is already present.
    ''' </summary>
    Private Function step5() As Boolean

        Try

            Dim param As String
            Dim filename As String

            ProgressInstall.Value = 67
            Lbl_step.Text = "Installing Ploterserv"
            Lbl_totalStep.Text = "Step 5/6"

            If (AuxFunctionsInstall.PloterServInstalled = 1) Then

                List_step.Items.Add(" PloterServ already installed")
                List_step.Items.Add("")
                Me.Show()
                Return True

            End If

            filename = ""
            param = ""

            filename = System.Environment.CurrentDirectory
            filename &= "\ploterserv\SetupPloterServ.msi"

            ' is present the file?
            If (Not System.IO.File.Exists(filename)) Then
                MsgBox("Error in PloterServ folder name. Must be '\ploterserv\SetupPloterServ.msi'.")
                Me.Show()
                Return False
            End If

            ' Builds the same quoted /package, /passive and /norestart argument string as step4.
            param = "/package " & Chr(34) & filename & Chr(34) & " "

            param &= "/passive "

            param &= "/norestart" ' do not restart after the install

            If (AuxFunctionsInstall.InstallSucceeded(AuxFunctionsInstall.ExecProgram("msiexec.exe", param))) Then

                List_step.Items.Add(" PloterServ installed")
                List_step.Items.Add("")
                Me.Show()
                Return True
            Else
                List_step.Items.Add(" PloterServ installation was aborted")
                List_step.Items.Add("")
                Lbl_errors.Text = "Error in step 5"
                Button_Complete.Enabled = True
                Me.Show()
                Return False
            End If

        Catch ex As Exception
            Lbl_errors.Text = "Error in step 5"
            Button_Complete.Enabled = True
            Me.Show()
            Return False

        End Try

    End Function

    ''' <summary>
    ''' A missing certificate file is skipped without a message, and a failed certificate install is
    ''' only logged, so neither affects the step's result.
    ''' </summary>
    Private Function step6() As Boolean

        Dim filename As String = Nothing

        filename = System.Environment.CurrentDirectory
        filename &= "\Plotter driver\UltraWidePrinter.cer"

        ' This part runs outside the Try, so an exception here reaches RunProcess's handler, which
        ' reports "Error in installation" and returns False.
        If System.IO.File.Exists(filename) = True Then
            If InstallDriver.InstallCertificate(filename) = True Then
                List_step.Items.Add(" Certificate installed")
                List_step.Items.Add("")
            Else
                List_step.Items.Add(" Certificate not installed")
                List_step.Items.Add("")
            End If
        End If

        Try
            ' The bar stops at 80 here; init raises it to 100 only after every step has succeeded.
            ProgressInstall.Value = 80
            Lbl_step.Text = "Installing Driver"
            Lbl_totalStep.Text = "Step 6/6"
            ' The step's result depends only on ExecDPInst, not on the certificate outcome above.
            If (InstallDriver.ExecDPInst = True) Then

                List_step.Items.Add(" Driver RENNEREN and DFU installed")
                List_step.Items.Add("")
                Me.Show()
                Return True
            Else
                List_step.Items.Add(" Problem installing Drivers")
                List_step.Items.Add("")
                Lbl_errors.Text = "Error in step 6"
                Button_Complete.Enabled = True
                Me.Show()
                Return False
            End If

        Catch ex As Exception
            Lbl_errors.Text = "Error in step 6"
            Button_Complete.Enabled = True
            Me.Show()
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Available only after init finishes or a failing step enables the button.
    ''' </summary>
    Private Sub Button_Complete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Complete.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Runs on the worker thread and passes the worker and event args through so that step3prova
    ''' can honour cancellation.
    ''' </summary>
    Private Sub BackgroundWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker.DoWork


        Dim worker As System.ComponentModel.BackgroundWorker = CType(sender, System.ComponentModel.BackgroundWorker)

        ' e.Argument must be convertible by CInt, otherwise the conversion throws inside DoWork.
        e.Result = step3prova(CInt(e.Argument), worker, e)

    End Sub

    ''' <summary>
    ''' Cancellation is checked once, before step3 starts. CInt turns True into -1 and False into 0,
    ''' so a success returns -1, while a failure and a cancellation both return 0.
    ''' </summary>
    Public Function step3prova(ByVal n As Integer, ByVal worker As System.ComponentModel.BackgroundWorker, ByVal e As System.ComponentModel.DoWorkEventArgs) As Long

        Dim x As Integer = 0

        If (worker.CancellationPending = True) Then
            e.Cancel = True
        Else
            x = CInt(step3())
        End If

        Return x

    End Function

    Private Sub BackgroundWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker.RunWorkerCompleted

        ' e.Result can only be read when the work finished without cancellation or error;
        ' otherwise reading it raises InvalidOperationException. After a normal run, iStep3
        ' becomes -1 on success or 0 on failure.
        iStep3 = CInt(e.Result)

    End Sub


End Class
