<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFilezillaPath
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFilezillaPath))
        Me.LBL0001 = New System.Windows.Forms.Label()
        Me.TXT0001 = New System.Windows.Forms.TextBox()
        Me.CMD0003 = New System.Windows.Forms.Button()
        Me.CMD0001 = New System.Windows.Forms.Button()
        Me.CMD0002 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LBL0001
        '
        Me.LBL0001.AutoSize = True
        Me.LBL0001.Location = New System.Drawing.Point(12, 15)
        Me.LBL0001.Name = "LBL0001"
        Me.LBL0001.TabIndex = 0
        Me.LBL0001.Text = "FileZilla Server was not found. Choose its installation folder:"
        '
        'TXT0001
        '
        Me.TXT0001.Location = New System.Drawing.Point(12, 40)
        Me.TXT0001.Name = "TXT0001"
        Me.TXT0001.Size = New System.Drawing.Size(310, 20)
        Me.TXT0001.TabIndex = 1
        '
        'CMD0003
        '
        Me.CMD0003.Location = New System.Drawing.Point(330, 38)
        Me.CMD0003.Name = "CMD0003"
        Me.CMD0003.Size = New System.Drawing.Size(80, 24)
        Me.CMD0003.TabIndex = 2
        Me.CMD0003.Text = "Browse..."
        Me.CMD0003.UseVisualStyleBackColor = True
        '
        'CMD0001
        '
        Me.CMD0001.Location = New System.Drawing.Point(100, 85)
        Me.CMD0001.Name = "CMD0001"
        Me.CMD0001.Size = New System.Drawing.Size(110, 30)
        Me.CMD0001.TabIndex = 3
        Me.CMD0001.Text = "Accept"
        Me.CMD0001.UseVisualStyleBackColor = True
        '
        'CMD0002
        '
        Me.CMD0002.Location = New System.Drawing.Point(220, 85)
        Me.CMD0002.Name = "CMD0002"
        Me.CMD0002.Size = New System.Drawing.Size(110, 30)
        Me.CMD0002.TabIndex = 4
        Me.CMD0002.Text = "Cancel"
        Me.CMD0002.UseVisualStyleBackColor = True
        '
        'frmFilezillaPath
        '
        Me.AcceptButton = Me.CMD0001
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CMD0002
        Me.ClientSize = New System.Drawing.Size(420, 130)
        Me.Controls.Add(Me.CMD0002)
        Me.Controls.Add(Me.CMD0001)
        Me.Controls.Add(Me.CMD0003)
        Me.Controls.Add(Me.TXT0001)
        Me.Controls.Add(Me.LBL0001)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFilezillaPath"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FileZilla Server folder"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LBL0001 As System.Windows.Forms.Label
    Friend WithEvents TXT0001 As System.Windows.Forms.TextBox
    Friend WithEvents CMD0003 As System.Windows.Forms.Button
    Friend WithEvents CMD0001 As System.Windows.Forms.Button
    Friend WithEvents CMD0002 As System.Windows.Forms.Button
End Class
