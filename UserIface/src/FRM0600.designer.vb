Partial Class FRM0600
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Puede modificarse usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM0600))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.MNU0600 = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_DirectPrint = New System.Windows.Forms.ToolStripMenuItem
        Me.MNU0602 = New System.Windows.Forms.ToolStripMenuItem
        Me.MNU0601 = New System.Windows.Forms.ToolStripMenuItem
        Me.MNU0604 = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_PatternPrint = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_SendRenneren = New System.Windows.Forms.ToolStripMenuItem
        Me.MNU0603 = New System.Windows.Forms.ToolStripMenuItem
        Me.MNU0610 = New System.Windows.Forms.ToolStripMenuItem
        Me.MNU0614 = New System.Windows.Forms.ToolStripMenuItem
        Me.MNU0611 = New System.Windows.Forms.ToolStripMenuItem
        Me.MNU0612 = New System.Windows.Forms.ToolStripMenuItem
        Me.MNU0613 = New System.Windows.Forms.ToolStripMenuItem
        Me.MNU0630 = New System.Windows.Forms.ToolStripMenuItem
        Me.MNU0631 = New System.Windows.Forms.ToolStripMenuItem
        Me.MNU0632 = New System.Windows.Forms.ToolStripMenuItem
        Me.MNU0640 = New System.Windows.Forms.ToolStripMenuItem
        Me.MNU0641 = New System.Windows.Forms.ToolStripMenuItem
        Me.MNU0620 = New System.Windows.Forms.ToolStripMenuItem
        Me.MNU0621 = New System.Windows.Forms.ToolStripMenuItem
        Me.AutomaticRefreshMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MoveUpMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MoveDownMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ProgramsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PlotterPluginsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FinanceProgramToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ServiceSaverToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.About = New System.Windows.Forms.ToolStripMenuItem
        Me.CNTstate = New System.Windows.Forms.GroupBox
        Me.StateBox = New System.Windows.Forms.GroupBox
        Me.ICON_PLT_STATE = New System.Windows.Forms.PictureBox
        Me.CNT0603 = New System.Windows.Forms.GroupBox
        Me.lblmessage = New System.Windows.Forms.Label
        Me.PlayPause_Msg = New System.Windows.Forms.PictureBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.num_miss = New System.Windows.Forms.Label
        Me.nxtMsg = New System.Windows.Forms.PictureBox
        Me.prvMsg = New System.Windows.Forms.PictureBox
        Me.PIC_INCI_4 = New System.Windows.Forms.PictureBox
        Me.PIC_INCI_2 = New System.Windows.Forms.PictureBox
        Me.PIC_INCI_1 = New System.Windows.Forms.PictureBox
        Me.PIC_INCI_3 = New System.Windows.Forms.PictureBox
        Me.CNT0602 = New System.Windows.Forms.GroupBox
        Me.Pic_Inkm2 = New System.Windows.Forms.PictureBox
        Me.InkQuantity = New System.Windows.Forms.Label
        Me.PaperSize = New System.Windows.Forms.Label
        Me.linkLabel2 = New System.Windows.Forms.LinkLabel
        Me.Label5 = New System.Windows.Forms.Label
        Me.PIC_TINTA_4 = New System.Windows.Forms.PictureBox
        Me.PIC_TINTA_2 = New System.Windows.Forms.PictureBox
        Me.PIC_TINTA_1 = New System.Windows.Forms.PictureBox
        Me.PIC_papersize = New System.Windows.Forms.PictureBox
        Me.PIC_TINTA_3 = New System.Windows.Forms.PictureBox
        Me.logo = New System.Windows.Forms.PictureBox
        Me.ServerBox = New System.Windows.Forms.GroupBox
        Me.ICON_CONNECT = New System.Windows.Forms.PictureBox
        Me.CNTqueue = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.FolderToPrint = New System.Windows.Forms.PictureBox
        Me.server_version = New System.Windows.Forms.PictureBox
        Me.printBox = New System.Windows.Forms.GroupBox
        Me.Print = New System.Windows.Forms.PictureBox
        Me.queueBox = New System.Windows.Forms.GroupBox
        Me.icon_ADDCLEAN = New System.Windows.Forms.PictureBox
        Me.icon_ADDCUTPLUS = New System.Windows.Forms.PictureBox
        Me.icon_EDITFILE = New System.Windows.Forms.PictureBox
        Me.icon_ADDSTOP = New System.Windows.Forms.PictureBox
        Me.icon_ADDCUT = New System.Windows.Forms.PictureBox
        Me.icon_ZOOM = New System.Windows.Forms.PictureBox
        Me.icon_MOVEDOWN = New System.Windows.Forms.PictureBox
        Me.icon_MOVEUP = New System.Windows.Forms.PictureBox
        Me.icon_DELETE = New System.Windows.Forms.PictureBox
        Me.TTB0600 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.LabelPaper = New System.Windows.Forms.Label
        Me.LabelInk = New System.Windows.Forms.Label
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.icon_CANCEL = New System.Windows.Forms.PictureBox
        Me.icon_PAUSE = New System.Windows.Forms.PictureBox
        Me.icon_PLAY = New System.Windows.Forms.PictureBox
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.lblNom = New System.Windows.Forms.Label
        Me.utl = New System.Windows.Forms.DataGridView
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.PPU0600 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Menu_delete = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_MoveUp = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_MoveDown = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_View = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_AddCut = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_AddCutPlus = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_AddStop = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_modify = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_AddClean = New System.Windows.Forms.ToolStripMenuItem
        Me.TMR_Refresh = New System.Windows.Forms.Timer(Me.components)
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PPU0610 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PPU0611 = New System.Windows.Forms.ToolStripMenuItem
        Me.TMR_AdvancedStatus = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.TMR_status = New System.Windows.Forms.Timer(Me.components)
        Me.TMR_Maintenance = New System.Windows.Forms.Timer(Me.components)
        Me.TMR_Incoming = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.MenuStrip1.SuspendLayout()
        Me.CNTstate.SuspendLayout()
        Me.StateBox.SuspendLayout()
        CType(Me.ICON_PLT_STATE, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CNT0603.SuspendLayout()
        CType(Me.PlayPause_Msg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nxtMsg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.prvMsg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_INCI_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_INCI_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_INCI_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_INCI_3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CNT0602.SuspendLayout()
        CType(Me.Pic_Inkm2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_TINTA_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_TINTA_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_TINTA_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_papersize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_TINTA_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.logo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ServerBox.SuspendLayout()
        CType(Me.ICON_CONNECT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CNTqueue.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.FolderToPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.server_version, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.printBox.SuspendLayout()
        CType(Me.Print, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.queueBox.SuspendLayout()
        CType(Me.icon_ADDCLEAN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icon_ADDCUTPLUS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icon_EDITFILE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icon_ADDSTOP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icon_ADDCUT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icon_ZOOM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icon_MOVEDOWN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icon_MOVEUP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icon_DELETE, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TTB0600.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icon_CANCEL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icon_PAUSE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icon_PLAY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.utl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PPU0600.SuspendLayout()
        Me.PPU0610.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNU0600, Me.MNU0610, Me.MNU0630, Me.MNU0640, Me.MNU0620, Me.ProgramsToolStripMenuItem, Me.About})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1055, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'MNU0600
        '
        Me.MNU0600.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_DirectPrint, Me.MNU0602, Me.MNU0601, Me.MNU0604, Me.Menu_PatternPrint, Me.Menu_SendRenneren, Me.MNU0603})
        Me.MNU0600.Name = "MNU0600"
        Me.MNU0600.Size = New System.Drawing.Size(91, 20)
        Me.MNU0600.Text = "Print options"
        '
        'Menu_DirectPrint
        '
        Me.Menu_DirectPrint.Name = "Menu_DirectPrint"
        Me.Menu_DirectPrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.Menu_DirectPrint.Size = New System.Drawing.Size(220, 22)
        Me.Menu_DirectPrint.Text = "Direct print"
        '
        'MNU0602
        '
        Me.MNU0602.Name = "MNU0602"
        Me.MNU0602.Size = New System.Drawing.Size(220, 22)
        Me.MNU0602.Text = "Print"
        '
        'MNU0601
        '
        Me.MNU0601.Name = "MNU0601"
        Me.MNU0601.Size = New System.Drawing.Size(220, 22)
        Me.MNU0601.Text = "Preview and print"
        '
        'MNU0604
        '
        Me.MNU0604.Name = "MNU0604"
        Me.MNU0604.Size = New System.Drawing.Size(220, 22)
        Me.MNU0604.Text = "Compositon and print"
        '
        'Menu_PatternPrint
        '
        Me.Menu_PatternPrint.Name = "Menu_PatternPrint"
        Me.Menu_PatternPrint.Size = New System.Drawing.Size(220, 22)
        Me.Menu_PatternPrint.Text = "Pattern print from folder"
        '
        'Menu_SendRenneren
        '
        Me.Menu_SendRenneren.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Menu_SendRenneren.Name = "Menu_SendRenneren"
        Me.Menu_SendRenneren.Size = New System.Drawing.Size(220, 22)
        Me.Menu_SendRenneren.Text = "Send raster file (.renneren)"
        '
        'MNU0603
        '
        Me.MNU0603.Name = "MNU0603"
        Me.MNU0603.Size = New System.Drawing.Size(220, 22)
        Me.MNU0603.Text = "Exit"
        '
        'MNU0610
        '
        Me.MNU0610.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNU0614, Me.MNU0611, Me.MNU0612, Me.MNU0613})
        Me.MNU0610.Name = "MNU0610"
        Me.MNU0610.Size = New System.Drawing.Size(114, 20)
        Me.MNU0610.Text = "Program options"
        '
        'MNU0614
        '
        Me.MNU0614.Enabled = False
        Me.MNU0614.ForeColor = System.Drawing.Color.LimeGreen
        Me.MNU0614.Name = "MNU0614"
        Me.MNU0614.Size = New System.Drawing.Size(194, 22)
        Me.MNU0614.Text = "Quick configuration"
        Me.MNU0614.Visible = False
        '
        'MNU0611
        '
        Me.MNU0611.Name = "MNU0611"
        Me.MNU0611.Size = New System.Drawing.Size(194, 22)
        Me.MNU0611.Text = "Connections"
        '
        'MNU0612
        '
        Me.MNU0612.Name = "MNU0612"
        Me.MNU0612.Size = New System.Drawing.Size(194, 22)
        Me.MNU0612.Text = "Default settings"
        '
        'MNU0613
        '
        Me.MNU0613.Name = "MNU0613"
        Me.MNU0613.Size = New System.Drawing.Size(194, 22)
        Me.MNU0613.Text = "Extensions"
        '
        'MNU0630
        '
        Me.MNU0630.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNU0631, Me.MNU0632})
        Me.MNU0630.Name = "MNU0630"
        Me.MNU0630.Size = New System.Drawing.Size(95, 20)
        Me.MNU0630.Text = "Configuration"
        '
        'MNU0631
        '
        Me.MNU0631.Name = "MNU0631"
        Me.MNU0631.Size = New System.Drawing.Size(194, 22)
        Me.MNU0631.Text = "Language and units"
        '
        'MNU0632
        '
        Me.MNU0632.Name = "MNU0632"
        Me.MNU0632.Size = New System.Drawing.Size(194, 22)
        Me.MNU0632.Text = "Plotter calibration"
        '
        'MNU0640
        '
        Me.MNU0640.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNU0641})
        Me.MNU0640.Name = "MNU0640"
        Me.MNU0640.Size = New System.Drawing.Size(59, 20)
        Me.MNU0640.Text = "History"
        '
        'MNU0641
        '
        Me.MNU0641.Name = "MNU0641"
        Me.MNU0641.Size = New System.Drawing.Size(115, 22)
        Me.MNU0641.Text = "Show"
        '
        'MNU0620
        '
        Me.MNU0620.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNU0621, Me.AutomaticRefreshMenuItem, Me.DeleteMenuItem, Me.MoveUpMenuItem, Me.MoveDownMenuItem})
        Me.MNU0620.Name = "MNU0620"
        Me.MNU0620.Size = New System.Drawing.Size(56, 20)
        Me.MNU0620.Text = "Queue"
        '
        'MNU0621
        '
        Me.MNU0621.Name = "MNU0621"
        Me.MNU0621.Size = New System.Drawing.Size(228, 22)
        Me.MNU0621.Text = "Single refresh"
        '
        'AutomaticRefreshMenuItem
        '
        Me.AutomaticRefreshMenuItem.Image = CType(resources.GetObject("AutomaticRefreshMenuItem.Image"), System.Drawing.Image)
        Me.AutomaticRefreshMenuItem.Name = "AutomaticRefreshMenuItem"
        Me.AutomaticRefreshMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.AutomaticRefreshMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.AutomaticRefreshMenuItem.Text = "Automatic refresh"
        '
        'DeleteMenuItem
        '
        Me.DeleteMenuItem.Image = CType(resources.GetObject("DeleteMenuItem.Image"), System.Drawing.Image)
        Me.DeleteMenuItem.Name = "DeleteMenuItem"
        Me.DeleteMenuItem.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.DeleteMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.DeleteMenuItem.Text = "Delete"
        '
        'MoveUpMenuItem
        '
        Me.MoveUpMenuItem.Image = CType(resources.GetObject("MoveUpMenuItem.Image"), System.Drawing.Image)
        Me.MoveUpMenuItem.Name = "MoveUpMenuItem"
        Me.MoveUpMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Up), System.Windows.Forms.Keys)
        Me.MoveUpMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.MoveUpMenuItem.Text = "Move up"
        '
        'MoveDownMenuItem
        '
        Me.MoveDownMenuItem.Image = CType(resources.GetObject("MoveDownMenuItem.Image"), System.Drawing.Image)
        Me.MoveDownMenuItem.Name = "MoveDownMenuItem"
        Me.MoveDownMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Down), System.Windows.Forms.Keys)
        Me.MoveDownMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.MoveDownMenuItem.Text = "Move down"
        '
        'ProgramsToolStripMenuItem
        '
        Me.ProgramsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlotterPluginsToolStripMenuItem, Me.FinanceProgramToolStripMenuItem, Me.ServiceSaverToolStripMenuItem})
        Me.ProgramsToolStripMenuItem.Name = "ProgramsToolStripMenuItem"
        Me.ProgramsToolStripMenuItem.Size = New System.Drawing.Size(134, 20)
        Me.ProgramsToolStripMenuItem.Text = "Customer programs"
        Me.ProgramsToolStripMenuItem.Visible = False
        '
        'PlotterPluginsToolStripMenuItem
        '
        Me.PlotterPluginsToolStripMenuItem.Name = "PlotterPluginsToolStripMenuItem"
        Me.PlotterPluginsToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.PlotterPluginsToolStripMenuItem.Text = "Plugins and options"
        '
        'FinanceProgramToolStripMenuItem
        '
        Me.FinanceProgramToolStripMenuItem.Name = "FinanceProgramToolStripMenuItem"
        Me.FinanceProgramToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.FinanceProgramToolStripMenuItem.Text = "Finance and warranty"
        '
        'ServiceSaverToolStripMenuItem
        '
        Me.ServiceSaverToolStripMenuItem.Name = "ServiceSaverToolStripMenuItem"
        Me.ServiceSaverToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.ServiceSaverToolStripMenuItem.Text = "Service saver"
        '
        'About
        '
        Me.About.Name = "About"
        Me.About.Size = New System.Drawing.Size(26, 20)
        Me.About.Text = "?"
        '
        'CNTstate
        '
        Me.CNTstate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CNTstate.Controls.Add(Me.StateBox)
        Me.CNTstate.Controls.Add(Me.CNT0603)
        Me.CNTstate.Controls.Add(Me.CNT0602)
        Me.CNTstate.Controls.Add(Me.logo)
        Me.CNTstate.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CNTstate.Location = New System.Drawing.Point(11, 29)
        Me.CNTstate.Name = "CNTstate"
        Me.CNTstate.Size = New System.Drawing.Size(228, 541)
        Me.CNTstate.TabIndex = 2
        Me.CNTstate.TabStop = False
        Me.CNTstate.Text = "STATE"
        '
        'StateBox
        '
        Me.StateBox.Controls.Add(Me.ICON_PLT_STATE)
        Me.StateBox.Location = New System.Drawing.Point(11, 14)
        Me.StateBox.Name = "StateBox"
        Me.StateBox.Size = New System.Drawing.Size(205, 58)
        Me.StateBox.TabIndex = 6
        Me.StateBox.TabStop = False
        '
        'ICON_PLT_STATE
        '
        Me.ICON_PLT_STATE.Location = New System.Drawing.Point(4, 11)
        Me.ICON_PLT_STATE.Name = "ICON_PLT_STATE"
        Me.ICON_PLT_STATE.Size = New System.Drawing.Size(196, 43)
        Me.ICON_PLT_STATE.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.ICON_PLT_STATE.TabIndex = 4
        Me.ICON_PLT_STATE.TabStop = False
        Me.ToolTip.SetToolTip(Me.ICON_PLT_STATE, "Communication state")
        '
        'CNT0603
        '
        Me.CNT0603.Controls.Add(Me.lblmessage)
        Me.CNT0603.Controls.Add(Me.PlayPause_Msg)
        Me.CNT0603.Controls.Add(Me.Button3)
        Me.CNT0603.Controls.Add(Me.num_miss)
        Me.CNT0603.Controls.Add(Me.nxtMsg)
        Me.CNT0603.Controls.Add(Me.prvMsg)
        Me.CNT0603.Controls.Add(Me.PIC_INCI_4)
        Me.CNT0603.Controls.Add(Me.PIC_INCI_2)
        Me.CNT0603.Controls.Add(Me.PIC_INCI_1)
        Me.CNT0603.Controls.Add(Me.PIC_INCI_3)
        Me.CNT0603.Location = New System.Drawing.Point(12, 289)
        Me.CNT0603.Name = "CNT0603"
        Me.CNT0603.Size = New System.Drawing.Size(205, 187)
        Me.CNT0603.TabIndex = 1
        Me.CNT0603.TabStop = False
        '
        'lblmessage
        '
        Me.lblmessage.AutoSize = True
        Me.lblmessage.Location = New System.Drawing.Point(11, 152)
        Me.lblmessage.Name = "lblmessage"
        Me.lblmessage.Size = New System.Drawing.Size(85, 15)
        Me.lblmessage.TabIndex = 12
        Me.lblmessage.Text = "No messages"
        '
        'PlayPause_Msg
        '
        Me.PlayPause_Msg.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PlayPause_Msg.Image = CType(resources.GetObject("PlayPause_Msg.Image"), System.Drawing.Image)
        Me.PlayPause_Msg.Location = New System.Drawing.Point(110, 101)
        Me.PlayPause_Msg.Name = "PlayPause_Msg"
        Me.PlayPause_Msg.Size = New System.Drawing.Size(46, 30)
        Me.PlayPause_Msg.TabIndex = 11
        Me.PlayPause_Msg.TabStop = False
        Me.ToolTip.SetToolTip(Me.PlayPause_Msg, "Automatic/manual view")
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(14, 101)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(33, 28)
        Me.Button3.TabIndex = 7
        Me.Button3.Tag = "1"
        Me.Button3.Text = "MAN"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'num_miss
        '
        Me.num_miss.AutoSize = True
        Me.num_miss.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_miss.ForeColor = System.Drawing.SystemColors.Desktop
        Me.num_miss.Location = New System.Drawing.Point(17, 105)
        Me.num_miss.Name = "num_miss"
        Me.num_miss.Size = New System.Drawing.Size(54, 20)
        Me.num_miss.TabIndex = 10
        Me.num_miss.Text = "         "
        '
        'nxtMsg
        '
        Me.nxtMsg.Cursor = System.Windows.Forms.Cursors.Hand
        Me.nxtMsg.Image = CType(resources.GetObject("nxtMsg.Image"), System.Drawing.Image)
        Me.nxtMsg.Location = New System.Drawing.Point(160, 101)
        Me.nxtMsg.Name = "nxtMsg"
        Me.nxtMsg.Size = New System.Drawing.Size(30, 30)
        Me.nxtMsg.TabIndex = 6
        Me.nxtMsg.TabStop = False
        Me.ToolTip.SetToolTip(Me.nxtMsg, "Next message")
        '
        'prvMsg
        '
        Me.prvMsg.Cursor = System.Windows.Forms.Cursors.Hand
        Me.prvMsg.Image = CType(resources.GetObject("prvMsg.Image"), System.Drawing.Image)
        Me.prvMsg.Location = New System.Drawing.Point(77, 101)
        Me.prvMsg.Name = "prvMsg"
        Me.prvMsg.Size = New System.Drawing.Size(30, 30)
        Me.prvMsg.TabIndex = 5
        Me.prvMsg.TabStop = False
        Me.ToolTip.SetToolTip(Me.prvMsg, "Previous message")
        '
        'PIC_INCI_4
        '
        Me.PIC_INCI_4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PIC_INCI_4.Location = New System.Drawing.Point(152, 26)
        Me.PIC_INCI_4.Name = "PIC_INCI_4"
        Me.PIC_INCI_4.Size = New System.Drawing.Size(39, 42)
        Me.PIC_INCI_4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PIC_INCI_4.TabIndex = 4
        Me.PIC_INCI_4.TabStop = False
        Me.ToolTip.SetToolTip(Me.PIC_INCI_4, "Open/close")
        '
        'PIC_INCI_2
        '
        Me.PIC_INCI_2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PIC_INCI_2.Location = New System.Drawing.Point(59, 24)
        Me.PIC_INCI_2.Name = "PIC_INCI_2"
        Me.PIC_INCI_2.Size = New System.Drawing.Size(35, 45)
        Me.PIC_INCI_2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PIC_INCI_2.TabIndex = 2
        Me.PIC_INCI_2.TabStop = False
        Me.ToolTip.SetToolTip(Me.PIC_INCI_2, "In paper")
        '
        'PIC_INCI_1
        '
        Me.PIC_INCI_1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PIC_INCI_1.Location = New System.Drawing.Point(12, 24)
        Me.PIC_INCI_1.Name = "PIC_INCI_1"
        Me.PIC_INCI_1.Size = New System.Drawing.Size(33, 45)
        Me.PIC_INCI_1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PIC_INCI_1.TabIndex = 1
        Me.PIC_INCI_1.TabStop = False
        Me.ToolTip.SetToolTip(Me.PIC_INCI_1, "Cartidge")
        '
        'PIC_INCI_3
        '
        Me.PIC_INCI_3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PIC_INCI_3.Location = New System.Drawing.Point(104, 24)
        Me.PIC_INCI_3.Name = "PIC_INCI_3"
        Me.PIC_INCI_3.Size = New System.Drawing.Size(35, 45)
        Me.PIC_INCI_3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PIC_INCI_3.TabIndex = 3
        Me.PIC_INCI_3.TabStop = False
        Me.ToolTip.SetToolTip(Me.PIC_INCI_3, "Out paper")
        '
        'CNT0602
        '
        Me.CNT0602.Controls.Add(Me.Pic_Inkm2)
        Me.CNT0602.Controls.Add(Me.InkQuantity)
        Me.CNT0602.Controls.Add(Me.PaperSize)
        Me.CNT0602.Controls.Add(Me.linkLabel2)
        Me.CNT0602.Controls.Add(Me.Label5)
        Me.CNT0602.Controls.Add(Me.PIC_TINTA_4)
        Me.CNT0602.Controls.Add(Me.PIC_TINTA_2)
        Me.CNT0602.Controls.Add(Me.PIC_TINTA_1)
        Me.CNT0602.Controls.Add(Me.PIC_papersize)
        Me.CNT0602.Controls.Add(Me.PIC_TINTA_3)
        Me.CNT0602.Location = New System.Drawing.Point(12, 74)
        Me.CNT0602.Name = "CNT0602"
        Me.CNT0602.Size = New System.Drawing.Size(205, 211)
        Me.CNT0602.TabIndex = 0
        Me.CNT0602.TabStop = False
        Me.ToolTip.SetToolTip(Me.CNT0602, "Ink type and level")
        '
        'Pic_Inkm2
        '
        Me.Pic_Inkm2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Pic_Inkm2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Pic_Inkm2.Image = CType(resources.GetObject("Pic_Inkm2.Image"), System.Drawing.Image)
        Me.Pic_Inkm2.Location = New System.Drawing.Point(112, 131)
        Me.Pic_Inkm2.Name = "Pic_Inkm2"
        Me.Pic_Inkm2.Size = New System.Drawing.Size(77, 50)
        Me.Pic_Inkm2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Pic_Inkm2.TabIndex = 12
        Me.Pic_Inkm2.TabStop = False
        '
        'InkQuantity
        '
        Me.InkQuantity.AutoSize = True
        Me.InkQuantity.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InkQuantity.ForeColor = System.Drawing.Color.MediumOrchid
        Me.InkQuantity.Location = New System.Drawing.Point(130, 181)
        Me.InkQuantity.Name = "InkQuantity"
        Me.InkQuantity.Size = New System.Drawing.Size(40, 18)
        Me.InkQuantity.TabIndex = 11
        Me.InkQuantity.Text = "- - - -"
        Me.InkQuantity.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PaperSize
        '
        Me.PaperSize.AutoSize = True
        Me.PaperSize.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PaperSize.ForeColor = System.Drawing.Color.LightSlateGray
        Me.PaperSize.Location = New System.Drawing.Point(32, 181)
        Me.PaperSize.Name = "PaperSize"
        Me.PaperSize.Size = New System.Drawing.Size(40, 18)
        Me.PaperSize.TabIndex = 10
        Me.PaperSize.Text = "- - - -"
        Me.PaperSize.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'linkLabel2
        '
        Me.linkLabel2.Image = CType(resources.GetObject("linkLabel2.Image"), System.Drawing.Image)
        Me.linkLabel2.Location = New System.Drawing.Point(174, 138)
        Me.linkLabel2.Name = "linkLabel2"
        Me.linkLabel2.Size = New System.Drawing.Size(25, 22)
        Me.linkLabel2.TabIndex = 6
        Me.linkLabel2.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.LightSlateGray
        Me.Label5.Location = New System.Drawing.Point(19, 128)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(0, 15)
        Me.Label5.TabIndex = 8
        Me.Label5.Visible = False
        '
        'PIC_TINTA_4
        '
        Me.PIC_TINTA_4.Image = CType(resources.GetObject("PIC_TINTA_4.Image"), System.Drawing.Image)
        Me.PIC_TINTA_4.Location = New System.Drawing.Point(11, 15)
        Me.PIC_TINTA_4.Name = "PIC_TINTA_4"
        Me.PIC_TINTA_4.Size = New System.Drawing.Size(38, 104)
        Me.PIC_TINTA_4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PIC_TINTA_4.TabIndex = 4
        Me.PIC_TINTA_4.TabStop = False
        '
        'PIC_TINTA_2
        '
        Me.PIC_TINTA_2.Image = CType(resources.GetObject("PIC_TINTA_2.Image"), System.Drawing.Image)
        Me.PIC_TINTA_2.Location = New System.Drawing.Point(107, 15)
        Me.PIC_TINTA_2.Name = "PIC_TINTA_2"
        Me.PIC_TINTA_2.Size = New System.Drawing.Size(38, 104)
        Me.PIC_TINTA_2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PIC_TINTA_2.TabIndex = 1
        Me.PIC_TINTA_2.TabStop = False
        '
        'PIC_TINTA_1
        '
        Me.PIC_TINTA_1.Image = CType(resources.GetObject("PIC_TINTA_1.Image"), System.Drawing.Image)
        Me.PIC_TINTA_1.Location = New System.Drawing.Point(155, 15)
        Me.PIC_TINTA_1.Name = "PIC_TINTA_1"
        Me.PIC_TINTA_1.Size = New System.Drawing.Size(38, 104)
        Me.PIC_TINTA_1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PIC_TINTA_1.TabIndex = 0
        Me.PIC_TINTA_1.TabStop = False
        '
        'PIC_papersize
        '
        Me.PIC_papersize.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PIC_papersize.Cursor = System.Windows.Forms.Cursors.Default
        Me.PIC_papersize.Image = CType(resources.GetObject("PIC_papersize.Image"), System.Drawing.Image)
        Me.PIC_papersize.Location = New System.Drawing.Point(12, 131)
        Me.PIC_papersize.Name = "PIC_papersize"
        Me.PIC_papersize.Size = New System.Drawing.Size(77, 50)
        Me.PIC_papersize.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PIC_papersize.TabIndex = 9
        Me.PIC_papersize.TabStop = False
        '
        'PIC_TINTA_3
        '
        Me.PIC_TINTA_3.Image = CType(resources.GetObject("PIC_TINTA_3.Image"), System.Drawing.Image)
        Me.PIC_TINTA_3.Location = New System.Drawing.Point(59, 15)
        Me.PIC_TINTA_3.Name = "PIC_TINTA_3"
        Me.PIC_TINTA_3.Size = New System.Drawing.Size(38, 104)
        Me.PIC_TINTA_3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PIC_TINTA_3.TabIndex = 2
        Me.PIC_TINTA_3.TabStop = False
        '
        'logo
        '
        Me.logo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.logo.BackColor = System.Drawing.SystemColors.Control
        Me.logo.Image = CType(resources.GetObject("logo.Image"), System.Drawing.Image)
        Me.logo.Location = New System.Drawing.Point(40, 493)
        Me.logo.Name = "logo"
        Me.logo.Size = New System.Drawing.Size(146, 32)
        Me.logo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.logo.TabIndex = 8
        Me.logo.TabStop = False
        '
        'ServerBox
        '
        Me.ServerBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ServerBox.BackColor = System.Drawing.SystemColors.Control
        Me.ServerBox.Controls.Add(Me.ICON_CONNECT)
        Me.ServerBox.Location = New System.Drawing.Point(733, 14)
        Me.ServerBox.Name = "ServerBox"
        Me.ServerBox.Size = New System.Drawing.Size(49, 49)
        Me.ServerBox.TabIndex = 5
        Me.ServerBox.TabStop = False
        '
        'ICON_CONNECT
        '
        Me.ICON_CONNECT.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ICON_CONNECT.Image = CType(resources.GetObject("ICON_CONNECT.Image"), System.Drawing.Image)
        Me.ICON_CONNECT.Location = New System.Drawing.Point(5, 8)
        Me.ICON_CONNECT.Name = "ICON_CONNECT"
        Me.ICON_CONNECT.Size = New System.Drawing.Size(39, 39)
        Me.ICON_CONNECT.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.ICON_CONNECT.TabIndex = 3
        Me.ICON_CONNECT.TabStop = False
        Me.ToolTip.SetToolTip(Me.ICON_CONNECT, "Press to connect with server")
        '
        'CNTqueue
        '
        Me.CNTqueue.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CNTqueue.Controls.Add(Me.GroupBox1)
        Me.CNTqueue.Controls.Add(Me.server_version)
        Me.CNTqueue.Controls.Add(Me.printBox)
        Me.CNTqueue.Controls.Add(Me.queueBox)
        Me.CNTqueue.Controls.Add(Me.ServerBox)
        Me.CNTqueue.Controls.Add(Me.TTB0600)
        Me.CNTqueue.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CNTqueue.Location = New System.Drawing.Point(248, 29)
        Me.CNTqueue.Name = "CNTqueue"
        Me.CNTqueue.Size = New System.Drawing.Size(797, 541)
        Me.CNTqueue.TabIndex = 3
        Me.CNTqueue.TabStop = False
        Me.CNTqueue.Text = "QUEUE"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.FolderToPrint)
        Me.GroupBox1.Location = New System.Drawing.Point(595, 14)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(132, 40)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        '
        'FolderToPrint
        '
        Me.FolderToPrint.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FolderToPrint.Image = CType(resources.GetObject("FolderToPrint.Image"), System.Drawing.Image)
        Me.FolderToPrint.Location = New System.Drawing.Point(3, 8)
        Me.FolderToPrint.Name = "FolderToPrint"
        Me.FolderToPrint.Size = New System.Drawing.Size(125, 30)
        Me.FolderToPrint.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.FolderToPrint.TabIndex = 3
        Me.FolderToPrint.TabStop = False
        Me.ToolTip.SetToolTip(Me.FolderToPrint, "Folder to print")
        '
        'server_version
        '
        Me.server_version.Cursor = System.Windows.Forms.Cursors.Hand
        Me.server_version.Image = CType(resources.GetObject("server_version.Image"), System.Drawing.Image)
        Me.server_version.Location = New System.Drawing.Point(16, 24)
        Me.server_version.Name = "server_version"
        Me.server_version.Size = New System.Drawing.Size(42, 29)
        Me.server_version.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.server_version.TabIndex = 6
        Me.server_version.TabStop = False
        '
        'printBox
        '
        Me.printBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.printBox.BackColor = System.Drawing.SystemColors.Control
        Me.printBox.Controls.Add(Me.Print)
        Me.printBox.Location = New System.Drawing.Point(486, 14)
        Me.printBox.Name = "printBox"
        Me.printBox.Size = New System.Drawing.Size(103, 40)
        Me.printBox.TabIndex = 6
        Me.printBox.TabStop = False
        '
        'Print
        '
        Me.Print.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Print.Image = CType(resources.GetObject("Print.Image"), System.Drawing.Image)
        Me.Print.Location = New System.Drawing.Point(5, 8)
        Me.Print.Name = "Print"
        Me.Print.Size = New System.Drawing.Size(94, 30)
        Me.Print.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Print.TabIndex = 3
        Me.Print.TabStop = False
        Me.ToolTip.SetToolTip(Me.Print, "Print new file")
        '
        'queueBox
        '
        Me.queueBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.queueBox.Controls.Add(Me.icon_ADDCLEAN)
        Me.queueBox.Controls.Add(Me.icon_ADDCUTPLUS)
        Me.queueBox.Controls.Add(Me.icon_EDITFILE)
        Me.queueBox.Controls.Add(Me.icon_ADDSTOP)
        Me.queueBox.Controls.Add(Me.icon_ADDCUT)
        Me.queueBox.Controls.Add(Me.icon_ZOOM)
        Me.queueBox.Controls.Add(Me.icon_MOVEDOWN)
        Me.queueBox.Controls.Add(Me.icon_MOVEUP)
        Me.queueBox.Controls.Add(Me.icon_DELETE)
        Me.queueBox.Location = New System.Drawing.Point(174, 14)
        Me.queueBox.Name = "queueBox"
        Me.queueBox.Size = New System.Drawing.Size(298, 40)
        Me.queueBox.TabIndex = 1
        Me.queueBox.TabStop = False
        '
        'icon_ADDCLEAN
        '
        Me.icon_ADDCLEAN.Cursor = System.Windows.Forms.Cursors.Hand
        Me.icon_ADDCLEAN.Image = CType(resources.GetObject("icon_ADDCLEAN.Image"), System.Drawing.Image)
        Me.icon_ADDCLEAN.Location = New System.Drawing.Point(262, 8)
        Me.icon_ADDCLEAN.Name = "icon_ADDCLEAN"
        Me.icon_ADDCLEAN.Size = New System.Drawing.Size(30, 30)
        Me.icon_ADDCLEAN.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.icon_ADDCLEAN.TabIndex = 7
        Me.icon_ADDCLEAN.TabStop = False
        Me.ToolTip.SetToolTip(Me.icon_ADDCLEAN, "Send a file for cleaning cartridge")
        '
        'icon_ADDCUTPLUS
        '
        Me.icon_ADDCUTPLUS.Cursor = System.Windows.Forms.Cursors.Hand
        Me.icon_ADDCUTPLUS.Image = CType(resources.GetObject("icon_ADDCUTPLUS.Image"), System.Drawing.Image)
        Me.icon_ADDCUTPLUS.Location = New System.Drawing.Point(166, 8)
        Me.icon_ADDCUTPLUS.Name = "icon_ADDCUTPLUS"
        Me.icon_ADDCUTPLUS.Size = New System.Drawing.Size(30, 30)
        Me.icon_ADDCUTPLUS.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.icon_ADDCUTPLUS.TabIndex = 6
        Me.icon_ADDCUTPLUS.TabStop = False
        Me.ToolTip.SetToolTip(Me.icon_ADDCUTPLUS, "Add a cut")
        '
        'icon_EDITFILE
        '
        Me.icon_EDITFILE.Cursor = System.Windows.Forms.Cursors.Hand
        Me.icon_EDITFILE.Image = CType(resources.GetObject("icon_EDITFILE.Image"), System.Drawing.Image)
        Me.icon_EDITFILE.Location = New System.Drawing.Point(230, 8)
        Me.icon_EDITFILE.Name = "icon_EDITFILE"
        Me.icon_EDITFILE.Size = New System.Drawing.Size(30, 30)
        Me.icon_EDITFILE.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.icon_EDITFILE.TabIndex = 3
        Me.icon_EDITFILE.TabStop = False
        Me.ToolTip.SetToolTip(Me.icon_EDITFILE, "Edit selected file")
        '
        'icon_ADDSTOP
        '
        Me.icon_ADDSTOP.Cursor = System.Windows.Forms.Cursors.Hand
        Me.icon_ADDSTOP.Image = CType(resources.GetObject("icon_ADDSTOP.Image"), System.Drawing.Image)
        Me.icon_ADDSTOP.Location = New System.Drawing.Point(198, 8)
        Me.icon_ADDSTOP.Name = "icon_ADDSTOP"
        Me.icon_ADDSTOP.Size = New System.Drawing.Size(30, 30)
        Me.icon_ADDSTOP.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.icon_ADDSTOP.TabIndex = 5
        Me.icon_ADDSTOP.TabStop = False
        Me.ToolTip.SetToolTip(Me.icon_ADDSTOP, "Add a stop")
        '
        'icon_ADDCUT
        '
        Me.icon_ADDCUT.Cursor = System.Windows.Forms.Cursors.Hand
        Me.icon_ADDCUT.Image = CType(resources.GetObject("icon_ADDCUT.Image"), System.Drawing.Image)
        Me.icon_ADDCUT.Location = New System.Drawing.Point(134, 8)
        Me.icon_ADDCUT.Name = "icon_ADDCUT"
        Me.icon_ADDCUT.Size = New System.Drawing.Size(30, 30)
        Me.icon_ADDCUT.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.icon_ADDCUT.TabIndex = 4
        Me.icon_ADDCUT.TabStop = False
        Me.ToolTip.SetToolTip(Me.icon_ADDCUT, "Add a cut")
        '
        'icon_ZOOM
        '
        Me.icon_ZOOM.Cursor = System.Windows.Forms.Cursors.Hand
        Me.icon_ZOOM.Image = CType(resources.GetObject("icon_ZOOM.Image"), System.Drawing.Image)
        Me.icon_ZOOM.Location = New System.Drawing.Point(102, 8)
        Me.icon_ZOOM.Name = "icon_ZOOM"
        Me.icon_ZOOM.Size = New System.Drawing.Size(30, 30)
        Me.icon_ZOOM.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.icon_ZOOM.TabIndex = 3
        Me.icon_ZOOM.TabStop = False
        Me.ToolTip.SetToolTip(Me.icon_ZOOM, "View selected file")
        '
        'icon_MOVEDOWN
        '
        Me.icon_MOVEDOWN.Cursor = System.Windows.Forms.Cursors.Hand
        Me.icon_MOVEDOWN.Image = CType(resources.GetObject("icon_MOVEDOWN.Image"), System.Drawing.Image)
        Me.icon_MOVEDOWN.Location = New System.Drawing.Point(70, 8)
        Me.icon_MOVEDOWN.Name = "icon_MOVEDOWN"
        Me.icon_MOVEDOWN.Size = New System.Drawing.Size(30, 30)
        Me.icon_MOVEDOWN.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.icon_MOVEDOWN.TabIndex = 2
        Me.icon_MOVEDOWN.TabStop = False
        Me.ToolTip.SetToolTip(Me.icon_MOVEDOWN, "Move selected file down")
        '
        'icon_MOVEUP
        '
        Me.icon_MOVEUP.Cursor = System.Windows.Forms.Cursors.Hand
        Me.icon_MOVEUP.Image = CType(resources.GetObject("icon_MOVEUP.Image"), System.Drawing.Image)
        Me.icon_MOVEUP.Location = New System.Drawing.Point(38, 8)
        Me.icon_MOVEUP.Name = "icon_MOVEUP"
        Me.icon_MOVEUP.Size = New System.Drawing.Size(30, 30)
        Me.icon_MOVEUP.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.icon_MOVEUP.TabIndex = 1
        Me.icon_MOVEUP.TabStop = False
        Me.ToolTip.SetToolTip(Me.icon_MOVEUP, "Move selected file up")
        '
        'icon_DELETE
        '
        Me.icon_DELETE.Cursor = System.Windows.Forms.Cursors.Hand
        Me.icon_DELETE.Image = CType(resources.GetObject("icon_DELETE.Image"), System.Drawing.Image)
        Me.icon_DELETE.Location = New System.Drawing.Point(6, 8)
        Me.icon_DELETE.Name = "icon_DELETE"
        Me.icon_DELETE.Size = New System.Drawing.Size(30, 30)
        Me.icon_DELETE.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.icon_DELETE.TabIndex = 0
        Me.icon_DELETE.TabStop = False
        Me.ToolTip.SetToolTip(Me.icon_DELETE, "Delete selected file")
        '
        'TTB0600
        '
        Me.TTB0600.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TTB0600.Controls.Add(Me.TabPage1)
        Me.TTB0600.Location = New System.Drawing.Point(12, 66)
        Me.TTB0600.Name = "TTB0600"
        Me.TTB0600.SelectedIndex = 0
        Me.TTB0600.Size = New System.Drawing.Size(775, 462)
        Me.TTB0600.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.LabelPaper)
        Me.TabPage1.Controls.Add(Me.LabelInk)
        Me.TabPage1.Controls.Add(Me.PictureBox5)
        Me.TabPage1.Controls.Add(Me.icon_CANCEL)
        Me.TabPage1.Controls.Add(Me.icon_PAUSE)
        Me.TabPage1.Controls.Add(Me.icon_PLAY)
        Me.TabPage1.Controls.Add(Me.ProgressBar1)
        Me.TabPage1.Controls.Add(Me.lblNom)
        Me.TabPage1.Controls.Add(Me.utl)
        Me.TabPage1.Controls.Add(Me.PictureBox4)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(767, 434)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "PLOTTER"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'LabelPaper
        '
        Me.LabelPaper.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelPaper.AutoSize = True
        Me.LabelPaper.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPaper.ForeColor = System.Drawing.Color.LightSlateGray
        Me.LabelPaper.Location = New System.Drawing.Point(154, 396)
        Me.LabelPaper.Name = "LabelPaper"
        Me.LabelPaper.Size = New System.Drawing.Size(50, 19)
        Me.LabelPaper.TabIndex = 9
        Me.LabelPaper.Text = "- - - m"
        '
        'LabelInk
        '
        Me.LabelInk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelInk.AutoSize = True
        Me.LabelInk.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelInk.ForeColor = System.Drawing.Color.LightSlateGray
        Me.LabelInk.Location = New System.Drawing.Point(37, 396)
        Me.LabelInk.Name = "LabelInk"
        Me.LabelInk.Size = New System.Drawing.Size(54, 19)
        Me.LabelInk.TabIndex = 10
        Me.LabelInk.Text = "- - - ml"
        '
        'PictureBox5
        '
        Me.PictureBox5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox5.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(122, 381)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(32, 43)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox5.TabIndex = 12
        Me.PictureBox5.TabStop = False
        '
        'icon_CANCEL
        '
        Me.icon_CANCEL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.icon_CANCEL.Cursor = System.Windows.Forms.Cursors.Hand
        Me.icon_CANCEL.Image = CType(resources.GetObject("icon_CANCEL.Image"), System.Drawing.Image)
        Me.icon_CANCEL.Location = New System.Drawing.Point(348, 389)
        Me.icon_CANCEL.Name = "icon_CANCEL"
        Me.icon_CANCEL.Size = New System.Drawing.Size(30, 30)
        Me.icon_CANCEL.TabIndex = 5
        Me.icon_CANCEL.TabStop = False
        Me.ToolTip.SetToolTip(Me.icon_CANCEL, "Cancel printing file")
        '
        'icon_PAUSE
        '
        Me.icon_PAUSE.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.icon_PAUSE.Cursor = System.Windows.Forms.Cursors.Hand
        Me.icon_PAUSE.Image = CType(resources.GetObject("icon_PAUSE.Image"), System.Drawing.Image)
        Me.icon_PAUSE.Location = New System.Drawing.Point(310, 389)
        Me.icon_PAUSE.Name = "icon_PAUSE"
        Me.icon_PAUSE.Size = New System.Drawing.Size(30, 30)
        Me.icon_PAUSE.TabIndex = 4
        Me.icon_PAUSE.TabStop = False
        Me.ToolTip.SetToolTip(Me.icon_PAUSE, "Pause printing file")
        '
        'icon_PLAY
        '
        Me.icon_PLAY.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.icon_PLAY.Cursor = System.Windows.Forms.Cursors.Hand
        Me.icon_PLAY.Image = CType(resources.GetObject("icon_PLAY.Image"), System.Drawing.Image)
        Me.icon_PLAY.Location = New System.Drawing.Point(272, 389)
        Me.icon_PLAY.Name = "icon_PLAY"
        Me.icon_PLAY.Size = New System.Drawing.Size(30, 30)
        Me.icon_PLAY.TabIndex = 3
        Me.icon_PLAY.TabStop = False
        Me.ToolTip.SetToolTip(Me.icon_PLAY, "Play printing file")
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(397, 404)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(360, 16)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar1.TabIndex = 2
        Me.ProgressBar1.Visible = False
        '
        'lblNom
        '
        Me.lblNom.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNom.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNom.ForeColor = System.Drawing.Color.DarkOrchid
        Me.lblNom.Location = New System.Drawing.Point(397, 383)
        Me.lblNom.Name = "lblNom"
        Me.lblNom.Size = New System.Drawing.Size(360, 18)
        Me.lblNom.TabIndex = 1
        Me.lblNom.Text = "Printing File ..."
        Me.lblNom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNom.Visible = False
        '
        'utl
        '
        Me.utl.AllowDrop = True
        Me.utl.AllowUserToAddRows = False
        Me.utl.AllowUserToDeleteRows = False
        Me.utl.AllowUserToResizeColumns = False
        Me.utl.AllowUserToResizeRows = False
        Me.utl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.utl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.utl.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.GradientActiveCaption
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.utl.DefaultCellStyle = DataGridViewCellStyle1
        Me.utl.Location = New System.Drawing.Point(8, 12)
        Me.utl.Name = "utl"
        Me.utl.ReadOnly = True
        Me.utl.Size = New System.Drawing.Size(750, 361)
        Me.utl.TabIndex = 0
        '
        'PictureBox4
        '
        Me.PictureBox4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox4.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(5, 380)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(32, 43)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 11
        Me.PictureBox4.TabStop = False
        '
        'PPU0600
        '
        Me.PPU0600.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_delete, Me.Menu_MoveUp, Me.Menu_MoveDown, Me.Menu_View, Me.Menu_AddCut, Me.Menu_AddCutPlus, Me.Menu_AddStop, Me.Menu_modify, Me.Menu_AddClean})
        Me.PPU0600.Name = "cmst"
        Me.PPU0600.Size = New System.Drawing.Size(200, 202)
        '
        'Menu_delete
        '
        Me.Menu_delete.Image = CType(resources.GetObject("Menu_delete.Image"), System.Drawing.Image)
        Me.Menu_delete.Name = "Menu_delete"
        Me.Menu_delete.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.Menu_delete.Size = New System.Drawing.Size(199, 22)
        Me.Menu_delete.Text = "Delete"
        '
        'Menu_MoveUp
        '
        Me.Menu_MoveUp.Image = CType(resources.GetObject("Menu_MoveUp.Image"), System.Drawing.Image)
        Me.Menu_MoveUp.Name = "Menu_MoveUp"
        Me.Menu_MoveUp.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Up), System.Windows.Forms.Keys)
        Me.Menu_MoveUp.Size = New System.Drawing.Size(199, 22)
        Me.Menu_MoveUp.Text = "Move up"
        '
        'Menu_MoveDown
        '
        Me.Menu_MoveDown.Image = CType(resources.GetObject("Menu_MoveDown.Image"), System.Drawing.Image)
        Me.Menu_MoveDown.Name = "Menu_MoveDown"
        Me.Menu_MoveDown.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Down), System.Windows.Forms.Keys)
        Me.Menu_MoveDown.Size = New System.Drawing.Size(199, 22)
        Me.Menu_MoveDown.Text = "Move down"
        '
        'Menu_View
        '
        Me.Menu_View.Image = CType(resources.GetObject("Menu_View.Image"), System.Drawing.Image)
        Me.Menu_View.Name = "Menu_View"
        Me.Menu_View.Size = New System.Drawing.Size(199, 22)
        Me.Menu_View.Text = "View"
        '
        'Menu_AddCut
        '
        Me.Menu_AddCut.Image = CType(resources.GetObject("Menu_AddCut.Image"), System.Drawing.Image)
        Me.Menu_AddCut.Name = "Menu_AddCut"
        Me.Menu_AddCut.Size = New System.Drawing.Size(199, 22)
        Me.Menu_AddCut.Text = "Cut"
        '
        'Menu_AddCutPlus
        '
        Me.Menu_AddCutPlus.Image = CType(resources.GetObject("Menu_AddCutPlus.Image"), System.Drawing.Image)
        Me.Menu_AddCutPlus.Name = "Menu_AddCutPlus"
        Me.Menu_AddCutPlus.Size = New System.Drawing.Size(199, 22)
        Me.Menu_AddCutPlus.Text = "Cut and paper"
        '
        'Menu_AddStop
        '
        Me.Menu_AddStop.Image = CType(resources.GetObject("Menu_AddStop.Image"), System.Drawing.Image)
        Me.Menu_AddStop.Name = "Menu_AddStop"
        Me.Menu_AddStop.Size = New System.Drawing.Size(199, 22)
        Me.Menu_AddStop.Text = "Check"
        '
        'Menu_modify
        '
        Me.Menu_modify.Image = CType(resources.GetObject("Menu_modify.Image"), System.Drawing.Image)
        Me.Menu_modify.Name = "Menu_modify"
        Me.Menu_modify.Size = New System.Drawing.Size(199, 22)
        Me.Menu_modify.Text = "Modify"
        '
        'Menu_AddClean
        '
        Me.Menu_AddClean.Image = CType(resources.GetObject("Menu_AddClean.Image"), System.Drawing.Image)
        Me.Menu_AddClean.Name = "Menu_AddClean"
        Me.Menu_AddClean.Size = New System.Drawing.Size(199, 22)
        Me.Menu_AddClean.Text = "Clean"
        '
        'TMR_Refresh
        '
        Me.TMR_Refresh.Interval = 3500
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'PPU0610
        '
        Me.PPU0610.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PPU0611})
        Me.PPU0610.Name = "ContextMenuStrip1"
        Me.PPU0610.Size = New System.Drawing.Size(212, 26)
        '
        'PPU0611
        '
        Me.PPU0611.Name = "PPU0611"
        Me.PPU0611.Size = New System.Drawing.Size(211, 22)
        Me.PPU0611.Text = "Habilitar una marcada més"
        '
        'TMR_AdvancedStatus
        '
        Me.TMR_AdvancedStatus.Interval = 6000
        '
        'TMR_status
        '
        Me.TMR_status.Interval = 15000
        '
        'TMR_Maintenance
        '
        Me.TMR_Maintenance.Interval = 2000
        '
        'TMR_Incoming
        '
        Me.TMR_Incoming.Interval = 1500
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(775, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(54, 24)
        Me.PictureBox1.TabIndex = 9
        Me.PictureBox1.TabStop = False
        '
        'FRM0600
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1055, 581)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.CNTqueue)
        Me.Controls.Add(Me.CNTstate)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FRM0600"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Plotter Manager"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.CNTstate.ResumeLayout(False)
        Me.StateBox.ResumeLayout(False)
        CType(Me.ICON_PLT_STATE, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CNT0603.ResumeLayout(False)
        Me.CNT0603.PerformLayout()
        CType(Me.PlayPause_Msg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nxtMsg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.prvMsg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PIC_INCI_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PIC_INCI_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PIC_INCI_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PIC_INCI_3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CNT0602.ResumeLayout(False)
        Me.CNT0602.PerformLayout()
        CType(Me.Pic_Inkm2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PIC_TINTA_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PIC_TINTA_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PIC_TINTA_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PIC_papersize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PIC_TINTA_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.logo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ServerBox.ResumeLayout(False)
        CType(Me.ICON_CONNECT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CNTqueue.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.FolderToPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.server_version, System.ComponentModel.ISupportInitialize).EndInit()
        Me.printBox.ResumeLayout(False)
        CType(Me.Print, System.ComponentModel.ISupportInitialize).EndInit()
        Me.queueBox.ResumeLayout(False)
        CType(Me.icon_ADDCLEAN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icon_ADDCUTPLUS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icon_EDITFILE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icon_ADDSTOP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icon_ADDCUT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icon_ZOOM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icon_MOVEDOWN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icon_MOVEUP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icon_DELETE, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TTB0600.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icon_CANCEL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icon_PAUSE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icon_PLAY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.utl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PPU0600.ResumeLayout(False)
        Me.PPU0610.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
