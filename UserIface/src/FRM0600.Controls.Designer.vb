Partial Class FRM0600
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Friend WithEvents icon_CANCEL As System.Windows.Forms.PictureBox
    Friend WithEvents TMR_AdvancedStatus As System.Windows.Forms.Timer
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents server_version As System.Windows.Forms.PictureBox
    Friend WithEvents printBox As System.Windows.Forms.GroupBox
    Friend WithEvents Print As System.Windows.Forms.PictureBox
    Friend WithEvents About As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TMR_status As System.Windows.Forms.Timer
    Friend WithEvents LabelInk As System.Windows.Forms.Label
    Friend WithEvents LabelPaper As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TMR_Maintenance As System.Windows.Forms.Timer
    Friend WithEvents TMR_Incoming As System.Windows.Forms.Timer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents FolderToPrint As System.Windows.Forms.PictureBox
    Friend WithEvents MNU0604 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PaperSize As System.Windows.Forms.Label
    Friend WithEvents icon_ADDCUTPLUS As System.Windows.Forms.PictureBox
    Friend WithEvents PIC_papersize As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents CNT0603 As System.Windows.Forms.GroupBox
    Friend WithEvents lblmessage As System.Windows.Forms.Label
    Friend WithEvents PlayPause_Msg As System.Windows.Forms.PictureBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents num_miss As System.Windows.Forms.Label
    Friend WithEvents logo As System.Windows.Forms.PictureBox
    Friend WithEvents nxtMsg As System.Windows.Forms.PictureBox
    Friend WithEvents prvMsg As System.Windows.Forms.PictureBox
    Friend WithEvents PIC_INCI_4 As System.Windows.Forms.PictureBox
    Friend WithEvents PIC_INCI_1 As System.Windows.Forms.PictureBox
    Friend WithEvents PIC_INCI_3 As System.Windows.Forms.PictureBox
    Friend WithEvents PIC_INCI_2 As System.Windows.Forms.PictureBox
    Friend WithEvents Menu_AddCutPlus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU0614 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InkQuantity As System.Windows.Forms.Label
    Friend WithEvents Pic_Inkm2 As System.Windows.Forms.PictureBox
    Friend WithEvents Menu_SendRenneren As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU0632 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_PatternPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveUpMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveDownMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutomaticRefreshMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_DirectPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents icon_ADDCLEAN As System.Windows.Forms.PictureBox
    Friend WithEvents Menu_AddClean As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProgramsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlotterPluginsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
#End Region
End Class
