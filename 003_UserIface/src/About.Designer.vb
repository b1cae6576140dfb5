<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class About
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LBL_Product = New System.Windows.Forms.Label
        Me.LBL_Version = New System.Windows.Forms.Label
        Me.LBL_Dealer = New System.Windows.Forms.Label
        Me.ButtonAccept = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'LBL_Product
        '
        Me.LBL_Product.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LBL_Product.Location = New System.Drawing.Point(12, 12)
        Me.LBL_Product.Name = "LBL_Product"
        Me.LBL_Product.Size = New System.Drawing.Size(300, 24)
        Me.LBL_Product.TabIndex = 0
        Me.LBL_Product.Text = "Plotter Manager"
        '
        'LBL_Version
        '
        Me.LBL_Version.Location = New System.Drawing.Point(12, 42)
        Me.LBL_Version.Name = "LBL_Version"
        Me.LBL_Version.Size = New System.Drawing.Size(300, 20)
        Me.LBL_Version.TabIndex = 1
        Me.LBL_Version.Text = "Version"
        '
        'LBL_Dealer
        '
        Me.LBL_Dealer.Location = New System.Drawing.Point(12, 68)
        Me.LBL_Dealer.Name = "LBL_Dealer"
        Me.LBL_Dealer.Size = New System.Drawing.Size(300, 56)
        Me.LBL_Dealer.TabIndex = 2
        '
        'ButtonAccept
        '
        Me.ButtonAccept.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButtonAccept.Location = New System.Drawing.Point(231, 132)
        Me.ButtonAccept.Name = "ButtonAccept"
        Me.ButtonAccept.Size = New System.Drawing.Size(81, 23)
        Me.ButtonAccept.TabIndex = 3
        Me.ButtonAccept.Text = "Accept"
        Me.ButtonAccept.UseVisualStyleBackColor = True
        '
        'About
        '
        Me.AcceptButton = Me.ButtonAccept
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(324, 167)
        Me.Controls.Add(Me.LBL_Product)
        Me.Controls.Add(Me.LBL_Version)
        Me.Controls.Add(Me.LBL_Dealer)
        Me.Controls.Add(Me.ButtonAccept)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "About"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LBL_Product As System.Windows.Forms.Label
    Friend WithEvents LBL_Version As System.Windows.Forms.Label
    Friend WithEvents LBL_Dealer As System.Windows.Forms.Label
    Friend WithEvents ButtonAccept As System.Windows.Forms.Button
End Class
