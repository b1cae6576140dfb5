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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM0400))
        Me.GBLanguage = New System.Windows.Forms.GroupBox()
        Me.PBLang = New System.Windows.Forms.PictureBox()
        Me.CBLanguage = New System.Windows.Forms.ComboBox()
        Me.LBLlanguage = New System.Windows.Forms.Label()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonAccept = New System.Windows.Forms.Button()
        Me.GBunits = New System.Windows.Forms.GroupBox()
        Me.PBUnits = New System.Windows.Forms.PictureBox()
        Me.CBUnits = New System.Windows.Forms.ComboBox()
        Me.LBLunits = New System.Windows.Forms.Label()
        Me.GBLanguage.SuspendLayout()
        CType(Me.PBLang, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GBunits.SuspendLayout()
        CType(Me.PBUnits, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GBLanguage
        '
        Me.GBLanguage.Controls.Add(Me.PBLang)
        Me.GBLanguage.Controls.Add(Me.CBLanguage)
        Me.GBLanguage.Controls.Add(Me.LBLlanguage)
        Me.GBLanguage.Location = New System.Drawing.Point(12, 6)
        Me.GBLanguage.Name = "GBLanguage"
        Me.GBLanguage.Size = New System.Drawing.Size(276, 80)
        Me.GBLanguage.TabIndex = 0
        Me.GBLanguage.TabStop = False
        '
        'PBLang
        '
        Me.PBLang.Image = CType(resources.GetObject("PBLang.Image"), System.Drawing.Image)
        Me.PBLang.Location = New System.Drawing.Point(28, 31)
        Me.PBLang.Name = "PBLang"
        Me.PBLang.Size = New System.Drawing.Size(38, 33)
        Me.PBLang.TabIndex = 6
        Me.PBLang.TabStop = False
        '
        'CBLanguage
        '
        Me.CBLanguage.FormattingEnabled = True
        Me.CBLanguage.Location = New System.Drawing.Point(112, 43)
        Me.CBLanguage.Name = "CBLanguage"
        Me.CBLanguage.Size = New System.Drawing.Size(146, 21)
        Me.CBLanguage.TabIndex = 1
        '
        'LBLlanguage
        '
        Me.LBLlanguage.AutoSize = True
        Me.LBLlanguage.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LBLlanguage.Location = New System.Drawing.Point(109, 18)
        Me.LBLlanguage.Name = "LBLlanguage"
        Me.LBLlanguage.Size = New System.Drawing.Size(58, 13)
        Me.LBLlanguage.TabIndex = 0
        Me.LBLlanguage.Text = "Language:"
        Me.LBLlanguage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(161, 196)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(86, 27)
        Me.ButtonCancel.TabIndex = 3
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonAccept
        '
        Me.ButtonAccept.Location = New System.Drawing.Point(69, 196)
        Me.ButtonAccept.Name = "ButtonAccept"
        Me.ButtonAccept.Size = New System.Drawing.Size(86, 27)
        Me.ButtonAccept.TabIndex = 2
        Me.ButtonAccept.Text = "Accept"
        Me.ButtonAccept.UseVisualStyleBackColor = True
        '
        'GBunits
        '
        Me.GBunits.Controls.Add(Me.PBUnits)
        Me.GBunits.Controls.Add(Me.CBUnits)
        Me.GBunits.Controls.Add(Me.LBLunits)
        Me.GBunits.Location = New System.Drawing.Point(12, 98)
        Me.GBunits.Name = "GBunits"
        Me.GBunits.Size = New System.Drawing.Size(276, 80)
        Me.GBunits.TabIndex = 1
        Me.GBunits.TabStop = False
        '
        'PBUnits
        '
        Me.PBUnits.Image = CType(resources.GetObject("PBUnits.Image"), System.Drawing.Image)
        Me.PBUnits.Location = New System.Drawing.Point(28, 32)
        Me.PBUnits.Name = "PBUnits"
        Me.PBUnits.Size = New System.Drawing.Size(31, 31)
        Me.PBUnits.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PBUnits.TabIndex = 7
        Me.PBUnits.TabStop = False
        '
        'CBUnits
        '
        Me.CBUnits.FormattingEnabled = True
        Me.CBUnits.Location = New System.Drawing.Point(112, 43)
        Me.CBUnits.Name = "CBUnits"
        Me.CBUnits.Size = New System.Drawing.Size(89, 21)
        Me.CBUnits.TabIndex = 1
        '
        'LBLunits
        '
        Me.LBLunits.AutoSize = True
        Me.LBLunits.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LBLunits.Location = New System.Drawing.Point(109, 22)
        Me.LBLunits.Name = "LBLunits"
        Me.LBLunits.Size = New System.Drawing.Size(34, 13)
        Me.LBLunits.TabIndex = 0
        Me.LBLunits.Text = "Units:"
        Me.LBLunits.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FRM0400
        '
        Me.AcceptButton = Me.ButtonAccept
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(300, 235)
        Me.Controls.Add(Me.GBunits)
        Me.Controls.Add(Me.GBLanguage)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonAccept)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRM0400"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Zone configuration"
        Me.GBLanguage.ResumeLayout(False)
        Me.GBLanguage.PerformLayout()
        CType(Me.PBLang, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GBunits.ResumeLayout(False)
        Me.GBunits.PerformLayout()
        CType(Me.PBUnits, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GBLanguage As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonAccept As System.Windows.Forms.Button
    Friend WithEvents CBLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents LBLlanguage As System.Windows.Forms.Label
    Friend WithEvents PBLang As System.Windows.Forms.PictureBox
    Friend WithEvents GBunits As System.Windows.Forms.GroupBox
    Friend WithEvents CBUnits As System.Windows.Forms.ComboBox
    Friend WithEvents LBLunits As System.Windows.Forms.Label
    Friend WithEvents PBUnits As System.Windows.Forms.PictureBox
End Class
