' Drives a four-tab setup wizard that installs or uninstalls the PloterServ and UserIface
' programs, deletes their settings, or installs a printer certificate and driver. Step 0 shows
' what is installed now, step 1 picks an action with radio buttons, step 2 picks a target in a
' combo box, and step 3 runs the action and logs each result to a list box. The action and target
' are kept in two string fields that later steps compare against string literals, so the radio
' mapping, the combo items and every Select Case must use identical text. Each Next button
' switches the tab and then initialises the step it shows, so the buttons of a step are enabled
' only once that step has been set up.
Imports System.IO

Public Class Update

    ''' <summary>
    ''' Action chosen in step 1, written only by SelectedOption; read by InitStep1 to restore the
    ''' radios, by InitStep2 for its label, and by the step-2 handler, Button_End and ShowMessage to
    ''' pick a branch.
    ''' </summary>
    Private sSelOpt As String = "install"
    ''' <summary>
    ''' Target chosen in step 2; it must equal one of the combo item texts added in InitStep2,
    ''' because the Select Case blocks match it exactly against "All programs", "Server" and "User".
    ''' </summary>
    Private sSelSubOpt As String = "All programs"
    Private sLanguage As String = ""
    ''' <summary>
    ''' Maps the checked radio button to an action string; the tests run in order, so if several
    ''' were checked the first in this list would win.
    ''' </summary>
    Private Sub SelectedOption()
        If RB_install.Checked Then
            sSelOpt = "install"
        ElseIf RB_uninstall.Checked Then
            sSelOpt = "uninstall"
        ElseIf RB_repair.Checked Then
            sSelOpt = "repair"
        ElseIf RB_settings.Checked Then
            sSelOpt = "delete settings"
        ElseIf RB_driver.Checked Then
            sSelOpt = "driver"
        Else
            ' "error" matches no Case in the step-2 handler, so that handler would log nothing and
            ' only enable the End button; InitStep2 would show "Select option to error".
            sSelOpt = "error"
        End If
    End Sub
    Private Sub SelectedSubOption()
        ' CStr of the selected item gives its text; when nothing is selected the result matches
        ' none of the target cases, so nothing runs.
        sSelSubOpt = CStr(CMB_Option.SelectedItem)
    End Sub


    Private Sub Update_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Title and version label come from the shared Constants values.
        Me.Text = Constants.sProgramName
        Lbl_version.Text = Constants.sVersion & "    by " & Constants.sManufacturer

        InitStep0()

        Language.LoadLanguageNames(CMB_Language)

        ' These buttons stay off until their step is initialised: InitStep1 enables Next in step
        ' 1, InitStep2 enables Next and Back in step 2, and End is enabled only after the step-2
        ' action has run.
        Me.Button_Next_step1.Enabled = False
        Me.Button_Next_step2.Enabled = False
        Me.Button_Back_step2.Enabled = False
        Me.Button_End.Enabled = False
    End Sub

    ''' <summary>
    ''' Fills the two status labels in step 0 from the install status codes: 1 installed, 0 and 4
    ''' not installed, 2 and 3 an older version; any other code falls through to a check for
    ''' leftover settings.
    ''' </summary>
    Private Sub InitStep0()
        ' The status is read again in each ElseIf test, so the branch taken reflects the value
        ' returned at the test that matched.
        If AuxFunctionsInstall.UserIfaceInstalled = 1 Then
            Lbl_UserCheck.Text = "UserIface installed"
        ElseIf AuxFunctionsInstall.UserIfaceInstalled = 0 Then
            Lbl_UserCheck.Text = "UserIface is not installed"
        ElseIf AuxFunctionsInstall.UserIfaceInstalled = 2 Then
            Lbl_UserCheck.Text = "UserIface old version installed"
        ElseIf AuxFunctionsInstall.UserIfaceInstalled = 3 Then
            Lbl_UserCheck.Text = "UserIface old version installed"
        ElseIf AuxFunctionsInstall.UserIfaceInstalled = 4 Then
            Lbl_UserCheck.Text = "UserIface is not installed"
        Else
            ' For an unrecognised status code, e.g. 5, the label says settings exist if they are
            ' found, otherwise it reports not installed.
            If AuxFunctionsSettings.SettingsUserIfaceExist() Then
                Lbl_UserCheck.Text = "UserIface settings already exist"
            Else
                Lbl_UserCheck.Text = "UserIface is not installed"
            End If
        End If
        ' Same mapping as above, applied to PloterServ.
        If AuxFunctionsInstall.PloterServInstalled = 1 Then
            Lbl_ServerCheck.Text = "PloterServ installed"
        ElseIf AuxFunctionsInstall.PloterServInstalled = 0 Then
            Lbl_ServerCheck.Text = "PloterServ is not installed"
        ElseIf AuxFunctionsInstall.PloterServInstalled = 2 Then
            Lbl_ServerCheck.Text = "PloterServ old version installed"
        ElseIf AuxFunctionsInstall.PloterServInstalled = 3 Then
            Lbl_ServerCheck.Text = "PloterServ old version installed"
        ElseIf AuxFunctionsInstall.PloterServInstalled = 4 Then
            Lbl_ServerCheck.Text = "PloterServ is not installed"
        Else
            If AuxFunctionsSettings.SettingsPloterServExist() Then
                Lbl_ServerCheck.Text = "PloterServ settings already exist"
            Else
                Lbl_ServerCheck.Text = "PloterServ is not installed"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the step-1 radios from sSelOpt, so returning to this step shows the last action
    ''' confirmed with Next rather than whatever was clicked and abandoned.
    ''' </summary>
    Private Sub InitStep1()
        If String.Compare(sSelOpt, "install") = 0 Then
            RB_install.Checked = True
        ElseIf String.Compare(sSelOpt, "uninstall") = 0 Then
            RB_uninstall.Checked = True
        ElseIf String.Compare(sSelOpt, "repair") = 0 Then
            RB_repair.Checked = True
        ElseIf String.Compare(sSelOpt, "delete settings") = 0 Then
            RB_settings.Checked = True
        ElseIf String.Compare(sSelOpt, "driver") = 0 Then
            RB_driver.Checked = True
        Else
            ' Any value not listed, including "error", falls back to install.
            RB_install.Checked = True
        End If

        ' This block always runs after the restore above, so the restored choice is kept when the
        ' install folders exist. Otherwise install is disabled and uninstall is preselected.
        If AuxPath.InstallFoldersExists Then
            RB_install.Enabled = True
        Else
            RB_install.Enabled = False
            RB_uninstall.Checked = True
        End If

        ' Enabled here, not at load, so step 1 cannot be left before a radio has been set.
        Me.Button_Next_step1.Enabled = True
    End Sub

    ''' <summary>
    ''' Refills the target combo each time step 2 is entered, so the items never accumulate across
    ''' visits.
    ''' </summary>
    Private Sub InitStep2(ByVal SelOpt As String)
        Me.Lbl_SelOpt.Text = "Select option to " & SelOpt

        CMB_Option.Items.Clear()
        CMB_Option.Items.Add("All programs")
        CMB_Option.Items.Add("Server")
        CMB_Option.Items.Add("User")
        ' Moving the selection from the empty state to index 0 raises SelectedIndexChanged, which
        ' stores "All programs" in sSelSubOpt and fills the message list through ShowMessage.
        CMB_Option.SelectedIndex = 0

        CMB_Option.Enabled = True
        CMB_Option.Visible = True
        ' The driver action has no target, so the combo is hidden; its selection stays "All
        ' programs", and the driver branch in step 2 ignores it.
        If String.Compare(SelOpt, "driver") = 0 Then
            Me.Lbl_SelOpt.Text = "Press next to install the driver."
            CMB_Option.Enabled = False
            CMB_Option.Visible = False
        End If

        Me.Button_Next_step2.Enabled = True
        Me.Button_Back_step2.Enabled = True
    End Sub
    ''' <summary>
    ''' Clears the progress log so each run of step 2 starts with an empty list.
    ''' </summary>
    Private Sub InitStep3()
        'recargando la lista de ejecución vacía
        Me.LB_InstallProcess.Items.Clear()
    End Sub
    ''' <summary>
    ''' The tab is switched first and InitStep1 then restores the radios and enables Next.
    ''' </summary>
    Private Sub Button_Next_step0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Next_step0.Click
        TabControlSteps.SelectedTab = TabStep1

        InitStep1()
    End Sub
    Private Sub Button_Next_step1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Next_step1.Click
        TabControlSteps.SelectedTab = TabStep2

        ' sSelOpt must be updated before InitStep2, which reads it for the label and the driver
        ' test.
        SelectedOption()
        InitStep2(sSelOpt)
    End Sub
    ''' <summary>
    ''' Runs the chosen action synchronously on the UI thread; every Sleep and wait loop blocks the
    ''' form until the handler returns, so log lines may not be painted as they are added.
    ''' </summary>
    Private Sub Button_Next_step2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Next_step2.Click
        ' Neither program may be running; if either is, a message box is shown and the wizard
        ' stays on step 2 with nothing changed.
        If Not AuxFunctionsInstall.CheckProgramRunning("PloterServ") Then
            If Not AuxFunctionsInstall.CheckProgramRunning("UserIface") Then
                TabControlSteps.SelectedTab = TabStep3

                ' Reads the combo again so the target matches what is shown even if no change
                ' event fired after entering step 2.
                SelectedSubOption()
                InitStep3()
                System.Threading.Thread.Sleep(500)

                Select Case sSelOpt
                    Case "install"

                        Select Case sSelSubOpt
                            ' PloterServ is installed and waited for completely before UserIface
                            ' is started, so the two installers never run at the same time.
                            Case "All programs"
                                LB_InstallProcess.Items.Add("Checking to install...")
                                System.Threading.Thread.Sleep(100)

                                ' The "installing" line is logged only when the launch reports
                                ' success, but the wait and the status report below run either
                                ' way.
                                If AuxFunctionsInstall.InstallPloterServ("setup.exe") Then
                                    LB_InstallProcess.Items.Add("Ploterserv installing...")
                                End If
                                ' The fixed 5 s pause gives the installer time to appear before
                                ' polling; after that the check runs every 8 s, so an installer
                                ' still running at the first check and gone by the second ends the
                                ' wait after about 13 s.
                                System.Threading.Thread.Sleep(5000)
                                Do While AuxFunctionsInstall.CheckInstallProgramRunning("Plotter PloterServ")
                                    System.Threading.Thread.Sleep(8000)
                                Loop
                                ' Status 1 is reported as installed and 2 or 3 as old versions;
                                ' any other code, including 0 and 4, is logged as not installed.
                                If AuxFunctionsInstall.PloterServInstalled = 1 Then
                                    LB_InstallProcess.Items.Add("PloterServ installed.")
                                ElseIf AuxFunctionsInstall.PloterServInstalled = 2 Then
                                    LB_InstallProcess.Items.Add("PloterServ old versions installed.")
                                ElseIf AuxFunctionsInstall.PloterServInstalled = 3 Then
                                    LB_InstallProcess.Items.Add("PloterServ old versions installed.")
                                Else
                                    LB_InstallProcess.Items.Add("PloterServ not installed.")
                                End If
                                ' UserIface follows the same launch, wait and report sequence as
                                ' PloterServ.
                                If AuxFunctionsInstall.InstallUserIface("setup.exe") Then
                                    LB_InstallProcess.Items.Add("UserIface installing...")
                                End If
                                System.Threading.Thread.Sleep(5000)
                                Do While AuxFunctionsInstall.CheckInstallProgramRunning("Plotter UserIface")
                                    System.Threading.Thread.Sleep(8000)
                                Loop
                                If AuxFunctionsInstall.UserIfaceInstalled = 1 Then
                                    LB_InstallProcess.Items.Add("UserIface installed.")
                                ElseIf AuxFunctionsInstall.UserIfaceInstalled = 2 Then
                                    LB_InstallProcess.Items.Add("UserIface old versions installed.")
                                ElseIf AuxFunctionsInstall.UserIfaceInstalled = 3 Then
                                    LB_InstallProcess.Items.Add("UserIface old versions installed.")
                                Else
                                    LB_InstallProcess.Items.Add("UserIface not installed.")
                                End If
                            ' Server only: the PloterServ half of the sequence above.
                            Case "Server"
                                LB_InstallProcess.Items.Add("Checking to install Server...")
                                System.Threading.Thread.Sleep(100)

                                If AuxFunctionsInstall.InstallPloterServ("setup.exe") Then
                                    LB_InstallProcess.Items.Add("Ploterserv installing...")
                                End If
                                System.Threading.Thread.Sleep(5000)
                                Do While AuxFunctionsInstall.CheckInstallProgramRunning("Plotter PloterServ")
                                    System.Threading.Thread.Sleep(8000)
                                Loop
                                If AuxFunctionsInstall.PloterServInstalled = 1 Then
                                    LB_InstallProcess.Items.Add("PloterServ installed.")
                                ElseIf AuxFunctionsInstall.PloterServInstalled = 2 Then
                                    LB_InstallProcess.Items.Add("PloterServ old versions installed.")
                                ElseIf AuxFunctionsInstall.PloterServInstalled = 3 Then
                                    LB_InstallProcess.Items.Add("PloterServ old versions installed.")
                                Else
                                    LB_InstallProcess.Items.Add("PloterServ not installed.")
                                End If
                            ' User only: the UserIface half of the sequence above.
                            Case "User"
                                LB_InstallProcess.Items.Add("Checking to install User...")
                                System.Threading.Thread.Sleep(100)

                                If AuxFunctionsInstall.InstallUserIface("setup.exe") Then
                                    LB_InstallProcess.Items.Add("UserIface installing...")
                                End If
                                System.Threading.Thread.Sleep(5000)
                                Do While AuxFunctionsInstall.CheckInstallProgramRunning("Plotter UserIface")
                                    System.Threading.Thread.Sleep(8000)
                                Loop
                                If AuxFunctionsInstall.UserIfaceInstalled = 1 Then
                                    LB_InstallProcess.Items.Add("UserIface installed.")
                                ElseIf AuxFunctionsInstall.UserIfaceInstalled = 2 Then
                                    LB_InstallProcess.Items.Add("UserIface old versions installed.")
                                ElseIf AuxFunctionsInstall.UserIfaceInstalled = 3 Then
                                    LB_InstallProcess.Items.Add("UserIface old versions installed.")
                                Else
                                    LB_InstallProcess.Items.Add("UserIface not installed.")
                                End If
                        End Select

                    Case "uninstall"
                        Select Case sSelSubOpt
                            Case "All programs"
                                LB_InstallProcess.Items.Add("Checking to uninstall...")
                                System.Threading.Thread.Sleep(100)

                                'inciando la desinstalación del programa
                                If AuxFunctionsInstall.UninstallPloterServ() Then
                                    LB_InstallProcess.Items.Add("Ploterserv uninstalling finished.")
                                    ' Settings are removed only on an explicit Yes; No and a
                                    ' failed delete are both logged as "not removed".
                                    If MsgBox("Do you want to remove settings?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                        If AuxFunctionsSettings.DelSettingsPloterServ Then
                                            LB_InstallProcess.Items.Add("PloterServ settings removed.")
                                        Else
                                            LB_InstallProcess.Items.Add("PloterServ settings not removed.")
                                        End If

                                    Else
                                        LB_InstallProcess.Items.Add("PloterServ settings not removed.")
                                    End If
                                End If
                                ' With "All programs" the user is asked once per program, so
                                ' settings can be kept for one and removed for the other.
                                If AuxFunctionsInstall.UninstallUserIface() Then
                                    LB_InstallProcess.Items.Add("UserIface uninstalling finished.")
                                    If MsgBox("Do you want to remove settings?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                        If AuxFunctionsSettings.DelSettingsUserIface Then
                                            LB_InstallProcess.Items.Add("UserIface settings removed.")
                                        Else
                                            LB_InstallProcess.Items.Add("UserIface settings not removed.")
                                        End If
                                    Else
                                        LB_InstallProcess.Items.Add("UserIface settings not removed.")
                                    End If
                                End If
                            ' Server only: uninstalls PloterServ and offers to remove its
                            ' settings.
                            Case "Server"
                                LB_InstallProcess.Items.Add("Uninstalling Server...")
                                System.Threading.Thread.Sleep(100)

                                'inciando la desinstalación del programa
                                If AuxFunctionsInstall.UninstallPloterServ() Then
                                    LB_InstallProcess.Items.Add("Ploterserv uninstalling finished.")
                                    If MsgBox("Do you want to remove settings?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                        If AuxFunctionsSettings.DelSettingsPloterServ Then
                                            LB_InstallProcess.Items.Add("PloterServ settings removed.")
                                        Else
                                            LB_InstallProcess.Items.Add("PloterServ settings not removed.")
                                        End If

                                    Else
                                        LB_InstallProcess.Items.Add("PloterServ settings not removed.")
                                    End If
                                End If

                            ' User only: uninstalls UserIface and offers to remove its settings.
                            Case "User"
                                LB_InstallProcess.Items.Add("Uninstalling User...")
                                System.Threading.Thread.Sleep(100)

                                'inciando la desinstalación del programa
                                If AuxFunctionsInstall.UninstallUserIface() Then
                                    LB_InstallProcess.Items.Add("UserIface uninstalling finished.")
                                    If MsgBox("Do you want to remove settings?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                        If AuxFunctionsSettings.DelSettingsUserIface Then
                                            LB_InstallProcess.Items.Add("UserIface settings removed.")
                                        Else
                                            LB_InstallProcess.Items.Add("UserIface settings not removed.")
                                        End If
                                    Else
                                        LB_InstallProcess.Items.Add("UserIface settings not removed.")
                                    End If
                                End If
                        End Select

                    ' No repair steps run for any target; the handler only goes on to enable the
                    ' End button.
                    Case "repair"
                        Select Case sSelSubOpt
                            Case "All programs"

                            Case "Server"

                            Case "User"

                        End Select
                    Case "delete settings"
                        Select Case sSelSubOpt
                            Case "All programs"
                                LB_InstallProcess.Items.Add("Deleting settings...")
                                ' Both deletes are attempted for "All programs"; a failure for
                                ' PloterServ does not stop the UserIface delete.
                                If AuxFunctionsSettings.DelSettingsPloterServ() Then
                                    LB_InstallProcess.Items.Add("PloterServ settings removed.")
                                Else
                                    LB_InstallProcess.Items.Add("PloterServ settings not removed.")
                                End If
                                If AuxFunctionsSettings.DelSettingsUserIface() Then
                                    LB_InstallProcess.Items.Add("UserIface settings removed.")
                                Else
                                    LB_InstallProcess.Items.Add("UserIface settings not removed.")
                                End If

                            Case "Server"
                                LB_InstallProcess.Items.Add("Deleting Server settings...")
                                If AuxFunctionsSettings.DelSettingsPloterServ() Then
                                    LB_InstallProcess.Items.Add("PloterServ settings removed.")
                                Else
                                    LB_InstallProcess.Items.Add("PloterServ settings not removed.")
                                End If
                            Case "User"
                                LB_InstallProcess.Items.Add("Deleting User settings...")
                                If AuxFunctionsSettings.DelSettingsUserIface() Then
                                    LB_InstallProcess.Items.Add("UserIface settings removed.")
                                Else
                                    LB_InstallProcess.Items.Add("UserIface settings not removed.")
                                End If
                        End Select
                    Case "driver"
                        ' The path is built from the process working directory, not the executable
                        ' folder, so the certificate is found only if the wizard was started from
                        ' the folder holding "Plotter driver".
                        Dim sPathTemp As String = System.Environment.CurrentDirectory & "\" & "Plotter driver\UltraWidePrinter.cer"
                        ' When the certificate file is missing, this step is skipped with no log
                        ' line.
                        If File.Exists(sPathTemp) Then
                            If InstallDriver.InstallCertificate(sPathTemp) Then
                                LB_InstallProcess.Items.Add("Certificate installed")
                            Else
                                LB_InstallProcess.Items.Add("Certificate not installed")
                            End If
                        End If

                        ' Driver installation runs whether or not the certificate was found or
                        ' installed.
                        LB_InstallProcess.Items.Add("Installing driver...")
                        InstallDriver.ExecDPInst()
                End Select
                ' Reached after every action, including those that log nothing, so End becomes
                ' available once any branch finishes.
                Me.Button_End.Enabled = True
            Else
                MsgBox("UserIface must be shut down before.", MsgBoxStyle.Exclamation)
                Return
            End If
        Else
            MsgBox("Ploterserv must be shut down before.", MsgBoxStyle.Exclamation)
            Return
        End If
    End Sub
    ''' <summary>
    ''' Only switches tabs; unlike Back in step 1, it does not call InitStep1, so the radios keep
    ''' whatever was clicked last.
    ''' </summary>
    Private Sub Button_Back_step2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Back_step2.Click
        TabControlSteps.SelectedTab = TabStep1
    End Sub
    ''' <summary>
    ''' InitStep1 runs here so the radios again show sSelOpt, and it runs once more when Next in
    ''' step 0 is pressed.
    ''' </summary>
    Private Sub Button_Back_step1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Back_step1.Click
        TabControlSteps.SelectedTab = TabStep0

        InitStep1()
    End Sub

    ''' <summary>
    ''' None of the Case branches contain steps, so End only closes the form whatever the action and
    ''' target were.
    ''' </summary>
    Private Sub Button_End_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_End.Click
        Select Case sSelOpt
            Case "install"
                Select Case sSelSubOpt
                    Case "All programs"

                    Case "Server"

                    Case "User"

                End Select
            Case "uninstall"

        End Select
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fired when a target is picked, including the selection InitStep2 sets; the list is cleared
    ''' first so messages never pile up.
    ''' </summary>
    Private Sub CMB_Option_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_Option.SelectedIndexChanged

        LB_Messages.Items.Clear()
        SelectedSubOption()
        ShowMessage()
    End Sub
    ''' <summary>
    ''' Writes advice for the current action and target into LB_Messages; the repair and driver
    ''' actions add no messages.
    ''' </summary>
    Private Sub ShowMessage()
        Select Case sSelOpt
            Case "install"
                Select Case sSelSubOpt
                    Case "All programs"
                        ' Only status 1 counts as installed here, so an older version (status 2 or
                        ' 3) is reported as "Ready to install", e.g. a UserIface status of 2 gives
                        ' "No UserIface installed. Ready to install.".
                        If AuxFunctionsInstall.UserIfaceInstalled() = 1 Then
                            LB_Messages.Items.Add("UserIface installed. Uninstall before.")
                        Else
                            LB_Messages.Items.Add("No UserIface installed. Ready to install.")
                        End If
                        If AuxFunctionsInstall.PloterServInstalled() = 1 Then
                            LB_Messages.Items.Add("PloterServ installed. Uninstall before.")
                        Else
                            LB_Messages.Items.Add("No PloterServ installed. Ready to install.")
                        End If

                    Case "Server"
                        If AuxFunctionsInstall.PloterServInstalled() = 1 Then
                            LB_Messages.Items.Add("PloterServ installed. Uninstall before.")
                        Else
                            LB_Messages.Items.Add("No PloterServ installed. Ready to install.")
                        End If
                    Case "User"
                        If AuxFunctionsInstall.UserIfaceInstalled() = 1 Then
                            LB_Messages.Items.Add("UserIface installed. Uninstall before.")
                        Else
                            LB_Messages.Items.Add("No UserIface installed. Ready to install.")
                        End If
                End Select
            ' The same status-1 test reports what an uninstall would find; an older version shows
            ' as not installed.
            Case "uninstall"
                Select Case sSelSubOpt
                    Case "All programs"
                        If AuxFunctionsInstall.UserIfaceInstalled() = 1 Then
                            LB_Messages.Items.Add("UserIface installed.")
                        Else
                            LB_Messages.Items.Add("No UserIface installed.")
                        End If
                        If AuxFunctionsInstall.PloterServInstalled() = 1 Then
                            LB_Messages.Items.Add("PloterServ installed.")
                        Else
                            LB_Messages.Items.Add("No PloterServ installed.")
                        End If
                    Case "Server"
                        If AuxFunctionsInstall.PloterServInstalled() = 1 Then
                            LB_Messages.Items.Add("PloterServ installed.")
                        Else
                            LB_Messages.Items.Add("No PloterServ installed.")
                        End If
                    Case "User"
                        If AuxFunctionsInstall.UserIfaceInstalled() = 1 Then
                            LB_Messages.Items.Add("UserIface installed.")
                        Else
                            LB_Messages.Items.Add("No UserIface installed.")
                        End If
                End Select
            ' No messages are defined for repair.
            Case "repair"
                Select Case sSelSubOpt
                    Case "All programs"

                    Case "Server"

                    Case "User"

                End Select

            ' For deleting settings the check is whether settings exist, independent of the
            ' install status.
            Case "delete settings"
                Select Case sSelSubOpt
                    Case "All programs"
                        If AuxFunctionsSettings.SettingsUserIfaceExist Then
                            LB_Messages.Items.Add("UserIface settings exists.")
                        Else
                            LB_Messages.Items.Add("No UserIface settings.")
                        End If
                        If AuxFunctionsSettings.SettingsPloterServExist Then
                            LB_Messages.Items.Add("PloterServ settings exists.")
                        Else
                            LB_Messages.Items.Add("No PloterServ settings.")
                        End If
                    Case "Server"
                        If AuxFunctionsSettings.SettingsPloterServExist Then
                            LB_Messages.Items.Add("PloterServ settings exists.")
                        Else
                            LB_Messages.Items.Add("No PloterServ settings.")
                        End If
                    Case "User"
                        If AuxFunctionsSettings.SettingsUserIfaceExist Then
                            LB_Messages.Items.Add("UserIface settings exists.")
                        Else
                            LB_Messages.Items.Add("No UserIface settings.")
                        End If
                End Select
        End Select
    End Sub

End Class
