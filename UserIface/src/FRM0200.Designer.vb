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
        Me.LST_Files = New System.Windows.Forms.ListBox
        Me.LBL0200 = New System.Windows.Forms.Label
        Me.TXT_Prio = New System.Windows.Forms.TextBox
        Me.LBL0201 = New System.Windows.Forms.Label
        Me.TXT_Scale = New System.Windows.Forms.TextBox
        Me.LBL0202 = New System.Windows.Forms.Label
        Me.TXT_Width = New System.Windows.Forms.TextBox
        Me.LBL0203 = New System.Windows.Forms.Label
        Me.TXT_Speed = New System.Windows.Forms.TextBox
        Me.LBL0204 = New System.Windows.Forms.Label
        Me.TXT_Copies = New System.Windows.Forms.TextBox
        Me.LBL0205 = New System.Windows.Forms.Label
        Me.TXT_Separation = New System.Windows.Forms.TextBox
        Me.LBL0206 = New System.Windows.Forms.Label
        Me.TXT_MinX = New System.Windows.Forms.TextBox
        Me.LBL0207 = New System.Windows.Forms.Label
        Me.TXT_MaxX = New System.Windows.Forms.TextBox
        Me.LBL0208 = New System.Windows.Forms.Label
        Me.CMB_Rotate = New System.Windows.Forms.ComboBox
        Me.CHK_Notch = New System.Windows.Forms.CheckBox
        Me.CHK_Split = New System.Windows.Forms.CheckBox
        Me.CHK_Direction = New System.Windows.Forms.CheckBox
        Me.CHK_InkBalance = New System.Windows.Forms.CheckBox
        Me.ButtonAccept = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'LST_Files
        '
        Me.LST_Files.Location = New System.Drawing.Point(12, 12)
        Me.LST_Files.Name = "LST_Files"
        Me.LST_Files.Size = New System.Drawing.Size(200, 240)
        Me.LST_Files.TabIndex = 0
        '
        'LBL0200
        '
        Me.LBL0200.Location = New System.Drawing.Point(224, 15)
        Me.LBL0200.Name = "LBL0200"
        Me.LBL0200.Size = New System.Drawing.Size(90, 16)
        Me.LBL0200.TabIndex = 1
        Me.LBL0200.Text = "Priority"
        '
        'TXT_Prio
        '
        Me.TXT_Prio.Location = New System.Drawing.Point(320, 12)
        Me.TXT_Prio.Name = "TXT_Prio"
        Me.TXT_Prio.Size = New System.Drawing.Size(70, 20)
        Me.TXT_Prio.TabIndex = 2
        '
        'LBL0201
        '
        Me.LBL0201.Location = New System.Drawing.Point(224, 43)
        Me.LBL0201.Name = "LBL0201"
        Me.LBL0201.Size = New System.Drawing.Size(90, 16)
        Me.LBL0201.TabIndex = 3
        Me.LBL0201.Text = "Scale (%)"
        '
        'TXT_Scale
        '
        Me.TXT_Scale.Location = New System.Drawing.Point(320, 40)
        Me.TXT_Scale.Name = "TXT_Scale"
        Me.TXT_Scale.Size = New System.Drawing.Size(70, 20)
        Me.TXT_Scale.TabIndex = 4
        '
        'LBL0202
        '
        Me.LBL0202.Location = New System.Drawing.Point(224, 71)
        Me.LBL0202.Name = "LBL0202"
        Me.LBL0202.Size = New System.Drawing.Size(90, 16)
        Me.LBL0202.TabIndex = 5
        Me.LBL0202.Text = "Line width"
        '
        'TXT_Width
        '
        Me.TXT_Width.Location = New System.Drawing.Point(320, 68)
        Me.TXT_Width.Name = "TXT_Width"
        Me.TXT_Width.Size = New System.Drawing.Size(70, 20)
        Me.TXT_Width.TabIndex = 6
        '
        'LBL0203
        '
        Me.LBL0203.Location = New System.Drawing.Point(224, 99)
        Me.LBL0203.Name = "LBL0203"
        Me.LBL0203.Size = New System.Drawing.Size(90, 16)
        Me.LBL0203.TabIndex = 7
        Me.LBL0203.Text = "Speed"
        '
        'TXT_Speed
        '
        Me.TXT_Speed.Location = New System.Drawing.Point(320, 96)
        Me.TXT_Speed.Name = "TXT_Speed"
        Me.TXT_Speed.Size = New System.Drawing.Size(70, 20)
        Me.TXT_Speed.TabIndex = 8
        '
        'LBL0204
        '
        Me.LBL0204.Location = New System.Drawing.Point(224, 127)
        Me.LBL0204.Name = "LBL0204"
        Me.LBL0204.Size = New System.Drawing.Size(90, 16)
        Me.LBL0204.TabIndex = 9
        Me.LBL0204.Text = "Copies"
        '
        'TXT_Copies
        '
        Me.TXT_Copies.Location = New System.Drawing.Point(320, 124)
        Me.TXT_Copies.Name = "TXT_Copies"
        Me.TXT_Copies.Size = New System.Drawing.Size(70, 20)
        Me.TXT_Copies.TabIndex = 10
        '
        'LBL0205
        '
        Me.LBL0205.Location = New System.Drawing.Point(224, 155)
        Me.LBL0205.Name = "LBL0205"
        Me.LBL0205.Size = New System.Drawing.Size(90, 16)
        Me.LBL0205.TabIndex = 11
        Me.LBL0205.Text = "Separation"
        '
        'TXT_Separation
        '
        Me.TXT_Separation.Location = New System.Drawing.Point(320, 152)
        Me.TXT_Separation.Name = "TXT_Separation"
        Me.TXT_Separation.Size = New System.Drawing.Size(70, 20)
        Me.TXT_Separation.TabIndex = 12
        '
        'LBL0206
        '
        Me.LBL0206.Location = New System.Drawing.Point(224, 183)
        Me.LBL0206.Name = "LBL0206"
        Me.LBL0206.Size = New System.Drawing.Size(90, 16)
        Me.LBL0206.TabIndex = 13
        Me.LBL0206.Text = "From (%)"
        '
        'TXT_MinX
        '
        Me.TXT_MinX.Location = New System.Drawing.Point(320, 180)
        Me.TXT_MinX.Name = "TXT_MinX"
        Me.TXT_MinX.Size = New System.Drawing.Size(70, 20)
        Me.TXT_MinX.TabIndex = 14
        '
        'LBL0207
        '
        Me.LBL0207.Location = New System.Drawing.Point(224, 211)
        Me.LBL0207.Name = "LBL0207"
        Me.LBL0207.Size = New System.Drawing.Size(90, 16)
        Me.LBL0207.TabIndex = 15
        Me.LBL0207.Text = "To (%)"
        '
        'TXT_MaxX
        '
        Me.TXT_MaxX.Location = New System.Drawing.Point(320, 208)
        Me.TXT_MaxX.Name = "TXT_MaxX"
        Me.TXT_MaxX.Size = New System.Drawing.Size(70, 20)
        Me.TXT_MaxX.TabIndex = 16
        '
        'LBL0208
        '
        Me.LBL0208.Location = New System.Drawing.Point(224, 239)
        Me.LBL0208.Name = "LBL0208"
        Me.LBL0208.Size = New System.Drawing.Size(90, 16)
        Me.LBL0208.TabIndex = 17
        Me.LBL0208.Text = "Rotation"
        '
        'CMB_Rotate
        '
        Me.CMB_Rotate.Location = New System.Drawing.Point(320, 236)
        Me.CMB_Rotate.Name = "CMB_Rotate"
        Me.CMB_Rotate.Size = New System.Drawing.Size(120, 21)
        Me.CMB_Rotate.TabIndex = 18
        Me.CMB_Rotate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'CHK_Notch
        '
        Me.CHK_Notch.Location = New System.Drawing.Point(12, 266)
        Me.CHK_Notch.Name = "CHK_Notch"
        Me.CHK_Notch.Size = New System.Drawing.Size(110, 20)
        Me.CHK_Notch.TabIndex = 19
        Me.CHK_Notch.Text = "Notches"
        Me.CHK_Notch.UseVisualStyleBackColor = True
        '
        'CHK_Split
        '
        Me.CHK_Split.Location = New System.Drawing.Point(124, 266)
        Me.CHK_Split.Name = "CHK_Split"
        Me.CHK_Split.Size = New System.Drawing.Size(100, 20)
        Me.CHK_Split.TabIndex = 20
        Me.CHK_Split.Text = "Split"
        Me.CHK_Split.UseVisualStyleBackColor = True
        '
        'CHK_Direction
        '
        Me.CHK_Direction.Location = New System.Drawing.Point(226, 266)
        Me.CHK_Direction.Name = "CHK_Direction"
        Me.CHK_Direction.Size = New System.Drawing.Size(120, 20)
        Me.CHK_Direction.TabIndex = 21
        Me.CHK_Direction.Text = "Single direction"
        Me.CHK_Direction.UseVisualStyleBackColor = True
        '
        'CHK_InkBalance
        '
        Me.CHK_InkBalance.Location = New System.Drawing.Point(348, 266)
        Me.CHK_InkBalance.Name = "CHK_InkBalance"
        Me.CHK_InkBalance.Size = New System.Drawing.Size(100, 20)
        Me.CHK_InkBalance.TabIndex = 22
        Me.CHK_InkBalance.Text = "Ink balance"
        Me.CHK_InkBalance.UseVisualStyleBackColor = True
        '
        'ButtonAccept
        '
        Me.ButtonAccept.Location = New System.Drawing.Point(270, 298)
        Me.ButtonAccept.Name = "ButtonAccept"
        Me.ButtonAccept.Size = New System.Drawing.Size(81, 23)
        Me.ButtonAccept.TabIndex = 23
        Me.ButtonAccept.Text = "Accept"
        Me.ButtonAccept.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(359, 298)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(81, 23)
        Me.ButtonCancel.TabIndex = 24
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'FRM0200
        '
        Me.AcceptButton = Me.ButtonAccept
        Me.CancelButton = Me.ButtonCancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(452, 334)
        Me.Controls.Add(Me.LST_Files)
        Me.Controls.Add(Me.LBL0200)
        Me.Controls.Add(Me.TXT_Prio)
        Me.Controls.Add(Me.LBL0201)
        Me.Controls.Add(Me.TXT_Scale)
        Me.Controls.Add(Me.LBL0202)
        Me.Controls.Add(Me.TXT_Width)
        Me.Controls.Add(Me.LBL0203)
        Me.Controls.Add(Me.TXT_Speed)
        Me.Controls.Add(Me.LBL0204)
        Me.Controls.Add(Me.TXT_Copies)
        Me.Controls.Add(Me.LBL0205)
        Me.Controls.Add(Me.TXT_Separation)
        Me.Controls.Add(Me.LBL0206)
        Me.Controls.Add(Me.TXT_MinX)
        Me.Controls.Add(Me.LBL0207)
        Me.Controls.Add(Me.TXT_MaxX)
        Me.Controls.Add(Me.LBL0208)
        Me.Controls.Add(Me.CMB_Rotate)
        Me.Controls.Add(Me.CHK_Notch)
        Me.Controls.Add(Me.CHK_Split)
        Me.Controls.Add(Me.CHK_Direction)
        Me.Controls.Add(Me.CHK_InkBalance)
        Me.Controls.Add(Me.ButtonAccept)
        Me.Controls.Add(Me.ButtonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRM0200"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Print parameters"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LST_Files As System.Windows.Forms.ListBox
    Friend WithEvents LBL0200 As System.Windows.Forms.Label
    Friend WithEvents TXT_Prio As System.Windows.Forms.TextBox
    Friend WithEvents LBL0201 As System.Windows.Forms.Label
    Friend WithEvents TXT_Scale As System.Windows.Forms.TextBox
    Friend WithEvents LBL0202 As System.Windows.Forms.Label
    Friend WithEvents TXT_Width As System.Windows.Forms.TextBox
    Friend WithEvents LBL0203 As System.Windows.Forms.Label
    Friend WithEvents TXT_Speed As System.Windows.Forms.TextBox
    Friend WithEvents LBL0204 As System.Windows.Forms.Label
    Friend WithEvents TXT_Copies As System.Windows.Forms.TextBox
    Friend WithEvents LBL0205 As System.Windows.Forms.Label
    Friend WithEvents TXT_Separation As System.Windows.Forms.TextBox
    Friend WithEvents LBL0206 As System.Windows.Forms.Label
    Friend WithEvents TXT_MinX As System.Windows.Forms.TextBox
    Friend WithEvents LBL0207 As System.Windows.Forms.Label
    Friend WithEvents TXT_MaxX As System.Windows.Forms.TextBox
    Friend WithEvents LBL0208 As System.Windows.Forms.Label
    Friend WithEvents CMB_Rotate As System.Windows.Forms.ComboBox
    Friend WithEvents CHK_Notch As System.Windows.Forms.CheckBox
    Friend WithEvents CHK_Split As System.Windows.Forms.CheckBox
    Friend WithEvents CHK_Direction As System.Windows.Forms.CheckBox
    Friend WithEvents CHK_InkBalance As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonAccept As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
End Class
