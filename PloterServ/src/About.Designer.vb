<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class About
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(About))
        Me.LBL0001 = New System.Windows.Forms.Label()
        Me.LBL0002 = New System.Windows.Forms.Label()
        Me.LBL0003 = New System.Windows.Forms.Label()
        Me.LBL0004 = New System.Windows.Forms.Label()
        Me.LBL0005 = New System.Windows.Forms.Label()
        Me.CMD0001 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LBL0001
        '
        Me.LBL0001.AutoSize = True
        Me.LBL0001.Location = New System.Drawing.Point(12, 15)
        Me.LBL0001.Name = "LBL0001"
        Me.LBL0001.TabIndex = 0
        Me.LBL0001.Text = "PloterServ"
        Me.LBL0001.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'LBL0002
        '
        Me.LBL0002.AutoSize = True
        Me.LBL0002.Location = New System.Drawing.Point(12, 48)
        Me.LBL0002.Name = "LBL0002"
        Me.LBL0002.TabIndex = 1
        Me.LBL0002.Text = "Version"
        '
        'LBL0003
        '
        Me.LBL0003.AutoSize = True
        Me.LBL0003.Location = New System.Drawing.Point(12, 73)
        Me.LBL0003.Name = "LBL0003"
        Me.LBL0003.TabIndex = 2
        Me.LBL0003.Text = ""
        '
        'LBL0004
        '
        Me.LBL0004.AutoSize = True
        Me.LBL0004.Location = New System.Drawing.Point(12, 98)
        Me.LBL0004.Name = "LBL0004"
        Me.LBL0004.TabIndex = 3
        Me.LBL0004.Text = ""
        '
        'LBL0005
        '
        Me.LBL0005.AutoSize = True
        Me.LBL0005.Location = New System.Drawing.Point(12, 123)
        Me.LBL0005.Name = "LBL0005"
        Me.LBL0005.TabIndex = 4
        Me.LBL0005.Text = ""
        '
        'CMD0001
        '
        Me.CMD0001.Location = New System.Drawing.Point(220, 155)
        Me.CMD0001.Name = "CMD0001"
        Me.CMD0001.Size = New System.Drawing.Size(98, 30)
        Me.CMD0001.TabIndex = 5
        Me.CMD0001.Text = "OK"
        Me.CMD0001.UseVisualStyleBackColor = True
        '
        'About
        '
        Me.AcceptButton = Me.CMD0001
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CMD0001
        Me.ClientSize = New System.Drawing.Size(330, 200)
        Me.Controls.Add(Me.CMD0001)
        Me.Controls.Add(Me.LBL0005)
        Me.Controls.Add(Me.LBL0004)
        Me.Controls.Add(Me.LBL0003)
        Me.Controls.Add(Me.LBL0002)
        Me.Controls.Add(Me.LBL0001)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "About"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LBL0001 As System.Windows.Forms.Label
    Friend WithEvents LBL0002 As System.Windows.Forms.Label
    Friend WithEvents LBL0003 As System.Windows.Forms.Label
    Friend WithEvents LBL0004 As System.Windows.Forms.Label
    Friend WithEvents LBL0005 As System.Windows.Forms.Label
    Friend WithEvents CMD0001 As System.Windows.Forms.Button
End Class
