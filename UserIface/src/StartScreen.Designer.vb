<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StartScreen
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
    Friend WithEvents ApplicationTitle As System.Windows.Forms.Label
    Friend WithEvents Version As System.Windows.Forms.Label
    Friend WithEvents Dealer As System.Windows.Forms.Label

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StartScreen))
        Me.CompanyName = New System.Windows.Forms.Label
        Me.Version = New System.Windows.Forms.Label
        Me.Dealer = New System.Windows.Forms.Label
        Me.ApplicationTitle = New System.Windows.Forms.Label
        Me.ImageDist = New System.Windows.Forms.PictureBox
        CType(Me.ImageDist, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CompanyName
        '
        Me.CompanyName.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CompanyName.BackColor = System.Drawing.Color.Transparent
        Me.CompanyName.Font = New System.Drawing.Font("Arial", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CompanyName.ForeColor = System.Drawing.Color.Black
        Me.CompanyName.Location = New System.Drawing.Point(22, 91)
        Me.CompanyName.Name = "CompanyName"
        Me.CompanyName.Size = New System.Drawing.Size(137, 16)
        Me.CompanyName.TabIndex = 3
        Me.CompanyName.Text = "Manufacturer"
        Me.CompanyName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Version
        '
        Me.Version.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Version.BackColor = System.Drawing.Color.Transparent
        Me.Version.Font = New System.Drawing.Font("Arial", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Version.ForeColor = System.Drawing.Color.Black
        Me.Version.Location = New System.Drawing.Point(22, 75)
        Me.Version.Name = "Version"
        Me.Version.Size = New System.Drawing.Size(137, 16)
        Me.Version.TabIndex = 1
        Me.Version.Text = "Versión"
        Me.Version.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Dealer
        '
        Me.Dealer.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Dealer.BackColor = System.Drawing.Color.Transparent
        Me.Dealer.Font = New System.Drawing.Font("Arial", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dealer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Dealer.Location = New System.Drawing.Point(22, 132)
        Me.Dealer.Name = "Dealer"
        Me.Dealer.Size = New System.Drawing.Size(137, 16)
        Me.Dealer.TabIndex = 2
        Me.Dealer.Text = "Dealer"
        Me.Dealer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Dealer.Visible = False
        '
        'ApplicationTitle
        '
        Me.ApplicationTitle.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ApplicationTitle.BackColor = System.Drawing.Color.Transparent
        Me.ApplicationTitle.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ApplicationTitle.ForeColor = System.Drawing.Color.Black
        Me.ApplicationTitle.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ApplicationTitle.Location = New System.Drawing.Point(21, 44)
        Me.ApplicationTitle.Name = "ApplicationTitle"
        Me.ApplicationTitle.Size = New System.Drawing.Size(189, 31)
        Me.ApplicationTitle.TabIndex = 0
        Me.ApplicationTitle.Text = "Título"
        '
        'ImageDist
        '
        Me.ImageDist.Image = CType(resources.GetObject("ImageDist.Image"), System.Drawing.Image)
        Me.ImageDist.Location = New System.Drawing.Point(162, 2)
        Me.ImageDist.Name = "ImageDist"
        Me.ImageDist.Size = New System.Drawing.Size(192, 164)
        Me.ImageDist.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.ImageDist.TabIndex = 2
        Me.ImageDist.TabStop = False
        '
        'StartScreen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(356, 168)
        Me.ControlBox = False
        Me.Controls.Add(Me.Version)
        Me.Controls.Add(Me.ImageDist)
        Me.Controls.Add(Me.CompanyName)
        Me.Controls.Add(Me.Dealer)
        Me.Controls.Add(Me.ApplicationTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "StartScreen"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.ImageDist, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CompanyName As System.Windows.Forms.Label
    Friend WithEvents ImageDist As System.Windows.Forms.PictureBox
End Class
