<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCalibrate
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCalibrate))
        Me.RB_HighQuality = New System.Windows.Forms.RadioButton
        Me.RB_GoodQuality = New System.Windows.Forms.RadioButton
        Me.RB_Others = New System.Windows.Forms.RadioButton
        Me.GB_Calibrate = New System.Windows.Forms.GroupBox
        Me.Button_SetDefault = New System.Windows.Forms.Button
        Me.LblHeightDesired = New System.Windows.Forms.Label
        Me.LblHeightMeasure = New System.Windows.Forms.Label
        Me.Lbl_WidthDesired = New System.Windows.Forms.Label
        Me.Lbl_WidthMeasure = New System.Windows.Forms.Label
        Me.HeightMeasured = New System.Windows.Forms.TextBox
        Me.HeightDesired = New System.Windows.Forms.TextBox
        Me.WidthMeasured = New System.Windows.Forms.TextBox
        Me.WidthDesired = New System.Windows.Forms.TextBox
        Me.Button_Calibrate = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Lbl_text = New System.Windows.Forms.Label
        Me.Button_Print = New System.Windows.Forms.Button
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me.LBL_CalibrateState = New System.Windows.Forms.Label
        Me.TMR_Calibration = New System.Windows.Forms.Timer(Me.components)
        Me.GB_Calibrate.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RB_HighQuality
        '
        Me.RB_HighQuality.AutoSize = True
        Me.RB_HighQuality.Location = New System.Drawing.Point(27, 31)
        Me.RB_HighQuality.Name = "RB_HighQuality"
        Me.RB_HighQuality.Size = New System.Drawing.Size(136, 18)
        Me.RB_HighQuality.TabIndex = 0
        Me.RB_HighQuality.TabStop = True
        Me.RB_HighQuality.Text = "Square 1500x2000 mm"
        Me.RB_HighQuality.UseVisualStyleBackColor = True
        '
        'RB_GoodQuality
        '
        Me.RB_GoodQuality.AutoSize = True
        Me.RB_GoodQuality.Location = New System.Drawing.Point(27, 62)
        Me.RB_GoodQuality.Name = "RB_GoodQuality"
        Me.RB_GoodQuality.Size = New System.Drawing.Size(136, 18)
        Me.RB_GoodQuality.TabIndex = 1
        Me.RB_GoodQuality.TabStop = True
        Me.RB_GoodQuality.Text = "Square 1000x1000 mm"
        Me.RB_GoodQuality.UseVisualStyleBackColor = True
        '
        'RB_Others
        '
        Me.RB_Others.AutoSize = True
        Me.RB_Others.Location = New System.Drawing.Point(27, 94)
        Me.RB_Others.Name = "RB_Others"
        Me.RB_Others.Size = New System.Drawing.Size(110, 18)
        Me.RB_Others.TabIndex = 2
        Me.RB_Others.TabStop = True
        Me.RB_Others.Text = "Your own marker"
        Me.RB_Others.UseVisualStyleBackColor = True
        '
        'GB_Calibrate
        '
        Me.GB_Calibrate.Controls.Add(Me.Button_SetDefault)
        Me.GB_Calibrate.Controls.Add(Me.LblHeightDesired)
        Me.GB_Calibrate.Controls.Add(Me.LblHeightMeasure)
        Me.GB_Calibrate.Controls.Add(Me.Lbl_WidthDesired)
        Me.GB_Calibrate.Controls.Add(Me.Lbl_WidthMeasure)
        Me.GB_Calibrate.Controls.Add(Me.HeightMeasured)
        Me.GB_Calibrate.Controls.Add(Me.HeightDesired)
        Me.GB_Calibrate.Controls.Add(Me.WidthMeasured)
        Me.GB_Calibrate.Controls.Add(Me.WidthDesired)
        Me.GB_Calibrate.Controls.Add(Me.Button_Calibrate)
        Me.GB_Calibrate.Controls.Add(Me.PictureBox1)
        Me.GB_Calibrate.Controls.Add(Me.Lbl_text)
        Me.GB_Calibrate.Location = New System.Drawing.Point(27, 136)
        Me.GB_Calibrate.Name = "GB_Calibrate"
        Me.GB_Calibrate.Size = New System.Drawing.Size(400, 376)
        Me.GB_Calibrate.TabIndex = 5
        Me.GB_Calibrate.TabStop = False
        '
        'Button_SetDefault
        '
        Me.Button_SetDefault.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_SetDefault.Location = New System.Drawing.Point(154, 338)
        Me.Button_SetDefault.Name = "Button_SetDefault"
        Me.Button_SetDefault.Size = New System.Drawing.Size(110, 25)
        Me.Button_SetDefault.TabIndex = 9
        Me.Button_SetDefault.Text = "Set default"
        Me.Button_SetDefault.UseVisualStyleBackColor = True
        '
        'LblHeightDesired
        '
        Me.LblHeightDesired.AutoSize = True
        Me.LblHeightDesired.Location = New System.Drawing.Point(245, 246)
        Me.LblHeightDesired.Name = "LblHeightDesired"
        Me.LblHeightDesired.Size = New System.Drawing.Size(95, 14)
        Me.LblHeightDesired.TabIndex = 6
        Me.LblHeightDesired.Text = "Desired dimension"
        '
        'LblHeightMeasure
        '
        Me.LblHeightMeasure.AutoSize = True
        Me.LblHeightMeasure.Location = New System.Drawing.Point(245, 275)
        Me.LblHeightMeasure.Name = "LblHeightMeasure"
        Me.LblHeightMeasure.Size = New System.Drawing.Size(106, 14)
        Me.LblHeightMeasure.TabIndex = 8
        Me.LblHeightMeasure.Text = "Measured dimension"
        '
        'Lbl_WidthDesired
        '
        Me.Lbl_WidthDesired.AutoSize = True
        Me.Lbl_WidthDesired.Location = New System.Drawing.Point(262, 76)
        Me.Lbl_WidthDesired.Name = "Lbl_WidthDesired"
        Me.Lbl_WidthDesired.Size = New System.Drawing.Size(95, 14)
        Me.Lbl_WidthDesired.TabIndex = 2
        Me.Lbl_WidthDesired.Text = "Desired dimension"
        '
        'Lbl_WidthMeasure
        '
        Me.Lbl_WidthMeasure.AutoSize = True
        Me.Lbl_WidthMeasure.Location = New System.Drawing.Point(262, 106)
        Me.Lbl_WidthMeasure.Name = "Lbl_WidthMeasure"
        Me.Lbl_WidthMeasure.Size = New System.Drawing.Size(106, 14)
        Me.Lbl_WidthMeasure.TabIndex = 4
        Me.Lbl_WidthMeasure.Text = "Measured dimension"
        '
        'HeightMeasured
        '
        Me.HeightMeasured.Location = New System.Drawing.Point(183, 270)
        Me.HeightMeasured.MaxLength = 7
        Me.HeightMeasured.Name = "HeightMeasured"
        Me.HeightMeasured.Size = New System.Drawing.Size(50, 20)
        Me.HeightMeasured.TabIndex = 7
        '
        'HeightDesired
        '
        Me.HeightDesired.Location = New System.Drawing.Point(183, 242)
        Me.HeightDesired.MaxLength = 7
        Me.HeightDesired.Name = "HeightDesired"
        Me.HeightDesired.Size = New System.Drawing.Size(50, 20)
        Me.HeightDesired.TabIndex = 5
        '
        'WidthMeasured
        '
        Me.WidthMeasured.Location = New System.Drawing.Point(202, 101)
        Me.WidthMeasured.MaxLength = 7
        Me.WidthMeasured.Name = "WidthMeasured"
        Me.WidthMeasured.Size = New System.Drawing.Size(50, 20)
        Me.WidthMeasured.TabIndex = 3
        '
        'WidthDesired
        '
        Me.WidthDesired.Location = New System.Drawing.Point(202, 73)
        Me.WidthDesired.MaxLength = 7
        Me.WidthDesired.Name = "WidthDesired"
        Me.WidthDesired.Size = New System.Drawing.Size(50, 20)
        Me.WidthDesired.TabIndex = 1
        '
        'Button_Calibrate
        '
        Me.Button_Calibrate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Calibrate.Location = New System.Drawing.Point(276, 338)
        Me.Button_Calibrate.Name = "Button_Calibrate"
        Me.Button_Calibrate.Size = New System.Drawing.Size(110, 25)
        Me.Button_Calibrate.TabIndex = 10
        Me.Button_Calibrate.Text = "Calibrate"
        Me.Button_Calibrate.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(20, 67)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(208, 268)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'Lbl_text
        '
        Me.Lbl_text.AutoSize = True
        Me.Lbl_text.Location = New System.Drawing.Point(17, 29)
        Me.Lbl_text.Name = "Lbl_text"
        Me.Lbl_text.Size = New System.Drawing.Size(162, 14)
        Me.Lbl_text.TabIndex = 0
        Me.Lbl_text.Text = "Set measurements and calibrate"
        '
        'Button_Print
        '
        Me.Button_Print.Location = New System.Drawing.Point(306, 35)
        Me.Button_Print.Name = "Button_Print"
        Me.Button_Print.Size = New System.Drawing.Size(100, 25)
        Me.Button_Print.TabIndex = 3
        Me.Button_Print.Text = "Print"
        Me.Button_Print.UseVisualStyleBackColor = True
        '
        'ProgressBar
        '
        Me.ProgressBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar.Location = New System.Drawing.Point(306, 115)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(100, 10)
        Me.ProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar.TabIndex = 4
        Me.ProgressBar.Visible = False
        '
        'LBL_CalibrateState
        '
        Me.LBL_CalibrateState.AutoSize = True
        Me.LBL_CalibrateState.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_CalibrateState.Location = New System.Drawing.Point(44, 541)
        Me.LBL_CalibrateState.Name = "LBL_CalibrateState"
        Me.LBL_CalibrateState.Size = New System.Drawing.Size(90, 16)
        Me.LBL_CalibrateState.TabIndex = 6
        Me.LBL_CalibrateState.Text = "Calibrating..."
        '
        'TMR_Calibration
        '
        Me.TMR_Calibration.Interval = 1000
        '
        'frmCalibrate
        '
        Me.AcceptButton = Me.Button_Calibrate
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(454, 590)
        Me.Controls.Add(Me.LBL_CalibrateState)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.Button_Print)
        Me.Controls.Add(Me.GB_Calibrate)
        Me.Controls.Add(Me.RB_Others)
        Me.Controls.Add(Me.RB_GoodQuality)
        Me.Controls.Add(Me.RB_HighQuality)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmCalibrate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Plotter calibration"
        Me.GB_Calibrate.ResumeLayout(False)
        Me.GB_Calibrate.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RB_HighQuality As System.Windows.Forms.RadioButton
    Friend WithEvents RB_GoodQuality As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Others As System.Windows.Forms.RadioButton
    Friend WithEvents GB_Calibrate As System.Windows.Forms.GroupBox
    Friend WithEvents Button_Print As System.Windows.Forms.Button
    Friend WithEvents Lbl_text As System.Windows.Forms.Label
    Friend WithEvents WidthDesired As System.Windows.Forms.TextBox
    Friend WithEvents Button_Calibrate As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LblHeightDesired As System.Windows.Forms.Label
    Friend WithEvents LblHeightMeasure As System.Windows.Forms.Label
    Friend WithEvents Lbl_WidthDesired As System.Windows.Forms.Label
    Friend WithEvents Lbl_WidthMeasure As System.Windows.Forms.Label
    Friend WithEvents HeightMeasured As System.Windows.Forms.TextBox
    Friend WithEvents HeightDesired As System.Windows.Forms.TextBox
    Friend WithEvents WidthMeasured As System.Windows.Forms.TextBox
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents Button_SetDefault As System.Windows.Forms.Button
    Friend WithEvents LBL_CalibrateState As System.Windows.Forms.Label
    Friend WithEvents TMR_Calibration As System.Windows.Forms.Timer
End Class
