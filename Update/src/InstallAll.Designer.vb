<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InstallAll
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.BackgroundWorker = New System.ComponentModel.BackgroundWorker
        Me.Lbl_step = New System.Windows.Forms.Label
        Me.List_step = New System.Windows.Forms.ListBox
        Me.ProgressInstall = New System.Windows.Forms.ProgressBar
        Me.Lbl_totalStep = New System.Windows.Forms.Label
        Me.Button_Complete = New System.Windows.Forms.Button
        Me.Lbl_errors = New System.Windows.Forms.Label
        Me.Lbl_version = New System.Windows.Forms.Label
        Me.BackgroundWorker2 = New System.ComponentModel.BackgroundWorker
        Me.SuspendLayout()
        '
        'BackgroundWorker
        '
        Me.BackgroundWorker.WorkerReportsProgress = True
        Me.BackgroundWorker.WorkerSupportsCancellation = True
        '
        'Lbl_step
        '
        Me.Lbl_step.AutoSize = True
        Me.Lbl_step.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_step.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_step.ForeColor = System.Drawing.Color.MediumOrchid
        Me.Lbl_step.Location = New System.Drawing.Point(343, 35)
        Me.Lbl_step.Name = "Lbl_step"
        Me.Lbl_step.Size = New System.Drawing.Size(114, 15)
        Me.Lbl_step.TabIndex = 0
        Me.Lbl_step.Text = "Starting process ..."
        '
        'List_step
        '
        Me.List_step.BackColor = System.Drawing.Color.White
        Me.List_step.Font = New System.Drawing.Font("Lucida Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.List_step.ForeColor = System.Drawing.Color.DimGray
        Me.List_step.FormattingEnabled = True
        Me.List_step.ItemHeight = 14
        Me.List_step.Location = New System.Drawing.Point(14, 10)
        Me.List_step.Name = "List_step"
        Me.List_step.Size = New System.Drawing.Size(318, 242)
        Me.List_step.TabIndex = 1
        '
        'ProgressInstall
        '
        Me.ProgressInstall.Location = New System.Drawing.Point(346, 105)
        Me.ProgressInstall.Name = "ProgressInstall"
        Me.ProgressInstall.Size = New System.Drawing.Size(310, 18)
        Me.ProgressInstall.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressInstall.TabIndex = 2
        '
        'Lbl_totalStep
        '
        Me.Lbl_totalStep.AutoSize = True
        Me.Lbl_totalStep.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_totalStep.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_totalStep.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Lbl_totalStep.Location = New System.Drawing.Point(603, 87)
        Me.Lbl_totalStep.Name = "Lbl_totalStep"
        Me.Lbl_totalStep.Size = New System.Drawing.Size(53, 15)
        Me.Lbl_totalStep.TabIndex = 3
        Me.Lbl_totalStep.Text = "Step 1/5"
        '
        'Button_Complete
        '
        Me.Button_Complete.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Complete.Location = New System.Drawing.Point(520, 214)
        Me.Button_Complete.Name = "Button_Complete"
        Me.Button_Complete.Size = New System.Drawing.Size(136, 27)
        Me.Button_Complete.TabIndex = 4
        Me.Button_Complete.Text = "Close"
        Me.Button_Complete.UseVisualStyleBackColor = True
        '
        'Lbl_errors
        '
        Me.Lbl_errors.AutoSize = True
        Me.Lbl_errors.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_errors.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_errors.Location = New System.Drawing.Point(352, 220)
        Me.Lbl_errors.Name = "Lbl_errors"
        Me.Lbl_errors.Size = New System.Drawing.Size(32, 15)
        Me.Lbl_errors.TabIndex = 5
        Me.Lbl_errors.Text = "- - - -"
        '
        'Lbl_version
        '
        Me.Lbl_version.AutoSize = True
        Me.Lbl_version.BackColor = System.Drawing.SystemColors.Window
        Me.Lbl_version.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_version.ForeColor = System.Drawing.Color.MediumOrchid
        Me.Lbl_version.Location = New System.Drawing.Point(97, 229)
        Me.Lbl_version.Name = "Lbl_version"
        Me.Lbl_version.Size = New System.Drawing.Size(128, 12)
        Me.Lbl_version.TabIndex = 6
        Me.Lbl_version.Text = "version X     by lordator"
        '
        'InstallAll
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(675, 265)
        Me.Controls.Add(Me.Lbl_version)
        Me.Controls.Add(Me.Lbl_errors)
        Me.Controls.Add(Me.Button_Complete)
        Me.Controls.Add(Me.Lbl_totalStep)
        Me.Controls.Add(Me.ProgressInstall)
        Me.Controls.Add(Me.List_step)
        Me.Controls.Add(Me.Lbl_step)
        Me.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "InstallAll"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Install"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BackgroundWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents Lbl_step As System.Windows.Forms.Label
    Friend WithEvents List_step As System.Windows.Forms.ListBox
    Friend WithEvents ProgressInstall As System.Windows.Forms.ProgressBar
    Friend WithEvents Lbl_totalStep As System.Windows.Forms.Label
    Friend WithEvents Button_Complete As System.Windows.Forms.Button
    Friend WithEvents Lbl_errors As System.Windows.Forms.Label
    Friend WithEvents Lbl_version As System.Windows.Forms.Label
    Friend WithEvents BackgroundWorker2 As System.ComponentModel.BackgroundWorker
End Class
