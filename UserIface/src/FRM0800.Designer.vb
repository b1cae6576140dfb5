<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM0800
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
        Me.LST_Servers = New System.Windows.Forms.ListBox
        Me.LBL0800 = New System.Windows.Forms.Label
        Me.TXT_Name = New System.Windows.Forms.TextBox
        Me.LBL0801 = New System.Windows.Forms.Label
        Me.TXT_Host = New System.Windows.Forms.TextBox
        Me.LBL0802 = New System.Windows.Forms.Label
        Me.TXT_Port = New System.Windows.Forms.TextBox
        Me.LBL0803 = New System.Windows.Forms.Label
        Me.TXT_Key = New System.Windows.Forms.TextBox
        Me.LBL0804 = New System.Windows.Forms.Label
        Me.TXT_FTPUser = New System.Windows.Forms.TextBox
        Me.LBL0805 = New System.Windows.Forms.Label
        Me.TXT_FTPPass = New System.Windows.Forms.TextBox
        Me.LBL0806 = New System.Windows.Forms.Label
        Me.TXT_FTPPort = New System.Windows.Forms.TextBox
        Me.LBL0807 = New System.Windows.Forms.Label
        Me.CMB_Transfer = New System.Windows.Forms.ComboBox
        Me.LBL0808 = New System.Windows.Forms.Label
        Me.TXT_Timer = New System.Windows.Forms.TextBox
        Me.LBL0809 = New System.Windows.Forms.Label
        Me.TXT_PatternFolder = New System.Windows.Forms.TextBox
        Me.CHK_PatternRecog = New System.Windows.Forms.CheckBox
        Me.ButtonAdd = New System.Windows.Forms.Button
        Me.ButtonModify = New System.Windows.Forms.Button
        Me.ButtonDelete = New System.Windows.Forms.Button
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'LST_Servers
        '
        Me.LST_Servers.Location = New System.Drawing.Point(12, 12)
        Me.LST_Servers.Name = "LST_Servers"
        Me.LST_Servers.Size = New System.Drawing.Size(160, 290)
        Me.LST_Servers.TabIndex = 0
        '
        'LBL0800
        '
        Me.LBL0800.Location = New System.Drawing.Point(184, 15)
        Me.LBL0800.Name = "LBL0800"
        Me.LBL0800.Size = New System.Drawing.Size(110, 16)
        Me.LBL0800.TabIndex = 1
        Me.LBL0800.Text = "Name"
        '
        'TXT_Name
        '
        Me.TXT_Name.Location = New System.Drawing.Point(300, 12)
        Me.TXT_Name.Name = "TXT_Name"
        Me.TXT_Name.Size = New System.Drawing.Size(180, 20)
        Me.TXT_Name.TabIndex = 2
        '
        'LBL0801
        '
        Me.LBL0801.Location = New System.Drawing.Point(184, 43)
        Me.LBL0801.Name = "LBL0801"
        Me.LBL0801.Size = New System.Drawing.Size(110, 16)
        Me.LBL0801.TabIndex = 3
        Me.LBL0801.Text = "Host (IP)"
        '
        'TXT_Host
        '
        Me.TXT_Host.Location = New System.Drawing.Point(300, 40)
        Me.TXT_Host.Name = "TXT_Host"
        Me.TXT_Host.Size = New System.Drawing.Size(180, 20)
        Me.TXT_Host.TabIndex = 4
        '
        'LBL0802
        '
        Me.LBL0802.Location = New System.Drawing.Point(184, 71)
        Me.LBL0802.Name = "LBL0802"
        Me.LBL0802.Size = New System.Drawing.Size(110, 16)
        Me.LBL0802.TabIndex = 5
        Me.LBL0802.Text = "Port"
        '
        'TXT_Port
        '
        Me.TXT_Port.Location = New System.Drawing.Point(300, 68)
        Me.TXT_Port.Name = "TXT_Port"
        Me.TXT_Port.Size = New System.Drawing.Size(180, 20)
        Me.TXT_Port.TabIndex = 6
        '
        'LBL0803
        '
        Me.LBL0803.Location = New System.Drawing.Point(184, 99)
        Me.LBL0803.Name = "LBL0803"
        Me.LBL0803.Size = New System.Drawing.Size(110, 16)
        Me.LBL0803.TabIndex = 7
        Me.LBL0803.Text = "Plotter key"
        '
        'TXT_Key
        '
        Me.TXT_Key.Location = New System.Drawing.Point(300, 96)
        Me.TXT_Key.Name = "TXT_Key"
        Me.TXT_Key.Size = New System.Drawing.Size(180, 20)
        Me.TXT_Key.TabIndex = 8
        '
        'LBL0804
        '
        Me.LBL0804.Location = New System.Drawing.Point(184, 127)
        Me.LBL0804.Name = "LBL0804"
        Me.LBL0804.Size = New System.Drawing.Size(110, 16)
        Me.LBL0804.TabIndex = 9
        Me.LBL0804.Text = "FTP user"
        '
        'TXT_FTPUser
        '
        Me.TXT_FTPUser.Location = New System.Drawing.Point(300, 124)
        Me.TXT_FTPUser.Name = "TXT_FTPUser"
        Me.TXT_FTPUser.Size = New System.Drawing.Size(180, 20)
        Me.TXT_FTPUser.TabIndex = 10
        '
        'LBL0805
        '
        Me.LBL0805.Location = New System.Drawing.Point(184, 155)
        Me.LBL0805.Name = "LBL0805"
        Me.LBL0805.Size = New System.Drawing.Size(110, 16)
        Me.LBL0805.TabIndex = 11
        Me.LBL0805.Text = "FTP password"
        '
        'TXT_FTPPass
        '
        Me.TXT_FTPPass.Location = New System.Drawing.Point(300, 152)
        Me.TXT_FTPPass.Name = "TXT_FTPPass"
        Me.TXT_FTPPass.Size = New System.Drawing.Size(180, 20)
        Me.TXT_FTPPass.TabIndex = 12
        Me.TXT_FTPPass.UseSystemPasswordChar = True
        '
        'LBL0806
        '
        Me.LBL0806.Location = New System.Drawing.Point(184, 183)
        Me.LBL0806.Name = "LBL0806"
        Me.LBL0806.Size = New System.Drawing.Size(110, 16)
        Me.LBL0806.TabIndex = 13
        Me.LBL0806.Text = "FTP port"
        '
        'TXT_FTPPort
        '
        Me.TXT_FTPPort.Location = New System.Drawing.Point(300, 180)
        Me.TXT_FTPPort.Name = "TXT_FTPPort"
        Me.TXT_FTPPort.Size = New System.Drawing.Size(180, 20)
        Me.TXT_FTPPort.TabIndex = 14
        '
        'LBL0807
        '
        Me.LBL0807.Location = New System.Drawing.Point(184, 211)
        Me.LBL0807.Name = "LBL0807"
        Me.LBL0807.Size = New System.Drawing.Size(110, 16)
        Me.LBL0807.TabIndex = 15
        Me.LBL0807.Text = "Transfer"
        '
        'CMB_Transfer
        '
        Me.CMB_Transfer.Location = New System.Drawing.Point(300, 208)
        Me.CMB_Transfer.Name = "CMB_Transfer"
        Me.CMB_Transfer.Size = New System.Drawing.Size(180, 21)
        Me.CMB_Transfer.TabIndex = 16
        Me.CMB_Transfer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'LBL0808
        '
        Me.LBL0808.Location = New System.Drawing.Point(184, 239)
        Me.LBL0808.Name = "LBL0808"
        Me.LBL0808.Size = New System.Drawing.Size(110, 16)
        Me.LBL0808.TabIndex = 17
        Me.LBL0808.Text = "Folder timer (ms)"
        '
        'TXT_Timer
        '
        Me.TXT_Timer.Location = New System.Drawing.Point(300, 236)
        Me.TXT_Timer.Name = "TXT_Timer"
        Me.TXT_Timer.Size = New System.Drawing.Size(180, 20)
        Me.TXT_Timer.TabIndex = 18
        '
        'LBL0809
        '
        Me.LBL0809.Location = New System.Drawing.Point(184, 267)
        Me.LBL0809.Name = "LBL0809"
        Me.LBL0809.Size = New System.Drawing.Size(110, 16)
        Me.LBL0809.TabIndex = 19
        Me.LBL0809.Text = "Pattern folder"
        '
        'TXT_PatternFolder
        '
        Me.TXT_PatternFolder.Location = New System.Drawing.Point(300, 264)
        Me.TXT_PatternFolder.Name = "TXT_PatternFolder"
        Me.TXT_PatternFolder.Size = New System.Drawing.Size(180, 20)
        Me.TXT_PatternFolder.TabIndex = 20
        '
        'CHK_PatternRecog
        '
        Me.CHK_PatternRecog.Location = New System.Drawing.Point(300, 292)
        Me.CHK_PatternRecog.Name = "CHK_PatternRecog"
        Me.CHK_PatternRecog.Size = New System.Drawing.Size(180, 20)
        Me.CHK_PatternRecog.TabIndex = 21
        Me.CHK_PatternRecog.Text = "Pattern recognition"
        Me.CHK_PatternRecog.UseVisualStyleBackColor = True
        '
        'ButtonAdd
        '
        Me.ButtonAdd.Location = New System.Drawing.Point(184, 322)
        Me.ButtonAdd.Name = "ButtonAdd"
        Me.ButtonAdd.Size = New System.Drawing.Size(70, 23)
        Me.ButtonAdd.TabIndex = 22
        Me.ButtonAdd.Text = "Add"
        Me.ButtonAdd.UseVisualStyleBackColor = True
        '
        'ButtonModify
        '
        Me.ButtonModify.Location = New System.Drawing.Point(262, 322)
        Me.ButtonModify.Name = "ButtonModify"
        Me.ButtonModify.Size = New System.Drawing.Size(70, 23)
        Me.ButtonModify.TabIndex = 23
        Me.ButtonModify.Text = "Modify"
        Me.ButtonModify.UseVisualStyleBackColor = True
        '
        'ButtonDelete
        '
        Me.ButtonDelete.Location = New System.Drawing.Point(340, 322)
        Me.ButtonDelete.Name = "ButtonDelete"
        Me.ButtonDelete.Size = New System.Drawing.Size(70, 23)
        Me.ButtonDelete.TabIndex = 24
        Me.ButtonDelete.Text = "Delete"
        Me.ButtonDelete.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.Location = New System.Drawing.Point(418, 322)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(62, 23)
        Me.ButtonClose.TabIndex = 25
        Me.ButtonClose.Text = "Close"
        Me.ButtonClose.UseVisualStyleBackColor = True
        Me.ButtonClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'FRM0800
        '
        Me.CancelButton = Me.ButtonClose
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(494, 358)
        Me.Controls.Add(Me.LST_Servers)
        Me.Controls.Add(Me.LBL0800)
        Me.Controls.Add(Me.TXT_Name)
        Me.Controls.Add(Me.LBL0801)
        Me.Controls.Add(Me.TXT_Host)
        Me.Controls.Add(Me.LBL0802)
        Me.Controls.Add(Me.TXT_Port)
        Me.Controls.Add(Me.LBL0803)
        Me.Controls.Add(Me.TXT_Key)
        Me.Controls.Add(Me.LBL0804)
        Me.Controls.Add(Me.TXT_FTPUser)
        Me.Controls.Add(Me.LBL0805)
        Me.Controls.Add(Me.TXT_FTPPass)
        Me.Controls.Add(Me.LBL0806)
        Me.Controls.Add(Me.TXT_FTPPort)
        Me.Controls.Add(Me.LBL0807)
        Me.Controls.Add(Me.CMB_Transfer)
        Me.Controls.Add(Me.LBL0808)
        Me.Controls.Add(Me.TXT_Timer)
        Me.Controls.Add(Me.LBL0809)
        Me.Controls.Add(Me.TXT_PatternFolder)
        Me.Controls.Add(Me.CHK_PatternRecog)
        Me.Controls.Add(Me.ButtonAdd)
        Me.Controls.Add(Me.ButtonModify)
        Me.Controls.Add(Me.ButtonDelete)
        Me.Controls.Add(Me.ButtonClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRM0800"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Connections"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LST_Servers As System.Windows.Forms.ListBox
    Friend WithEvents LBL0800 As System.Windows.Forms.Label
    Friend WithEvents TXT_Name As System.Windows.Forms.TextBox
    Friend WithEvents LBL0801 As System.Windows.Forms.Label
    Friend WithEvents TXT_Host As System.Windows.Forms.TextBox
    Friend WithEvents LBL0802 As System.Windows.Forms.Label
    Friend WithEvents TXT_Port As System.Windows.Forms.TextBox
    Friend WithEvents LBL0803 As System.Windows.Forms.Label
    Friend WithEvents TXT_Key As System.Windows.Forms.TextBox
    Friend WithEvents LBL0804 As System.Windows.Forms.Label
    Friend WithEvents TXT_FTPUser As System.Windows.Forms.TextBox
    Friend WithEvents LBL0805 As System.Windows.Forms.Label
    Friend WithEvents TXT_FTPPass As System.Windows.Forms.TextBox
    Friend WithEvents LBL0806 As System.Windows.Forms.Label
    Friend WithEvents TXT_FTPPort As System.Windows.Forms.TextBox
    Friend WithEvents LBL0807 As System.Windows.Forms.Label
    Friend WithEvents CMB_Transfer As System.Windows.Forms.ComboBox
    Friend WithEvents LBL0808 As System.Windows.Forms.Label
    Friend WithEvents TXT_Timer As System.Windows.Forms.TextBox
    Friend WithEvents LBL0809 As System.Windows.Forms.Label
    Friend WithEvents TXT_PatternFolder As System.Windows.Forms.TextBox
    Friend WithEvents CHK_PatternRecog As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonAdd As System.Windows.Forms.Button
    Friend WithEvents ButtonModify As System.Windows.Forms.Button
    Friend WithEvents ButtonDelete As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
End Class
