<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ServiceSaver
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
        Me.DGV_ServSavVariables = New System.Windows.Forms.DataGridView
        Me.ButtonAccept = New System.Windows.Forms.Button
        CType(Me.DGV_ServSavVariables, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGV_ServSavVariables
        '
        Me.DGV_ServSavVariables.Location = New System.Drawing.Point(12, 12)
        Me.DGV_ServSavVariables.Name = "DGV_ServSavVariables"
        Me.DGV_ServSavVariables.Size = New System.Drawing.Size(400, 300)
        Me.DGV_ServSavVariables.TabIndex = 0
        Me.DGV_ServSavVariables.ReadOnly = True
        Me.DGV_ServSavVariables.RowHeadersVisible = False
        Me.DGV_ServSavVariables.AllowUserToAddRows = False
        '
        'ButtonAccept
        '
        Me.ButtonAccept.Location = New System.Drawing.Point(331, 322)
        Me.ButtonAccept.Name = "ButtonAccept"
        Me.ButtonAccept.Size = New System.Drawing.Size(81, 23)
        Me.ButtonAccept.TabIndex = 1
        Me.ButtonAccept.Text = "Accept"
        Me.ButtonAccept.UseVisualStyleBackColor = True
        Me.ButtonAccept.DialogResult = System.Windows.Forms.DialogResult.OK
        '
        'ServiceSaver
        '
        Me.AcceptButton = Me.ButtonAccept
        Me.CancelButton = Me.ButtonAccept
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(424, 357)
        Me.Controls.Add(Me.DGV_ServSavVariables)
        Me.Controls.Add(Me.ButtonAccept)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ServiceSaver"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Service saver"
        CType(Me.DGV_ServSavVariables, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DGV_ServSavVariables As System.Windows.Forms.DataGridView
    Friend WithEvents ButtonAccept As System.Windows.Forms.Button
End Class
