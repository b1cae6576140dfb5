<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM1100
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM1100))
        Me.CNT1100 = New System.Windows.Forms.GroupBox
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.ButtonAccept = New System.Windows.Forms.Button
        Me.txtMag = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmbUnitat = New System.Windows.Forms.ComboBox
        Me.CNT1100.SuspendLayout()
        Me.SuspendLayout()
        '
        'CNT1100
        '
        Me.CNT1100.Controls.Add(Me.ButtonCancel)
        Me.CNT1100.Controls.Add(Me.ButtonAccept)
        Me.CNT1100.Controls.Add(Me.txtMag)
        Me.CNT1100.Controls.Add(Me.Label5)
        Me.CNT1100.Controls.Add(Me.cmbUnitat)
        Me.CNT1100.Location = New System.Drawing.Point(14, 5)
        Me.CNT1100.Name = "CNT1100"
        Me.CNT1100.Size = New System.Drawing.Size(211, 114)
        Me.CNT1100.TabIndex = 0
        Me.CNT1100.TabStop = False
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(110, 76)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(81, 23)
        Me.ButtonCancel.TabIndex = 4
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonAccept
        '
        Me.ButtonAccept.Location = New System.Drawing.Point(20, 76)
        Me.ButtonAccept.Name = "ButtonAccept"
        Me.ButtonAccept.Size = New System.Drawing.Size(81, 23)
        Me.ButtonAccept.TabIndex = 3
        Me.ButtonAccept.Text = "Accept"
        Me.ButtonAccept.UseVisualStyleBackColor = True
        '
        'txtMag
        '
        Me.txtMag.Location = New System.Drawing.Point(122, 29)
        Me.txtMag.Name = "txtMag"
        Me.txtMag.Size = New System.Drawing.Size(59, 20)
        Me.txtMag.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(102, 27)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(15, 24)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "/"
        '
        'cmbUnitat
        '
        Me.cmbUnitat.FormattingEnabled = True
        Me.cmbUnitat.Location = New System.Drawing.Point(27, 28)
        Me.cmbUnitat.Name = "cmbUnitat"
        Me.cmbUnitat.Size = New System.Drawing.Size(66, 21)
        Me.cmbUnitat.TabIndex = 0
        '
        'FRM1100
        '
        Me.AcceptButton = Me.ButtonAccept
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(238, 131)
        Me.Controls.Add(Me.CNT1100)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRM1100"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Change type"
        Me.TopMost = True
        Me.CNT1100.ResumeLayout(False)
        Me.CNT1100.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CNT1100 As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonAccept As System.Windows.Forms.Button
    Friend WithEvents txtMag As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbUnitat As System.Windows.Forms.ComboBox
End Class
