<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM0500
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
        Me.LBL0500 = New System.Windows.Forms.Label
        Me.LBL0501 = New System.Windows.Forms.Label
        Me.LBL0502 = New System.Windows.Forms.Label
        Me.LBL0503 = New System.Windows.Forms.Label
        Me.TXT_MinPrio = New System.Windows.Forms.TextBox
        Me.TXT_DefPrio = New System.Windows.Forms.TextBox
        Me.TXT_MaxPrio = New System.Windows.Forms.TextBox
        Me.LBL0504 = New System.Windows.Forms.Label
        Me.TXT_MinEscala = New System.Windows.Forms.TextBox
        Me.TXT_DefEscala = New System.Windows.Forms.TextBox
        Me.TXT_MaxEscala = New System.Windows.Forms.TextBox
        Me.LBL0505 = New System.Windows.Forms.Label
        Me.TXT_MinGruix = New System.Windows.Forms.TextBox
        Me.TXT_DefGruix = New System.Windows.Forms.TextBox
        Me.TXT_MaxGruix = New System.Windows.Forms.TextBox
        Me.LBL0506 = New System.Windows.Forms.Label
        Me.TXT_MinVelo = New System.Windows.Forms.TextBox
        Me.TXT_DefVelo = New System.Windows.Forms.TextBox
        Me.TXT_MaxVelo = New System.Windows.Forms.TextBox
        Me.LBL0507 = New System.Windows.Forms.Label
        Me.TXT_MinCopy = New System.Windows.Forms.TextBox
        Me.TXT_DefCopy = New System.Windows.Forms.TextBox
        Me.TXT_MaxCopy = New System.Windows.Forms.TextBox
        Me.LBL0508 = New System.Windows.Forms.Label
        Me.TXT_MinSeparation = New System.Windows.Forms.TextBox
        Me.TXT_DefSeparation = New System.Windows.Forms.TextBox
        Me.TXT_MaxSeparation = New System.Windows.Forms.TextBox
        Me.LBL0509 = New System.Windows.Forms.Label
        Me.CMB_Rotate = New System.Windows.Forms.ComboBox
        Me.CHK_AutoRotate = New System.Windows.Forms.CheckBox
        Me.CHK_Notch = New System.Windows.Forms.CheckBox
        Me.CHK_Split = New System.Windows.Forms.CheckBox
        Me.CHK_Direction = New System.Windows.Forms.CheckBox
        Me.CHK_InkBalance = New System.Windows.Forms.CheckBox
        Me.CHK_SaveInk = New System.Windows.Forms.CheckBox
        Me.ButtonAccept = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'LBL0500
        '
        Me.LBL0500.Location = New System.Drawing.Point(130, 12)
        Me.LBL0500.Name = "LBL0500"
        Me.LBL0500.Size = New System.Drawing.Size(70, 16)
        Me.LBL0500.TabIndex = 0
        Me.LBL0500.Text = "Minimum"
        '
        'LBL0501
        '
        Me.LBL0501.Location = New System.Drawing.Point(210, 12)
        Me.LBL0501.Name = "LBL0501"
        Me.LBL0501.Size = New System.Drawing.Size(70, 16)
        Me.LBL0501.TabIndex = 1
        Me.LBL0501.Text = "Default"
        '
        'LBL0502
        '
        Me.LBL0502.Location = New System.Drawing.Point(290, 12)
        Me.LBL0502.Name = "LBL0502"
        Me.LBL0502.Size = New System.Drawing.Size(70, 16)
        Me.LBL0502.TabIndex = 2
        Me.LBL0502.Text = "Maximum"
        '
        'LBL0503
        '
        Me.LBL0503.Location = New System.Drawing.Point(12, 37)
        Me.LBL0503.Name = "LBL0503"
        Me.LBL0503.Size = New System.Drawing.Size(110, 16)
        Me.LBL0503.TabIndex = 3
        Me.LBL0503.Text = "Priority"
        '
        'TXT_MinPrio
        '
        Me.TXT_MinPrio.Location = New System.Drawing.Point(130, 34)
        Me.TXT_MinPrio.Name = "TXT_MinPrio"
        Me.TXT_MinPrio.Size = New System.Drawing.Size(70, 20)
        Me.TXT_MinPrio.TabIndex = 4
        '
        'TXT_DefPrio
        '
        Me.TXT_DefPrio.Location = New System.Drawing.Point(210, 34)
        Me.TXT_DefPrio.Name = "TXT_DefPrio"
        Me.TXT_DefPrio.Size = New System.Drawing.Size(70, 20)
        Me.TXT_DefPrio.TabIndex = 5
        '
        'TXT_MaxPrio
        '
        Me.TXT_MaxPrio.Location = New System.Drawing.Point(290, 34)
        Me.TXT_MaxPrio.Name = "TXT_MaxPrio"
        Me.TXT_MaxPrio.Size = New System.Drawing.Size(70, 20)
        Me.TXT_MaxPrio.TabIndex = 6
        '
        'LBL0504
        '
        Me.LBL0504.Location = New System.Drawing.Point(12, 65)
        Me.LBL0504.Name = "LBL0504"
        Me.LBL0504.Size = New System.Drawing.Size(110, 16)
        Me.LBL0504.TabIndex = 7
        Me.LBL0504.Text = "Scale (%)"
        '
        'TXT_MinEscala
        '
        Me.TXT_MinEscala.Location = New System.Drawing.Point(130, 62)
        Me.TXT_MinEscala.Name = "TXT_MinEscala"
        Me.TXT_MinEscala.Size = New System.Drawing.Size(70, 20)
        Me.TXT_MinEscala.TabIndex = 8
        '
        'TXT_DefEscala
        '
        Me.TXT_DefEscala.Location = New System.Drawing.Point(210, 62)
        Me.TXT_DefEscala.Name = "TXT_DefEscala"
        Me.TXT_DefEscala.Size = New System.Drawing.Size(70, 20)
        Me.TXT_DefEscala.TabIndex = 9
        '
        'TXT_MaxEscala
        '
        Me.TXT_MaxEscala.Location = New System.Drawing.Point(290, 62)
        Me.TXT_MaxEscala.Name = "TXT_MaxEscala"
        Me.TXT_MaxEscala.Size = New System.Drawing.Size(70, 20)
        Me.TXT_MaxEscala.TabIndex = 10
        '
        'LBL0505
        '
        Me.LBL0505.Location = New System.Drawing.Point(12, 93)
        Me.LBL0505.Name = "LBL0505"
        Me.LBL0505.Size = New System.Drawing.Size(110, 16)
        Me.LBL0505.TabIndex = 11
        Me.LBL0505.Text = "Line width"
        '
        'TXT_MinGruix
        '
        Me.TXT_MinGruix.Location = New System.Drawing.Point(130, 90)
        Me.TXT_MinGruix.Name = "TXT_MinGruix"
        Me.TXT_MinGruix.Size = New System.Drawing.Size(70, 20)
        Me.TXT_MinGruix.TabIndex = 12
        '
        'TXT_DefGruix
        '
        Me.TXT_DefGruix.Location = New System.Drawing.Point(210, 90)
        Me.TXT_DefGruix.Name = "TXT_DefGruix"
        Me.TXT_DefGruix.Size = New System.Drawing.Size(70, 20)
        Me.TXT_DefGruix.TabIndex = 13
        '
        'TXT_MaxGruix
        '
        Me.TXT_MaxGruix.Location = New System.Drawing.Point(290, 90)
        Me.TXT_MaxGruix.Name = "TXT_MaxGruix"
        Me.TXT_MaxGruix.Size = New System.Drawing.Size(70, 20)
        Me.TXT_MaxGruix.TabIndex = 14
        '
        'LBL0506
        '
        Me.LBL0506.Location = New System.Drawing.Point(12, 121)
        Me.LBL0506.Name = "LBL0506"
        Me.LBL0506.Size = New System.Drawing.Size(110, 16)
        Me.LBL0506.TabIndex = 15
        Me.LBL0506.Text = "Speed"
        '
        'TXT_MinVelo
        '
        Me.TXT_MinVelo.Location = New System.Drawing.Point(130, 118)
        Me.TXT_MinVelo.Name = "TXT_MinVelo"
        Me.TXT_MinVelo.Size = New System.Drawing.Size(70, 20)
        Me.TXT_MinVelo.TabIndex = 16
        '
        'TXT_DefVelo
        '
        Me.TXT_DefVelo.Location = New System.Drawing.Point(210, 118)
        Me.TXT_DefVelo.Name = "TXT_DefVelo"
        Me.TXT_DefVelo.Size = New System.Drawing.Size(70, 20)
        Me.TXT_DefVelo.TabIndex = 17
        '
        'TXT_MaxVelo
        '
        Me.TXT_MaxVelo.Location = New System.Drawing.Point(290, 118)
        Me.TXT_MaxVelo.Name = "TXT_MaxVelo"
        Me.TXT_MaxVelo.Size = New System.Drawing.Size(70, 20)
        Me.TXT_MaxVelo.TabIndex = 18
        '
        'LBL0507
        '
        Me.LBL0507.Location = New System.Drawing.Point(12, 149)
        Me.LBL0507.Name = "LBL0507"
        Me.LBL0507.Size = New System.Drawing.Size(110, 16)
        Me.LBL0507.TabIndex = 19
        Me.LBL0507.Text = "Copies"
        '
        'TXT_MinCopy
        '
        Me.TXT_MinCopy.Location = New System.Drawing.Point(130, 146)
        Me.TXT_MinCopy.Name = "TXT_MinCopy"
        Me.TXT_MinCopy.Size = New System.Drawing.Size(70, 20)
        Me.TXT_MinCopy.TabIndex = 20
        '
        'TXT_DefCopy
        '
        Me.TXT_DefCopy.Location = New System.Drawing.Point(210, 146)
        Me.TXT_DefCopy.Name = "TXT_DefCopy"
        Me.TXT_DefCopy.Size = New System.Drawing.Size(70, 20)
        Me.TXT_DefCopy.TabIndex = 21
        '
        'TXT_MaxCopy
        '
        Me.TXT_MaxCopy.Location = New System.Drawing.Point(290, 146)
        Me.TXT_MaxCopy.Name = "TXT_MaxCopy"
        Me.TXT_MaxCopy.Size = New System.Drawing.Size(70, 20)
        Me.TXT_MaxCopy.TabIndex = 22
        '
        'LBL0508
        '
        Me.LBL0508.Location = New System.Drawing.Point(12, 177)
        Me.LBL0508.Name = "LBL0508"
        Me.LBL0508.Size = New System.Drawing.Size(110, 16)
        Me.LBL0508.TabIndex = 23
        Me.LBL0508.Text = "Separation"
        '
        'TXT_MinSeparation
        '
        Me.TXT_MinSeparation.Location = New System.Drawing.Point(130, 174)
        Me.TXT_MinSeparation.Name = "TXT_MinSeparation"
        Me.TXT_MinSeparation.Size = New System.Drawing.Size(70, 20)
        Me.TXT_MinSeparation.TabIndex = 24
        '
        'TXT_DefSeparation
        '
        Me.TXT_DefSeparation.Location = New System.Drawing.Point(210, 174)
        Me.TXT_DefSeparation.Name = "TXT_DefSeparation"
        Me.TXT_DefSeparation.Size = New System.Drawing.Size(70, 20)
        Me.TXT_DefSeparation.TabIndex = 25
        '
        'TXT_MaxSeparation
        '
        Me.TXT_MaxSeparation.Location = New System.Drawing.Point(290, 174)
        Me.TXT_MaxSeparation.Name = "TXT_MaxSeparation"
        Me.TXT_MaxSeparation.Size = New System.Drawing.Size(70, 20)
        Me.TXT_MaxSeparation.TabIndex = 26
        '
        'LBL0509
        '
        Me.LBL0509.Location = New System.Drawing.Point(12, 205)
        Me.LBL0509.Name = "LBL0509"
        Me.LBL0509.Size = New System.Drawing.Size(110, 16)
        Me.LBL0509.TabIndex = 27
        Me.LBL0509.Text = "Rotation"
        '
        'CMB_Rotate
        '
        Me.CMB_Rotate.Location = New System.Drawing.Point(130, 202)
        Me.CMB_Rotate.Name = "CMB_Rotate"
        Me.CMB_Rotate.Size = New System.Drawing.Size(150, 21)
        Me.CMB_Rotate.TabIndex = 28
        Me.CMB_Rotate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'CHK_AutoRotate
        '
        Me.CHK_AutoRotate.Location = New System.Drawing.Point(12, 232)
        Me.CHK_AutoRotate.Name = "CHK_AutoRotate"
        Me.CHK_AutoRotate.Size = New System.Drawing.Size(170, 20)
        Me.CHK_AutoRotate.TabIndex = 29
        Me.CHK_AutoRotate.Text = "Automatic rotation"
        Me.CHK_AutoRotate.UseVisualStyleBackColor = True
        '
        'CHK_Notch
        '
        Me.CHK_Notch.Location = New System.Drawing.Point(200, 232)
        Me.CHK_Notch.Name = "CHK_Notch"
        Me.CHK_Notch.Size = New System.Drawing.Size(170, 20)
        Me.CHK_Notch.TabIndex = 30
        Me.CHK_Notch.Text = "Notches"
        Me.CHK_Notch.UseVisualStyleBackColor = True
        '
        'CHK_Split
        '
        Me.CHK_Split.Location = New System.Drawing.Point(12, 256)
        Me.CHK_Split.Name = "CHK_Split"
        Me.CHK_Split.Size = New System.Drawing.Size(170, 20)
        Me.CHK_Split.TabIndex = 31
        Me.CHK_Split.Text = "Split"
        Me.CHK_Split.UseVisualStyleBackColor = True
        '
        'CHK_Direction
        '
        Me.CHK_Direction.Location = New System.Drawing.Point(200, 256)
        Me.CHK_Direction.Name = "CHK_Direction"
        Me.CHK_Direction.Size = New System.Drawing.Size(170, 20)
        Me.CHK_Direction.TabIndex = 32
        Me.CHK_Direction.Text = "Single direction"
        Me.CHK_Direction.UseVisualStyleBackColor = True
        '
        'CHK_InkBalance
        '
        Me.CHK_InkBalance.Location = New System.Drawing.Point(12, 280)
        Me.CHK_InkBalance.Name = "CHK_InkBalance"
        Me.CHK_InkBalance.Size = New System.Drawing.Size(170, 20)
        Me.CHK_InkBalance.TabIndex = 33
        Me.CHK_InkBalance.Text = "Ink balance"
        Me.CHK_InkBalance.UseVisualStyleBackColor = True
        '
        'CHK_SaveInk
        '
        Me.CHK_SaveInk.Location = New System.Drawing.Point(200, 280)
        Me.CHK_SaveInk.Name = "CHK_SaveInk"
        Me.CHK_SaveInk.Size = New System.Drawing.Size(170, 20)
        Me.CHK_SaveInk.TabIndex = 34
        Me.CHK_SaveInk.Text = "Save ink"
        Me.CHK_SaveInk.UseVisualStyleBackColor = True
        '
        'ButtonAccept
        '
        Me.ButtonAccept.Location = New System.Drawing.Point(200, 314)
        Me.ButtonAccept.Name = "ButtonAccept"
        Me.ButtonAccept.Size = New System.Drawing.Size(81, 23)
        Me.ButtonAccept.TabIndex = 35
        Me.ButtonAccept.Text = "Accept"
        Me.ButtonAccept.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(290, 314)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(81, 23)
        Me.ButtonCancel.TabIndex = 36
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'FRM0500
        '
        Me.AcceptButton = Me.ButtonAccept
        Me.CancelButton = Me.ButtonCancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 350)
        Me.Controls.Add(Me.LBL0500)
        Me.Controls.Add(Me.LBL0501)
        Me.Controls.Add(Me.LBL0502)
        Me.Controls.Add(Me.LBL0503)
        Me.Controls.Add(Me.TXT_MinPrio)
        Me.Controls.Add(Me.TXT_DefPrio)
        Me.Controls.Add(Me.TXT_MaxPrio)
        Me.Controls.Add(Me.LBL0504)
        Me.Controls.Add(Me.TXT_MinEscala)
        Me.Controls.Add(Me.TXT_DefEscala)
        Me.Controls.Add(Me.TXT_MaxEscala)
        Me.Controls.Add(Me.LBL0505)
        Me.Controls.Add(Me.TXT_MinGruix)
        Me.Controls.Add(Me.TXT_DefGruix)
        Me.Controls.Add(Me.TXT_MaxGruix)
        Me.Controls.Add(Me.LBL0506)
        Me.Controls.Add(Me.TXT_MinVelo)
        Me.Controls.Add(Me.TXT_DefVelo)
        Me.Controls.Add(Me.TXT_MaxVelo)
        Me.Controls.Add(Me.LBL0507)
        Me.Controls.Add(Me.TXT_MinCopy)
        Me.Controls.Add(Me.TXT_DefCopy)
        Me.Controls.Add(Me.TXT_MaxCopy)
        Me.Controls.Add(Me.LBL0508)
        Me.Controls.Add(Me.TXT_MinSeparation)
        Me.Controls.Add(Me.TXT_DefSeparation)
        Me.Controls.Add(Me.TXT_MaxSeparation)
        Me.Controls.Add(Me.LBL0509)
        Me.Controls.Add(Me.CMB_Rotate)
        Me.Controls.Add(Me.CHK_AutoRotate)
        Me.Controls.Add(Me.CHK_Notch)
        Me.Controls.Add(Me.CHK_Split)
        Me.Controls.Add(Me.CHK_Direction)
        Me.Controls.Add(Me.CHK_InkBalance)
        Me.Controls.Add(Me.CHK_SaveInk)
        Me.Controls.Add(Me.ButtonAccept)
        Me.Controls.Add(Me.ButtonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRM0500"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Default settings"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LBL0500 As System.Windows.Forms.Label
    Friend WithEvents LBL0501 As System.Windows.Forms.Label
    Friend WithEvents LBL0502 As System.Windows.Forms.Label
    Friend WithEvents LBL0503 As System.Windows.Forms.Label
    Friend WithEvents TXT_MinPrio As System.Windows.Forms.TextBox
    Friend WithEvents TXT_DefPrio As System.Windows.Forms.TextBox
    Friend WithEvents TXT_MaxPrio As System.Windows.Forms.TextBox
    Friend WithEvents LBL0504 As System.Windows.Forms.Label
    Friend WithEvents TXT_MinEscala As System.Windows.Forms.TextBox
    Friend WithEvents TXT_DefEscala As System.Windows.Forms.TextBox
    Friend WithEvents TXT_MaxEscala As System.Windows.Forms.TextBox
    Friend WithEvents LBL0505 As System.Windows.Forms.Label
    Friend WithEvents TXT_MinGruix As System.Windows.Forms.TextBox
    Friend WithEvents TXT_DefGruix As System.Windows.Forms.TextBox
    Friend WithEvents TXT_MaxGruix As System.Windows.Forms.TextBox
    Friend WithEvents LBL0506 As System.Windows.Forms.Label
    Friend WithEvents TXT_MinVelo As System.Windows.Forms.TextBox
    Friend WithEvents TXT_DefVelo As System.Windows.Forms.TextBox
    Friend WithEvents TXT_MaxVelo As System.Windows.Forms.TextBox
    Friend WithEvents LBL0507 As System.Windows.Forms.Label
    Friend WithEvents TXT_MinCopy As System.Windows.Forms.TextBox
    Friend WithEvents TXT_DefCopy As System.Windows.Forms.TextBox
    Friend WithEvents TXT_MaxCopy As System.Windows.Forms.TextBox
    Friend WithEvents LBL0508 As System.Windows.Forms.Label
    Friend WithEvents TXT_MinSeparation As System.Windows.Forms.TextBox
    Friend WithEvents TXT_DefSeparation As System.Windows.Forms.TextBox
    Friend WithEvents TXT_MaxSeparation As System.Windows.Forms.TextBox
    Friend WithEvents LBL0509 As System.Windows.Forms.Label
    Friend WithEvents CMB_Rotate As System.Windows.Forms.ComboBox
    Friend WithEvents CHK_AutoRotate As System.Windows.Forms.CheckBox
    Friend WithEvents CHK_Notch As System.Windows.Forms.CheckBox
    Friend WithEvents CHK_Split As System.Windows.Forms.CheckBox
    Friend WithEvents CHK_Direction As System.Windows.Forms.CheckBox
    Friend WithEvents CHK_InkBalance As System.Windows.Forms.CheckBox
    Friend WithEvents CHK_SaveInk As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonAccept As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
End Class
