<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTimingFW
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
        Me.LBL5000 = New System.Windows.Forms.Label()
        Me.Button_OK = New System.Windows.Forms.Button()
        Me.PGB5000 = New System.Windows.Forms.ProgressBar()
        Me.LST5000 = New System.Windows.Forms.ListBox()
        Me.BackgroundWorker = New System.ComponentModel.BackgroundWorker()
        Me.SuspendLayout()
        '
        'LBL5000
        '
        Me.LBL5000.AutoSize = True
        Me.LBL5000.Font = New System.Drawing.Font("Arial", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL5000.Location = New System.Drawing.Point(56, 215)
        Me.LBL5000.Name = "LBL5000"
        Me.LBL5000.Size = New System.Drawing.Size(79, 34)
        Me.LBL5000.TabIndex = 7
        Me.LBL5000.Text = "- - - -"
        '
        'Button_OK
        '
        Me.Button_OK.Location = New System.Drawing.Point(169, 215)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(99, 31)
        Me.Button_OK.TabIndex = 6
        Me.Button_OK.Text = "OK"
        Me.Button_OK.UseVisualStyleBackColor = True
        Me.Button_OK.Visible = False
        '
        'PGB5000
        '
        Me.PGB5000.Location = New System.Drawing.Point(25, 163)
        Me.PGB5000.Name = "PGB5000"
        Me.PGB5000.Size = New System.Drawing.Size(243, 28)
        Me.PGB5000.TabIndex = 5
        '
        'LST5000
        '
        Me.LST5000.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LST5000.FormattingEnabled = True
        Me.LST5000.ItemHeight = 16
        Me.LST5000.Location = New System.Drawing.Point(25, 17)
        Me.LST5000.Name = "LST5000"
        Me.LST5000.Size = New System.Drawing.Size(243, 116)
        Me.LST5000.TabIndex = 4
        '
        'BackgroundWorker
        '
        '
        'frmTimingFW
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 266)
        Me.Controls.Add(Me.LBL5000)
        Me.Controls.Add(Me.Button_OK)
        Me.Controls.Add(Me.PGB5000)
        Me.Controls.Add(Me.LST5000)
        Me.Name = "frmTimingFW"
        Me.Text = "frmTimingFW"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LBL5000 As System.Windows.Forms.Label
    Friend WithEvents Button_OK As System.Windows.Forms.Button
    Friend WithEvents PGB5000 As System.Windows.Forms.ProgressBar
    Friend WithEvents LST5000 As System.Windows.Forms.ListBox
    '''<summary>
    '''BackgroundWorker control
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents BackgroundWorker As Global.System.ComponentModel.BackgroundWorker
End Class
