<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM0300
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
        Me.LBL0300 = New System.Windows.Forms.Label
        Me.CMB_Marker = New System.Windows.Forms.ComboBox
        Me.LBL0301 = New System.Windows.Forms.Label
        Me.TXT_Prio = New System.Windows.Forms.TextBox
        Me.ButtonAccept = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'LBL0300
        '
        Me.LBL0300.Location = New System.Drawing.Point(12, 15)
        Me.LBL0300.Name = "LBL0300"
        Me.LBL0300.Size = New System.Drawing.Size(80, 16)
        Me.LBL0300.TabIndex = 0
        Me.LBL0300.Text = "Marker"
        '
        'CMB_Marker
        '
        Me.CMB_Marker.Location = New System.Drawing.Point(100, 12)
        Me.CMB_Marker.Name = "CMB_Marker"
        Me.CMB_Marker.Size = New System.Drawing.Size(150, 21)
        Me.CMB_Marker.TabIndex = 1
        Me.CMB_Marker.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'LBL0301
        '
        Me.LBL0301.Location = New System.Drawing.Point(12, 43)
        Me.LBL0301.Name = "LBL0301"
        Me.LBL0301.Size = New System.Drawing.Size(80, 16)
        Me.LBL0301.TabIndex = 2
        Me.LBL0301.Text = "Priority"
        '
        'TXT_Prio
        '
        Me.TXT_Prio.Location = New System.Drawing.Point(100, 40)
        Me.TXT_Prio.Name = "TXT_Prio"
        Me.TXT_Prio.Size = New System.Drawing.Size(70, 20)
        Me.TXT_Prio.TabIndex = 3
        '
        'ButtonAccept
        '
        Me.ButtonAccept.Location = New System.Drawing.Point(80, 76)
        Me.ButtonAccept.Name = "ButtonAccept"
        Me.ButtonAccept.Size = New System.Drawing.Size(81, 23)
        Me.ButtonAccept.TabIndex = 4
        Me.ButtonAccept.Text = "Accept"
        Me.ButtonAccept.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(169, 76)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(81, 23)
        Me.ButtonCancel.TabIndex = 5
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'FRM0300
        '
        Me.AcceptButton = Me.ButtonAccept
        Me.CancelButton = Me.ButtonCancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(264, 112)
        Me.Controls.Add(Me.LBL0300)
        Me.Controls.Add(Me.CMB_Marker)
        Me.Controls.Add(Me.LBL0301)
        Me.Controls.Add(Me.TXT_Prio)
        Me.Controls.Add(Me.ButtonAccept)
        Me.Controls.Add(Me.ButtonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRM0300"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Marker"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LBL0300 As System.Windows.Forms.Label
    Friend WithEvents CMB_Marker As System.Windows.Forms.ComboBox
    Friend WithEvents LBL0301 As System.Windows.Forms.Label
    Friend WithEvents TXT_Prio As System.Windows.Forms.TextBox
    Friend WithEvents ButtonAccept As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
End Class
