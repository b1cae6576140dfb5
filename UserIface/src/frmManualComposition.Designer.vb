<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManualComposition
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmManualComposition))
        Me.PIC_preview = New System.Windows.Forms.PictureBox()
        Me.Button_ComposeAndPrint = New System.Windows.Forms.Button()
        Me.CHKList_MarkerName = New System.Windows.Forms.CheckedListBox()
        Me.Button_Select = New System.Windows.Forms.Button()
        Me.Button_Unselect = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        CType(Me.PIC_preview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PIC_preview
        '
        Me.PIC_preview.Location = New System.Drawing.Point(12, 327)
        Me.PIC_preview.Name = "PIC_preview"
        Me.PIC_preview.Size = New System.Drawing.Size(71, 39)
        Me.PIC_preview.TabIndex = 1
        Me.PIC_preview.TabStop = False
        '
        'Button_ComposeAndPrint
        '
        Me.Button_ComposeAndPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_ComposeAndPrint.Location = New System.Drawing.Point(77, 340)
        Me.Button_ComposeAndPrint.Name = "Button_ComposeAndPrint"
        Me.Button_ComposeAndPrint.Size = New System.Drawing.Size(208, 26)
        Me.Button_ComposeAndPrint.TabIndex = 4
        Me.Button_ComposeAndPrint.Text = "Compose and print"
        Me.Button_ComposeAndPrint.UseVisualStyleBackColor = True
        '
        'CHKList_MarkerName
        '
        Me.CHKList_MarkerName.FormattingEnabled = True
        Me.CHKList_MarkerName.HorizontalScrollbar = True
        Me.CHKList_MarkerName.Location = New System.Drawing.Point(15, 49)
        Me.CHKList_MarkerName.Name = "CHKList_MarkerName"
        Me.CHKList_MarkerName.Size = New System.Drawing.Size(334, 274)
        Me.CHKList_MarkerName.TabIndex = 2
        '
        'Button_Select
        '
        Me.Button_Select.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Select.Location = New System.Drawing.Point(15, 11)
        Me.Button_Select.Name = "Button_Select"
        Me.Button_Select.Size = New System.Drawing.Size(164, 26)
        Me.Button_Select.TabIndex = 0
        Me.Button_Select.Text = "Select all"
        Me.Button_Select.UseVisualStyleBackColor = True
        '
        'Button_Unselect
        '
        Me.Button_Unselect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Unselect.Location = New System.Drawing.Point(185, 11)
        Me.Button_Unselect.Name = "Button_Unselect"
        Me.Button_Unselect.Size = New System.Drawing.Size(164, 26)
        Me.Button_Unselect.TabIndex = 1
        Me.Button_Unselect.Text = "Unselect all"
        Me.Button_Unselect.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonCancel.Location = New System.Drawing.Point(99, 177)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(164, 26)
        Me.ButtonCancel.TabIndex = 3
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'frmManualComposition
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(363, 381)
        Me.Controls.Add(Me.Button_Unselect)
        Me.Controls.Add(Me.Button_Select)
        Me.Controls.Add(Me.CHKList_MarkerName)
        Me.Controls.Add(Me.Button_ComposeAndPrint)
        Me.Controls.Add(Me.PIC_preview)
        Me.Controls.Add(Me.ButtonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmManualComposition"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Manual folder composition"
        CType(Me.PIC_preview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PIC_preview As System.Windows.Forms.PictureBox
    Friend WithEvents Button_ComposeAndPrint As System.Windows.Forms.Button
    Friend WithEvents CHKList_MarkerName As System.Windows.Forms.CheckedListBox
    Friend WithEvents Button_Select As System.Windows.Forms.Button
    Friend WithEvents Button_Unselect As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
End Class
