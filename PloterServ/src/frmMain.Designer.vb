<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.MNU0100 = New System.Windows.Forms.MenuStrip()
        Me.MNU0110 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportarToExcel = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU0111 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU0120 = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuickStartConfigurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_NewServer = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_DeleteServer = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_RunServer = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_StopServer = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_CleanQueue = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_SetDefSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU0130 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU0131 = New System.Windows.Forms.ToolStripMenuItem()
        Me.About = New System.Windows.Forms.ToolStripMenuItem()
        Me.PPU0100 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PPU0111 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PPU0112 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PPU0115 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PPU0113 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PPU0114 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PPU011141 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PPU011142 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PPU011143 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PPU0116 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DumpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ServerInfoMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImagesConnection = New System.Windows.Forms.ImageList(Me.components)
        Me.NTF0100 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.PPU0201 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PPU0211 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMR0100 = New System.Windows.Forms.Timer(Me.components)
        Me.CNT0100 = New System.Windows.Forms.GroupBox()
        Me.icon_MAN = New System.Windows.Forms.PictureBox()
        Me.DGV0100 = New System.Windows.Forms.DataGridView()
        Me.icon_CONF = New System.Windows.Forms.PictureBox()
        Me.CNT0101 = New System.Windows.Forms.GroupBox()
        Me.LST0100 = New System.Windows.Forms.ListBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.icon_USERS = New System.Windows.Forms.PictureBox()
        Me.icon_LANG = New System.Windows.Forms.PictureBox()
        Me.icon_DELETE = New System.Windows.Forms.PictureBox()
        Me.icon_ADD = New System.Windows.Forms.PictureBox()
        Me.icon_PAUSE = New System.Windows.Forms.PictureBox()
        Me.icon_PLAY = New System.Windows.Forms.PictureBox()
        Me.logo = New System.Windows.Forms.PictureBox()
        Me.ToolTipServManager = New System.Windows.Forms.ToolTip(Me.components)
        Me.MNU0100.SuspendLayout()
        Me.PPU0100.SuspendLayout()
        Me.PPU0201.SuspendLayout()
        Me.CNT0100.SuspendLayout()
        CType(Me.icon_MAN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV0100, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icon_CONF, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CNT0101.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.icon_USERS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icon_LANG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icon_DELETE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icon_ADD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icon_PAUSE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icon_PLAY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.logo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MNU0100
        '
        Me.MNU0100.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MNU0100.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNU0110, Me.MNU0120, Me.MNU0130, Me.About})
        Me.MNU0100.Location = New System.Drawing.Point(0, 0)
        Me.MNU0100.Name = "MNU0100"
        Me.MNU0100.Size = New System.Drawing.Size(354, 24)
        Me.MNU0100.TabIndex = 2
        Me.MNU0100.Text = "MenuStrip1"
        '
        'MNU0110
        '
        Me.MNU0110.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportarToExcel, Me.MNU0111})
        Me.MNU0110.Name = "MNU0110"
        Me.MNU0110.Size = New System.Drawing.Size(38, 20)
        Me.MNU0110.Text = "File"
        '
        'ExportarToExcel
        '
        Me.ExportarToExcel.Name = "ExportarToExcel"
        Me.ExportarToExcel.Size = New System.Drawing.Size(202, 22)
        Me.ExportarToExcel.Text = "Export server history"
        '
        'MNU0111
        '
        Me.MNU0111.Name = "MNU0111"
        Me.MNU0111.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.MNU0111.Size = New System.Drawing.Size(202, 22)
        Me.MNU0111.Text = "Exit"
        '
        'MNU0120
        '
        Me.MNU0120.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.QuickStartConfigurationToolStripMenuItem, Me.MNU_NewServer, Me.MNU_DeleteServer, Me.MNU_RunServer, Me.MNU_StopServer, Me.MNU_CleanQueue, Me.MNU_SetDefSettings})
        Me.MNU0120.Name = "MNU0120"
        Me.MNU0120.Size = New System.Drawing.Size(63, 20)
        Me.MNU0120.Text = "Options"
        '
        'QuickStartConfigurationToolStripMenuItem
        '
        Me.QuickStartConfigurationToolStripMenuItem.Enabled = False
        Me.QuickStartConfigurationToolStripMenuItem.ForeColor = System.Drawing.Color.LimeGreen
        Me.QuickStartConfigurationToolStripMenuItem.Name = "QuickStartConfigurationToolStripMenuItem"
        Me.QuickStartConfigurationToolStripMenuItem.Size = New System.Drawing.Size(271, 22)
        Me.QuickStartConfigurationToolStripMenuItem.Text = "Quick configuration"
        Me.QuickStartConfigurationToolStripMenuItem.Visible = False
        '
        'MNU_NewServer
        '
        Me.MNU_NewServer.Image = CType(resources.GetObject("MNU_NewServer.Image"), System.Drawing.Image)
        Me.MNU_NewServer.Name = "MNU_NewServer"
        Me.MNU_NewServer.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.MNU_NewServer.Size = New System.Drawing.Size(271, 22)
        Me.MNU_NewServer.Text = "New Server"
        '
        'MNU_DeleteServer
        '
        Me.MNU_DeleteServer.Image = CType(resources.GetObject("MNU_DeleteServer.Image"), System.Drawing.Image)
        Me.MNU_DeleteServer.Name = "MNU_DeleteServer"
        Me.MNU_DeleteServer.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Delete), System.Windows.Forms.Keys)
        Me.MNU_DeleteServer.Size = New System.Drawing.Size(271, 22)
        Me.MNU_DeleteServer.Text = "Delete server"
        '
        'MNU_RunServer
        '
        Me.MNU_RunServer.Image = CType(resources.GetObject("MNU_RunServer.Image"), System.Drawing.Image)
        Me.MNU_RunServer.Name = "MNU_RunServer"
        Me.MNU_RunServer.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.MNU_RunServer.Size = New System.Drawing.Size(271, 22)
        Me.MNU_RunServer.Text = "Run selected server"
        '
        'MNU_StopServer
        '
        Me.MNU_StopServer.Image = CType(resources.GetObject("MNU_StopServer.Image"), System.Drawing.Image)
        Me.MNU_StopServer.Name = "MNU_StopServer"
        Me.MNU_StopServer.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Pause), System.Windows.Forms.Keys)
        Me.MNU_StopServer.Size = New System.Drawing.Size(271, 22)
        Me.MNU_StopServer.Text = "Stop selected server"
        '
        'MNU_CleanQueue
        '
        Me.MNU_CleanQueue.Name = "MNU_CleanQueue"
        Me.MNU_CleanQueue.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.MNU_CleanQueue.Size = New System.Drawing.Size(271, 22)
        Me.MNU_CleanQueue.Text = "Clean queue"
        '
        'MNU_SetDefSettings
        '
        Me.MNU_SetDefSettings.Name = "MNU_SetDefSettings"
        Me.MNU_SetDefSettings.Size = New System.Drawing.Size(271, 22)
        Me.MNU_SetDefSettings.Text = "Set default settings"
        '
        'MNU0130
        '
        Me.MNU0130.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNU0131})
        Me.MNU0130.Name = "MNU0130"
        Me.MNU0130.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.MNU0130.Size = New System.Drawing.Size(75, 20)
        Me.MNU0130.Text = "Language"
        '
        'MNU0131
        '
        Me.MNU0131.Image = CType(resources.GetObject("MNU0131.Image"), System.Drawing.Image)
        Me.MNU0131.Name = "MNU0131"
        Me.MNU0131.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.MNU0131.Size = New System.Drawing.Size(160, 22)
        Me.MNU0131.Text = "Select"
        '
        'About
        '
        Me.About.Name = "About"
        Me.About.Size = New System.Drawing.Size(26, 20)
        Me.About.Text = "?"
        '
        'PPU0100
        '
        Me.PPU0100.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PPU0111, Me.PPU0112, Me.PPU0115, Me.PPU0113, Me.PPU0114, Me.PPU0116, Me.DumpMenuItem, Me.ServerInfoMenuItem})
        Me.PPU0100.Name = "ContextMenuStrip1"
        Me.PPU0100.Size = New System.Drawing.Size(145, 180)
        '
        'PPU0111
        '
        Me.PPU0111.Image = CType(resources.GetObject("PPU0111.Image"), System.Drawing.Image)
        Me.PPU0111.Name = "PPU0111"
        Me.PPU0111.Size = New System.Drawing.Size(144, 22)
        Me.PPU0111.Text = "Start"
        '
        'PPU0112
        '
        Me.PPU0112.Image = CType(resources.GetObject("PPU0112.Image"), System.Drawing.Image)
        Me.PPU0112.Name = "PPU0112"
        Me.PPU0112.Size = New System.Drawing.Size(144, 22)
        Me.PPU0112.Text = "Stop"
        '
        'PPU0115
        '
        Me.PPU0115.Image = CType(resources.GetObject("PPU0115.Image"), System.Drawing.Image)
        Me.PPU0115.Name = "PPU0115"
        Me.PPU0115.Size = New System.Drawing.Size(144, 22)
        Me.PPU0115.Text = "Delete"
        '
        'PPU0113
        '
        Me.PPU0113.Image = CType(resources.GetObject("PPU0113.Image"), System.Drawing.Image)
        Me.PPU0113.Name = "PPU0113"
        Me.PPU0113.Size = New System.Drawing.Size(144, 22)
        Me.PPU0113.Text = "Configure"
        '
        'PPU0114
        '
        Me.PPU0114.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PPU011141, Me.PPU011142, Me.PPU011143})
        Me.PPU0114.Name = "PPU0114"
        Me.PPU0114.Size = New System.Drawing.Size(144, 22)
        Me.PPU0114.Text = "Clean"
        '
        'PPU011141
        '
        Me.PPU011141.Name = "PPU011141"
        Me.PPU011141.Size = New System.Drawing.Size(159, 22)
        Me.PPU011141.Text = "Queue files"
        '
        'PPU011142
        '
        Me.PPU011142.Name = "PPU011142"
        Me.PPU011142.Size = New System.Drawing.Size(159, 22)
        Me.PPU011142.Text = "Temporary files"
        '
        'PPU011143
        '
        Me.PPU011143.Name = "PPU011143"
        Me.PPU011143.Size = New System.Drawing.Size(159, 22)
        Me.PPU011143.Text = "Log files"
        '
        'PPU0116
        '
        Me.PPU0116.Name = "PPU0116"
        Me.PPU0116.Size = New System.Drawing.Size(144, 22)
        Me.PPU0116.Text = "View printed"
        '
        'DumpMenuItem
        '
        Me.DumpMenuItem.Name = "DumpMenuItem"
        Me.DumpMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.DumpMenuItem.Text = "Dump"
        Me.DumpMenuItem.Visible = False
        '
        'ServerInfoMenuItem
        '
        Me.ServerInfoMenuItem.Name = "ServerInfoMenuItem"
        Me.ServerInfoMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.ServerInfoMenuItem.Text = "Test file"
        Me.ServerInfoMenuItem.Visible = False
        '
        'ImagesConnection
        '
        Me.ImagesConnection.ImageStream = CType(resources.GetObject("ImagesConnection.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImagesConnection.TransparentColor = System.Drawing.Color.Transparent
        Me.ImagesConnection.Images.SetKeyName(0, "red.bmp")
        Me.ImagesConnection.Images.SetKeyName(1, "orange.bmp")
        Me.ImagesConnection.Images.SetKeyName(2, "green.bmp")
        Me.ImagesConnection.Images.SetKeyName(3, "black.bmp")
        '
        'NTF0100
        '
        Me.NTF0100.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.NTF0100.Icon = CType(resources.GetObject("NTF0100.Icon"), System.Drawing.Icon)
        Me.NTF0100.Text = "Plotter Server"
        Me.NTF0100.Visible = True
        '
        'PPU0201
        '
        Me.PPU0201.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PPU0211})
        Me.PPU0201.Name = "PPU0101"
        Me.PPU0201.Size = New System.Drawing.Size(124, 26)
        '
        'PPU0211
        '
        Me.PPU0211.Name = "PPU0211"
        Me.PPU0211.Size = New System.Drawing.Size(123, 22)
        Me.PPU0211.Text = "Restore"
        '
        'TMR0100
        '
        Me.TMR0100.Interval = 10000
        '
        'CNT0100
        '
        Me.CNT0100.Controls.Add(Me.icon_MAN)
        Me.CNT0100.Controls.Add(Me.DGV0100)
        Me.CNT0100.Controls.Add(Me.icon_CONF)
        Me.CNT0100.Location = New System.Drawing.Point(18, 83)
        Me.CNT0100.Name = "CNT0100"
        Me.CNT0100.Size = New System.Drawing.Size(318, 155)
        Me.CNT0100.TabIndex = 3
        Me.CNT0100.TabStop = False
        '
        'icon_MAN
        '
        Me.icon_MAN.Cursor = System.Windows.Forms.Cursors.Hand
        Me.icon_MAN.Image = CType(resources.GetObject("icon_MAN.Image"), System.Drawing.Image)
        Me.icon_MAN.Location = New System.Drawing.Point(272, 84)
        Me.icon_MAN.Name = "icon_MAN"
        Me.icon_MAN.Size = New System.Drawing.Size(36, 36)
        Me.icon_MAN.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.icon_MAN.TabIndex = 11
        Me.icon_MAN.TabStop = False
        Me.ToolTipServManager.SetToolTip(Me.icon_MAN, "Configure selected server")
        '
        'DGV0100
        '
        Me.DGV0100.AllowUserToAddRows = False
        Me.DGV0100.AllowUserToDeleteRows = False
        Me.DGV0100.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV0100.ColumnHeadersVisible = False
        Me.DGV0100.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGV0100.Location = New System.Drawing.Point(28, 26)
        Me.DGV0100.MultiSelect = False
        Me.DGV0100.Name = "DGV0100"
        Me.DGV0100.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DGV0100.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DGV0100.Size = New System.Drawing.Size(236, 106)
        Me.DGV0100.TabIndex = 1
        '
        'icon_CONF
        '
        Me.icon_CONF.Cursor = System.Windows.Forms.Cursors.Hand
        Me.icon_CONF.Image = CType(resources.GetObject("icon_CONF.Image"), System.Drawing.Image)
        Me.icon_CONF.Location = New System.Drawing.Point(276, 38)
        Me.icon_CONF.Name = "icon_CONF"
        Me.icon_CONF.Size = New System.Drawing.Size(31, 31)
        Me.icon_CONF.TabIndex = 10
        Me.icon_CONF.TabStop = False
        Me.ToolTipServManager.SetToolTip(Me.icon_CONF, "Configure selected server")
        '
        'CNT0101
        '
        Me.CNT0101.Controls.Add(Me.LST0100)
        Me.CNT0101.Location = New System.Drawing.Point(18, 250)
        Me.CNT0101.Name = "CNT0101"
        Me.CNT0101.Size = New System.Drawing.Size(318, 126)
        Me.CNT0101.TabIndex = 4
        Me.CNT0101.TabStop = False
        Me.CNT0101.Text = "Logger"
        '
        'LST0100
        '
        Me.LST0100.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LST0100.FormattingEnabled = True
        Me.LST0100.HorizontalExtent = 30
        Me.LST0100.HorizontalScrollbar = True
        Me.LST0100.ItemHeight = 14
        Me.LST0100.Location = New System.Drawing.Point(27, 23)
        Me.LST0100.Name = "LST0100"
        Me.LST0100.Size = New System.Drawing.Size(263, 88)
        Me.LST0100.TabIndex = 2
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.icon_USERS)
        Me.GroupBox1.Controls.Add(Me.icon_LANG)
        Me.GroupBox1.Controls.Add(Me.icon_DELETE)
        Me.GroupBox1.Controls.Add(Me.icon_ADD)
        Me.GroupBox1.Controls.Add(Me.icon_PAUSE)
        Me.GroupBox1.Controls.Add(Me.icon_PLAY)
        Me.GroupBox1.Location = New System.Drawing.Point(18, 27)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(318, 47)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        '
        'icon_USERS
        '
        Me.icon_USERS.Cursor = System.Windows.Forms.Cursors.Hand
        Me.icon_USERS.Image = CType(resources.GetObject("icon_USERS.Image"), System.Drawing.Image)
        Me.icon_USERS.Location = New System.Drawing.Point(233, 11)
        Me.icon_USERS.Name = "icon_USERS"
        Me.icon_USERS.Size = New System.Drawing.Size(31, 31)
        Me.icon_USERS.TabIndex = 11
        Me.icon_USERS.TabStop = False
        Me.ToolTipServManager.SetToolTip(Me.icon_USERS, "Filezilla Users manager")
        '
        'icon_LANG
        '
        Me.icon_LANG.Cursor = System.Windows.Forms.Cursors.Hand
        Me.icon_LANG.Image = CType(resources.GetObject("icon_LANG.Image"), System.Drawing.Image)
        Me.icon_LANG.Location = New System.Drawing.Point(270, 11)
        Me.icon_LANG.Name = "icon_LANG"
        Me.icon_LANG.Size = New System.Drawing.Size(31, 31)
        Me.icon_LANG.TabIndex = 7
        Me.icon_LANG.TabStop = False
        Me.ToolTipServManager.SetToolTip(Me.icon_LANG, "Language")
        '
        'icon_DELETE
        '
        Me.icon_DELETE.Cursor = System.Windows.Forms.Cursors.Hand
        Me.icon_DELETE.Image = CType(resources.GetObject("icon_DELETE.Image"), System.Drawing.Image)
        Me.icon_DELETE.Location = New System.Drawing.Point(121, 13)
        Me.icon_DELETE.Name = "icon_DELETE"
        Me.icon_DELETE.Size = New System.Drawing.Size(31, 31)
        Me.icon_DELETE.TabIndex = 9
        Me.icon_DELETE.TabStop = False
        Me.ToolTipServManager.SetToolTip(Me.icon_DELETE, "Delete selected server")
        '
        'icon_ADD
        '
        Me.icon_ADD.Cursor = System.Windows.Forms.Cursors.Hand
        Me.icon_ADD.Image = CType(resources.GetObject("icon_ADD.Image"), System.Drawing.Image)
        Me.icon_ADD.Location = New System.Drawing.Point(84, 13)
        Me.icon_ADD.Name = "icon_ADD"
        Me.icon_ADD.Size = New System.Drawing.Size(31, 31)
        Me.icon_ADD.TabIndex = 8
        Me.icon_ADD.TabStop = False
        Me.ToolTipServManager.SetToolTip(Me.icon_ADD, "Add new server")
        '
        'icon_PAUSE
        '
        Me.icon_PAUSE.Cursor = System.Windows.Forms.Cursors.Hand
        Me.icon_PAUSE.Image = CType(resources.GetObject("icon_PAUSE.Image"), System.Drawing.Image)
        Me.icon_PAUSE.Location = New System.Drawing.Point(47, 13)
        Me.icon_PAUSE.Name = "icon_PAUSE"
        Me.icon_PAUSE.Size = New System.Drawing.Size(31, 31)
        Me.icon_PAUSE.TabIndex = 7
        Me.icon_PAUSE.TabStop = False
        Me.ToolTipServManager.SetToolTip(Me.icon_PAUSE, "Pause selected server")
        '
        'icon_PLAY
        '
        Me.icon_PLAY.Cursor = System.Windows.Forms.Cursors.Hand
        Me.icon_PLAY.Image = CType(resources.GetObject("icon_PLAY.Image"), System.Drawing.Image)
        Me.icon_PLAY.Location = New System.Drawing.Point(10, 13)
        Me.icon_PLAY.Name = "icon_PLAY"
        Me.icon_PLAY.Size = New System.Drawing.Size(31, 31)
        Me.icon_PLAY.TabIndex = 6
        Me.icon_PLAY.TabStop = False
        Me.ToolTipServManager.SetToolTip(Me.icon_PLAY, "Play selected server")
        '
        'logo
        '
        Me.logo.BackColor = System.Drawing.SystemColors.Control
        Me.logo.Image = CType(resources.GetObject("logo.Image"), System.Drawing.Image)
        Me.logo.Location = New System.Drawing.Point(187, 382)
        Me.logo.Name = "logo"
        Me.logo.Size = New System.Drawing.Size(128, 27)
        Me.logo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.logo.TabIndex = 9
        Me.logo.TabStop = False
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(354, 418)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.MNU0100)
        Me.Controls.Add(Me.logo)
        Me.Controls.Add(Me.CNT0100)
        Me.Controls.Add(Me.CNT0101)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MNU0100
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(360, 450)
        Me.MinimumSize = New System.Drawing.Size(360, 450)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Server Manager"
        Me.MNU0100.ResumeLayout(False)
        Me.MNU0100.PerformLayout()
        Me.PPU0100.ResumeLayout(False)
        Me.PPU0201.ResumeLayout(False)
        Me.CNT0100.ResumeLayout(False)
        CType(Me.icon_MAN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV0100, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icon_CONF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CNT0101.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.icon_USERS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icon_LANG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icon_DELETE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icon_ADD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icon_PAUSE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icon_PLAY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.logo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MNU0100 As System.Windows.Forms.MenuStrip
    Friend WithEvents PPU0100 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ImagesConnection As System.Windows.Forms.ImageList
    Friend WithEvents MNU0110 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU0111 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU0120 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_NewServer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU0130 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU0131 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PPU0111 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PPU0112 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PPU0113 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PPU0114 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NTF0100 As System.Windows.Forms.NotifyIcon
    Friend WithEvents PPU0201 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PPU0211 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TMR0100 As System.Windows.Forms.Timer
    Friend WithEvents CNT0100 As System.Windows.Forms.GroupBox
    Friend WithEvents DGV0100 As System.Windows.Forms.DataGridView
    Friend WithEvents CNT0101 As System.Windows.Forms.GroupBox
    Friend WithEvents LST0100 As System.Windows.Forms.ListBox
    Friend WithEvents PPU011141 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PPU011142 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PPU011143 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PPU0115 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents icon_PLAY As System.Windows.Forms.PictureBox
    Friend WithEvents icon_DELETE As System.Windows.Forms.PictureBox
    Friend WithEvents icon_ADD As System.Windows.Forms.PictureBox
    Friend WithEvents icon_PAUSE As System.Windows.Forms.PictureBox
    Friend WithEvents icon_USERS As System.Windows.Forms.PictureBox
    Friend WithEvents icon_LANG As System.Windows.Forms.PictureBox
    Friend WithEvents icon_CONF As System.Windows.Forms.PictureBox
    Friend WithEvents logo As System.Windows.Forms.PictureBox
    Friend WithEvents PPU0116 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTipServManager As System.Windows.Forms.ToolTip
    Friend WithEvents ExportarToExcel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DumpMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ServerInfoMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents icon_MAN As System.Windows.Forms.PictureBox
    Friend WithEvents QuickStartConfigurationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents About As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_SetDefSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_DeleteServer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_RunServer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_StopServer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_CleanQueue As System.Windows.Forms.ToolStripMenuItem
End Class
