<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Update
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControlSteps = New System.Windows.Forms.TabControl
        Me.TabStep0 = New System.Windows.Forms.TabPage
        Me.Button_Next_step0 = New System.Windows.Forms.Button
        Me.Lbl_ServerCheck = New System.Windows.Forms.Label
        Me.Lbl_UserCheck = New System.Windows.Forms.Label
        Me.Lbl_TextStep0 = New System.Windows.Forms.Label
        Me.Lbl_IntroStep0 = New System.Windows.Forms.Label
        Me.TabStep1 = New System.Windows.Forms.TabPage
        Me.RB_driver = New System.Windows.Forms.RadioButton
        Me.Button_Back_step1 = New System.Windows.Forms.Button
        Me.Button_Next_step1 = New System.Windows.Forms.Button
        Me.RB_settings = New System.Windows.Forms.RadioButton
        Me.RB_uninstall = New System.Windows.Forms.RadioButton
        Me.RB_repair = New System.Windows.Forms.RadioButton
        Me.RB_install = New System.Windows.Forms.RadioButton
        Me.TabStep2 = New System.Windows.Forms.TabPage
        Me.Button_Back_step2 = New System.Windows.Forms.Button
        Me.LB_Messages = New System.Windows.Forms.ListBox
        Me.Button_Next_step2 = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.Lbl_SelOpt = New System.Windows.Forms.Label
        Me.CMB_Option = New System.Windows.Forms.ComboBox
        Me.TabStep3 = New System.Windows.Forms.TabPage
        Me.Button_End = New System.Windows.Forms.Button
        Me.LB_InstallProcess = New System.Windows.Forms.ListBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.CMB_Language = New System.Windows.Forms.ComboBox
        Me.Lbl_version = New System.Windows.Forms.Label
        Me.TabControlSteps.SuspendLayout()
        Me.TabStep0.SuspendLayout()
        Me.TabStep1.SuspendLayout()
        Me.TabStep2.SuspendLayout()
        Me.TabStep3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControlSteps
        '
        Me.TabControlSteps.Controls.Add(Me.TabStep0)
        Me.TabControlSteps.Controls.Add(Me.TabStep1)
        Me.TabControlSteps.Controls.Add(Me.TabStep2)
        Me.TabControlSteps.Controls.Add(Me.TabStep3)
        Me.TabControlSteps.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControlSteps.Location = New System.Drawing.Point(27, 43)
        Me.TabControlSteps.Multiline = True
        Me.TabControlSteps.Name = "TabControlSteps"
        Me.TabControlSteps.SelectedIndex = 0
        Me.TabControlSteps.Size = New System.Drawing.Size(522, 262)
        Me.TabControlSteps.TabIndex = 0
        Me.TabControlSteps.TabStop = False
        '
        'TabStep0
        '
        Me.TabStep0.Controls.Add(Me.Button_Next_step0)
        Me.TabStep0.Controls.Add(Me.Lbl_ServerCheck)
        Me.TabStep0.Controls.Add(Me.Lbl_UserCheck)
        Me.TabStep0.Controls.Add(Me.Lbl_TextStep0)
        Me.TabStep0.Controls.Add(Me.Lbl_IntroStep0)
        Me.TabStep0.Location = New System.Drawing.Point(4, 24)
        Me.TabStep0.Name = "TabStep0"
        Me.TabStep0.Padding = New System.Windows.Forms.Padding(3)
        Me.TabStep0.Size = New System.Drawing.Size(514, 234)
        Me.TabStep0.TabIndex = 0
        Me.TabStep0.Text = "Step 0"
        Me.TabStep0.UseVisualStyleBackColor = True
        '
        'Button_Next_step0
        '
        Me.Button_Next_step0.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Next_step0.Location = New System.Drawing.Point(323, 198)
        Me.Button_Next_step0.Name = "Button_Next_step0"
        Me.Button_Next_step0.Size = New System.Drawing.Size(128, 25)
        Me.Button_Next_step0.TabIndex = 4
        Me.Button_Next_step0.Text = "Next"
        Me.Button_Next_step0.UseVisualStyleBackColor = True
        '
        'Lbl_ServerCheck
        '
        Me.Lbl_ServerCheck.AutoSize = True
        Me.Lbl_ServerCheck.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_ServerCheck.Location = New System.Drawing.Point(75, 101)
        Me.Lbl_ServerCheck.Name = "Lbl_ServerCheck"
        Me.Lbl_ServerCheck.Size = New System.Drawing.Size(71, 15)
        Me.Lbl_ServerCheck.TabIndex = 2
        Me.Lbl_ServerCheck.Text = "PlotterServ"
        '
        'Lbl_UserCheck
        '
        Me.Lbl_UserCheck.AutoSize = True
        Me.Lbl_UserCheck.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_UserCheck.Location = New System.Drawing.Point(75, 73)
        Me.Lbl_UserCheck.Name = "Lbl_UserCheck"
        Me.Lbl_UserCheck.Size = New System.Drawing.Size(62, 15)
        Me.Lbl_UserCheck.TabIndex = 1
        Me.Lbl_UserCheck.Text = "UserIface"
        '
        'Lbl_TextStep0
        '
        Me.Lbl_TextStep0.AutoSize = True
        Me.Lbl_TextStep0.Location = New System.Drawing.Point(22, 151)
        Me.Lbl_TextStep0.Name = "Lbl_TextStep0"
        Me.Lbl_TextStep0.Size = New System.Drawing.Size(224, 15)
        Me.Lbl_TextStep0.TabIndex = 3
        Me.Lbl_TextStep0.Text = "Press next to follow with the installation."
        '
        'Lbl_IntroStep0
        '
        Me.Lbl_IntroStep0.AutoSize = True
        Me.Lbl_IntroStep0.Location = New System.Drawing.Point(22, 13)
        Me.Lbl_IntroStep0.Name = "Lbl_IntroStep0"
        Me.Lbl_IntroStep0.Size = New System.Drawing.Size(286, 45)
        Me.Lbl_IntroStep0.TabIndex = 0
        Me.Lbl_IntroStep0.Text = "This is a quick step guide to install plotter software." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Your actual configuration is:"
        '
        'TabStep1
        '
        Me.TabStep1.Controls.Add(Me.RB_driver)
        Me.TabStep1.Controls.Add(Me.Button_Back_step1)
        Me.TabStep1.Controls.Add(Me.Button_Next_step1)
        Me.TabStep1.Controls.Add(Me.RB_settings)
        Me.TabStep1.Controls.Add(Me.RB_uninstall)
        Me.TabStep1.Controls.Add(Me.RB_repair)
        Me.TabStep1.Controls.Add(Me.RB_install)
        Me.TabStep1.Location = New System.Drawing.Point(4, 24)
        Me.TabStep1.Name = "TabStep1"
        Me.TabStep1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabStep1.Size = New System.Drawing.Size(514, 234)
        Me.TabStep1.TabIndex = 1
        Me.TabStep1.Text = "Step 1"
        Me.TabStep1.UseVisualStyleBackColor = True
        '
        'RB_driver
        '
        Me.RB_driver.AutoSize = True
        Me.RB_driver.Location = New System.Drawing.Point(65, 122)
        Me.RB_driver.Name = "RB_driver"
        Me.RB_driver.Size = New System.Drawing.Size(91, 19)
        Me.RB_driver.TabIndex = 3
        Me.RB_driver.TabStop = True
        Me.RB_driver.Text = "Install driver"
        Me.RB_driver.UseVisualStyleBackColor = True
        '
        'Button_Back_step1
        '
        Me.Button_Back_step1.Location = New System.Drawing.Point(57, 198)
        Me.Button_Back_step1.Name = "Button_Back_step1"
        Me.Button_Back_step1.Size = New System.Drawing.Size(128, 25)
        Me.Button_Back_step1.TabIndex = 6
        Me.Button_Back_step1.Text = "Back"
        Me.Button_Back_step1.UseVisualStyleBackColor = True
        '
        'Button_Next_step1
        '
        Me.Button_Next_step1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Next_step1.Location = New System.Drawing.Point(323, 198)
        Me.Button_Next_step1.Name = "Button_Next_step1"
        Me.Button_Next_step1.Size = New System.Drawing.Size(128, 25)
        Me.Button_Next_step1.TabIndex = 5
        Me.Button_Next_step1.Text = "Next"
        Me.Button_Next_step1.UseVisualStyleBackColor = True
        '
        'RB_settings
        '
        Me.RB_settings.AutoSize = True
        Me.RB_settings.Location = New System.Drawing.Point(65, 91)
        Me.RB_settings.Name = "RB_settings"
        Me.RB_settings.Size = New System.Drawing.Size(314, 19)
        Me.RB_settings.TabIndex = 2
        Me.RB_settings.TabStop = True
        Me.RB_settings.Text = "Delete settings (users and servers). Recommended."
        Me.RB_settings.UseVisualStyleBackColor = True
        '
        'RB_uninstall
        '
        Me.RB_uninstall.AutoSize = True
        Me.RB_uninstall.Location = New System.Drawing.Point(65, 59)
        Me.RB_uninstall.Name = "RB_uninstall"
        Me.RB_uninstall.Size = New System.Drawing.Size(131, 19)
        Me.RB_uninstall.TabIndex = 1
        Me.RB_uninstall.TabStop = True
        Me.RB_uninstall.Text = "Uninstall programs"
        Me.RB_uninstall.UseVisualStyleBackColor = True
        '
        'RB_repair
        '
        Me.RB_repair.AutoSize = True
        Me.RB_repair.Enabled = False
        Me.RB_repair.Location = New System.Drawing.Point(65, 152)
        Me.RB_repair.Name = "RB_repair"
        Me.RB_repair.Size = New System.Drawing.Size(119, 19)
        Me.RB_repair.TabIndex = 4
        Me.RB_repair.TabStop = True
        Me.RB_repair.Text = "Check and repair"
        Me.RB_repair.UseVisualStyleBackColor = True
        Me.RB_repair.Visible = False
        '
        'RB_install
        '
        Me.RB_install.AutoSize = True
        Me.RB_install.Location = New System.Drawing.Point(65, 27)
        Me.RB_install.Name = "RB_install"
        Me.RB_install.Size = New System.Drawing.Size(115, 19)
        Me.RB_install.TabIndex = 0
        Me.RB_install.TabStop = True
        Me.RB_install.Text = "Install programs"
        Me.RB_install.UseVisualStyleBackColor = True
        '
        'TabStep2
        '
        Me.TabStep2.Controls.Add(Me.Button_Back_step2)
        Me.TabStep2.Controls.Add(Me.LB_Messages)
        Me.TabStep2.Controls.Add(Me.Button_Next_step2)
        Me.TabStep2.Controls.Add(Me.Label5)
        Me.TabStep2.Controls.Add(Me.Lbl_SelOpt)
        Me.TabStep2.Controls.Add(Me.CMB_Option)
        Me.TabStep2.Location = New System.Drawing.Point(4, 24)
        Me.TabStep2.Name = "TabStep2"
        Me.TabStep2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabStep2.Size = New System.Drawing.Size(514, 234)
        Me.TabStep2.TabIndex = 2
        Me.TabStep2.Text = "Step 2"
        Me.TabStep2.UseVisualStyleBackColor = True
        '
        'Button_Back_step2
        '
        Me.Button_Back_step2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Back_step2.Location = New System.Drawing.Point(57, 198)
        Me.Button_Back_step2.Name = "Button_Back_step2"
        Me.Button_Back_step2.Size = New System.Drawing.Size(128, 25)
        Me.Button_Back_step2.TabIndex = 5
        Me.Button_Back_step2.Text = "Back"
        Me.Button_Back_step2.UseVisualStyleBackColor = True
        '
        'LB_Messages
        '
        Me.LB_Messages.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB_Messages.FormattingEnabled = True
        Me.LB_Messages.ItemHeight = 15
        Me.LB_Messages.Location = New System.Drawing.Point(57, 108)
        Me.LB_Messages.Name = "LB_Messages"
        Me.LB_Messages.Size = New System.Drawing.Size(394, 64)
        Me.LB_Messages.TabIndex = 3
        '
        'Button_Next_step2
        '
        Me.Button_Next_step2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Next_step2.Location = New System.Drawing.Point(323, 198)
        Me.Button_Next_step2.Name = "Button_Next_step2"
        Me.Button_Next_step2.Size = New System.Drawing.Size(128, 25)
        Me.Button_Next_step2.TabIndex = 4
        Me.Button_Next_step2.Text = "Next"
        Me.Button_Next_step2.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(54, 83)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(68, 15)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Messages:"
        '
        'Lbl_SelOpt
        '
        Me.Lbl_SelOpt.AutoSize = True
        Me.Lbl_SelOpt.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_SelOpt.Location = New System.Drawing.Point(54, 22)
        Me.Lbl_SelOpt.Name = "Lbl_SelOpt"
        Me.Lbl_SelOpt.Size = New System.Drawing.Size(81, 15)
        Me.Lbl_SelOpt.TabIndex = 0
        Me.Lbl_SelOpt.Text = "Select option:"
        '
        'CMB_Option
        '
        Me.CMB_Option.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CMB_Option.FormattingEnabled = True
        Me.CMB_Option.Location = New System.Drawing.Point(57, 47)
        Me.CMB_Option.Name = "CMB_Option"
        Me.CMB_Option.Size = New System.Drawing.Size(293, 23)
        Me.CMB_Option.TabIndex = 1
        '
        'TabStep3
        '
        Me.TabStep3.Controls.Add(Me.Button_End)
        Me.TabStep3.Controls.Add(Me.LB_InstallProcess)
        Me.TabStep3.Controls.Add(Me.Label6)
        Me.TabStep3.Location = New System.Drawing.Point(4, 24)
        Me.TabStep3.Name = "TabStep3"
        Me.TabStep3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabStep3.Size = New System.Drawing.Size(514, 234)
        Me.TabStep3.TabIndex = 3
        Me.TabStep3.Text = "Step 3"
        Me.TabStep3.UseVisualStyleBackColor = True
        '
        'Button_End
        '
        Me.Button_End.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_End.Location = New System.Drawing.Point(323, 198)
        Me.Button_End.Name = "Button_End"
        Me.Button_End.Size = New System.Drawing.Size(128, 25)
        Me.Button_End.TabIndex = 2
        Me.Button_End.Text = "End"
        Me.Button_End.UseVisualStyleBackColor = True
        '
        'LB_InstallProcess
        '
        Me.LB_InstallProcess.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB_InstallProcess.FormattingEnabled = True
        Me.LB_InstallProcess.ItemHeight = 15
        Me.LB_InstallProcess.Location = New System.Drawing.Point(71, 57)
        Me.LB_InstallProcess.Name = "LB_InstallProcess"
        Me.LB_InstallProcess.Size = New System.Drawing.Size(380, 109)
        Me.LB_InstallProcess.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(66, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 15)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Messages:"
        '
        'CMB_Language
        '
        Me.CMB_Language.Enabled = False
        Me.CMB_Language.FormattingEnabled = True
        Me.CMB_Language.Location = New System.Drawing.Point(360, 16)
        Me.CMB_Language.Name = "CMB_Language"
        Me.CMB_Language.Size = New System.Drawing.Size(189, 22)
        Me.CMB_Language.TabIndex = 3
        '
        'Lbl_version
        '
        Me.Lbl_version.AutoSize = True
        Me.Lbl_version.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_version.ForeColor = System.Drawing.Color.MediumOrchid
        Me.Lbl_version.Location = New System.Drawing.Point(357, 310)
        Me.Lbl_version.Name = "Lbl_version"
        Me.Lbl_version.Size = New System.Drawing.Size(128, 12)
        Me.Lbl_version.TabIndex = 1
        Me.Lbl_version.Text = "version X     by lordator"
        '
        'Update
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(577, 327)
        Me.Controls.Add(Me.Lbl_version)
        Me.Controls.Add(Me.CMB_Language)
        Me.Controls.Add(Me.TabControlSteps)
        Me.Font = New System.Drawing.Font("Lucida Sans", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Update"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Update plotter software"
        Me.TabControlSteps.ResumeLayout(False)
        Me.TabStep0.ResumeLayout(False)
        Me.TabStep0.PerformLayout()
        Me.TabStep1.ResumeLayout(False)
        Me.TabStep1.PerformLayout()
        Me.TabStep2.ResumeLayout(False)
        Me.TabStep2.PerformLayout()
        Me.TabStep3.ResumeLayout(False)
        Me.TabStep3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TabControlSteps As System.Windows.Forms.TabControl
    Friend WithEvents TabStep0 As System.Windows.Forms.TabPage
    Friend WithEvents TabStep1 As System.Windows.Forms.TabPage
    Friend WithEvents Button_Back_step2 As System.Windows.Forms.Button
    Friend WithEvents Button_Next_step2 As System.Windows.Forms.Button
    Friend WithEvents Lbl_UserCheck As System.Windows.Forms.Label
    Friend WithEvents Lbl_TextStep0 As System.Windows.Forms.Label
    Friend WithEvents Lbl_IntroStep0 As System.Windows.Forms.Label
    Friend WithEvents RB_settings As System.Windows.Forms.RadioButton
    Friend WithEvents RB_uninstall As System.Windows.Forms.RadioButton
    Friend WithEvents RB_repair As System.Windows.Forms.RadioButton
    Friend WithEvents RB_install As System.Windows.Forms.RadioButton
    Friend WithEvents TabStep2 As System.Windows.Forms.TabPage
    Friend WithEvents LB_Messages As System.Windows.Forms.ListBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Lbl_SelOpt As System.Windows.Forms.Label
    Friend WithEvents CMB_Option As System.Windows.Forms.ComboBox
    Friend WithEvents TabStep3 As System.Windows.Forms.TabPage
    Friend WithEvents LB_InstallProcess As System.Windows.Forms.ListBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Lbl_ServerCheck As System.Windows.Forms.Label
    Friend WithEvents Button_Next_step0 As System.Windows.Forms.Button
    Friend WithEvents Button_Back_step1 As System.Windows.Forms.Button
    Friend WithEvents Button_Next_step1 As System.Windows.Forms.Button
    Friend WithEvents CMB_Language As System.Windows.Forms.ComboBox
    Friend WithEvents Button_End As System.Windows.Forms.Button
    Friend WithEvents Lbl_version As System.Windows.Forms.Label
    Friend WithEvents RB_driver As System.Windows.Forms.RadioButton

End Class
