<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM0500
    Inherits System.Windows.Forms.Form

    'Form invalidarà el Dispose per netejar la llista de components.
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

    'Requerit per al Disseny del Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: el Disseny del Windows Forms requereix el següent procediment
    'Es pot modificar usant el Disseny del Windows Forms.  
    'No ho modifiqui amb l'editor de codi.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM0500))
        Me.CNT0100 = New System.Windows.Forms.GroupBox
        Me.GBServers = New System.Windows.Forms.GroupBox
        Me.DeselectServer = New System.Windows.Forms.Button
        Me.LBL0504 = New System.Windows.Forms.Label
        Me.LST0500 = New System.Windows.Forms.ListBox
        Me.LST0600 = New System.Windows.Forms.ListBox
        Me.SelectServer = New System.Windows.Forms.Button
        Me.LBL0503 = New System.Windows.Forms.Label
        Me.CMB0500 = New System.Windows.Forms.ComboBox
        Me.TXT0502 = New System.Windows.Forms.TextBox
        Me.TXT0501 = New System.Windows.Forms.TextBox
        Me.LBL0502 = New System.Windows.Forms.Label
        Me.LBL0501 = New System.Windows.Forms.Label
        Me.TXT0500 = New System.Windows.Forms.TextBox
        Me.LBL0500 = New System.Windows.Forms.Label
        Me.CMD0500 = New System.Windows.Forms.Button
        Me.CMD0501 = New System.Windows.Forms.Button
        Me.ButtonSetDefault = New System.Windows.Forms.Button
        Me.CNT0100.SuspendLayout()
        Me.GBServers.SuspendLayout()
        Me.SuspendLayout()
        '
        'CNT0100
        '
        Me.CNT0100.Controls.Add(Me.GBServers)
        Me.CNT0100.Controls.Add(Me.CMB0500)
        Me.CNT0100.Controls.Add(Me.TXT0502)
        Me.CNT0100.Controls.Add(Me.TXT0501)
        Me.CNT0100.Controls.Add(Me.LBL0502)
        Me.CNT0100.Controls.Add(Me.LBL0501)
        Me.CNT0100.Controls.Add(Me.TXT0500)
        Me.CNT0100.Controls.Add(Me.LBL0500)
        Me.CNT0100.Location = New System.Drawing.Point(12, 8)
        Me.CNT0100.Name = "CNT0100"
        Me.CNT0100.Size = New System.Drawing.Size(364, 355)
        Me.CNT0100.TabIndex = 5
        Me.CNT0100.TabStop = False
        '
        'GBServers
        '
        Me.GBServers.Controls.Add(Me.DeselectServer)
        Me.GBServers.Controls.Add(Me.LBL0504)
        Me.GBServers.Controls.Add(Me.LST0500)
        Me.GBServers.Controls.Add(Me.LST0600)
        Me.GBServers.Controls.Add(Me.SelectServer)
        Me.GBServers.Controls.Add(Me.LBL0503)
        Me.GBServers.Location = New System.Drawing.Point(19, 159)
        Me.GBServers.Name = "GBServers"
        Me.GBServers.Size = New System.Drawing.Size(326, 174)
        Me.GBServers.TabIndex = 11
        Me.GBServers.TabStop = False
        Me.GBServers.Text = "Servers"
        '
        'DeselectServer
        '
        Me.DeselectServer.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DeselectServer.Location = New System.Drawing.Point(145, 107)
        Me.DeselectServer.Name = "DeselectServer"
        Me.DeselectServer.Size = New System.Drawing.Size(33, 27)
        Me.DeselectServer.TabIndex = 8
        Me.DeselectServer.Text = "<"
        Me.DeselectServer.UseVisualStyleBackColor = True
        '
        'LBL0504
        '
        Me.LBL0504.AutoSize = True
        Me.LBL0504.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL0504.Location = New System.Drawing.Point(178, 28)
        Me.LBL0504.Name = "LBL0504"
        Me.LBL0504.Size = New System.Drawing.Size(52, 14)
        Me.LBL0504.TabIndex = 10
        Me.LBL0504.Text = "Allowed"
        '
        'LST0500
        '
        Me.LST0500.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LST0500.FormattingEnabled = True
        Me.LST0500.Location = New System.Drawing.Point(13, 56)
        Me.LST0500.Name = "LST0500"
        Me.LST0500.Size = New System.Drawing.Size(130, 95)
        Me.LST0500.TabIndex = 8
        '
        'LST0600
        '
        Me.LST0600.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LST0600.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LST0600.ForeColor = System.Drawing.Color.DarkOrchid
        Me.LST0600.FormattingEnabled = True
        Me.LST0600.Location = New System.Drawing.Point(181, 56)
        Me.LST0600.Name = "LST0600"
        Me.LST0600.Size = New System.Drawing.Size(130, 95)
        Me.LST0600.TabIndex = 9
        '
        'SelectServer
        '
        Me.SelectServer.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectServer.Location = New System.Drawing.Point(145, 76)
        Me.SelectServer.Name = "SelectServer"
        Me.SelectServer.Size = New System.Drawing.Size(33, 27)
        Me.SelectServer.TabIndex = 9
        Me.SelectServer.Text = ">"
        Me.SelectServer.UseVisualStyleBackColor = True
        '
        'LBL0503
        '
        Me.LBL0503.AutoSize = True
        Me.LBL0503.Location = New System.Drawing.Point(10, 28)
        Me.LBL0503.Name = "LBL0503"
        Me.LBL0503.Size = New System.Drawing.Size(64, 14)
        Me.LBL0503.TabIndex = 4
        Me.LBL0503.Text = "Not allowed"
        '
        'CMB0500
        '
        Me.CMB0500.FormattingEnabled = True
        Me.CMB0500.Location = New System.Drawing.Point(159, 146)
        Me.CMB0500.Name = "CMB0500"
        Me.CMB0500.Size = New System.Drawing.Size(133, 22)
        Me.CMB0500.TabIndex = 7
        Me.CMB0500.Visible = False
        '
        'TXT0502
        '
        Me.TXT0502.Location = New System.Drawing.Point(159, 111)
        Me.TXT0502.Name = "TXT0502"
        Me.TXT0502.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TXT0502.Size = New System.Drawing.Size(171, 20)
        Me.TXT0502.TabIndex = 6
        '
        'TXT0501
        '
        Me.TXT0501.Location = New System.Drawing.Point(159, 73)
        Me.TXT0501.Name = "TXT0501"
        Me.TXT0501.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TXT0501.Size = New System.Drawing.Size(171, 20)
        Me.TXT0501.TabIndex = 5
        '
        'LBL0502
        '
        Me.LBL0502.AutoSize = True
        Me.LBL0502.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL0502.Location = New System.Drawing.Point(24, 114)
        Me.LBL0502.Name = "LBL0502"
        Me.LBL0502.Size = New System.Drawing.Size(104, 14)
        Me.LBL0502.TabIndex = 3
        Me.LBL0502.Text = "Repeat password"
        '
        'LBL0501
        '
        Me.LBL0501.AutoSize = True
        Me.LBL0501.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL0501.Location = New System.Drawing.Point(24, 76)
        Me.LBL0501.Name = "LBL0501"
        Me.LBL0501.Size = New System.Drawing.Size(63, 14)
        Me.LBL0501.TabIndex = 2
        Me.LBL0501.Text = "Password"
        '
        'TXT0500
        '
        Me.TXT0500.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TXT0500.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT0500.ForeColor = System.Drawing.Color.DarkOrchid
        Me.TXT0500.Location = New System.Drawing.Point(159, 36)
        Me.TXT0500.Name = "TXT0500"
        Me.TXT0500.Size = New System.Drawing.Size(171, 20)
        Me.TXT0500.TabIndex = 1
        '
        'LBL0500
        '
        Me.LBL0500.AutoSize = True
        Me.LBL0500.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL0500.Location = New System.Drawing.Point(24, 39)
        Me.LBL0500.Name = "LBL0500"
        Me.LBL0500.Size = New System.Drawing.Size(33, 14)
        Me.LBL0500.TabIndex = 0
        Me.LBL0500.Text = "User"
        '
        'CMD0500
        '
        Me.CMD0500.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CMD0500.Location = New System.Drawing.Point(287, 377)
        Me.CMD0500.Name = "CMD0500"
        Me.CMD0500.Size = New System.Drawing.Size(88, 32)
        Me.CMD0500.TabIndex = 6
        Me.CMD0500.Text = "Save"
        Me.CMD0500.UseVisualStyleBackColor = True
        '
        'CMD0501
        '
        Me.CMD0501.Location = New System.Drawing.Point(193, 377)
        Me.CMD0501.Name = "CMD0501"
        Me.CMD0501.Size = New System.Drawing.Size(88, 32)
        Me.CMD0501.TabIndex = 7
        Me.CMD0501.Text = "Close"
        Me.CMD0501.UseVisualStyleBackColor = True
        '
        'ButtonSetDefault
        '
        Me.ButtonSetDefault.Location = New System.Drawing.Point(11, 377)
        Me.ButtonSetDefault.Name = "ButtonSetDefault"
        Me.ButtonSetDefault.Size = New System.Drawing.Size(102, 32)
        Me.ButtonSetDefault.TabIndex = 8
        Me.ButtonSetDefault.Text = "Set default"
        Me.ButtonSetDefault.UseVisualStyleBackColor = True
        '
        'FRM0500
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(388, 422)
        Me.Controls.Add(Me.ButtonSetDefault)
        Me.Controls.Add(Me.CMD0501)
        Me.Controls.Add(Me.CMD0500)
        Me.Controls.Add(Me.CNT0100)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRM0500"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Filezilla User"
        Me.CNT0100.ResumeLayout(False)
        Me.CNT0100.PerformLayout()
        Me.GBServers.ResumeLayout(False)
        Me.GBServers.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CNT0100 As System.Windows.Forms.GroupBox
    Friend WithEvents LBL0500 As System.Windows.Forms.Label
    Friend WithEvents TXT0500 As System.Windows.Forms.TextBox
    Friend WithEvents CMB0500 As System.Windows.Forms.ComboBox
    Friend WithEvents TXT0502 As System.Windows.Forms.TextBox
    Friend WithEvents TXT0501 As System.Windows.Forms.TextBox
    Friend WithEvents LBL0503 As System.Windows.Forms.Label
    Friend WithEvents LBL0502 As System.Windows.Forms.Label
    Friend WithEvents LBL0501 As System.Windows.Forms.Label
    Friend WithEvents CMD0500 As System.Windows.Forms.Button
    Friend WithEvents CMD0501 As System.Windows.Forms.Button
    Friend WithEvents LST0500 As System.Windows.Forms.ListBox
    Friend WithEvents LST0600 As System.Windows.Forms.ListBox
    Friend WithEvents DeselectServer As System.Windows.Forms.Button
    Friend WithEvents SelectServer As System.Windows.Forms.Button
    Friend WithEvents LBL0504 As System.Windows.Forms.Label
    Friend WithEvents GBServers As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonSetDefault As System.Windows.Forms.Button
End Class
