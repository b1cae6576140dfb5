<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM0200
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM0200))
        Me.LBL0200 = New System.Windows.Forms.Label()
        Me.TXT0200 = New System.Windows.Forms.TextBox()
        Me.LBL0201 = New System.Windows.Forms.Label()
        Me.TXT0201 = New System.Windows.Forms.TextBox()
        Me.LBL0202 = New System.Windows.Forms.Label()
        Me.TXT0202 = New System.Windows.Forms.TextBox()
        Me.LBL0203 = New System.Windows.Forms.Label()
        Me.TXT0203 = New System.Windows.Forms.TextBox()
        Me.LBL0204 = New System.Windows.Forms.Label()
        Me.TXT0204 = New System.Windows.Forms.TextBox()
        Me.LBL0205 = New System.Windows.Forms.Label()
        Me.TXT0205 = New System.Windows.Forms.TextBox()
        Me.CHK0200 = New System.Windows.Forms.CheckBox()
        Me.CHK0201 = New System.Windows.Forms.CheckBox()
        Me.LBL0206 = New System.Windows.Forms.Label()
        Me.CMB0200 = New System.Windows.Forms.ComboBox()
        Me.LBL0207 = New System.Windows.Forms.Label()
        Me.TXT0206 = New System.Windows.Forms.TextBox()
        Me.LBL0208 = New System.Windows.Forms.Label()
        Me.TXT0207 = New System.Windows.Forms.TextBox()
        Me.LBL0209 = New System.Windows.Forms.Label()
        Me.TXT0208 = New System.Windows.Forms.TextBox()
        Me.CMD0202 = New System.Windows.Forms.Button()
        Me.CMD0200 = New System.Windows.Forms.Button()
        Me.CMD0201 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LBL0200
        '
        Me.LBL0200.AutoSize = True
        Me.LBL0200.Location = New System.Drawing.Point(12, 15)
        Me.LBL0200.Name = "LBL0200"
        Me.LBL0200.TabIndex = 0
        Me.LBL0200.Text = "Name"
        '
        'TXT0200
        '
        Me.TXT0200.Location = New System.Drawing.Point(130, 12)
        Me.TXT0200.Name = "TXT0200"
        Me.TXT0200.Size = New System.Drawing.Size(180, 20)
        Me.TXT0200.TabIndex = 1
        '
        'LBL0201
        '
        Me.LBL0201.AutoSize = True
        Me.LBL0201.Location = New System.Drawing.Point(12, 41)
        Me.LBL0201.Name = "LBL0201"
        Me.LBL0201.TabIndex = 2
        Me.LBL0201.Text = "Port"
        '
        'TXT0201
        '
        Me.TXT0201.Location = New System.Drawing.Point(130, 38)
        Me.TXT0201.Name = "TXT0201"
        Me.TXT0201.Size = New System.Drawing.Size(180, 20)
        Me.TXT0201.TabIndex = 3
        '
        'LBL0202
        '
        Me.LBL0202.AutoSize = True
        Me.LBL0202.Location = New System.Drawing.Point(12, 67)
        Me.LBL0202.Name = "LBL0202"
        Me.LBL0202.TabIndex = 4
        Me.LBL0202.Text = "Plotter id"
        '
        'TXT0202
        '
        Me.TXT0202.Location = New System.Drawing.Point(130, 64)
        Me.TXT0202.Name = "TXT0202"
        Me.TXT0202.Size = New System.Drawing.Size(180, 20)
        Me.TXT0202.TabIndex = 5
        '
        'LBL0203
        '
        Me.LBL0203.AutoSize = True
        Me.LBL0203.Location = New System.Drawing.Point(12, 93)
        Me.LBL0203.Name = "LBL0203"
        Me.LBL0203.TabIndex = 6
        Me.LBL0203.Text = "Width"
        '
        'TXT0203
        '
        Me.TXT0203.Location = New System.Drawing.Point(130, 90)
        Me.TXT0203.Name = "TXT0203"
        Me.TXT0203.Size = New System.Drawing.Size(180, 20)
        Me.TXT0203.TabIndex = 7
        '
        'LBL0204
        '
        Me.LBL0204.AutoSize = True
        Me.LBL0204.Location = New System.Drawing.Point(12, 119)
        Me.LBL0204.Name = "LBL0204"
        Me.LBL0204.TabIndex = 8
        Me.LBL0204.Text = "Admin user"
        '
        'TXT0204
        '
        Me.TXT0204.Location = New System.Drawing.Point(130, 116)
        Me.TXT0204.Name = "TXT0204"
        Me.TXT0204.Size = New System.Drawing.Size(180, 20)
        Me.TXT0204.TabIndex = 9
        '
        'LBL0205
        '
        Me.LBL0205.AutoSize = True
        Me.LBL0205.Location = New System.Drawing.Point(12, 145)
        Me.LBL0205.Name = "LBL0205"
        Me.LBL0205.TabIndex = 10
        Me.LBL0205.Text = "Admin password"
        '
        'TXT0205
        '
        Me.TXT0205.Location = New System.Drawing.Point(130, 142)
        Me.TXT0205.Name = "TXT0205"
        Me.TXT0205.Size = New System.Drawing.Size(180, 20)
        Me.TXT0205.TabIndex = 11
        Me.TXT0205.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        '
        'CHK0200
        '
        Me.CHK0200.Location = New System.Drawing.Point(12, 170)
        Me.CHK0200.Name = "CHK0200"
        Me.CHK0200.Size = New System.Drawing.Size(140, 20)
        Me.CHK0200.TabIndex = 12
        Me.CHK0200.Text = "Reuse queue"
        '
        'CHK0201
        '
        Me.CHK0201.Location = New System.Drawing.Point(170, 170)
        Me.CHK0201.Name = "CHK0201"
        Me.CHK0201.Size = New System.Drawing.Size(140, 20)
        Me.CHK0201.TabIndex = 13
        Me.CHK0201.Text = "Multiplotter"
        '
        'LBL0206
        '
        Me.LBL0206.AutoSize = True
        Me.LBL0206.Location = New System.Drawing.Point(12, 201)
        Me.LBL0206.Name = "LBL0206"
        Me.LBL0206.TabIndex = 14
        Me.LBL0206.Text = "Connection type"
        '
        'CMB0200
        '
        Me.CMB0200.Location = New System.Drawing.Point(130, 198)
        Me.CMB0200.Name = "CMB0200"
        Me.CMB0200.Size = New System.Drawing.Size(180, 21)
        Me.CMB0200.TabIndex = 15
        Me.CMB0200.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB0200.Items.AddRange(New Object() {"USB", "ETHERNET"})
        '
        'LBL0207
        '
        Me.LBL0207.AutoSize = True
        Me.LBL0207.Location = New System.Drawing.Point(12, 229)
        Me.LBL0207.Name = "LBL0207"
        Me.LBL0207.TabIndex = 16
        Me.LBL0207.Text = "Plotter IP address"
        '
        'TXT0206
        '
        Me.TXT0206.Location = New System.Drawing.Point(130, 226)
        Me.TXT0206.Name = "TXT0206"
        Me.TXT0206.Size = New System.Drawing.Size(180, 20)
        Me.TXT0206.TabIndex = 17
        '
        'LBL0208
        '
        Me.LBL0208.AutoSize = True
        Me.LBL0208.Location = New System.Drawing.Point(12, 255)
        Me.LBL0208.Name = "LBL0208"
        Me.LBL0208.TabIndex = 18
        Me.LBL0208.Text = "Plotter IP mask"
        '
        'TXT0207
        '
        Me.TXT0207.Location = New System.Drawing.Point(130, 252)
        Me.TXT0207.Name = "TXT0207"
        Me.TXT0207.Size = New System.Drawing.Size(180, 20)
        Me.TXT0207.TabIndex = 19
        '
        'LBL0209
        '
        Me.LBL0209.AutoSize = True
        Me.LBL0209.Location = New System.Drawing.Point(12, 281)
        Me.LBL0209.Name = "LBL0209"
        Me.LBL0209.TabIndex = 20
        Me.LBL0209.Text = "Plotter UDP port"
        '
        'TXT0208
        '
        Me.TXT0208.Location = New System.Drawing.Point(130, 278)
        Me.TXT0208.Name = "TXT0208"
        Me.TXT0208.Size = New System.Drawing.Size(180, 20)
        Me.TXT0208.TabIndex = 21
        '
        'CMD0202
        '
        Me.CMD0202.Location = New System.Drawing.Point(12, 314)
        Me.CMD0202.Name = "CMD0202"
        Me.CMD0202.Size = New System.Drawing.Size(298, 28)
        Me.CMD0202.TabIndex = 22
        Me.CMD0202.Text = "IP filters..."
        Me.CMD0202.UseVisualStyleBackColor = True
        '
        'CMD0200
        '
        Me.CMD0200.Location = New System.Drawing.Point(12, 370)
        Me.CMD0200.Name = "CMD0200"
        Me.CMD0200.Size = New System.Drawing.Size(140, 32)
        Me.CMD0200.TabIndex = 23
        Me.CMD0200.Text = "Accept"
        Me.CMD0200.UseVisualStyleBackColor = True
        '
        'CMD0201
        '
        Me.CMD0201.Location = New System.Drawing.Point(170, 370)
        Me.CMD0201.Name = "CMD0201"
        Me.CMD0201.Size = New System.Drawing.Size(140, 32)
        Me.CMD0201.TabIndex = 24
        Me.CMD0201.Text = "Cancel"
        Me.CMD0201.UseVisualStyleBackColor = True
        '
        'FRM0200
        '
        Me.AcceptButton = Me.CMD0200
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CMD0201
        Me.ClientSize = New System.Drawing.Size(330, 420)
        Me.Controls.Add(Me.CMD0201)
        Me.Controls.Add(Me.CMD0200)
        Me.Controls.Add(Me.CMD0202)
        Me.Controls.Add(Me.TXT0208)
        Me.Controls.Add(Me.LBL0209)
        Me.Controls.Add(Me.TXT0207)
        Me.Controls.Add(Me.LBL0208)
        Me.Controls.Add(Me.TXT0206)
        Me.Controls.Add(Me.LBL0207)
        Me.Controls.Add(Me.CMB0200)
        Me.Controls.Add(Me.LBL0206)
        Me.Controls.Add(Me.CHK0201)
        Me.Controls.Add(Me.CHK0200)
        Me.Controls.Add(Me.TXT0205)
        Me.Controls.Add(Me.LBL0205)
        Me.Controls.Add(Me.TXT0204)
        Me.Controls.Add(Me.LBL0204)
        Me.Controls.Add(Me.TXT0203)
        Me.Controls.Add(Me.LBL0203)
        Me.Controls.Add(Me.TXT0202)
        Me.Controls.Add(Me.LBL0202)
        Me.Controls.Add(Me.TXT0201)
        Me.Controls.Add(Me.LBL0201)
        Me.Controls.Add(Me.TXT0200)
        Me.Controls.Add(Me.LBL0200)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRM0200"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Server parameters"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LBL0200 As System.Windows.Forms.Label
    Friend WithEvents TXT0200 As System.Windows.Forms.TextBox
    Friend WithEvents LBL0201 As System.Windows.Forms.Label
    Friend WithEvents TXT0201 As System.Windows.Forms.TextBox
    Friend WithEvents LBL0202 As System.Windows.Forms.Label
    Friend WithEvents TXT0202 As System.Windows.Forms.TextBox
    Friend WithEvents LBL0203 As System.Windows.Forms.Label
    Friend WithEvents TXT0203 As System.Windows.Forms.TextBox
    Friend WithEvents LBL0204 As System.Windows.Forms.Label
    Friend WithEvents TXT0204 As System.Windows.Forms.TextBox
    Friend WithEvents LBL0205 As System.Windows.Forms.Label
    Friend WithEvents TXT0205 As System.Windows.Forms.TextBox
    Friend WithEvents CHK0200 As System.Windows.Forms.CheckBox
    Friend WithEvents CHK0201 As System.Windows.Forms.CheckBox
    Friend WithEvents LBL0206 As System.Windows.Forms.Label
    Friend WithEvents CMB0200 As System.Windows.Forms.ComboBox
    Friend WithEvents LBL0207 As System.Windows.Forms.Label
    Friend WithEvents TXT0206 As System.Windows.Forms.TextBox
    Friend WithEvents LBL0208 As System.Windows.Forms.Label
    Friend WithEvents TXT0207 As System.Windows.Forms.TextBox
    Friend WithEvents LBL0209 As System.Windows.Forms.Label
    Friend WithEvents TXT0208 As System.Windows.Forms.TextBox
    Friend WithEvents CMD0202 As System.Windows.Forms.Button
    Friend WithEvents CMD0200 As System.Windows.Forms.Button
    Friend WithEvents CMD0201 As System.Windows.Forms.Button
End Class
