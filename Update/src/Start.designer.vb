<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Start
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Start))
        Me.Button_SelOpt = New System.Windows.Forms.Button()
        Me.Button_InstallAll = New System.Windows.Forms.Button()
        Me.Lbl_version = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Chk_FZ = New System.Windows.Forms.CheckBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button_SelOpt
        '
        Me.Button_SelOpt.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_SelOpt.Location = New System.Drawing.Point(98, 94)
        Me.Button_SelOpt.Name = "Button_SelOpt"
        Me.Button_SelOpt.Size = New System.Drawing.Size(254, 37)
        Me.Button_SelOpt.TabIndex = 1
        Me.Button_SelOpt.Text = "Select options to install or uninstall."
        Me.Button_SelOpt.UseVisualStyleBackColor = True
        '
        'Button_InstallAll
        '
        Me.Button_InstallAll.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_InstallAll.Location = New System.Drawing.Point(98, 29)
        Me.Button_InstallAll.Name = "Button_InstallAll"
        Me.Button_InstallAll.Size = New System.Drawing.Size(254, 37)
        Me.Button_InstallAll.TabIndex = 0
        Me.Button_InstallAll.Text = "Install all. First install."
        Me.Button_InstallAll.UseVisualStyleBackColor = True
        '
        'Lbl_version
        '
        Me.Lbl_version.AutoSize = True
        Me.Lbl_version.BackColor = System.Drawing.Color.Gainsboro
        Me.Lbl_version.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_version.ForeColor = System.Drawing.Color.MediumOrchid
        Me.Lbl_version.Location = New System.Drawing.Point(96, 162)
        Me.Lbl_version.Name = "Lbl_version"
        Me.Lbl_version.Size = New System.Drawing.Size(128, 12)
        Me.Lbl_version.TabIndex = 2
        Me.Lbl_version.Text = "version X     by examplemaker"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(-8, -1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(516, 219)
        Me.PictureBox1.TabIndex = 8
        Me.PictureBox1.TabStop = False
        '
        'Chk_FZ
        '
        Me.Chk_FZ.AutoSize = True
        Me.Chk_FZ.BackColor = System.Drawing.Color.Transparent
        Me.Chk_FZ.Location = New System.Drawing.Point(366, 41)
        Me.Chk_FZ.Name = "Chk_FZ"
        Me.Chk_FZ.Size = New System.Drawing.Size(101, 16)
        Me.Chk_FZ.TabIndex = 9
        Me.Chk_FZ.Text = "FileZilla Server"
        Me.Chk_FZ.UseVisualStyleBackColor = False
        '
        'Start
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(491, 187)
        Me.Controls.Add(Me.Chk_FZ)
        Me.Controls.Add(Me.Lbl_version)
        Me.Controls.Add(Me.Button_InstallAll)
        Me.Controls.Add(Me.Button_SelOpt)
        Me.Controls.Add(Me.PictureBox1)
        Me.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Start"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button_SelOpt As System.Windows.Forms.Button
    Friend WithEvents Button_InstallAll As System.Windows.Forms.Button
    Friend WithEvents Lbl_version As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Chk_FZ As System.Windows.Forms.CheckBox

End Class
