<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class unitSelector
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.txt = New System.Windows.Forms.Label
        Me.unitats = New System.Windows.Forms.ComboBox
        Me.num = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'txt
        '
        Me.txt.AutoSize = True
        Me.txt.Location = New System.Drawing.Point(115, 5)
        Me.txt.Name = "txt"
        Me.txt.Size = New System.Drawing.Size(16, 13)
        Me.txt.TabIndex = 8
        Me.txt.Text = "---"
        '
        'unitats
        '
        Me.unitats.FormattingEnabled = True
        Me.unitats.Items.AddRange(New Object() {"2", "4", "8", "16", "32"})
        Me.unitats.Location = New System.Drawing.Point(58, 2)
        Me.unitats.Name = "unitats"
        Me.unitats.Size = New System.Drawing.Size(51, 21)
        Me.unitats.TabIndex = 7
        '
        'num
        '
        Me.num.Location = New System.Drawing.Point(4, 2)
        Me.num.Name = "num"
        Me.num.Size = New System.Drawing.Size(48, 20)
        Me.num.TabIndex = 6
        Me.num.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'unitSelector
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txt)
        Me.Controls.Add(Me.unitats)
        Me.Controls.Add(Me.num)
        Me.Name = "unitSelector"
        Me.Size = New System.Drawing.Size(235, 24)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txt As System.Windows.Forms.Label
    Friend WithEvents unitats As System.Windows.Forms.ComboBox
    Friend WithEvents num As System.Windows.Forms.TextBox

End Class
