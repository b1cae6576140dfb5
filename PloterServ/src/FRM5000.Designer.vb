<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM5000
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM5000))
        Me.ListProcess = New System.Windows.Forms.ListBox()
        Me.PGB5000 = New System.Windows.Forms.ProgressBar()
        Me.Button_OK = New System.Windows.Forms.Button()
        Me.TMR5000 = New System.Windows.Forms.Timer(Me.components)
        Me.LBL5000 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ListProcess
        '
        Me.ListProcess.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListProcess.FormattingEnabled = True
        Me.ListProcess.ItemHeight = 16
        Me.ListProcess.Location = New System.Drawing.Point(22, 13)
        Me.ListProcess.Name = "ListProcess"
        Me.ListProcess.Size = New System.Drawing.Size(270, 148)
        Me.ListProcess.TabIndex = 0
        '
        'PGB5000
        '
        Me.PGB5000.Location = New System.Drawing.Point(22, 177)
        Me.PGB5000.Name = "PGB5000"
        Me.PGB5000.Size = New System.Drawing.Size(270, 28)
        Me.PGB5000.TabIndex = 1
        '
        'Button_OK
        '
        Me.Button_OK.Location = New System.Drawing.Point(170, 225)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(122, 31)
        Me.Button_OK.TabIndex = 2
        Me.Button_OK.Text = "OK"
        Me.Button_OK.UseVisualStyleBackColor = True
        Me.Button_OK.Visible = False
        '
        'TMR5000
        '
        Me.TMR5000.Interval = 20
        '
        'LBL5000
        '
        Me.LBL5000.AutoSize = True
        Me.LBL5000.Font = New System.Drawing.Font("Arial", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL5000.Location = New System.Drawing.Point(16, 217)
        Me.LBL5000.Name = "LBL5000"
        Me.LBL5000.Size = New System.Drawing.Size(79, 34)
        Me.LBL5000.TabIndex = 3
        Me.LBL5000.Text = "- - - -"
        '
        'FRM5000
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(314, 276)
        Me.Controls.Add(Me.LBL5000)
        Me.Controls.Add(Me.Button_OK)
        Me.Controls.Add(Me.PGB5000)
        Me.Controls.Add(Me.ListProcess)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRM5000"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Time"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListProcess As System.Windows.Forms.ListBox
    Friend WithEvents PGB5000 As System.Windows.Forms.ProgressBar
    Friend WithEvents Button_OK As System.Windows.Forms.Button
    Friend WithEvents TMR5000 As System.Windows.Forms.Timer
    Friend WithEvents LBL5000 As System.Windows.Forms.Label
End Class
