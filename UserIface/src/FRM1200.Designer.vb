<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM1200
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
        Me.components = New System.ComponentModel.Container
        Me.PIC_Preview = New System.Windows.Forms.PictureBox
        Me.GB_information = New System.Windows.Forms.GroupBox
        Me.LBL_Name = New System.Windows.Forms.Label
        Me.LBL_Size = New System.Windows.Forms.Label
        Me.PercentPrint = New System.Windows.Forms.Label
        Me.ICON_PLT_STATE = New System.Windows.Forms.PictureBox
        Me.GB_controls = New System.Windows.Forms.GroupBox
        Me.LBL1200 = New System.Windows.Forms.Label
        Me.TRB0600 = New System.Windows.Forms.TrackBar
        Me.LBL1201 = New System.Windows.Forms.Label
        Me.TRB0601 = New System.Windows.Forms.TrackBar
        Me.ICON_PRINT = New System.Windows.Forms.PictureBox
        Me.LBL1202 = New System.Windows.Forms.Label
        Me.TimerPreviewPrint = New System.Windows.Forms.Timer(Me.components)
        Me.GB_information.SuspendLayout()
        Me.GB_controls.SuspendLayout()
        CType(Me.PIC_Preview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ICON_PLT_STATE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TRB0600, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TRB0601, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ICON_PRINT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PIC_Preview
        '
        Me.PIC_Preview.Location = New System.Drawing.Point(12, 12)
        Me.PIC_Preview.Name = "PIC_Preview"
        Me.PIC_Preview.Size = New System.Drawing.Size(600, 400)
        Me.PIC_Preview.TabIndex = 0
        Me.PIC_Preview.BackColor = System.Drawing.Color.White
        Me.PIC_Preview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PIC_Preview.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        '
        'GB_information
        '
        Me.GB_information.Controls.Add(Me.LBL_Name)
        Me.GB_information.Controls.Add(Me.LBL_Size)
        Me.GB_information.Controls.Add(Me.PercentPrint)
        Me.GB_information.Controls.Add(Me.ICON_PLT_STATE)
        Me.GB_information.Location = New System.Drawing.Point(624, 12)
        Me.GB_information.Name = "GB_information"
        Me.GB_information.Size = New System.Drawing.Size(200, 110)
        Me.GB_information.TabIndex = 1
        Me.GB_information.Text = "Information"
        Me.GB_information.TabStop = False
        '
        'LBL_Name
        '
        Me.LBL_Name.Location = New System.Drawing.Point(10, 20)
        Me.LBL_Name.Name = "LBL_Name"
        Me.LBL_Name.Size = New System.Drawing.Size(180, 32)
        Me.LBL_Name.TabIndex = 2
        Me.LBL_Name.Text = ""
        '
        'LBL_Size
        '
        Me.LBL_Size.Location = New System.Drawing.Point(10, 56)
        Me.LBL_Size.Name = "LBL_Size"
        Me.LBL_Size.Size = New System.Drawing.Size(180, 20)
        Me.LBL_Size.TabIndex = 3
        Me.LBL_Size.Text = ""
        '
        'PercentPrint
        '
        Me.PercentPrint.Location = New System.Drawing.Point(10, 80)
        Me.PercentPrint.Name = "PercentPrint"
        Me.PercentPrint.Size = New System.Drawing.Size(100, 20)
        Me.PercentPrint.TabIndex = 4
        Me.PercentPrint.Text = "0 %"
        '
        'ICON_PLT_STATE
        '
        Me.ICON_PLT_STATE.Location = New System.Drawing.Point(150, 76)
        Me.ICON_PLT_STATE.Name = "ICON_PLT_STATE"
        Me.ICON_PLT_STATE.Size = New System.Drawing.Size(24, 24)
        Me.ICON_PLT_STATE.TabIndex = 5
        '
        'GB_controls
        '
        Me.GB_controls.Controls.Add(Me.LBL1200)
        Me.GB_controls.Controls.Add(Me.TRB0600)
        Me.GB_controls.Controls.Add(Me.LBL1201)
        Me.GB_controls.Controls.Add(Me.TRB0601)
        Me.GB_controls.Location = New System.Drawing.Point(624, 130)
        Me.GB_controls.Name = "GB_controls"
        Me.GB_controls.Size = New System.Drawing.Size(200, 170)
        Me.GB_controls.TabIndex = 6
        Me.GB_controls.Text = "Strips to print"
        Me.GB_controls.TabStop = False
        '
        'LBL1200
        '
        Me.LBL1200.Location = New System.Drawing.Point(10, 20)
        Me.LBL1200.Name = "LBL1200"
        Me.LBL1200.Size = New System.Drawing.Size(180, 16)
        Me.LBL1200.TabIndex = 7
        Me.LBL1200.Text = "From (%)"
        '
        'TRB0600
        '
        Me.TRB0600.Location = New System.Drawing.Point(10, 38)
        Me.TRB0600.Name = "TRB0600"
        Me.TRB0600.Size = New System.Drawing.Size(180, 45)
        Me.TRB0600.TabIndex = 8
        Me.TRB0600.Maximum = 100
        Me.TRB0600.TickFrequency = 10
        '
        'LBL1201
        '
        Me.LBL1201.Location = New System.Drawing.Point(10, 86)
        Me.LBL1201.Name = "LBL1201"
        Me.LBL1201.Size = New System.Drawing.Size(180, 16)
        Me.LBL1201.TabIndex = 9
        Me.LBL1201.Text = "To (%)"
        '
        'TRB0601
        '
        Me.TRB0601.Location = New System.Drawing.Point(10, 104)
        Me.TRB0601.Name = "TRB0601"
        Me.TRB0601.Size = New System.Drawing.Size(180, 45)
        Me.TRB0601.TabIndex = 10
        Me.TRB0601.Maximum = 100
        Me.TRB0601.TickFrequency = 10
        Me.TRB0601.Value = 100
        '
        'ICON_PRINT
        '
        Me.ICON_PRINT.Location = New System.Drawing.Point(624, 312)
        Me.ICON_PRINT.Name = "ICON_PRINT"
        Me.ICON_PRINT.Size = New System.Drawing.Size(48, 48)
        Me.ICON_PRINT.TabIndex = 11
        Me.ICON_PRINT.BackColor = System.Drawing.Color.LightGray
        Me.ICON_PRINT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ICON_PRINT.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'LBL1202
        '
        Me.LBL1202.Location = New System.Drawing.Point(680, 326)
        Me.LBL1202.Name = "LBL1202"
        Me.LBL1202.Size = New System.Drawing.Size(100, 20)
        Me.LBL1202.TabIndex = 12
        Me.LBL1202.Text = "Print"
        '
        'TimerPreviewPrint
        '
        Me.TimerPreviewPrint.Interval = 1000
        '
        'FRM1200
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(836, 424)
        Me.Controls.Add(Me.PIC_Preview)
        Me.Controls.Add(Me.GB_information)
        Me.Controls.Add(Me.GB_controls)
        Me.Controls.Add(Me.ICON_PRINT)
        Me.Controls.Add(Me.LBL1202)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRM1200"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Preview"
        Me.GB_information.ResumeLayout(False)
        Me.GB_controls.ResumeLayout(False)
        CType(Me.PIC_Preview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ICON_PLT_STATE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TRB0600, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TRB0601, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ICON_PRINT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PIC_Preview As System.Windows.Forms.PictureBox
    Friend WithEvents GB_information As System.Windows.Forms.GroupBox
    Friend WithEvents LBL_Name As System.Windows.Forms.Label
    Friend WithEvents LBL_Size As System.Windows.Forms.Label
    Friend WithEvents PercentPrint As System.Windows.Forms.Label
    Friend WithEvents ICON_PLT_STATE As System.Windows.Forms.PictureBox
    Friend WithEvents GB_controls As System.Windows.Forms.GroupBox
    Friend WithEvents LBL1200 As System.Windows.Forms.Label
    Friend WithEvents TRB0600 As System.Windows.Forms.TrackBar
    Friend WithEvents LBL1201 As System.Windows.Forms.Label
    Friend WithEvents TRB0601 As System.Windows.Forms.TrackBar
    Friend WithEvents ICON_PRINT As System.Windows.Forms.PictureBox
    Friend WithEvents LBL1202 As System.Windows.Forms.Label
    Friend WithEvents TimerPreviewPrint As System.Windows.Forms.Timer
End Class
