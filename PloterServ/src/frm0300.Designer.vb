<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm0300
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
    Friend WithEvents CNT0300 As System.Windows.Forms.GroupBox
    Friend WithEvents LBL0300 As System.Windows.Forms.Label
    Friend WithEvents CBLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents CMD0301 As System.Windows.Forms.Button
    Friend WithEvents CMD0300 As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm0300))
        Me.CNT0300 = New System.Windows.Forms.GroupBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.CMD0301 = New System.Windows.Forms.Button
        Me.CMD0300 = New System.Windows.Forms.Button
        Me.CBLanguage = New System.Windows.Forms.ComboBox
        Me.LBL0300 = New System.Windows.Forms.Label
        Me.CNT0300.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CNT0300
        '
        Me.CNT0300.Controls.Add(Me.PictureBox1)
        Me.CNT0300.Controls.Add(Me.CMD0301)
        Me.CNT0300.Controls.Add(Me.CMD0300)
        Me.CNT0300.Controls.Add(Me.CBLanguage)
        Me.CNT0300.Controls.Add(Me.LBL0300)
        Me.CNT0300.Location = New System.Drawing.Point(14, 15)
        Me.CNT0300.Name = "CNT0300"
        Me.CNT0300.Size = New System.Drawing.Size(383, 164)
        Me.CNT0300.TabIndex = 0
        Me.CNT0300.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(41, 95)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(38, 33)
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'CMD0301
        '
        Me.CMD0301.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CMD0301.Location = New System.Drawing.Point(267, 100)
        Me.CMD0301.Name = "CMD0301"
        Me.CMD0301.Size = New System.Drawing.Size(89, 28)
        Me.CMD0301.TabIndex = 5
        Me.CMD0301.Text = "Cancel"
        Me.CMD0301.UseVisualStyleBackColor = True
        '
        'CMD0300
        '
        Me.CMD0300.Location = New System.Drawing.Point(173, 100)
        Me.CMD0300.Name = "CMD0300"
        Me.CMD0300.Size = New System.Drawing.Size(88, 28)
        Me.CMD0300.TabIndex = 4
        Me.CMD0300.Text = "Accept"
        Me.CMD0300.UseVisualStyleBackColor = True
        '
        'CBLanguage
        '
        Me.CBLanguage.FormattingEnabled = True
        Me.CBLanguage.Location = New System.Drawing.Point(186, 35)
        Me.CBLanguage.Name = "CBLanguage"
        Me.CBLanguage.Size = New System.Drawing.Size(170, 21)
        Me.CBLanguage.TabIndex = 2
        '
        'LBL0300
        '
        Me.LBL0300.AutoSize = True
        Me.LBL0300.Location = New System.Drawing.Point(26, 38)
        Me.LBL0300.Name = "LBL0300"
        Me.LBL0300.Size = New System.Drawing.Size(87, 13)
        Me.LBL0300.TabIndex = 0
        Me.LBL0300.Text = "Select language:"
        '
        'frm0300
        '
        Me.AcceptButton = Me.CMD0300
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CMD0301
        Me.ClientSize = New System.Drawing.Size(411, 196)
        Me.Controls.Add(Me.CNT0300)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm0300"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Language"
        Me.CNT0300.ResumeLayout(False)
        Me.CNT0300.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
