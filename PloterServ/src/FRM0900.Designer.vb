<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM0900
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM0900))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.ButtonExport = New System.Windows.Forms.Button
        Me.CMB0900 = New System.Windows.Forms.ComboBox
        Me.LblServer = New System.Windows.Forms.Label
        Me.DTP0900 = New System.Windows.Forms.DateTimePicker
        Me.LblDate = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Button_viewErr = New System.Windows.Forms.Button
        Me.CMB0901 = New System.Windows.Forms.ComboBox
        Me.LblServer2 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.ButtonExport)
        Me.GroupBox1.Controls.Add(Me.CMB0900)
        Me.GroupBox1.Controls.Add(Me.LblServer)
        Me.GroupBox1.Controls.Add(Me.DTP0900)
        Me.GroupBox1.Controls.Add(Me.LblDate)
        Me.GroupBox1.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.GroupBox1.Location = New System.Drawing.Point(13, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(298, 170)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(28, 99)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(57, 57)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'ButtonExport
        '
        Me.ButtonExport.Location = New System.Drawing.Point(119, 112)
        Me.ButtonExport.Name = "ButtonExport"
        Me.ButtonExport.Size = New System.Drawing.Size(152, 30)
        Me.ButtonExport.TabIndex = 4
        Me.ButtonExport.Text = "Export to MS Excel"
        Me.ButtonExport.UseVisualStyleBackColor = True
        '
        'CMB0900
        '
        Me.CMB0900.FormattingEnabled = True
        Me.CMB0900.Location = New System.Drawing.Point(119, 67)
        Me.CMB0900.Name = "CMB0900"
        Me.CMB0900.Size = New System.Drawing.Size(152, 21)
        Me.CMB0900.TabIndex = 3
        '
        'LblServer
        '
        Me.LblServer.AutoSize = True
        Me.LblServer.Location = New System.Drawing.Point(24, 73)
        Me.LblServer.Name = "LblServer"
        Me.LblServer.Size = New System.Drawing.Size(38, 13)
        Me.LblServer.TabIndex = 2
        Me.LblServer.Text = "Server"
        '
        'DTP0900
        '
        Me.DTP0900.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTP0900.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.DTP0900.Location = New System.Drawing.Point(119, 26)
        Me.DTP0900.Name = "DTP0900"
        Me.DTP0900.Size = New System.Drawing.Size(152, 20)
        Me.DTP0900.TabIndex = 1
        '
        'LblDate
        '
        Me.LblDate.AutoSize = True
        Me.LblDate.Location = New System.Drawing.Point(24, 30)
        Me.LblDate.Name = "LblDate"
        Me.LblDate.Size = New System.Drawing.Size(30, 13)
        Me.LblDate.TabIndex = 0
        Me.LblDate.Text = "Date"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Button_viewErr)
        Me.GroupBox2.Controls.Add(Me.CMB0901)
        Me.GroupBox2.Controls.Add(Me.LblServer2)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.GroupBox2.Location = New System.Drawing.Point(328, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(298, 170)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        '
        'Button_viewErr
        '
        Me.Button_viewErr.Enabled = False
        Me.Button_viewErr.Location = New System.Drawing.Point(119, 112)
        Me.Button_viewErr.Name = "Button_viewErr"
        Me.Button_viewErr.Size = New System.Drawing.Size(152, 30)
        Me.Button_viewErr.TabIndex = 4
        Me.Button_viewErr.Text = "View errors"
        Me.Button_viewErr.UseVisualStyleBackColor = True
        '
        'CMB0901
        '
        Me.CMB0901.FormattingEnabled = True
        Me.CMB0901.Location = New System.Drawing.Point(119, 51)
        Me.CMB0901.Name = "CMB0901"
        Me.CMB0901.Size = New System.Drawing.Size(152, 21)
        Me.CMB0901.TabIndex = 3
        '
        'LblServer2
        '
        Me.LblServer2.AutoSize = True
        Me.LblServer2.Location = New System.Drawing.Point(24, 54)
        Me.LblServer2.Name = "LblServer2"
        Me.LblServer2.Size = New System.Drawing.Size(38, 13)
        Me.LblServer2.TabIndex = 2
        Me.LblServer2.Text = "Server"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(0, 13)
        Me.Label2.TabIndex = 0
        '
        'FRM0900
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(639, 193)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRM0900"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "History"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DTP0900 As System.Windows.Forms.DateTimePicker
    Friend WithEvents LblDate As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CMB0900 As System.Windows.Forms.ComboBox
    Friend WithEvents LblServer As System.Windows.Forms.Label
    Friend WithEvents ButtonExport As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button_viewErr As System.Windows.Forms.Button
    Friend WithEvents CMB0901 As System.Windows.Forms.ComboBox
    Friend WithEvents LblServer2 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
