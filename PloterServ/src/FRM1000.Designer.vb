<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM1000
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM1000))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TAB1000 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.LblIpMaskAllow = New System.Windows.Forms.Label
        Me.Mask2 = New System.Windows.Forms.TextBox
        Me.Mask3 = New System.Windows.Forms.TextBox
        Me.Mask4 = New System.Windows.Forms.TextBox
        Me.Mask1 = New System.Windows.Forms.TextBox
        Me.LblIpAdAllow = New System.Windows.Forms.Label
        Me.IP2 = New System.Windows.Forms.TextBox
        Me.IP3 = New System.Windows.Forms.TextBox
        Me.IP4 = New System.Windows.Forms.TextBox
        Me.CMD1000 = New System.Windows.Forms.Button
        Me.IP1 = New System.Windows.Forms.TextBox
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.LST1000 = New System.Windows.Forms.ListBox
        Me.CMD1001 = New System.Windows.Forms.Button
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.LblMaskAdDeny = New System.Windows.Forms.Label
        Me.Mask2d = New System.Windows.Forms.TextBox
        Me.Mask3d = New System.Windows.Forms.TextBox
        Me.Mask4d = New System.Windows.Forms.TextBox
        Me.Mask1d = New System.Windows.Forms.TextBox
        Me.LblIpAdDeny = New System.Windows.Forms.Label
        Me.IP2d = New System.Windows.Forms.TextBox
        Me.IP3d = New System.Windows.Forms.TextBox
        Me.IP4d = New System.Windows.Forms.TextBox
        Me.CMD1002 = New System.Windows.Forms.Button
        Me.IP1d = New System.Windows.Forms.TextBox
        Me.ComboBox4 = New System.Windows.Forms.ComboBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.LST1001 = New System.Windows.Forms.ListBox
        Me.CMD1003 = New System.Windows.Forms.Button
        Me.CMD1005 = New System.Windows.Forms.Button
        Me.CMD1004 = New System.Windows.Forms.Button
        Me.ButtonInfo = New System.Windows.Forms.Button
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.TextBox6 = New System.Windows.Forms.TextBox
        Me.TextBox7 = New System.Windows.Forms.TextBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.TextBox8 = New System.Windows.Forms.TextBox
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.TextBox9 = New System.Windows.Forms.TextBox
        Me.ListBox2 = New System.Windows.Forms.ListBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.TextBox10 = New System.Windows.Forms.TextBox
        Me.TextBox11 = New System.Windows.Forms.TextBox
        Me.TextBox12 = New System.Windows.Forms.TextBox
        Me.TextBox13 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.TextBox14 = New System.Windows.Forms.TextBox
        Me.TextBox15 = New System.Windows.Forms.TextBox
        Me.TextBox16 = New System.Windows.Forms.TextBox
        Me.Button6 = New System.Windows.Forms.Button
        Me.TextBox17 = New System.Windows.Forms.TextBox
        Me.ComboBox3 = New System.Windows.Forms.ComboBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.ListBox3 = New System.Windows.Forms.ListBox
        Me.Button7 = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.TAB1000.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TAB1000)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(517, 375)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'TAB1000
        '
        Me.TAB1000.Controls.Add(Me.TabPage1)
        Me.TAB1000.Controls.Add(Me.TabPage5)
        Me.TAB1000.Location = New System.Drawing.Point(20, 26)
        Me.TAB1000.Name = "TAB1000"
        Me.TAB1000.SelectedIndex = 0
        Me.TAB1000.Size = New System.Drawing.Size(479, 332)
        Me.TAB1000.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(471, 306)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Allow"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.LblIpMaskAllow)
        Me.GroupBox3.Controls.Add(Me.Mask2)
        Me.GroupBox3.Controls.Add(Me.Mask3)
        Me.GroupBox3.Controls.Add(Me.Mask4)
        Me.GroupBox3.Controls.Add(Me.Mask1)
        Me.GroupBox3.Controls.Add(Me.LblIpAdAllow)
        Me.GroupBox3.Controls.Add(Me.IP2)
        Me.GroupBox3.Controls.Add(Me.IP3)
        Me.GroupBox3.Controls.Add(Me.IP4)
        Me.GroupBox3.Controls.Add(Me.CMD1000)
        Me.GroupBox3.Controls.Add(Me.IP1)
        Me.GroupBox3.Controls.Add(Me.ComboBox1)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 15)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(441, 107)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        '
        'LblIpMaskAllow
        '
        Me.LblIpMaskAllow.AutoSize = True
        Me.LblIpMaskAllow.Location = New System.Drawing.Point(187, 72)
        Me.LblIpMaskAllow.Name = "LblIpMaskAllow"
        Me.LblIpMaskAllow.Size = New System.Drawing.Size(46, 13)
        Me.LblIpMaskAllow.TabIndex = 9
        Me.LblIpMaskAllow.Text = "IP Mask"
        '
        'Mask2
        '
        Me.Mask2.Location = New System.Drawing.Point(53, 69)
        Me.Mask2.Name = "Mask2"
        Me.Mask2.Size = New System.Drawing.Size(35, 20)
        Me.Mask2.TabIndex = 6
        Me.Mask2.Text = "255"
        Me.Mask2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Mask3
        '
        Me.Mask3.Location = New System.Drawing.Point(94, 69)
        Me.Mask3.Name = "Mask3"
        Me.Mask3.Size = New System.Drawing.Size(35, 20)
        Me.Mask3.TabIndex = 7
        Me.Mask3.Text = "255"
        Me.Mask3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Mask4
        '
        Me.Mask4.Location = New System.Drawing.Point(135, 69)
        Me.Mask4.Name = "Mask4"
        Me.Mask4.Size = New System.Drawing.Size(35, 20)
        Me.Mask4.TabIndex = 8
        Me.Mask4.Text = "255"
        Me.Mask4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Mask1
        '
        Me.Mask1.Location = New System.Drawing.Point(12, 69)
        Me.Mask1.Name = "Mask1"
        Me.Mask1.Size = New System.Drawing.Size(35, 20)
        Me.Mask1.TabIndex = 5
        Me.Mask1.Text = "255"
        Me.Mask1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LblIpAdAllow
        '
        Me.LblIpAdAllow.AutoSize = True
        Me.LblIpAdAllow.Location = New System.Drawing.Point(187, 27)
        Me.LblIpAdAllow.Name = "LblIpAdAllow"
        Me.LblIpAdAllow.Size = New System.Drawing.Size(58, 13)
        Me.LblIpAdAllow.TabIndex = 4
        Me.LblIpAdAllow.Text = "IP Address"
        '
        'IP2
        '
        Me.IP2.Location = New System.Drawing.Point(53, 24)
        Me.IP2.Name = "IP2"
        Me.IP2.Size = New System.Drawing.Size(35, 20)
        Me.IP2.TabIndex = 1
        Me.IP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'IP3
        '
        Me.IP3.Location = New System.Drawing.Point(94, 24)
        Me.IP3.Name = "IP3"
        Me.IP3.Size = New System.Drawing.Size(35, 20)
        Me.IP3.TabIndex = 2
        Me.IP3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'IP4
        '
        Me.IP4.Location = New System.Drawing.Point(135, 24)
        Me.IP4.Name = "IP4"
        Me.IP4.Size = New System.Drawing.Size(35, 20)
        Me.IP4.TabIndex = 3
        Me.IP4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CMD1000
        '
        Me.CMD1000.Location = New System.Drawing.Point(296, 40)
        Me.CMD1000.Name = "CMD1000"
        Me.CMD1000.Size = New System.Drawing.Size(109, 30)
        Me.CMD1000.TabIndex = 10
        Me.CMD1000.Text = "Add"
        Me.CMD1000.UseVisualStyleBackColor = True
        '
        'IP1
        '
        Me.IP1.Location = New System.Drawing.Point(12, 24)
        Me.IP1.Name = "IP1"
        Me.IP1.Size = New System.Drawing.Size(35, 20)
        Me.IP1.TabIndex = 0
        Me.IP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(377, 81)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(58, 21)
        Me.ComboBox1.TabIndex = 11
        Me.ComboBox1.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.LST1000)
        Me.GroupBox2.Controls.Add(Me.CMD1001)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 128)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(441, 164)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'LST1000
        '
        Me.LST1000.FormattingEnabled = True
        Me.LST1000.Location = New System.Drawing.Point(12, 19)
        Me.LST1000.Name = "LST1000"
        Me.LST1000.Size = New System.Drawing.Size(239, 134)
        Me.LST1000.TabIndex = 0
        '
        'CMD1001
        '
        Me.CMD1001.Location = New System.Drawing.Point(296, 73)
        Me.CMD1001.Name = "CMD1001"
        Me.CMD1001.Size = New System.Drawing.Size(109, 30)
        Me.CMD1001.TabIndex = 1
        Me.CMD1001.Text = "Delete"
        Me.CMD1001.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.GroupBox8)
        Me.TabPage5.Controls.Add(Me.GroupBox9)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(471, 306)
        Me.TabPage5.TabIndex = 2
        Me.TabPage5.Text = "Deny"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.LblMaskAdDeny)
        Me.GroupBox8.Controls.Add(Me.Mask2d)
        Me.GroupBox8.Controls.Add(Me.Mask3d)
        Me.GroupBox8.Controls.Add(Me.Mask4d)
        Me.GroupBox8.Controls.Add(Me.Mask1d)
        Me.GroupBox8.Controls.Add(Me.LblIpAdDeny)
        Me.GroupBox8.Controls.Add(Me.IP2d)
        Me.GroupBox8.Controls.Add(Me.IP3d)
        Me.GroupBox8.Controls.Add(Me.IP4d)
        Me.GroupBox8.Controls.Add(Me.CMD1002)
        Me.GroupBox8.Controls.Add(Me.IP1d)
        Me.GroupBox8.Controls.Add(Me.ComboBox4)
        Me.GroupBox8.Location = New System.Drawing.Point(12, 15)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(441, 107)
        Me.GroupBox8.TabIndex = 0
        Me.GroupBox8.TabStop = False
        '
        'LblMaskAdDeny
        '
        Me.LblMaskAdDeny.AutoSize = True
        Me.LblMaskAdDeny.Location = New System.Drawing.Point(187, 72)
        Me.LblMaskAdDeny.Name = "LblMaskAdDeny"
        Me.LblMaskAdDeny.Size = New System.Drawing.Size(46, 13)
        Me.LblMaskAdDeny.TabIndex = 9
        Me.LblMaskAdDeny.Text = "IP Mask"
        '
        'Mask2d
        '
        Me.Mask2d.Location = New System.Drawing.Point(53, 69)
        Me.Mask2d.Name = "Mask2d"
        Me.Mask2d.Size = New System.Drawing.Size(35, 20)
        Me.Mask2d.TabIndex = 6
        Me.Mask2d.Text = "255"
        Me.Mask2d.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Mask3d
        '
        Me.Mask3d.Location = New System.Drawing.Point(94, 69)
        Me.Mask3d.Name = "Mask3d"
        Me.Mask3d.Size = New System.Drawing.Size(35, 20)
        Me.Mask3d.TabIndex = 7
        Me.Mask3d.Text = "255"
        Me.Mask3d.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Mask4d
        '
        Me.Mask4d.Location = New System.Drawing.Point(135, 69)
        Me.Mask4d.Name = "Mask4d"
        Me.Mask4d.Size = New System.Drawing.Size(35, 20)
        Me.Mask4d.TabIndex = 8
        Me.Mask4d.Text = "255"
        Me.Mask4d.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Mask1d
        '
        Me.Mask1d.Location = New System.Drawing.Point(12, 69)
        Me.Mask1d.Name = "Mask1d"
        Me.Mask1d.Size = New System.Drawing.Size(35, 20)
        Me.Mask1d.TabIndex = 5
        Me.Mask1d.Text = "255"
        Me.Mask1d.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LblIpAdDeny
        '
        Me.LblIpAdDeny.AutoSize = True
        Me.LblIpAdDeny.Location = New System.Drawing.Point(187, 27)
        Me.LblIpAdDeny.Name = "LblIpAdDeny"
        Me.LblIpAdDeny.Size = New System.Drawing.Size(58, 13)
        Me.LblIpAdDeny.TabIndex = 4
        Me.LblIpAdDeny.Text = "IP Address"
        '
        'IP2d
        '
        Me.IP2d.Location = New System.Drawing.Point(53, 24)
        Me.IP2d.Name = "IP2d"
        Me.IP2d.Size = New System.Drawing.Size(35, 20)
        Me.IP2d.TabIndex = 1
        Me.IP2d.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'IP3d
        '
        Me.IP3d.Location = New System.Drawing.Point(94, 24)
        Me.IP3d.Name = "IP3d"
        Me.IP3d.Size = New System.Drawing.Size(35, 20)
        Me.IP3d.TabIndex = 2
        Me.IP3d.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'IP4d
        '
        Me.IP4d.Location = New System.Drawing.Point(135, 24)
        Me.IP4d.Name = "IP4d"
        Me.IP4d.Size = New System.Drawing.Size(35, 20)
        Me.IP4d.TabIndex = 3
        Me.IP4d.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CMD1002
        '
        Me.CMD1002.Location = New System.Drawing.Point(296, 41)
        Me.CMD1002.Name = "CMD1002"
        Me.CMD1002.Size = New System.Drawing.Size(109, 30)
        Me.CMD1002.TabIndex = 10
        Me.CMD1002.Text = "Add"
        Me.CMD1002.UseVisualStyleBackColor = True
        '
        'IP1d
        '
        Me.IP1d.Location = New System.Drawing.Point(12, 24)
        Me.IP1d.Name = "IP1d"
        Me.IP1d.Size = New System.Drawing.Size(35, 20)
        Me.IP1d.TabIndex = 0
        Me.IP1d.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ComboBox4
        '
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Location = New System.Drawing.Point(377, 81)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(58, 21)
        Me.ComboBox4.TabIndex = 11
        Me.ComboBox4.Visible = False
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.LST1001)
        Me.GroupBox9.Controls.Add(Me.CMD1003)
        Me.GroupBox9.Location = New System.Drawing.Point(12, 128)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(441, 164)
        Me.GroupBox9.TabIndex = 1
        Me.GroupBox9.TabStop = False
        '
        'LST1001
        '
        Me.LST1001.FormattingEnabled = True
        Me.LST1001.Location = New System.Drawing.Point(12, 19)
        Me.LST1001.Name = "LST1001"
        Me.LST1001.Size = New System.Drawing.Size(239, 134)
        Me.LST1001.TabIndex = 0
        '
        'CMD1003
        '
        Me.CMD1003.Location = New System.Drawing.Point(296, 74)
        Me.CMD1003.Name = "CMD1003"
        Me.CMD1003.Size = New System.Drawing.Size(109, 30)
        Me.CMD1003.TabIndex = 1
        Me.CMD1003.Text = "Delete"
        Me.CMD1003.UseVisualStyleBackColor = True
        '
        'CMD1005
        '
        Me.CMD1005.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CMD1005.Location = New System.Drawing.Point(416, 399)
        Me.CMD1005.Name = "CMD1005"
        Me.CMD1005.Size = New System.Drawing.Size(89, 30)
        Me.CMD1005.TabIndex = 2
        Me.CMD1005.Text = "Cancel"
        Me.CMD1005.UseVisualStyleBackColor = True
        '
        'CMD1004
        '
        Me.CMD1004.Location = New System.Drawing.Point(315, 399)
        Me.CMD1004.Name = "CMD1004"
        Me.CMD1004.Size = New System.Drawing.Size(89, 30)
        Me.CMD1004.TabIndex = 1
        Me.CMD1004.Text = "Accept"
        Me.CMD1004.UseVisualStyleBackColor = True
        '
        'ButtonInfo
        '
        Me.ButtonInfo.Enabled = False
        Me.ButtonInfo.Location = New System.Drawing.Point(30, 399)
        Me.ButtonInfo.Name = "ButtonInfo"
        Me.ButtonInfo.Size = New System.Drawing.Size(89, 30)
        Me.ButtonInfo.TabIndex = 0
        Me.ButtonInfo.Text = "Information"
        Me.ButtonInfo.UseVisualStyleBackColor = True
        Me.ButtonInfo.Visible = False
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox4)
        Me.TabPage3.Controls.Add(Me.GroupBox5)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(471, 306)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = "TabPage1"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.TextBox1)
        Me.GroupBox4.Controls.Add(Me.TextBox2)
        Me.GroupBox4.Controls.Add(Me.TextBox3)
        Me.GroupBox4.Controls.Add(Me.TextBox4)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.TextBox5)
        Me.GroupBox4.Controls.Add(Me.TextBox6)
        Me.GroupBox4.Controls.Add(Me.TextBox7)
        Me.GroupBox4.Controls.Add(Me.Button2)
        Me.GroupBox4.Controls.Add(Me.TextBox8)
        Me.GroupBox4.Controls.Add(Me.ComboBox2)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 15)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(441, 107)
        Me.GroupBox4.TabIndex = 6
        Me.GroupBox4.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(187, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "IP Mask"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(53, 69)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(35, 20)
        Me.TextBox1.TabIndex = 7
        Me.TextBox1.Text = "255"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(94, 69)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(35, 20)
        Me.TextBox2.TabIndex = 8
        Me.TextBox2.Text = "255"
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(135, 69)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(35, 20)
        Me.TextBox3.TabIndex = 9
        Me.TextBox3.Text = "255"
        Me.TextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(12, 69)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(35, 20)
        Me.TextBox4.TabIndex = 6
        Me.TextBox4.Text = "255"
        Me.TextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(187, 27)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "IP Adress"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(53, 24)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(35, 20)
        Me.TextBox5.TabIndex = 2
        Me.TextBox5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(94, 24)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(35, 20)
        Me.TextBox6.TabIndex = 3
        Me.TextBox6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(135, 24)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(35, 20)
        Me.TextBox7.TabIndex = 4
        Me.TextBox7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(296, 43)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(109, 25)
        Me.Button2.TabIndex = 11
        Me.Button2.Text = "Add"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(12, 24)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(35, 20)
        Me.TextBox8.TabIndex = 1
        Me.TextBox8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(377, 81)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(58, 21)
        Me.ComboBox2.TabIndex = 4
        Me.ComboBox2.Visible = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.ListBox1)
        Me.GroupBox5.Controls.Add(Me.Button3)
        Me.GroupBox5.Location = New System.Drawing.Point(12, 128)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(441, 164)
        Me.GroupBox5.TabIndex = 5
        Me.GroupBox5.TabStop = False
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(12, 19)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(239, 134)
        Me.ListBox1.TabIndex = 0
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(296, 74)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(109, 25)
        Me.Button3.TabIndex = 3
        Me.Button3.Text = "Delete"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Button4)
        Me.TabPage4.Controls.Add(Me.Button5)
        Me.TabPage4.Controls.Add(Me.TextBox9)
        Me.TabPage4.Controls.Add(Me.ListBox2)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(471, 306)
        Me.TabPage4.TabIndex = 1
        Me.TabPage4.Text = "TabPage2"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(280, 101)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(64, 25)
        Me.Button4.TabIndex = 8
        Me.Button4.Text = "REMOVE"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(280, 21)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(64, 25)
        Me.Button5.TabIndex = 7
        Me.Button5.Text = "ADD"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(20, 21)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(228, 20)
        Me.TextBox9.TabIndex = 6
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.Location = New System.Drawing.Point(20, 47)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(228, 134)
        Me.ListBox2.TabIndex = 5
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label5)
        Me.GroupBox6.Controls.Add(Me.TextBox10)
        Me.GroupBox6.Controls.Add(Me.TextBox11)
        Me.GroupBox6.Controls.Add(Me.TextBox12)
        Me.GroupBox6.Controls.Add(Me.TextBox13)
        Me.GroupBox6.Controls.Add(Me.Label6)
        Me.GroupBox6.Controls.Add(Me.TextBox14)
        Me.GroupBox6.Controls.Add(Me.TextBox15)
        Me.GroupBox6.Controls.Add(Me.TextBox16)
        Me.GroupBox6.Controls.Add(Me.Button6)
        Me.GroupBox6.Controls.Add(Me.TextBox17)
        Me.GroupBox6.Controls.Add(Me.ComboBox3)
        Me.GroupBox6.Location = New System.Drawing.Point(12, 15)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(441, 107)
        Me.GroupBox6.TabIndex = 6
        Me.GroupBox6.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(187, 72)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(46, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "IP Mask"
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(53, 69)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(35, 20)
        Me.TextBox10.TabIndex = 7
        Me.TextBox10.Text = "255"
        Me.TextBox10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(94, 69)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(35, 20)
        Me.TextBox11.TabIndex = 8
        Me.TextBox11.Text = "255"
        Me.TextBox11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox12
        '
        Me.TextBox12.Location = New System.Drawing.Point(135, 69)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(35, 20)
        Me.TextBox12.TabIndex = 9
        Me.TextBox12.Text = "255"
        Me.TextBox12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox13
        '
        Me.TextBox13.Location = New System.Drawing.Point(12, 69)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(35, 20)
        Me.TextBox13.TabIndex = 6
        Me.TextBox13.Text = "255"
        Me.TextBox13.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(187, 27)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(52, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "IP Adress"
        '
        'TextBox14
        '
        Me.TextBox14.Location = New System.Drawing.Point(53, 24)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(35, 20)
        Me.TextBox14.TabIndex = 2
        Me.TextBox14.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox15
        '
        Me.TextBox15.Location = New System.Drawing.Point(94, 24)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(35, 20)
        Me.TextBox15.TabIndex = 3
        Me.TextBox15.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox16
        '
        Me.TextBox16.Location = New System.Drawing.Point(135, 24)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(35, 20)
        Me.TextBox16.TabIndex = 4
        Me.TextBox16.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(296, 43)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(109, 25)
        Me.Button6.TabIndex = 11
        Me.Button6.Text = "Add"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'TextBox17
        '
        Me.TextBox17.Location = New System.Drawing.Point(12, 24)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Size = New System.Drawing.Size(35, 20)
        Me.TextBox17.TabIndex = 1
        Me.TextBox17.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ComboBox3
        '
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Location = New System.Drawing.Point(377, 81)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(58, 21)
        Me.ComboBox3.TabIndex = 4
        Me.ComboBox3.Visible = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.ListBox3)
        Me.GroupBox7.Controls.Add(Me.Button7)
        Me.GroupBox7.Location = New System.Drawing.Point(12, 128)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(441, 164)
        Me.GroupBox7.TabIndex = 5
        Me.GroupBox7.TabStop = False
        '
        'ListBox3
        '
        Me.ListBox3.FormattingEnabled = True
        Me.ListBox3.Location = New System.Drawing.Point(12, 19)
        Me.ListBox3.Name = "ListBox3"
        Me.ListBox3.Size = New System.Drawing.Size(239, 134)
        Me.ListBox3.TabIndex = 0
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(296, 74)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(109, 25)
        Me.Button7.TabIndex = 3
        Me.Button7.Text = "Delete"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'FRM1000
        '
        Me.AcceptButton = Me.CMD1004
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CMD1005
        Me.ClientSize = New System.Drawing.Size(539, 451)
        Me.Controls.Add(Me.ButtonInfo)
        Me.Controls.Add(Me.CMD1004)
        Me.Controls.Add(Me.CMD1005)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRM1000"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "IP Mananger"
        Me.GroupBox1.ResumeLayout(False)
        Me.TAB1000.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CMD1005 As System.Windows.Forms.Button
    Friend WithEvents CMD1004 As System.Windows.Forms.Button
    Friend WithEvents ButtonInfo As System.Windows.Forms.Button
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents ListBox3 As System.Windows.Forms.ListBox
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents TAB1000 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents LblIpMaskAllow As System.Windows.Forms.Label
    Friend WithEvents Mask2 As System.Windows.Forms.TextBox
    Friend WithEvents Mask3 As System.Windows.Forms.TextBox
    Friend WithEvents Mask4 As System.Windows.Forms.TextBox
    Friend WithEvents Mask1 As System.Windows.Forms.TextBox
    Friend WithEvents LblIpAdAllow As System.Windows.Forms.Label
    Friend WithEvents IP2 As System.Windows.Forms.TextBox
    Friend WithEvents IP3 As System.Windows.Forms.TextBox
    Friend WithEvents IP4 As System.Windows.Forms.TextBox
    Friend WithEvents CMD1000 As System.Windows.Forms.Button
    Friend WithEvents IP1 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents LST1000 As System.Windows.Forms.ListBox
    Friend WithEvents CMD1001 As System.Windows.Forms.Button
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents LblMaskAdDeny As System.Windows.Forms.Label
    Friend WithEvents Mask2d As System.Windows.Forms.TextBox
    Friend WithEvents Mask3d As System.Windows.Forms.TextBox
    Friend WithEvents Mask4d As System.Windows.Forms.TextBox
    Friend WithEvents Mask1d As System.Windows.Forms.TextBox
    Friend WithEvents LblIpAdDeny As System.Windows.Forms.Label
    Friend WithEvents IP2d As System.Windows.Forms.TextBox
    Friend WithEvents IP3d As System.Windows.Forms.TextBox
    Friend WithEvents IP4d As System.Windows.Forms.TextBox
    Friend WithEvents CMD1002 As System.Windows.Forms.Button
    Friend WithEvents IP1d As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents LST1001 As System.Windows.Forms.ListBox
    Friend WithEvents CMD1003 As System.Windows.Forms.Button

End Class
