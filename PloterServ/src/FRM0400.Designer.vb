<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM0400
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM0400))
        Me.GBNew = New System.Windows.Forms.GroupBox
        Me.LblAddNewUser = New System.Windows.Forms.Label
        Me.icon_ADD = New System.Windows.Forms.PictureBox
        Me.ComboFZUser = New System.Windows.Forms.ComboBox
        Me.GBUsersServers = New System.Windows.Forms.GroupBox
        Me.Lbl_numberUsers = New System.Windows.Forms.Label
        Me.NumUsers = New System.Windows.Forms.Label
        Me.icon_MOD = New System.Windows.Forms.PictureBox
        Me.icon_DEL = New System.Windows.Forms.PictureBox
        Me.DGV0400 = New System.Windows.Forms.DataGridView
        Me.CMD0403 = New System.Windows.Forms.Button
        Me.ToolTipFZUser = New System.Windows.Forms.ToolTip(Me.components)
        Me.GBNew.SuspendLayout()
        CType(Me.icon_ADD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GBUsersServers.SuspendLayout()
        CType(Me.icon_MOD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icon_DEL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV0400, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GBNew
        '
        Me.GBNew.Controls.Add(Me.LblAddNewUser)
        Me.GBNew.Controls.Add(Me.icon_ADD)
        Me.GBNew.Location = New System.Drawing.Point(12, 10)
        Me.GBNew.Name = "GBNew"
        Me.GBNew.Size = New System.Drawing.Size(269, 64)
        Me.GBNew.TabIndex = 4
        Me.GBNew.TabStop = False
        Me.GBNew.Text = "New"
        '
        'LblAddNewUser
        '
        Me.LblAddNewUser.AutoSize = True
        Me.LblAddNewUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblAddNewUser.Location = New System.Drawing.Point(87, 29)
        Me.LblAddNewUser.Name = "LblAddNewUser"
        Me.LblAddNewUser.Size = New System.Drawing.Size(104, 13)
        Me.LblAddNewUser.TabIndex = 10
        Me.LblAddNewUser.Text = "ADD NEW USER"
        '
        'icon_ADD
        '
        Me.icon_ADD.Cursor = System.Windows.Forms.Cursors.Hand
        Me.icon_ADD.Image = CType(resources.GetObject("icon_ADD.Image"), System.Drawing.Image)
        Me.icon_ADD.Location = New System.Drawing.Point(40, 20)
        Me.icon_ADD.Name = "icon_ADD"
        Me.icon_ADD.Size = New System.Drawing.Size(31, 33)
        Me.icon_ADD.TabIndex = 10
        Me.icon_ADD.TabStop = False
        Me.ToolTipFZUser.SetToolTip(Me.icon_ADD, "Add a new User")
        '
        'ComboFZUser
        '
        Me.ComboFZUser.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboFZUser.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboFZUser.ForeColor = System.Drawing.Color.DarkOrchid
        Me.ComboFZUser.FormattingEnabled = True
        Me.ComboFZUser.Location = New System.Drawing.Point(11, 51)
        Me.ComboFZUser.Name = "ComboFZUser"
        Me.ComboFZUser.Size = New System.Drawing.Size(148, 26)
        Me.ComboFZUser.TabIndex = 9
        '
        'GBUsersServers
        '
        Me.GBUsersServers.Controls.Add(Me.Lbl_numberUsers)
        Me.GBUsersServers.Controls.Add(Me.NumUsers)
        Me.GBUsersServers.Controls.Add(Me.icon_MOD)
        Me.GBUsersServers.Controls.Add(Me.ComboFZUser)
        Me.GBUsersServers.Controls.Add(Me.icon_DEL)
        Me.GBUsersServers.Controls.Add(Me.DGV0400)
        Me.GBUsersServers.Location = New System.Drawing.Point(12, 87)
        Me.GBUsersServers.Name = "GBUsersServers"
        Me.GBUsersServers.Size = New System.Drawing.Size(270, 210)
        Me.GBUsersServers.TabIndex = 8
        Me.GBUsersServers.TabStop = False
        Me.GBUsersServers.Text = "Users and Servers"
        '
        'Lbl_numberUsers
        '
        Me.Lbl_numberUsers.AutoSize = True
        Me.Lbl_numberUsers.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_numberUsers.Location = New System.Drawing.Point(8, 27)
        Me.Lbl_numberUsers.Name = "Lbl_numberUsers"
        Me.Lbl_numberUsers.Size = New System.Drawing.Size(104, 14)
        Me.Lbl_numberUsers.TabIndex = 14
        Me.Lbl_numberUsers.Text = "Number of users:"
        Me.Lbl_numberUsers.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NumUsers
        '
        Me.NumUsers.AutoSize = True
        Me.NumUsers.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumUsers.Location = New System.Drawing.Point(134, 27)
        Me.NumUsers.Name = "NumUsers"
        Me.NumUsers.Size = New System.Drawing.Size(25, 14)
        Me.NumUsers.TabIndex = 13
        Me.NumUsers.Text = "- - -"
        Me.NumUsers.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'icon_MOD
        '
        Me.icon_MOD.Cursor = System.Windows.Forms.Cursors.Hand
        Me.icon_MOD.Image = CType(resources.GetObject("icon_MOD.Image"), System.Drawing.Image)
        Me.icon_MOD.Location = New System.Drawing.Point(228, 49)
        Me.icon_MOD.Name = "icon_MOD"
        Me.icon_MOD.Size = New System.Drawing.Size(31, 33)
        Me.icon_MOD.TabIndex = 12
        Me.icon_MOD.TabStop = False
        Me.ToolTipFZUser.SetToolTip(Me.icon_MOD, "Modify User")
        '
        'icon_DEL
        '
        Me.icon_DEL.Cursor = System.Windows.Forms.Cursors.Hand
        Me.icon_DEL.Image = CType(resources.GetObject("icon_DEL.Image"), System.Drawing.Image)
        Me.icon_DEL.Location = New System.Drawing.Point(181, 49)
        Me.icon_DEL.Name = "icon_DEL"
        Me.icon_DEL.Size = New System.Drawing.Size(31, 33)
        Me.icon_DEL.TabIndex = 11
        Me.icon_DEL.TabStop = False
        Me.ToolTipFZUser.SetToolTip(Me.icon_DEL, "Remove user")
        '
        'DGV0400
        '
        Me.DGV0400.AllowUserToAddRows = False
        Me.DGV0400.AllowUserToDeleteRows = False
        Me.DGV0400.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV0400.ColumnHeadersVisible = False
        Me.DGV0400.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGV0400.Location = New System.Drawing.Point(11, 98)
        Me.DGV0400.MultiSelect = False
        Me.DGV0400.Name = "DGV0400"
        Me.DGV0400.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DGV0400.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DGV0400.Size = New System.Drawing.Size(248, 99)
        Me.DGV0400.TabIndex = 1
        Me.ToolTipFZUser.SetToolTip(Me.DGV0400, "Servers for selected user")
        '
        'CMD0403
        '
        Me.CMD0403.Location = New System.Drawing.Point(101, 308)
        Me.CMD0403.Name = "CMD0403"
        Me.CMD0403.Size = New System.Drawing.Size(105, 29)
        Me.CMD0403.TabIndex = 8
        Me.CMD0403.Text = "Close"
        Me.CMD0403.UseVisualStyleBackColor = True
        '
        'FRM0400
        '
        Me.AcceptButton = Me.CMD0403
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(294, 347)
        Me.Controls.Add(Me.CMD0403)
        Me.Controls.Add(Me.GBNew)
        Me.Controls.Add(Me.GBUsersServers)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRM0400"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Filezilla User Manager"
        Me.GBNew.ResumeLayout(False)
        Me.GBNew.PerformLayout()
        CType(Me.icon_ADD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GBUsersServers.ResumeLayout(False)
        Me.GBUsersServers.PerformLayout()
        CType(Me.icon_MOD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icon_DEL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV0400, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GBNew As System.Windows.Forms.GroupBox
    Friend WithEvents DGV0400 As System.Windows.Forms.DataGridView
    Friend WithEvents CMD0403 As System.Windows.Forms.Button
    Friend WithEvents GBUsersServers As System.Windows.Forms.GroupBox
    Friend WithEvents icon_DEL As System.Windows.Forms.PictureBox
    Friend WithEvents icon_ADD As System.Windows.Forms.PictureBox
    Friend WithEvents icon_MOD As System.Windows.Forms.PictureBox
    Friend WithEvents LblAddNewUser As System.Windows.Forms.Label
    Friend WithEvents ComboFZUser As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTipFZUser As System.Windows.Forms.ToolTip
    Friend WithEvents Lbl_numberUsers As System.Windows.Forms.Label
    Friend WithEvents NumUsers As System.Windows.Forms.Label
End Class
