<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfStep0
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
        Me.LBL_Step0 = New System.Windows.Forms.Label
        Me.LBL0001 = New System.Windows.Forms.Label
        Me.TXT_Host = New System.Windows.Forms.TextBox
        Me.LBL0002 = New System.Windows.Forms.Label
        Me.TXT_Port = New System.Windows.Forms.TextBox
        Me.LBL0003 = New System.Windows.Forms.Label
        Me.TXT_Key = New System.Windows.Forms.TextBox
        Me.CHK_FileZilla = New System.Windows.Forms.CheckBox
        Me.ButtonAccept = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'LBL_Step0
        '
        Me.LBL_Step0.Location = New System.Drawing.Point(12, 12)
        Me.LBL_Step0.Name = "LBL_Step0"
        Me.LBL_Step0.Size = New System.Drawing.Size(360, 16)
        Me.LBL_Step0.TabIndex = 0
        Me.LBL_Step0.Text = "Plotter server of this computer or of the network"
        '
        'LBL0001
        '
        Me.LBL0001.Location = New System.Drawing.Point(12, 43)
        Me.LBL0001.Name = "LBL0001"
        Me.LBL0001.Size = New System.Drawing.Size(90, 16)
        Me.LBL0001.TabIndex = 1
        Me.LBL0001.Text = "Host (IP)"
        '
        'TXT_Host
        '
        Me.TXT_Host.Location = New System.Drawing.Point(110, 40)
        Me.TXT_Host.Name = "TXT_Host"
        Me.TXT_Host.Size = New System.Drawing.Size(150, 20)
        Me.TXT_Host.TabIndex = 2
        '
        'LBL0002
        '
        Me.LBL0002.Location = New System.Drawing.Point(12, 71)
        Me.LBL0002.Name = "LBL0002"
        Me.LBL0002.Size = New System.Drawing.Size(90, 16)
        Me.LBL0002.TabIndex = 3
        Me.LBL0002.Text = "Port"
        '
        'TXT_Port
        '
        Me.TXT_Port.Location = New System.Drawing.Point(110, 68)
        Me.TXT_Port.Name = "TXT_Port"
        Me.TXT_Port.Size = New System.Drawing.Size(70, 20)
        Me.TXT_Port.TabIndex = 4
        '
        'LBL0003
        '
        Me.LBL0003.Location = New System.Drawing.Point(12, 99)
        Me.LBL0003.Name = "LBL0003"
        Me.LBL0003.Size = New System.Drawing.Size(90, 16)
        Me.LBL0003.TabIndex = 5
        Me.LBL0003.Text = "Plotter key"
        '
        'TXT_Key
        '
        Me.TXT_Key.Location = New System.Drawing.Point(110, 96)
        Me.TXT_Key.Name = "TXT_Key"
        Me.TXT_Key.Size = New System.Drawing.Size(100, 20)
        Me.TXT_Key.TabIndex = 6
        '
        'CHK_FileZilla
        '
        Me.CHK_FileZilla.Location = New System.Drawing.Point(12, 126)
        Me.CHK_FileZilla.Name = "CHK_FileZilla"
        Me.CHK_FileZilla.Size = New System.Drawing.Size(250, 20)
        Me.CHK_FileZilla.TabIndex = 7
        Me.CHK_FileZilla.Text = "Upload through FTP server"
        Me.CHK_FileZilla.UseVisualStyleBackColor = True
        '
        'ButtonAccept
        '
        Me.ButtonAccept.Location = New System.Drawing.Point(200, 158)
        Me.ButtonAccept.Name = "ButtonAccept"
        Me.ButtonAccept.Size = New System.Drawing.Size(81, 23)
        Me.ButtonAccept.TabIndex = 8
        Me.ButtonAccept.Text = "Accept"
        Me.ButtonAccept.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(289, 158)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(81, 23)
        Me.ButtonCancel.TabIndex = 9
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'ConfStep0
        '
        Me.AcceptButton = Me.ButtonAccept
        Me.CancelButton = Me.ButtonCancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 193)
        Me.Controls.Add(Me.LBL_Step0)
        Me.Controls.Add(Me.LBL0001)
        Me.Controls.Add(Me.TXT_Host)
        Me.Controls.Add(Me.LBL0002)
        Me.Controls.Add(Me.TXT_Port)
        Me.Controls.Add(Me.LBL0003)
        Me.Controls.Add(Me.TXT_Key)
        Me.Controls.Add(Me.CHK_FileZilla)
        Me.Controls.Add(Me.ButtonAccept)
        Me.Controls.Add(Me.ButtonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ConfStep0"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Quick configuration"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LBL_Step0 As System.Windows.Forms.Label
    Friend WithEvents LBL0001 As System.Windows.Forms.Label
    Friend WithEvents TXT_Host As System.Windows.Forms.TextBox
    Friend WithEvents LBL0002 As System.Windows.Forms.Label
    Friend WithEvents TXT_Port As System.Windows.Forms.TextBox
    Friend WithEvents LBL0003 As System.Windows.Forms.Label
    Friend WithEvents TXT_Key As System.Windows.Forms.TextBox
    Friend WithEvents CHK_FileZilla As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonAccept As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
End Class
