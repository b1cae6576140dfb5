<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDFU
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDFU))
        Me.ButtonPathFWdown = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.FWdownSecure = New System.Windows.Forms.Button()
        Me.ButtonSetFirmware = New System.Windows.Forms.Button()
        Me.TextBoxPathSetFW = New System.Windows.Forms.TextBox()
        Me.ButtonGetFirmware = New System.Windows.Forms.Button()
        Me.Upgrade = New System.Windows.Forms.TabControl()
        Me.TabFIRMWARE = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.PictureBoxViewStatus = New System.Windows.Forms.PictureBox()
        Me.ButtonPathFWup = New System.Windows.Forms.Button()
        Me.TextBoxPathGetFW = New System.Windows.Forms.TextBox()
        Me.TabE2PROM = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ButtonPathE2PROMup = New System.Windows.Forms.Button()
        Me.ButtonGetEeprom = New System.Windows.Forms.Button()
        Me.TextBoxPathEepromGet = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ButtonSetEeprom = New System.Windows.Forms.Button()
        Me.TextBoxPathEepromSet = New System.Windows.Forms.TextBox()
        Me.ButtonPathE2PROMdown = New System.Windows.Forms.Button()
        Me.TabSW = New System.Windows.Forms.TabPage()
        Me.PICversion = New System.Windows.Forms.Label()
        Me.Lbl_PIC_version = New System.Windows.Forms.Label()
        Me.FirmwareVersion = New System.Windows.Forms.Label()
        Me.Lbl_firmware_version = New System.Windows.Forms.Label()
        Me.GetSwInfo = New System.Windows.Forms.Button()
        Me.ServerVersion = New System.Windows.Forms.Label()
        Me.RasterVersion = New System.Windows.Forms.Label()
        Me.ProgramVersion = New System.Windows.Forms.Label()
        Me.Lbl_server_version = New System.Windows.Forms.Label()
        Me.Lbl_raster_version = New System.Windows.Forms.Label()
        Me.Lbl_prog_version = New System.Windows.Forms.Label()
        Me.TabPlugin = New System.Windows.Forms.TabPage()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.TxtPathSendFile = New System.Windows.Forms.TextBox()
        Me.ButtonOpenPluginPath = New System.Windows.Forms.Button()
        Me.ButtonInstallPlugin = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.PluginList = New System.Windows.Forms.DataGridView()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.FolderBrowser = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFile = New System.Windows.Forms.OpenFileDialog()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.SaveFile = New System.Windows.Forms.SaveFileDialog()
        Me.PictureBoxInformation = New System.Windows.Forms.PictureBox()
        Me.RichTextBoxInformation = New System.Windows.Forms.RichTextBox()
        Me.GroupBox1.SuspendLayout()
        Me.Upgrade.SuspendLayout()
        Me.TabFIRMWARE.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PictureBoxViewStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabE2PROM.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabSW.SuspendLayout()
        Me.TabPlugin.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.PluginList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxInformation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButtonPathFWdown
        '
        Me.ButtonPathFWdown.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonPathFWdown.Location = New System.Drawing.Point(529, 17)
        Me.ButtonPathFWdown.Name = "ButtonPathFWdown"
        Me.ButtonPathFWdown.Size = New System.Drawing.Size(72, 23)
        Me.ButtonPathFWdown.TabIndex = 1
        Me.ButtonPathFWdown.Text = "Open"
        Me.ButtonPathFWdown.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.FWdownSecure)
        Me.GroupBox1.Controls.Add(Me.ButtonSetFirmware)
        Me.GroupBox1.Controls.Add(Me.TextBoxPathSetFW)
        Me.GroupBox1.Controls.Add(Me.ButtonPathFWdown)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 130)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(613, 125)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'FWdownSecure
        '
        Me.FWdownSecure.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.FWdownSecure.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FWdownSecure.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.FWdownSecure.Location = New System.Drawing.Point(529, 55)
        Me.FWdownSecure.Name = "FWdownSecure"
        Me.FWdownSecure.Size = New System.Drawing.Size(72, 55)
        Me.FWdownSecure.TabIndex = 3
        Me.FWdownSecure.Text = "Secure download"
        Me.FWdownSecure.UseVisualStyleBackColor = True
        Me.FWdownSecure.Visible = False
        '
        'ButtonSetFirmware
        '
        Me.ButtonSetFirmware.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ButtonSetFirmware.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonSetFirmware.Image = CType(resources.GetObject("ButtonSetFirmware.Image"), System.Drawing.Image)
        Me.ButtonSetFirmware.Location = New System.Drawing.Point(180, 53)
        Me.ButtonSetFirmware.Name = "ButtonSetFirmware"
        Me.ButtonSetFirmware.Size = New System.Drawing.Size(200, 60)
        Me.ButtonSetFirmware.TabIndex = 2
        Me.ButtonSetFirmware.Text = "SET FIRMWARE"
        Me.ButtonSetFirmware.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButtonSetFirmware.UseVisualStyleBackColor = True
        '
        'TextBoxPathSetFW
        '
        Me.TextBoxPathSetFW.Location = New System.Drawing.Point(10, 18)
        Me.TextBoxPathSetFW.Name = "TextBoxPathSetFW"
        Me.TextBoxPathSetFW.Size = New System.Drawing.Size(510, 20)
        Me.TextBoxPathSetFW.TabIndex = 0
        '
        'ButtonGetFirmware
        '
        Me.ButtonGetFirmware.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ButtonGetFirmware.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonGetFirmware.Image = CType(resources.GetObject("ButtonGetFirmware.Image"), System.Drawing.Image)
        Me.ButtonGetFirmware.Location = New System.Drawing.Point(180, 53)
        Me.ButtonGetFirmware.Name = "ButtonGetFirmware"
        Me.ButtonGetFirmware.Size = New System.Drawing.Size(200, 60)
        Me.ButtonGetFirmware.TabIndex = 2
        Me.ButtonGetFirmware.Text = "GET FIRMWARE"
        Me.ButtonGetFirmware.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButtonGetFirmware.UseVisualStyleBackColor = True
        '
        'Upgrade
        '
        Me.Upgrade.Controls.Add(Me.TabFIRMWARE)
        Me.Upgrade.Controls.Add(Me.TabE2PROM)
        Me.Upgrade.Controls.Add(Me.TabSW)
        Me.Upgrade.Controls.Add(Me.TabPlugin)
        Me.Upgrade.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Upgrade.Location = New System.Drawing.Point(12, 11)
        Me.Upgrade.Name = "Upgrade"
        Me.Upgrade.SelectedIndex = 0
        Me.Upgrade.Size = New System.Drawing.Size(630, 293)
        Me.Upgrade.TabIndex = 0
        '
        'TabFIRMWARE
        '
        Me.TabFIRMWARE.Controls.Add(Me.GroupBox4)
        Me.TabFIRMWARE.Controls.Add(Me.GroupBox1)
        Me.TabFIRMWARE.Location = New System.Drawing.Point(4, 23)
        Me.TabFIRMWARE.Name = "TabFIRMWARE"
        Me.TabFIRMWARE.Padding = New System.Windows.Forms.Padding(3)
        Me.TabFIRMWARE.Size = New System.Drawing.Size(622, 266)
        Me.TabFIRMWARE.TabIndex = 0
        Me.TabFIRMWARE.Text = "Printer firmware"
        Me.TabFIRMWARE.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.PictureBoxViewStatus)
        Me.GroupBox4.Controls.Add(Me.ButtonPathFWup)
        Me.GroupBox4.Controls.Add(Me.ButtonGetFirmware)
        Me.GroupBox4.Controls.Add(Me.TextBoxPathGetFW)
        Me.GroupBox4.Enabled = False
        Me.GroupBox4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(3, 0)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(613, 125)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        '
        'PictureBoxViewStatus
        '
        Me.PictureBoxViewStatus.Image = CType(resources.GetObject("PictureBoxViewStatus.Image"), System.Drawing.Image)
        Me.PictureBoxViewStatus.Location = New System.Drawing.Point(385, 70)
        Me.PictureBoxViewStatus.Name = "PictureBoxViewStatus"
        Me.PictureBoxViewStatus.Size = New System.Drawing.Size(130, 28)
        Me.PictureBoxViewStatus.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBoxViewStatus.TabIndex = 3
        Me.PictureBoxViewStatus.TabStop = False
        Me.PictureBoxViewStatus.Visible = False
        '
        'ButtonPathFWup
        '
        Me.ButtonPathFWup.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonPathFWup.Location = New System.Drawing.Point(529, 17)
        Me.ButtonPathFWup.Name = "ButtonPathFWup"
        Me.ButtonPathFWup.Size = New System.Drawing.Size(72, 23)
        Me.ButtonPathFWup.TabIndex = 1
        Me.ButtonPathFWup.Text = ". . ."
        Me.ButtonPathFWup.UseVisualStyleBackColor = True
        '
        'TextBoxPathGetFW
        '
        Me.TextBoxPathGetFW.Location = New System.Drawing.Point(10, 18)
        Me.TextBoxPathGetFW.Name = "TextBoxPathGetFW"
        Me.TextBoxPathGetFW.Size = New System.Drawing.Size(510, 20)
        Me.TextBoxPathGetFW.TabIndex = 0
        '
        'TabE2PROM
        '
        Me.TabE2PROM.Controls.Add(Me.GroupBox2)
        Me.TabE2PROM.Controls.Add(Me.GroupBox3)
        Me.TabE2PROM.Location = New System.Drawing.Point(4, 23)
        Me.TabE2PROM.Name = "TabE2PROM"
        Me.TabE2PROM.Padding = New System.Windows.Forms.Padding(3)
        Me.TabE2PROM.Size = New System.Drawing.Size(622, 266)
        Me.TabE2PROM.TabIndex = 1
        Me.TabE2PROM.Text = "Printer settings"
        Me.TabE2PROM.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ButtonPathE2PROMup)
        Me.GroupBox2.Controls.Add(Me.ButtonGetEeprom)
        Me.GroupBox2.Controls.Add(Me.TextBoxPathEepromGet)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(613, 125)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'ButtonPathE2PROMup
        '
        Me.ButtonPathE2PROMup.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonPathE2PROMup.Location = New System.Drawing.Point(529, 17)
        Me.ButtonPathE2PROMup.Name = "ButtonPathE2PROMup"
        Me.ButtonPathE2PROMup.Size = New System.Drawing.Size(72, 23)
        Me.ButtonPathE2PROMup.TabIndex = 1
        Me.ButtonPathE2PROMup.Text = ". . ."
        Me.ButtonPathE2PROMup.UseVisualStyleBackColor = True
        '
        'ButtonGetEeprom
        '
        Me.ButtonGetEeprom.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ButtonGetEeprom.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonGetEeprom.Image = CType(resources.GetObject("ButtonGetEeprom.Image"), System.Drawing.Image)
        Me.ButtonGetEeprom.Location = New System.Drawing.Point(180, 53)
        Me.ButtonGetEeprom.Name = "ButtonGetEeprom"
        Me.ButtonGetEeprom.Size = New System.Drawing.Size(200, 60)
        Me.ButtonGetEeprom.TabIndex = 2
        Me.ButtonGetEeprom.Text = "GET SETTINGS"
        Me.ButtonGetEeprom.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButtonGetEeprom.UseVisualStyleBackColor = True
        '
        'TextBoxPathEepromGet
        '
        Me.TextBoxPathEepromGet.Location = New System.Drawing.Point(10, 18)
        Me.TextBoxPathEepromGet.Name = "TextBoxPathEepromGet"
        Me.TextBoxPathEepromGet.Size = New System.Drawing.Size(510, 20)
        Me.TextBoxPathEepromGet.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ButtonSetEeprom)
        Me.GroupBox3.Controls.Add(Me.TextBoxPathEepromSet)
        Me.GroupBox3.Controls.Add(Me.ButtonPathE2PROMdown)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 130)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(613, 125)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        '
        'ButtonSetEeprom
        '
        Me.ButtonSetEeprom.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ButtonSetEeprom.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonSetEeprom.Image = CType(resources.GetObject("ButtonSetEeprom.Image"), System.Drawing.Image)
        Me.ButtonSetEeprom.Location = New System.Drawing.Point(180, 53)
        Me.ButtonSetEeprom.Name = "ButtonSetEeprom"
        Me.ButtonSetEeprom.Size = New System.Drawing.Size(200, 60)
        Me.ButtonSetEeprom.TabIndex = 2
        Me.ButtonSetEeprom.Text = "SET SETTINGS"
        Me.ButtonSetEeprom.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButtonSetEeprom.UseVisualStyleBackColor = True
        '
        'TextBoxPathEepromSet
        '
        Me.TextBoxPathEepromSet.Location = New System.Drawing.Point(10, 18)
        Me.TextBoxPathEepromSet.Name = "TextBoxPathEepromSet"
        Me.TextBoxPathEepromSet.Size = New System.Drawing.Size(510, 20)
        Me.TextBoxPathEepromSet.TabIndex = 0
        '
        'ButtonPathE2PROMdown
        '
        Me.ButtonPathE2PROMdown.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonPathE2PROMdown.Location = New System.Drawing.Point(529, 17)
        Me.ButtonPathE2PROMdown.Name = "ButtonPathE2PROMdown"
        Me.ButtonPathE2PROMdown.Size = New System.Drawing.Size(72, 23)
        Me.ButtonPathE2PROMdown.TabIndex = 1
        Me.ButtonPathE2PROMdown.Text = "Open"
        Me.ButtonPathE2PROMdown.UseVisualStyleBackColor = True
        '
        'TabSW
        '
        Me.TabSW.Controls.Add(Me.PICversion)
        Me.TabSW.Controls.Add(Me.Lbl_PIC_version)
        Me.TabSW.Controls.Add(Me.FirmwareVersion)
        Me.TabSW.Controls.Add(Me.Lbl_firmware_version)
        Me.TabSW.Controls.Add(Me.GetSwInfo)
        Me.TabSW.Controls.Add(Me.ServerVersion)
        Me.TabSW.Controls.Add(Me.RasterVersion)
        Me.TabSW.Controls.Add(Me.ProgramVersion)
        Me.TabSW.Controls.Add(Me.Lbl_server_version)
        Me.TabSW.Controls.Add(Me.Lbl_raster_version)
        Me.TabSW.Controls.Add(Me.Lbl_prog_version)
        Me.TabSW.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabSW.Location = New System.Drawing.Point(4, 23)
        Me.TabSW.Name = "TabSW"
        Me.TabSW.Padding = New System.Windows.Forms.Padding(3)
        Me.TabSW.Size = New System.Drawing.Size(622, 266)
        Me.TabSW.TabIndex = 3
        Me.TabSW.Text = "Software information"
        Me.TabSW.UseVisualStyleBackColor = True
        '
        'PICversion
        '
        Me.PICversion.AutoSize = True
        Me.PICversion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PICversion.Location = New System.Drawing.Point(506, 130)
        Me.PICversion.Name = "PICversion"
        Me.PICversion.Size = New System.Drawing.Size(36, 16)
        Me.PICversion.TabIndex = 10
        Me.PICversion.Text = "- - - -"
        Me.PICversion.Visible = False
        '
        'Lbl_PIC_version
        '
        Me.Lbl_PIC_version.AutoSize = True
        Me.Lbl_PIC_version.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_PIC_version.Location = New System.Drawing.Point(345, 130)
        Me.Lbl_PIC_version.Name = "Lbl_PIC_version"
        Me.Lbl_PIC_version.Size = New System.Drawing.Size(129, 16)
        Me.Lbl_PIC_version.TabIndex = 9
        Me.Lbl_PIC_version.Text = "Fimware 2 version:"
        Me.Lbl_PIC_version.Visible = False
        '
        'FirmwareVersion
        '
        Me.FirmwareVersion.AutoSize = True
        Me.FirmwareVersion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FirmwareVersion.Location = New System.Drawing.Point(506, 94)
        Me.FirmwareVersion.Name = "FirmwareVersion"
        Me.FirmwareVersion.Size = New System.Drawing.Size(36, 16)
        Me.FirmwareVersion.TabIndex = 8
        Me.FirmwareVersion.Text = "- - - -"
        '
        'Lbl_firmware_version
        '
        Me.Lbl_firmware_version.AutoSize = True
        Me.Lbl_firmware_version.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_firmware_version.Location = New System.Drawing.Point(345, 94)
        Me.Lbl_firmware_version.Name = "Lbl_firmware_version"
        Me.Lbl_firmware_version.Size = New System.Drawing.Size(123, 16)
        Me.Lbl_firmware_version.TabIndex = 7
        Me.Lbl_firmware_version.Text = "Firmware version:"
        '
        'GetSwInfo
        '
        Me.GetSwInfo.Location = New System.Drawing.Point(217, 37)
        Me.GetSwInfo.Name = "GetSwInfo"
        Me.GetSwInfo.Size = New System.Drawing.Size(151, 29)
        Me.GetSwInfo.TabIndex = 0
        Me.GetSwInfo.Text = "Get information"
        Me.GetSwInfo.UseVisualStyleBackColor = True
        '
        'ServerVersion
        '
        Me.ServerVersion.AutoSize = True
        Me.ServerVersion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ServerVersion.Location = New System.Drawing.Point(220, 130)
        Me.ServerVersion.Name = "ServerVersion"
        Me.ServerVersion.Size = New System.Drawing.Size(36, 16)
        Me.ServerVersion.TabIndex = 4
        Me.ServerVersion.Text = "- - - -"
        '
        'RasterVersion
        '
        Me.RasterVersion.AutoSize = True
        Me.RasterVersion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RasterVersion.Location = New System.Drawing.Point(220, 167)
        Me.RasterVersion.Name = "RasterVersion"
        Me.RasterVersion.Size = New System.Drawing.Size(36, 16)
        Me.RasterVersion.TabIndex = 6
        Me.RasterVersion.Text = "- - - -"
        Me.RasterVersion.Visible = False
        '
        'ProgramVersion
        '
        Me.ProgramVersion.AutoSize = True
        Me.ProgramVersion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProgramVersion.Location = New System.Drawing.Point(220, 94)
        Me.ProgramVersion.Name = "ProgramVersion"
        Me.ProgramVersion.Size = New System.Drawing.Size(36, 16)
        Me.ProgramVersion.TabIndex = 2
        Me.ProgramVersion.Text = "- - - -"
        '
        'Lbl_server_version
        '
        Me.Lbl_server_version.AutoSize = True
        Me.Lbl_server_version.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_server_version.Location = New System.Drawing.Point(59, 130)
        Me.Lbl_server_version.Name = "Lbl_server_version"
        Me.Lbl_server_version.Size = New System.Drawing.Size(104, 16)
        Me.Lbl_server_version.TabIndex = 3
        Me.Lbl_server_version.Text = "Server version:"
        '
        'Lbl_raster_version
        '
        Me.Lbl_raster_version.AutoSize = True
        Me.Lbl_raster_version.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_raster_version.Location = New System.Drawing.Point(59, 167)
        Me.Lbl_raster_version.Name = "Lbl_raster_version"
        Me.Lbl_raster_version.Size = New System.Drawing.Size(102, 16)
        Me.Lbl_raster_version.TabIndex = 5
        Me.Lbl_raster_version.Text = "Raster version:"
        Me.Lbl_raster_version.Visible = False
        '
        'Lbl_prog_version
        '
        Me.Lbl_prog_version.AutoSize = True
        Me.Lbl_prog_version.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_prog_version.Location = New System.Drawing.Point(59, 94)
        Me.Lbl_prog_version.Name = "Lbl_prog_version"
        Me.Lbl_prog_version.Size = New System.Drawing.Size(117, 16)
        Me.Lbl_prog_version.TabIndex = 1
        Me.Lbl_prog_version.Text = "Program version:"
        '
        'TabPlugin
        '
        Me.TabPlugin.Controls.Add(Me.GroupBox10)
        Me.TabPlugin.Controls.Add(Me.GroupBox5)
        Me.TabPlugin.Location = New System.Drawing.Point(4, 23)
        Me.TabPlugin.Name = "TabPlugin"
        Me.TabPlugin.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPlugin.Size = New System.Drawing.Size(622, 266)
        Me.TabPlugin.TabIndex = 4
        Me.TabPlugin.Text = "Plug-in manager"
        Me.TabPlugin.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.TxtPathSendFile)
        Me.GroupBox10.Controls.Add(Me.ButtonOpenPluginPath)
        Me.GroupBox10.Controls.Add(Me.ButtonInstallPlugin)
        Me.GroupBox10.Enabled = False
        Me.GroupBox10.Location = New System.Drawing.Point(4, 5)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(610, 72)
        Me.GroupBox10.TabIndex = 0
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Install"
        Me.GroupBox10.Visible = False
        '
        'TxtPathSendFile
        '
        Me.TxtPathSendFile.Location = New System.Drawing.Point(8, 28)
        Me.TxtPathSendFile.Name = "TxtPathSendFile"
        Me.TxtPathSendFile.Size = New System.Drawing.Size(326, 20)
        Me.TxtPathSendFile.TabIndex = 0
        '
        'ButtonOpenPluginPath
        '
        Me.ButtonOpenPluginPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonOpenPluginPath.Location = New System.Drawing.Point(346, 25)
        Me.ButtonOpenPluginPath.Name = "ButtonOpenPluginPath"
        Me.ButtonOpenPluginPath.Size = New System.Drawing.Size(78, 25)
        Me.ButtonOpenPluginPath.TabIndex = 1
        Me.ButtonOpenPluginPath.Text = "Open"
        Me.ButtonOpenPluginPath.UseVisualStyleBackColor = True
        '
        'ButtonInstallPlugin
        '
        Me.ButtonInstallPlugin.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ButtonInstallPlugin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonInstallPlugin.Location = New System.Drawing.Point(435, 25)
        Me.ButtonInstallPlugin.Name = "ButtonInstallPlugin"
        Me.ButtonInstallPlugin.Size = New System.Drawing.Size(164, 25)
        Me.ButtonInstallPlugin.TabIndex = 2
        Me.ButtonInstallPlugin.Text = "Install file or code"
        Me.ButtonInstallPlugin.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.PluginList)
        Me.GroupBox5.Controls.Add(Me.Button16)
        Me.GroupBox5.Enabled = False
        Me.GroupBox5.Location = New System.Drawing.Point(4, 85)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(610, 173)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Plug-in list"
        Me.GroupBox5.Visible = False
        '
        'PluginList
        '
        Me.PluginList.AllowUserToAddRows = False
        Me.PluginList.AllowUserToDeleteRows = False
        Me.PluginList.AllowUserToResizeColumns = False
        Me.PluginList.AllowUserToResizeRows = False
        Me.PluginList.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.PluginList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.PluginList.Location = New System.Drawing.Point(9, 23)
        Me.PluginList.Name = "PluginList"
        Me.PluginList.ReadOnly = True
        Me.PluginList.RowHeadersVisible = False
        Me.PluginList.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.PluginList.Size = New System.Drawing.Size(415, 140)
        Me.PluginList.TabIndex = 2
        Me.PluginList.Visible = False
        '
        'Button16
        '
        Me.Button16.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Button16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button16.Location = New System.Drawing.Point(435, 77)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(164, 25)
        Me.Button16.TabIndex = 1
        Me.Button16.Text = "Buy Plug-in"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.DarkCyan
        Me.Label11.Location = New System.Drawing.Point(165, 102)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(66, 20)
        Me.Label11.TabIndex = 7
        Me.Label11.Text = "version"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(19, 101)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(107, 23)
        Me.Button4.TabIndex = 5
        Me.Button4.Text = "View details"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(388, 31)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(72, 23)
        Me.Button9.TabIndex = 6
        Me.Button9.Text = "Open"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Button10.Image = CType(resources.GetObject("Button10.Image"), System.Drawing.Image)
        Me.Button10.Location = New System.Drawing.Point(388, 63)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(72, 65)
        Me.Button10.TabIndex = 4
        Me.Button10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(16, 77)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(119, 13)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "Actual firmware version:"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(19, 33)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(355, 20)
        Me.TextBox3.TabIndex = 4
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.DarkCyan
        Me.Label13.Location = New System.Drawing.Point(165, 103)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(66, 20)
        Me.Label13.TabIndex = 8
        Me.Label13.Text = "version"
        '
        'Button11
        '
        Me.Button11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Button11.Image = CType(resources.GetObject("Button11.Image"), System.Drawing.Image)
        Me.Button11.Location = New System.Drawing.Point(388, 65)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(72, 65)
        Me.Button11.TabIndex = 7
        Me.Button11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(16, 79)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(130, 13)
        Me.Label14.TabIndex = 3
        Me.Label14.Text = "Firmware version to install:"
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(19, 102)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(107, 23)
        Me.Button12.TabIndex = 2
        Me.Button12.Text = "View details"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(19, 29)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(355, 20)
        Me.TextBox4.TabIndex = 1
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(388, 27)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(72, 23)
        Me.Button13.TabIndex = 0
        Me.Button13.Text = "..."
        Me.Button13.UseVisualStyleBackColor = True
        '
        'OpenFile
        '
        Me.OpenFile.FileName = "OpenFileDialog"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox6)
        Me.TabPage1.Controls.Add(Me.GroupBox7)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(622, 264)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Printer firmware"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label1)
        Me.GroupBox6.Controls.Add(Me.Button1)
        Me.GroupBox6.Controls.Add(Me.Button2)
        Me.GroupBox6.Controls.Add(Me.TextBox1)
        Me.GroupBox6.Location = New System.Drawing.Point(3, 0)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(613, 125)
        Me.GroupBox6.TabIndex = 7
        Me.GroupBox6.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkCyan
        Me.Label1.Location = New System.Drawing.Point(40, 77)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 20)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "version"
        Me.Label1.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(10, 17)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(72, 23)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "Open"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(206, 53)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(180, 55)
        Me.Button2.TabIndex = 4
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(91, 18)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(510, 20)
        Me.TextBox1.TabIndex = 4
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Button3)
        Me.GroupBox7.Controls.Add(Me.TextBox2)
        Me.GroupBox7.Controls.Add(Me.Button5)
        Me.GroupBox7.Location = New System.Drawing.Point(3, 130)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(613, 125)
        Me.GroupBox7.TabIndex = 1
        Me.GroupBox7.TabStop = False
        '
        'Button3
        '
        Me.Button3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(206, 55)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(180, 55)
        Me.Button3.TabIndex = 7
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button3.UseVisualStyleBackColor = True
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(91, 20)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(510, 20)
        Me.TextBox2.TabIndex = 1
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(10, 18)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(72, 23)
        Me.Button5.TabIndex = 0
        Me.Button5.Text = "..."
        Me.Button5.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox8)
        Me.TabPage2.Controls.Add(Me.GroupBox9)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(622, 264)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Printer settings from EEPROM"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Button6)
        Me.GroupBox8.Controls.Add(Me.Button7)
        Me.GroupBox8.Controls.Add(Me.TextBox5)
        Me.GroupBox8.Location = New System.Drawing.Point(3, 0)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(613, 125)
        Me.GroupBox8.TabIndex = 9
        Me.GroupBox8.TabStop = False
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(10, 16)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(72, 23)
        Me.Button6.TabIndex = 6
        Me.Button6.Text = "Open"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
        Me.Button7.Location = New System.Drawing.Point(210, 54)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(180, 55)
        Me.Button7.TabIndex = 4
        Me.Button7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button7.UseVisualStyleBackColor = True
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(92, 18)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(503, 20)
        Me.TextBox5.TabIndex = 4
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Button8)
        Me.GroupBox9.Controls.Add(Me.TextBox6)
        Me.GroupBox9.Controls.Add(Me.Button14)
        Me.GroupBox9.Location = New System.Drawing.Point(3, 130)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(613, 125)
        Me.GroupBox9.TabIndex = 8
        Me.GroupBox9.TabStop = False
        '
        'Button8
        '
        Me.Button8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.Location = New System.Drawing.Point(210, 55)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(180, 55)
        Me.Button8.TabIndex = 7
        Me.Button8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button8.UseVisualStyleBackColor = True
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(92, 18)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(503, 20)
        Me.TextBox6.TabIndex = 1
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(11, 16)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(72, 23)
        Me.Button14.TabIndex = 0
        Me.Button14.Text = "..."
        Me.Button14.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label2)
        Me.TabPage3.Controls.Add(Me.Label3)
        Me.TabPage3.Controls.Add(Me.Label4)
        Me.TabPage3.Controls.Add(Me.Label5)
        Me.TabPage3.Controls.Add(Me.Label6)
        Me.TabPage3.Controls.Add(Me.Label7)
        Me.TabPage3.Controls.Add(Me.Button15)
        Me.TabPage3.Controls.Add(Me.PictureBox2)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(622, 264)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Printer information"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(277, 209)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Clean zone:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(277, 152)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(103, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Number of cartridge:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(278, 73)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(102, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Manufacturing date:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(278, 102)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(81, 13)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Customer code:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(277, 180)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(30, 13)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Size:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(278, 45)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(88, 13)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Identifier number:"
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(55, 45)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(151, 29)
        Me.Button15.TabIndex = 0
        Me.Button15.Text = "Get information"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(54, 120)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(161, 141)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 7
        Me.PictureBox2.TabStop = False
        '
        'PictureBoxInformation
        '
        Me.PictureBoxInformation.Image = CType(resources.GetObject("PictureBoxInformation.Image"), System.Drawing.Image)
        Me.PictureBoxInformation.Location = New System.Drawing.Point(57, 313)
        Me.PictureBoxInformation.Name = "PictureBoxInformation"
        Me.PictureBoxInformation.Size = New System.Drawing.Size(23, 23)
        Me.PictureBoxInformation.TabIndex = 19
        Me.PictureBoxInformation.TabStop = False
        Me.PictureBoxInformation.Visible = False
        '
        'RichTextBoxInformation
        '
        Me.RichTextBoxInformation.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBoxInformation.ForeColor = System.Drawing.Color.DarkOrchid
        Me.RichTextBoxInformation.Location = New System.Drawing.Point(86, 313)
        Me.RichTextBoxInformation.Name = "RichTextBoxInformation"
        Me.RichTextBoxInformation.ReadOnly = True
        Me.RichTextBoxInformation.Size = New System.Drawing.Size(552, 48)
        Me.RichTextBoxInformation.TabIndex = 21
        Me.RichTextBoxInformation.Text = ""
        '
        'frmDFU
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(652, 369)
        Me.Controls.Add(Me.RichTextBoxInformation)
        Me.Controls.Add(Me.Upgrade)
        Me.Controls.Add(Me.PictureBoxInformation)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDFU"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Printer manager"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Upgrade.ResumeLayout(False)
        Me.TabFIRMWARE.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.PictureBoxViewStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabE2PROM.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabSW.ResumeLayout(False)
        Me.TabSW.PerformLayout()
        Me.TabPlugin.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.PluginList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxInformation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButtonPathFWdown As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxPathSetFW As System.Windows.Forms.TextBox
    Friend WithEvents ButtonGetFirmware As System.Windows.Forms.Button
    Friend WithEvents Upgrade As System.Windows.Forms.TabControl
    Friend WithEvents TabFIRMWARE As System.Windows.Forms.TabPage
    Friend WithEvents TabE2PROM As System.Windows.Forms.TabPage
    Friend WithEvents ButtonPathFWup As System.Windows.Forms.Button
    Friend WithEvents TextBoxPathGetFW As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonSetFirmware As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonPathE2PROMup As System.Windows.Forms.Button
    Friend WithEvents ButtonGetEeprom As System.Windows.Forms.Button
    Friend WithEvents TextBoxPathEepromGet As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonSetEeprom As System.Windows.Forms.Button
    Friend WithEvents TextBoxPathEepromSet As System.Windows.Forms.TextBox
    Friend WithEvents ButtonPathE2PROMdown As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents FolderBrowser As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents OpenFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TabSW As System.Windows.Forms.TabPage
    Friend WithEvents Lbl_server_version As System.Windows.Forms.Label
    Friend WithEvents Lbl_raster_version As System.Windows.Forms.Label
    Friend WithEvents Lbl_prog_version As System.Windows.Forms.Label
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents GetSwInfo As System.Windows.Forms.Button
    Friend WithEvents ServerVersion As System.Windows.Forms.Label
    Friend WithEvents RasterVersion As System.Windows.Forms.Label
    Friend WithEvents ProgramVersion As System.Windows.Forms.Label
    Friend WithEvents FirmwareVersion As System.Windows.Forms.Label
    Friend WithEvents Lbl_firmware_version As System.Windows.Forms.Label
    Friend WithEvents SaveFile As System.Windows.Forms.SaveFileDialog
    Friend WithEvents FWdownSecure As System.Windows.Forms.Button
    Friend WithEvents TabPlugin As System.Windows.Forms.TabPage
    Friend WithEvents ButtonInstallPlugin As System.Windows.Forms.Button
    Friend WithEvents TxtPathSendFile As System.Windows.Forms.TextBox
    Friend WithEvents ButtonOpenPluginPath As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents PluginList As System.Windows.Forms.DataGridView
    Friend WithEvents PICversion As System.Windows.Forms.Label
    Friend WithEvents Lbl_PIC_version As System.Windows.Forms.Label
    Friend WithEvents PictureBoxInformation As System.Windows.Forms.PictureBox
    Friend WithEvents RichTextBoxInformation As System.Windows.Forms.RichTextBox
    Friend WithEvents PictureBoxViewStatus As System.Windows.Forms.PictureBox
End Class
