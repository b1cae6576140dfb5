<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDump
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDump))
        Me.Path = New System.Windows.Forms.TextBox()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.LabelServer = New System.Windows.Forms.Label()
        Me.labelProcess = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ListBox = New System.Windows.Forms.ListBox()
        Me.ButtonBrowse = New System.Windows.Forms.Button()
        Me.GBProcess = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GBPath = New System.Windows.Forms.GroupBox()
        Me.GBProcess.SuspendLayout()
        Me.GBPath.SuspendLayout()
        Me.SuspendLayout()
        '
        'Path
        '
        Me.Path.Location = New System.Drawing.Point(17, 27)
        Me.Path.Name = "Path"
        Me.Path.Size = New System.Drawing.Size(227, 20)
        Me.Path.TabIndex = 0
        '
        'ButtonSave
        '
        Me.ButtonSave.Location = New System.Drawing.Point(159, 335)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(105, 30)
        Me.ButtonSave.TabIndex = 1
        Me.ButtonSave.Text = "Save"
        Me.ButtonSave.UseVisualStyleBackColor = True
        '
        'TextBox2
        '
        Me.TextBox2.Enabled = False
        Me.TextBox2.Location = New System.Drawing.Point(85, 23)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(187, 20)
        Me.TextBox2.TabIndex = 2
        '
        'LabelServer
        '
        Me.LabelServer.AutoSize = True
        Me.LabelServer.Location = New System.Drawing.Point(16, 26)
        Me.LabelServer.Name = "LabelServer"
        Me.LabelServer.Size = New System.Drawing.Size(38, 13)
        Me.LabelServer.TabIndex = 3
        Me.LabelServer.Text = "Server"
        '
        'labelProcess
        '
        Me.labelProcess.AutoSize = True
        Me.labelProcess.Location = New System.Drawing.Point(267, 64)
        Me.labelProcess.Name = "labelProcess"
        Me.labelProcess.Size = New System.Drawing.Size(71, 13)
        Me.labelProcess.TabIndex = 6
        Me.labelProcess.Text = "Process state"
        '
        'ListBox
        '
        Me.ListBox.FormattingEnabled = True
        Me.ListBox.Location = New System.Drawing.Point(85, 80)
        Me.ListBox.Name = "ListBox"
        Me.ListBox.Size = New System.Drawing.Size(265, 121)
        Me.ListBox.TabIndex = 7
        '
        'ButtonBrowse
        '
        Me.ButtonBrowse.Location = New System.Drawing.Point(260, 21)
        Me.ButtonBrowse.Name = "ButtonBrowse"
        Me.ButtonBrowse.Size = New System.Drawing.Size(110, 30)
        Me.ButtonBrowse.TabIndex = 8
        Me.ButtonBrowse.Text = "Browse..."
        Me.ButtonBrowse.UseVisualStyleBackColor = True
        '
        'GBProcess
        '
        Me.GBProcess.Controls.Add(Me.Label2)
        Me.GBProcess.Controls.Add(Me.ListBox)
        Me.GBProcess.Controls.Add(Me.labelProcess)
        Me.GBProcess.Controls.Add(Me.LabelServer)
        Me.GBProcess.Controls.Add(Me.TextBox2)
        Me.GBProcess.Location = New System.Drawing.Point(14, 10)
        Me.GBProcess.Name = "GBProcess"
        Me.GBProcess.Size = New System.Drawing.Size(385, 229)
        Me.GBProcess.TabIndex = 9
        Me.GBProcess.TabStop = False
        Me.GBProcess.Text = "Test process"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(248, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(13, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "0"
        '
        'GBPath
        '
        Me.GBPath.Controls.Add(Me.Path)
        Me.GBPath.Controls.Add(Me.ButtonBrowse)
        Me.GBPath.Location = New System.Drawing.Point(14, 256)
        Me.GBPath.Name = "GBPath"
        Me.GBPath.Size = New System.Drawing.Size(385, 64)
        Me.GBPath.TabIndex = 10
        Me.GBPath.TabStop = False
        Me.GBPath.Text = "Saving path"
        '
        'frmSelectPath
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(414, 381)
        Me.Controls.Add(Me.GBPath)
        Me.Controls.Add(Me.GBProcess)
        Me.Controls.Add(Me.ButtonSave)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSelectPath"
        Me.ShowIcon = False
        Me.Text = "Generate test"
        Me.GBProcess.ResumeLayout(False)
        Me.GBProcess.PerformLayout()
        Me.GBPath.ResumeLayout(False)
        Me.GBPath.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Path As System.Windows.Forms.TextBox
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents LabelServer As System.Windows.Forms.Label
    Friend WithEvents labelProcess As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ListBox As System.Windows.Forms.ListBox
    Friend WithEvents ButtonBrowse As System.Windows.Forms.Button
    Friend WithEvents GBProcess As System.Windows.Forms.GroupBox
    Friend WithEvents GBPath As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
