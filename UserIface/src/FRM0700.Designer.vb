<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM0700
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
        Me.LBL0700 = New System.Windows.Forms.Label
        Me.LBL0701 = New System.Windows.Forms.Label
        Me.LBL0702 = New System.Windows.Forms.Label
        Me.LBL0703 = New System.Windows.Forms.Label
        Me.TXT_Name0 = New System.Windows.Forms.TextBox
        Me.TXT_Ext0 = New System.Windows.Forms.TextBox
        Me.CMB_Unit0 = New System.Windows.Forms.ComboBox
        Me.TXT_Div0 = New System.Windows.Forms.TextBox
        Me.TXT_Name1 = New System.Windows.Forms.TextBox
        Me.TXT_Ext1 = New System.Windows.Forms.TextBox
        Me.CMB_Unit1 = New System.Windows.Forms.ComboBox
        Me.TXT_Div1 = New System.Windows.Forms.TextBox
        Me.TXT_Name2 = New System.Windows.Forms.TextBox
        Me.TXT_Ext2 = New System.Windows.Forms.TextBox
        Me.CMB_Unit2 = New System.Windows.Forms.ComboBox
        Me.TXT_Div2 = New System.Windows.Forms.TextBox
        Me.TXT_Name3 = New System.Windows.Forms.TextBox
        Me.TXT_Ext3 = New System.Windows.Forms.TextBox
        Me.CMB_Unit3 = New System.Windows.Forms.ComboBox
        Me.TXT_Div3 = New System.Windows.Forms.TextBox
        Me.TXT_Name4 = New System.Windows.Forms.TextBox
        Me.TXT_Ext4 = New System.Windows.Forms.TextBox
        Me.CMB_Unit4 = New System.Windows.Forms.ComboBox
        Me.TXT_Div4 = New System.Windows.Forms.TextBox
        Me.TXT_Name5 = New System.Windows.Forms.TextBox
        Me.TXT_Ext5 = New System.Windows.Forms.TextBox
        Me.CMB_Unit5 = New System.Windows.Forms.ComboBox
        Me.TXT_Div5 = New System.Windows.Forms.TextBox
        Me.ButtonAccept = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'LBL0700
        '
        Me.LBL0700.Location = New System.Drawing.Point(12, 12)
        Me.LBL0700.Name = "LBL0700"
        Me.LBL0700.Size = New System.Drawing.Size(90, 16)
        Me.LBL0700.TabIndex = 0
        Me.LBL0700.Text = "Name"
        '
        'LBL0701
        '
        Me.LBL0701.Location = New System.Drawing.Point(110, 12)
        Me.LBL0701.Name = "LBL0701"
        Me.LBL0701.Size = New System.Drawing.Size(180, 16)
        Me.LBL0701.TabIndex = 1
        Me.LBL0701.Text = "Extensions"
        '
        'LBL0702
        '
        Me.LBL0702.Location = New System.Drawing.Point(298, 12)
        Me.LBL0702.Name = "LBL0702"
        Me.LBL0702.Size = New System.Drawing.Size(70, 16)
        Me.LBL0702.TabIndex = 2
        Me.LBL0702.Text = "Unit"
        '
        'LBL0703
        '
        Me.LBL0703.Location = New System.Drawing.Point(376, 12)
        Me.LBL0703.Name = "LBL0703"
        Me.LBL0703.Size = New System.Drawing.Size(60, 16)
        Me.LBL0703.TabIndex = 3
        Me.LBL0703.Text = "Divisor"
        '
        'TXT_Name0
        '
        Me.TXT_Name0.Location = New System.Drawing.Point(12, 34)
        Me.TXT_Name0.Name = "TXT_Name0"
        Me.TXT_Name0.Size = New System.Drawing.Size(90, 20)
        Me.TXT_Name0.TabIndex = 4
        '
        'TXT_Ext0
        '
        Me.TXT_Ext0.Location = New System.Drawing.Point(110, 34)
        Me.TXT_Ext0.Name = "TXT_Ext0"
        Me.TXT_Ext0.Size = New System.Drawing.Size(180, 20)
        Me.TXT_Ext0.TabIndex = 5
        '
        'CMB_Unit0
        '
        Me.CMB_Unit0.Location = New System.Drawing.Point(298, 34)
        Me.CMB_Unit0.Name = "CMB_Unit0"
        Me.CMB_Unit0.Size = New System.Drawing.Size(70, 21)
        Me.CMB_Unit0.TabIndex = 6
        Me.CMB_Unit0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'TXT_Div0
        '
        Me.TXT_Div0.Location = New System.Drawing.Point(376, 34)
        Me.TXT_Div0.Name = "TXT_Div0"
        Me.TXT_Div0.Size = New System.Drawing.Size(60, 20)
        Me.TXT_Div0.TabIndex = 7
        '
        'TXT_Name1
        '
        Me.TXT_Name1.Location = New System.Drawing.Point(12, 62)
        Me.TXT_Name1.Name = "TXT_Name1"
        Me.TXT_Name1.Size = New System.Drawing.Size(90, 20)
        Me.TXT_Name1.TabIndex = 8
        '
        'TXT_Ext1
        '
        Me.TXT_Ext1.Location = New System.Drawing.Point(110, 62)
        Me.TXT_Ext1.Name = "TXT_Ext1"
        Me.TXT_Ext1.Size = New System.Drawing.Size(180, 20)
        Me.TXT_Ext1.TabIndex = 9
        '
        'CMB_Unit1
        '
        Me.CMB_Unit1.Location = New System.Drawing.Point(298, 62)
        Me.CMB_Unit1.Name = "CMB_Unit1"
        Me.CMB_Unit1.Size = New System.Drawing.Size(70, 21)
        Me.CMB_Unit1.TabIndex = 10
        Me.CMB_Unit1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'TXT_Div1
        '
        Me.TXT_Div1.Location = New System.Drawing.Point(376, 62)
        Me.TXT_Div1.Name = "TXT_Div1"
        Me.TXT_Div1.Size = New System.Drawing.Size(60, 20)
        Me.TXT_Div1.TabIndex = 11
        '
        'TXT_Name2
        '
        Me.TXT_Name2.Location = New System.Drawing.Point(12, 90)
        Me.TXT_Name2.Name = "TXT_Name2"
        Me.TXT_Name2.Size = New System.Drawing.Size(90, 20)
        Me.TXT_Name2.TabIndex = 12
        '
        'TXT_Ext2
        '
        Me.TXT_Ext2.Location = New System.Drawing.Point(110, 90)
        Me.TXT_Ext2.Name = "TXT_Ext2"
        Me.TXT_Ext2.Size = New System.Drawing.Size(180, 20)
        Me.TXT_Ext2.TabIndex = 13
        '
        'CMB_Unit2
        '
        Me.CMB_Unit2.Location = New System.Drawing.Point(298, 90)
        Me.CMB_Unit2.Name = "CMB_Unit2"
        Me.CMB_Unit2.Size = New System.Drawing.Size(70, 21)
        Me.CMB_Unit2.TabIndex = 14
        Me.CMB_Unit2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'TXT_Div2
        '
        Me.TXT_Div2.Location = New System.Drawing.Point(376, 90)
        Me.TXT_Div2.Name = "TXT_Div2"
        Me.TXT_Div2.Size = New System.Drawing.Size(60, 20)
        Me.TXT_Div2.TabIndex = 15
        '
        'TXT_Name3
        '
        Me.TXT_Name3.Location = New System.Drawing.Point(12, 118)
        Me.TXT_Name3.Name = "TXT_Name3"
        Me.TXT_Name3.Size = New System.Drawing.Size(90, 20)
        Me.TXT_Name3.TabIndex = 16
        '
        'TXT_Ext3
        '
        Me.TXT_Ext3.Location = New System.Drawing.Point(110, 118)
        Me.TXT_Ext3.Name = "TXT_Ext3"
        Me.TXT_Ext3.Size = New System.Drawing.Size(180, 20)
        Me.TXT_Ext3.TabIndex = 17
        '
        'CMB_Unit3
        '
        Me.CMB_Unit3.Location = New System.Drawing.Point(298, 118)
        Me.CMB_Unit3.Name = "CMB_Unit3"
        Me.CMB_Unit3.Size = New System.Drawing.Size(70, 21)
        Me.CMB_Unit3.TabIndex = 18
        Me.CMB_Unit3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'TXT_Div3
        '
        Me.TXT_Div3.Location = New System.Drawing.Point(376, 118)
        Me.TXT_Div3.Name = "TXT_Div3"
        Me.TXT_Div3.Size = New System.Drawing.Size(60, 20)
        Me.TXT_Div3.TabIndex = 19
        '
        'TXT_Name4
        '
        Me.TXT_Name4.Location = New System.Drawing.Point(12, 146)
        Me.TXT_Name4.Name = "TXT_Name4"
        Me.TXT_Name4.Size = New System.Drawing.Size(90, 20)
        Me.TXT_Name4.TabIndex = 20
        '
        'TXT_Ext4
        '
        Me.TXT_Ext4.Location = New System.Drawing.Point(110, 146)
        Me.TXT_Ext4.Name = "TXT_Ext4"
        Me.TXT_Ext4.Size = New System.Drawing.Size(180, 20)
        Me.TXT_Ext4.TabIndex = 21
        '
        'CMB_Unit4
        '
        Me.CMB_Unit4.Location = New System.Drawing.Point(298, 146)
        Me.CMB_Unit4.Name = "CMB_Unit4"
        Me.CMB_Unit4.Size = New System.Drawing.Size(70, 21)
        Me.CMB_Unit4.TabIndex = 22
        Me.CMB_Unit4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'TXT_Div4
        '
        Me.TXT_Div4.Location = New System.Drawing.Point(376, 146)
        Me.TXT_Div4.Name = "TXT_Div4"
        Me.TXT_Div4.Size = New System.Drawing.Size(60, 20)
        Me.TXT_Div4.TabIndex = 23
        '
        'TXT_Name5
        '
        Me.TXT_Name5.Location = New System.Drawing.Point(12, 174)
        Me.TXT_Name5.Name = "TXT_Name5"
        Me.TXT_Name5.Size = New System.Drawing.Size(90, 20)
        Me.TXT_Name5.TabIndex = 24
        '
        'TXT_Ext5
        '
        Me.TXT_Ext5.Location = New System.Drawing.Point(110, 174)
        Me.TXT_Ext5.Name = "TXT_Ext5"
        Me.TXT_Ext5.Size = New System.Drawing.Size(180, 20)
        Me.TXT_Ext5.TabIndex = 25
        '
        'CMB_Unit5
        '
        Me.CMB_Unit5.Location = New System.Drawing.Point(298, 174)
        Me.CMB_Unit5.Name = "CMB_Unit5"
        Me.CMB_Unit5.Size = New System.Drawing.Size(70, 21)
        Me.CMB_Unit5.TabIndex = 26
        Me.CMB_Unit5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'TXT_Div5
        '
        Me.TXT_Div5.Location = New System.Drawing.Point(376, 174)
        Me.TXT_Div5.Name = "TXT_Div5"
        Me.TXT_Div5.Size = New System.Drawing.Size(60, 20)
        Me.TXT_Div5.TabIndex = 27
        '
        'ButtonAccept
        '
        Me.ButtonAccept.Location = New System.Drawing.Point(266, 208)
        Me.ButtonAccept.Name = "ButtonAccept"
        Me.ButtonAccept.Size = New System.Drawing.Size(81, 23)
        Me.ButtonAccept.TabIndex = 28
        Me.ButtonAccept.Text = "Accept"
        Me.ButtonAccept.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(355, 208)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(81, 23)
        Me.ButtonCancel.TabIndex = 29
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'FRM0700
        '
        Me.AcceptButton = Me.ButtonAccept
        Me.CancelButton = Me.ButtonCancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(450, 244)
        Me.Controls.Add(Me.LBL0700)
        Me.Controls.Add(Me.LBL0701)
        Me.Controls.Add(Me.LBL0702)
        Me.Controls.Add(Me.LBL0703)
        Me.Controls.Add(Me.TXT_Name0)
        Me.Controls.Add(Me.TXT_Ext0)
        Me.Controls.Add(Me.CMB_Unit0)
        Me.Controls.Add(Me.TXT_Div0)
        Me.Controls.Add(Me.TXT_Name1)
        Me.Controls.Add(Me.TXT_Ext1)
        Me.Controls.Add(Me.CMB_Unit1)
        Me.Controls.Add(Me.TXT_Div1)
        Me.Controls.Add(Me.TXT_Name2)
        Me.Controls.Add(Me.TXT_Ext2)
        Me.Controls.Add(Me.CMB_Unit2)
        Me.Controls.Add(Me.TXT_Div2)
        Me.Controls.Add(Me.TXT_Name3)
        Me.Controls.Add(Me.TXT_Ext3)
        Me.Controls.Add(Me.CMB_Unit3)
        Me.Controls.Add(Me.TXT_Div3)
        Me.Controls.Add(Me.TXT_Name4)
        Me.Controls.Add(Me.TXT_Ext4)
        Me.Controls.Add(Me.CMB_Unit4)
        Me.Controls.Add(Me.TXT_Div4)
        Me.Controls.Add(Me.TXT_Name5)
        Me.Controls.Add(Me.TXT_Ext5)
        Me.Controls.Add(Me.CMB_Unit5)
        Me.Controls.Add(Me.TXT_Div5)
        Me.Controls.Add(Me.ButtonAccept)
        Me.Controls.Add(Me.ButtonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRM0700"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Extensions"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LBL0700 As System.Windows.Forms.Label
    Friend WithEvents LBL0701 As System.Windows.Forms.Label
    Friend WithEvents LBL0702 As System.Windows.Forms.Label
    Friend WithEvents LBL0703 As System.Windows.Forms.Label
    Friend WithEvents TXT_Name0 As System.Windows.Forms.TextBox
    Friend WithEvents TXT_Ext0 As System.Windows.Forms.TextBox
    Friend WithEvents CMB_Unit0 As System.Windows.Forms.ComboBox
    Friend WithEvents TXT_Div0 As System.Windows.Forms.TextBox
    Friend WithEvents TXT_Name1 As System.Windows.Forms.TextBox
    Friend WithEvents TXT_Ext1 As System.Windows.Forms.TextBox
    Friend WithEvents CMB_Unit1 As System.Windows.Forms.ComboBox
    Friend WithEvents TXT_Div1 As System.Windows.Forms.TextBox
    Friend WithEvents TXT_Name2 As System.Windows.Forms.TextBox
    Friend WithEvents TXT_Ext2 As System.Windows.Forms.TextBox
    Friend WithEvents CMB_Unit2 As System.Windows.Forms.ComboBox
    Friend WithEvents TXT_Div2 As System.Windows.Forms.TextBox
    Friend WithEvents TXT_Name3 As System.Windows.Forms.TextBox
    Friend WithEvents TXT_Ext3 As System.Windows.Forms.TextBox
    Friend WithEvents CMB_Unit3 As System.Windows.Forms.ComboBox
    Friend WithEvents TXT_Div3 As System.Windows.Forms.TextBox
    Friend WithEvents TXT_Name4 As System.Windows.Forms.TextBox
    Friend WithEvents TXT_Ext4 As System.Windows.Forms.TextBox
    Friend WithEvents CMB_Unit4 As System.Windows.Forms.ComboBox
    Friend WithEvents TXT_Div4 As System.Windows.Forms.TextBox
    Friend WithEvents TXT_Name5 As System.Windows.Forms.TextBox
    Friend WithEvents TXT_Ext5 As System.Windows.Forms.TextBox
    Friend WithEvents CMB_Unit5 As System.Windows.Forms.ComboBox
    Friend WithEvents TXT_Div5 As System.Windows.Forms.TextBox
    Friend WithEvents ButtonAccept As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
End Class
