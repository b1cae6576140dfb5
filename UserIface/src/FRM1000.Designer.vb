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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM1000))
        Me.CNT1000 = New System.Windows.Forms.GroupBox
        Me.DTG1000 = New System.Windows.Forms.DataGridView
        Me.ButtonExcel = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button2 = New System.Windows.Forms.Button
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.CNT1000.SuspendLayout()
        CType(Me.DTG1000, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CNT1000
        '
        Me.CNT1000.Controls.Add(Me.DTG1000)
        Me.CNT1000.Location = New System.Drawing.Point(15, 58)
        Me.CNT1000.Name = "CNT1000"
        Me.CNT1000.Size = New System.Drawing.Size(834, 406)
        Me.CNT1000.TabIndex = 2
        Me.CNT1000.TabStop = False
        '
        'DTG1000
        '
        Me.DTG1000.AllowUserToAddRows = False
        Me.DTG1000.AllowUserToDeleteRows = False
        Me.DTG1000.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DTG1000.Location = New System.Drawing.Point(18, 22)
        Me.DTG1000.Name = "DTG1000"
        Me.DTG1000.ReadOnly = True
        Me.DTG1000.Size = New System.Drawing.Size(796, 368)
        Me.DTG1000.TabIndex = 2
        '
        'ButtonExcel
        '
        Me.ButtonExcel.Image = CType(resources.GetObject("ButtonExcel.Image"), System.Drawing.Image)
        Me.ButtonExcel.Location = New System.Drawing.Point(16, 12)
        Me.ButtonExcel.Name = "ButtonExcel"
        Me.ButtonExcel.Size = New System.Drawing.Size(91, 43)
        Me.ButtonExcel.TabIndex = 3
        Me.ButtonExcel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.ButtonExcel, "Export to MS Excel")
        Me.ButtonExcel.UseVisualStyleBackColor = True
        Me.ButtonExcel.Visible = False
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(139, 12)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(91, 43)
        Me.Button2.TabIndex = 4
        Me.Button2.Text = "PRINT"
        Me.ToolTip1.SetToolTip(Me.Button2, "Export to MS Excel")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'FRM1000
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(864, 478)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.CNT1000)
        Me.Controls.Add(Me.ButtonExcel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(870, 510)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(870, 510)
        Me.Name = "FRM1000"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "History"
        Me.CNT1000.ResumeLayout(False)
        CType(Me.DTG1000, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CNT1000 As System.Windows.Forms.GroupBox
    Friend WithEvents DTG1000 As System.Windows.Forms.DataGridView
    Friend WithEvents ButtonExcel As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
End Class
