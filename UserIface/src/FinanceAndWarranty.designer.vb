<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FinanceAndWarranty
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FinanceAndWarranty))
        Me.LblWarranty = New System.Windows.Forms.Label
        Me.LblFinance = New System.Windows.Forms.Label
        Me.FinanceDate = New System.Windows.Forms.Label
        Me.WarrantyDate = New System.Windows.Forms.Label
        Me.ButttonAccept = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'LblWarranty
        '
        Me.LblWarranty.AutoSize = True
        Me.LblWarranty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblWarranty.Location = New System.Drawing.Point(29, 67)
        Me.LblWarranty.Name = "LblWarranty"
        Me.LblWarranty.Size = New System.Drawing.Size(150, 13)
        Me.LblWarranty.TabIndex = 1
        Me.LblWarranty.Text = "Warranty expiration date:"
        '
        'LblFinance
        '
        Me.LblFinance.AutoSize = True
        Me.LblFinance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblFinance.Location = New System.Drawing.Point(29, 27)
        Me.LblFinance.Name = "LblFinance"
        Me.LblFinance.Size = New System.Drawing.Size(144, 13)
        Me.LblFinance.TabIndex = 0
        Me.LblFinance.Text = "Finance expiration date:"
        '
        'FinanceDate
        '
        Me.FinanceDate.AutoSize = True
        Me.FinanceDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FinanceDate.Location = New System.Drawing.Point(208, 27)
        Me.FinanceDate.Name = "FinanceDate"
        Me.FinanceDate.Size = New System.Drawing.Size(83, 13)
        Me.FinanceDate.TabIndex = 2
        Me.FinanceDate.Text = "XX/XX/XXXX"
        '
        'WarrantyDate
        '
        Me.WarrantyDate.AutoSize = True
        Me.WarrantyDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WarrantyDate.Location = New System.Drawing.Point(208, 67)
        Me.WarrantyDate.Name = "WarrantyDate"
        Me.WarrantyDate.Size = New System.Drawing.Size(83, 13)
        Me.WarrantyDate.TabIndex = 3
        Me.WarrantyDate.Text = "XX/XX/XXXX"
        '
        'ButttonAccept
        '
        Me.ButttonAccept.Location = New System.Drawing.Point(202, 107)
        Me.ButttonAccept.Name = "ButttonAccept"
        Me.ButttonAccept.Size = New System.Drawing.Size(95, 25)
        Me.ButttonAccept.TabIndex = 4
        Me.ButttonAccept.Text = "Accept"
        Me.ButttonAccept.UseVisualStyleBackColor = True
        '
        'FinanceAndWarranty
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(321, 155)
        Me.Controls.Add(Me.ButttonAccept)
        Me.Controls.Add(Me.WarrantyDate)
        Me.Controls.Add(Me.FinanceDate)
        Me.Controls.Add(Me.LblWarranty)
        Me.Controls.Add(Me.LblFinance)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FinanceAndWarranty"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Finance and warranty"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblWarranty As System.Windows.Forms.Label
    Friend WithEvents LblFinance As System.Windows.Forms.Label
    Friend WithEvents FinanceDate As System.Windows.Forms.Label
    Friend WithEvents WarrantyDate As System.Windows.Forms.Label
    Friend WithEvents ButttonAccept As System.Windows.Forms.Button
End Class
