<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM1400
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM1400))
        Me.GBcompose = New System.Windows.Forms.GroupBox
        Me.PaperSize = New System.Windows.Forms.TextBox
        Me.Button_Delete = New System.Windows.Forms.Button
        Me.FilesComposeList = New System.Windows.Forms.DataGridView
        Me.filename = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.copies = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GBadvanced = New System.Windows.Forms.GroupBox
        Me.CB_separation = New System.Windows.Forms.ComboBox
        Me.Files_sep = New System.Windows.Forms.Label
        Me.CHK_Crop = New System.Windows.Forms.CheckBox
        Me.PBPreview = New System.Windows.Forms.PictureBox
        Me.PBPrint = New System.Windows.Forms.PictureBox
        Me.FileNum = New System.Windows.Forms.Label
        Me.LBLnumfiles = New System.Windows.Forms.Label
        Me.ButtonEscape = New System.Windows.Forms.Button
        Me.CompositionName = New System.Windows.Forms.TextBox
        Me.ButtonPrint = New System.Windows.Forms.Button
        Me.LBLfilename = New System.Windows.Forms.Label
        Me.Button_DeleteAll = New System.Windows.Forms.Button
        Me.LBLpapersize = New System.Windows.Forms.Label
        Me.GBadd = New System.Windows.Forms.GroupBox
        Me.FileSize = New System.Windows.Forms.Label
        Me.FileType = New System.Windows.Forms.Label
        Me.LBLfilesize = New System.Windows.Forms.Label
        Me.LBLfileType = New System.Windows.Forms.Label
        Me.Button_AddMultiple = New System.Windows.Forms.Button
        Me.Button_AddSingle = New System.Windows.Forms.Button
        Me.TXT1400 = New System.Windows.Forms.TextBox
        Me.Button_file = New System.Windows.Forms.Button
        Me.PIC_preview = New System.Windows.Forms.PictureBox
        Me.GBcompose.SuspendLayout()
        CType(Me.FilesComposeList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GBadvanced.SuspendLayout()
        CType(Me.PBPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GBadd.SuspendLayout()
        CType(Me.PIC_preview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GBcompose
        '
        Me.GBcompose.Controls.Add(Me.PaperSize)
        Me.GBcompose.Controls.Add(Me.Button_Delete)
        Me.GBcompose.Controls.Add(Me.FilesComposeList)
        Me.GBcompose.Controls.Add(Me.GBadvanced)
        Me.GBcompose.Controls.Add(Me.PBPreview)
        Me.GBcompose.Controls.Add(Me.PBPrint)
        Me.GBcompose.Controls.Add(Me.FileNum)
        Me.GBcompose.Controls.Add(Me.LBLnumfiles)
        Me.GBcompose.Controls.Add(Me.ButtonEscape)
        Me.GBcompose.Controls.Add(Me.CompositionName)
        Me.GBcompose.Controls.Add(Me.ButtonPrint)
        Me.GBcompose.Controls.Add(Me.LBLfilename)
        Me.GBcompose.Controls.Add(Me.Button_DeleteAll)
        Me.GBcompose.Controls.Add(Me.LBLpapersize)
        Me.GBcompose.Location = New System.Drawing.Point(17, 261)
        Me.GBcompose.Name = "GBcompose"
        Me.GBcompose.Size = New System.Drawing.Size(511, 298)
        Me.GBcompose.TabIndex = 1
        Me.GBcompose.TabStop = False
        Me.GBcompose.Text = "Files to compose"
        '
        'PaperSize
        '
        Me.PaperSize.Location = New System.Drawing.Point(21, 158)
        Me.PaperSize.MaxLength = 4
        Me.PaperSize.Name = "PaperSize"
        Me.PaperSize.Size = New System.Drawing.Size(50, 20)
        Me.PaperSize.TabIndex = 7
        '
        'Button_Delete
        '
        Me.Button_Delete.Enabled = False
        Me.Button_Delete.Location = New System.Drawing.Point(290, 28)
        Me.Button_Delete.Name = "Button_Delete"
        Me.Button_Delete.Size = New System.Drawing.Size(98, 25)
        Me.Button_Delete.TabIndex = 1
        Me.Button_Delete.Text = "Delete"
        Me.Button_Delete.UseVisualStyleBackColor = True
        Me.Button_Delete.Visible = False
        '
        'FilesComposeList
        '
        Me.FilesComposeList.AllowUserToAddRows = False
        Me.FilesComposeList.AllowUserToResizeColumns = False
        Me.FilesComposeList.AllowUserToResizeRows = False
        Me.FilesComposeList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.FilesComposeList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.filename, Me.copies})
        Me.FilesComposeList.Location = New System.Drawing.Point(21, 28)
        Me.FilesComposeList.Name = "FilesComposeList"
        Me.FilesComposeList.ReadOnly = True
        Me.FilesComposeList.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.FilesComposeList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.FilesComposeList.Size = New System.Drawing.Size(253, 117)
        Me.FilesComposeList.TabIndex = 0
        '
        'filename
        '
        Me.filename.HeaderText = "Filename"
        Me.filename.Name = "filename"
        Me.filename.ReadOnly = True
        Me.filename.Width = 150
        '
        'copies
        '
        Me.copies.HeaderText = "Copies"
        Me.copies.Name = "copies"
        Me.copies.ReadOnly = True
        Me.copies.Width = 60
        '
        'GBadvanced
        '
        Me.GBadvanced.Controls.Add(Me.CB_separation)
        Me.GBadvanced.Controls.Add(Me.Files_sep)
        Me.GBadvanced.Controls.Add(Me.CHK_Crop)
        Me.GBadvanced.Location = New System.Drawing.Point(18, 191)
        Me.GBadvanced.Name = "GBadvanced"
        Me.GBadvanced.Size = New System.Drawing.Size(256, 88)
        Me.GBadvanced.TabIndex = 9
        Me.GBadvanced.TabStop = False
        Me.GBadvanced.Text = "Advanced"
        '
        'CB_separation
        '
        Me.CB_separation.AutoCompleteCustomSource.AddRange(New String() {"1", "2", "3", "4", "5"})
        Me.CB_separation.FormattingEnabled = True
        Me.CB_separation.Items.AddRange(New Object() {"0", "5", "10", "15", "20", "25", "30"})
        Me.CB_separation.Location = New System.Drawing.Point(25, 54)
        Me.CB_separation.Name = "CB_separation"
        Me.CB_separation.Size = New System.Drawing.Size(50, 22)
        Me.CB_separation.TabIndex = 1
        Me.CB_separation.Text = "0"
        '
        'Files_sep
        '
        Me.Files_sep.AutoSize = True
        Me.Files_sep.Location = New System.Drawing.Point(83, 59)
        Me.Files_sep.Name = "Files_sep"
        Me.Files_sep.Size = New System.Drawing.Size(83, 14)
        Me.Files_sep.TabIndex = 2
        Me.Files_sep.Text = "Files separation"
        '
        'CHK_Crop
        '
        Me.CHK_Crop.AutoSize = True
        Me.CHK_Crop.Location = New System.Drawing.Point(25, 26)
        Me.CHK_Crop.Name = "CHK_Crop"
        Me.CHK_Crop.Size = New System.Drawing.Size(72, 18)
        Me.CHK_Crop.TabIndex = 0
        Me.CHK_Crop.Text = "Crop files"
        Me.CHK_Crop.UseVisualStyleBackColor = True
        '
        'PBPreview
        '
        Me.PBPreview.Image = CType(resources.GetObject("PBPreview.Image"), System.Drawing.Image)
        Me.PBPreview.Location = New System.Drawing.Point(293, 218)
        Me.PBPreview.Name = "PBPreview"
        Me.PBPreview.Size = New System.Drawing.Size(35, 35)
        Me.PBPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PBPreview.TabIndex = 13
        Me.PBPreview.TabStop = False
        '
        'PBPrint
        '
        Me.PBPrint.Image = CType(resources.GetObject("PBPrint.Image"), System.Drawing.Image)
        Me.PBPrint.Location = New System.Drawing.Point(357, 218)
        Me.PBPrint.Name = "PBPrint"
        Me.PBPrint.Size = New System.Drawing.Size(111, 37)
        Me.PBPrint.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PBPrint.TabIndex = 12
        Me.PBPrint.TabStop = False
        '
        'FileNum
        '
        Me.FileNum.AutoSize = True
        Me.FileNum.Location = New System.Drawing.Point(376, 74)
        Me.FileNum.Name = "FileNum"
        Me.FileNum.Size = New System.Drawing.Size(27, 14)
        Me.FileNum.TabIndex = 4
        Me.FileNum.Text = "files"
        '
        'LBLnumfiles
        '
        Me.LBLnumfiles.AutoSize = True
        Me.LBLnumfiles.Location = New System.Drawing.Point(290, 74)
        Me.LBLnumfiles.Name = "LBLnumfiles"
        Me.LBLnumfiles.Size = New System.Drawing.Size(83, 14)
        Me.LBLnumfiles.TabIndex = 3
        Me.LBLnumfiles.Text = "Number of files:"
        '
        'ButtonEscape
        '
        Me.ButtonEscape.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonEscape.Location = New System.Drawing.Point(94, 64)
        Me.ButtonEscape.Name = "ButtonEscape"
        Me.ButtonEscape.Size = New System.Drawing.Size(126, 25)
        Me.ButtonEscape.TabIndex = 3
        Me.ButtonEscape.TabStop = False
        Me.ButtonEscape.Text = "Escape"
        Me.ButtonEscape.UseVisualStyleBackColor = True
        '
        'CompositionName
        '
        Me.CompositionName.Location = New System.Drawing.Point(293, 125)
        Me.CompositionName.Name = "CompositionName"
        Me.CompositionName.Size = New System.Drawing.Size(199, 20)
        Me.CompositionName.TabIndex = 6
        Me.CompositionName.Text = "Composition"
        '
        'ButtonPrint
        '
        Me.ButtonPrint.Location = New System.Drawing.Point(94, 95)
        Me.ButtonPrint.Name = "ButtonPrint"
        Me.ButtonPrint.Size = New System.Drawing.Size(126, 25)
        Me.ButtonPrint.TabIndex = 9
        Me.ButtonPrint.Text = "Print"
        Me.ButtonPrint.UseVisualStyleBackColor = True
        '
        'LBLfilename
        '
        Me.LBLfilename.AutoSize = True
        Me.LBLfilename.Location = New System.Drawing.Point(290, 106)
        Me.LBLfilename.Name = "LBLfilename"
        Me.LBLfilename.Size = New System.Drawing.Size(55, 14)
        Me.LBLfilename.TabIndex = 5
        Me.LBLfilename.Text = "File name:"
        '
        'Button_DeleteAll
        '
        Me.Button_DeleteAll.Location = New System.Drawing.Point(394, 28)
        Me.Button_DeleteAll.Name = "Button_DeleteAll"
        Me.Button_DeleteAll.Size = New System.Drawing.Size(98, 25)
        Me.Button_DeleteAll.TabIndex = 2
        Me.Button_DeleteAll.Text = "Delete all"
        Me.Button_DeleteAll.UseVisualStyleBackColor = True
        '
        'LBLpapersize
        '
        Me.LBLpapersize.AutoSize = True
        Me.LBLpapersize.Location = New System.Drawing.Point(77, 161)
        Me.LBLpapersize.Name = "LBLpapersize"
        Me.LBLpapersize.Size = New System.Drawing.Size(58, 14)
        Me.LBLpapersize.TabIndex = 8
        Me.LBLpapersize.Text = "Paper size"
        '
        'GBadd
        '
        Me.GBadd.Controls.Add(Me.FileSize)
        Me.GBadd.Controls.Add(Me.FileType)
        Me.GBadd.Controls.Add(Me.LBLfilesize)
        Me.GBadd.Controls.Add(Me.LBLfileType)
        Me.GBadd.Controls.Add(Me.Button_AddMultiple)
        Me.GBadd.Controls.Add(Me.Button_AddSingle)
        Me.GBadd.Controls.Add(Me.TXT1400)
        Me.GBadd.Controls.Add(Me.Button_file)
        Me.GBadd.Controls.Add(Me.PIC_preview)
        Me.GBadd.Location = New System.Drawing.Point(17, 15)
        Me.GBadd.Name = "GBadd"
        Me.GBadd.Size = New System.Drawing.Size(511, 229)
        Me.GBadd.TabIndex = 0
        Me.GBadd.TabStop = False
        Me.GBadd.Text = "Add to list"
        '
        'FileSize
        '
        Me.FileSize.AutoSize = True
        Me.FileSize.Location = New System.Drawing.Point(80, 206)
        Me.FileSize.Name = "FileSize"
        Me.FileSize.Size = New System.Drawing.Size(32, 14)
        Me.FileSize.TabIndex = 5
        Me.FileSize.Text = "- - - -"
        '
        'FileType
        '
        Me.FileType.AutoSize = True
        Me.FileType.Location = New System.Drawing.Point(280, 206)
        Me.FileType.Name = "FileType"
        Me.FileType.Size = New System.Drawing.Size(32, 14)
        Me.FileType.TabIndex = 7
        Me.FileType.Text = "- - - -"
        '
        'LBLfilesize
        '
        Me.LBLfilesize.AutoSize = True
        Me.LBLfilesize.Location = New System.Drawing.Point(15, 206)
        Me.LBLfilesize.Name = "LBLfilesize"
        Me.LBLfilesize.Size = New System.Drawing.Size(49, 14)
        Me.LBLfilesize.TabIndex = 4
        Me.LBLfilesize.Text = "File size:"
        '
        'LBLfileType
        '
        Me.LBLfileType.AutoSize = True
        Me.LBLfileType.Location = New System.Drawing.Point(216, 206)
        Me.LBLfileType.Name = "LBLfileType"
        Me.LBLfileType.Size = New System.Drawing.Size(50, 14)
        Me.LBLfileType.TabIndex = 6
        Me.LBLfileType.Text = "File type:"
        '
        'Button_AddMultiple
        '
        Me.Button_AddMultiple.Location = New System.Drawing.Point(347, 127)
        Me.Button_AddMultiple.Name = "Button_AddMultiple"
        Me.Button_AddMultiple.Size = New System.Drawing.Size(126, 25)
        Me.Button_AddMultiple.TabIndex = 8
        Me.Button_AddMultiple.Text = "Add multiple files"
        Me.Button_AddMultiple.UseVisualStyleBackColor = True
        '
        'Button_AddSingle
        '
        Me.Button_AddSingle.Location = New System.Drawing.Point(347, 33)
        Me.Button_AddSingle.Name = "Button_AddSingle"
        Me.Button_AddSingle.Size = New System.Drawing.Size(126, 25)
        Me.Button_AddSingle.TabIndex = 2
        Me.Button_AddSingle.Text = "Add file to list"
        Me.Button_AddSingle.UseVisualStyleBackColor = True
        '
        'TXT1400
        '
        Me.TXT1400.Location = New System.Drawing.Point(17, 34)
        Me.TXT1400.Name = "TXT1400"
        Me.TXT1400.Size = New System.Drawing.Size(240, 20)
        Me.TXT1400.TabIndex = 0
        '
        'Button_file
        '
        Me.Button_file.Location = New System.Drawing.Point(263, 31)
        Me.Button_file.Name = "Button_file"
        Me.Button_file.Size = New System.Drawing.Size(45, 25)
        Me.Button_file.TabIndex = 1
        Me.Button_file.Text = "..."
        Me.Button_file.UseVisualStyleBackColor = True
        '
        'PIC_preview
        '
        Me.PIC_preview.Location = New System.Drawing.Point(17, 76)
        Me.PIC_preview.Name = "PIC_preview"
        Me.PIC_preview.Size = New System.Drawing.Size(291, 123)
        Me.PIC_preview.TabIndex = 2
        Me.PIC_preview.TabStop = False
        '
        'FRM1400
        '
        Me.AcceptButton = Me.ButtonPrint
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonEscape
        Me.ClientSize = New System.Drawing.Size(543, 575)
        Me.Controls.Add(Me.GBcompose)
        Me.Controls.Add(Me.GBadd)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRM1400"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Composition and print"
        Me.GBcompose.ResumeLayout(False)
        Me.GBcompose.PerformLayout()
        CType(Me.FilesComposeList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GBadvanced.ResumeLayout(False)
        Me.GBadvanced.PerformLayout()
        CType(Me.PBPreview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GBadd.ResumeLayout(False)
        Me.GBadd.PerformLayout()
        CType(Me.PIC_preview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GBadd As System.Windows.Forms.GroupBox
    Friend WithEvents Button_file As System.Windows.Forms.Button
    Friend WithEvents TXT1400 As System.Windows.Forms.TextBox
    Friend WithEvents LBLfilesize As System.Windows.Forms.Label
    Friend WithEvents Button_AddMultiple As System.Windows.Forms.Button
    Friend WithEvents Button_AddSingle As System.Windows.Forms.Button
    Friend WithEvents PIC_preview As System.Windows.Forms.PictureBox
    Friend WithEvents GBcompose As System.Windows.Forms.GroupBox
    Friend WithEvents Button_DeleteAll As System.Windows.Forms.Button
    Friend WithEvents LBLpapersize As System.Windows.Forms.Label
    Friend WithEvents CompositionName As System.Windows.Forms.TextBox
    Friend WithEvents LBLfilename As System.Windows.Forms.Label
    Friend WithEvents PBPrint As System.Windows.Forms.PictureBox
    Friend WithEvents FileNum As System.Windows.Forms.Label
    Friend WithEvents LBLnumfiles As System.Windows.Forms.Label
    Friend WithEvents FileSize As System.Windows.Forms.Label
    Friend WithEvents PBPreview As System.Windows.Forms.PictureBox
    Friend WithEvents GBadvanced As System.Windows.Forms.GroupBox
    Friend WithEvents CB_separation As System.Windows.Forms.ComboBox
    Friend WithEvents Files_sep As System.Windows.Forms.Label
    Friend WithEvents CHK_Crop As System.Windows.Forms.CheckBox
    Friend WithEvents FilesComposeList As System.Windows.Forms.DataGridView
    Friend WithEvents filename As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents copies As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Button_Delete As System.Windows.Forms.Button
    Friend WithEvents PaperSize As System.Windows.Forms.TextBox
    Friend WithEvents FileType As System.Windows.Forms.Label
    Friend WithEvents LBLfileType As System.Windows.Forms.Label
    Friend WithEvents ButtonEscape As System.Windows.Forms.Button
    Friend WithEvents ButtonPrint As System.Windows.Forms.Button
End Class
