<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM0800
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM0800))
        Me.LBL0801 = New System.Windows.Forms.Label()
        Me.CMD0801 = New System.Windows.Forms.Button()
        Me.DGV0801 = New System.Windows.Forms.DataGridView()
        Me.DGVName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGVValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TMR0801 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.DGV0801, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LBL0801
        '
        Me.LBL0801.AutoSize = True
        Me.LBL0801.Location = New System.Drawing.Point(18, 9)
        Me.LBL0801.Name = "LBL0801"
        Me.LBL0801.Size = New System.Drawing.Size(190, 13)
        Me.LBL0801.TabIndex = 1
        Me.LBL0801.Text = "Wait while Server generates Dump File"
        '
        'CMD0801
        '
        Me.CMD0801.Location = New System.Drawing.Point(226, 260)
        Me.CMD0801.Name = "CMD0801"
        Me.CMD0801.Size = New System.Drawing.Size(79, 25)
        Me.CMD0801.TabIndex = 2
        Me.CMD0801.Text = "Close"
        Me.CMD0801.UseVisualStyleBackColor = True
        '
        'DGV0801
        '
        Me.DGV0801.AllowUserToAddRows = False
        Me.DGV0801.AllowUserToDeleteRows = False
        Me.DGV0801.AllowUserToOrderColumns = True
        Me.DGV0801.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Sunken
        Me.DGV0801.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGV0801.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGVName, Me.DGVValue})
        Me.DGV0801.Location = New System.Drawing.Point(21, 33)
        Me.DGV0801.Name = "DGV0801"
        Me.DGV0801.ReadOnly = True
        Me.DGV0801.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV0801.Size = New System.Drawing.Size(285, 215)
        Me.DGV0801.TabIndex = 3
        '
        'DGVName
        '
        Me.DGVName.HeaderText = "Name"
        Me.DGVName.Name = "DGVName"
        Me.DGVName.ReadOnly = True
        '
        'DGVValue
        '
        Me.DGVValue.HeaderText = "Value"
        Me.DGVValue.Name = "DGVValue"
        Me.DGVValue.ReadOnly = True
        '
        'FRM0800
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(327, 296)
        Me.Controls.Add(Me.DGV0801)
        Me.Controls.Add(Me.CMD0801)
        Me.Controls.Add(Me.LBL0801)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRM0800"
        Me.ShowIcon = False
        Me.Text = "Dump view"
        CType(Me.DGV0801, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LBL0801 As System.Windows.Forms.Label
    Friend WithEvents CMD0801 As System.Windows.Forms.Button
    Friend WithEvents DGV0801 As System.Windows.Forms.DataGridView
    Friend WithEvents DGVName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGVValue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TMR0801 As System.Windows.Forms.Timer
End Class
