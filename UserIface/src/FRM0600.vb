' Designer-generated partial class for a Windows Forms window: it declares the window's controls,
' including a main menu strip, two context menus, a tab control holding a data grid, group boxes,
' picture boxes, a progress bar, a refresh timer and a print dialog. The constructor builds every
' one of these controls through InitializeComponent. Dispose later frees the component container,
' then lets the base form release the rest.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FRM0600
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Fields declared without WithEvents cannot appear in Handles clauses, so any events from
    ''' these controls need AddHandler.
    ''' </summary>
    Private linkLabel2 As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' Friend access lets other code in the same assembly read or change this control directly.
    ''' </summary>
    Friend ICON_PLT_STATE As System.Windows.Forms.PictureBox
    Private queueBox As System.Windows.Forms.GroupBox

    Friend PIC_TINTA_2 As System.Windows.Forms.PictureBox
    Friend PIC_TINTA_3 As System.Windows.Forms.PictureBox
    Friend PIC_TINTA_4 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' WithEvents lets methods bind with Handles clauses; if the field is assigned a new object,
    ''' those handlers move to the new object.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents MNU0600 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU0601 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU0610 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CNTstate As System.Windows.Forms.GroupBox
    Friend WithEvents CNTqueue As System.Windows.Forms.GroupBox
    Friend WithEvents TTB0600 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents utl As System.Windows.Forms.DataGridView
    Friend WithEvents lblNom As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents MNU0602 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU0603 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU0611 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU0612 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU0613 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU0620 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU0621 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU0630 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU0631 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PPU0600 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Menu_modify As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_delete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_MoveUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_MoveDown As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_AddStop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_AddCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CNT0602 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handlers can update these
    ''' controls without marshaling.
    ''' </summary>
    Friend WithEvents TMR_Refresh As System.Windows.Forms.Timer
    Friend WithEvents ICON_CONNECT As System.Windows.Forms.PictureBox
    Friend WithEvents MNU0640 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU0641 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents icon_ZOOM As System.Windows.Forms.PictureBox
    Friend WithEvents icon_MOVEDOWN As System.Windows.Forms.PictureBox
    Friend WithEvents icon_MOVEUP As System.Windows.Forms.PictureBox
    Friend WithEvents icon_EDITFILE As System.Windows.Forms.PictureBox
    Friend WithEvents icon_ADDSTOP As System.Windows.Forms.PictureBox
    Friend WithEvents icon_ADDCUT As System.Windows.Forms.PictureBox
    Friend WithEvents icon_DELETE As System.Windows.Forms.PictureBox
    Friend WithEvents PIC_TINTA_1 As System.Windows.Forms.PictureBox
    Friend WithEvents PPU0610 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PPU0611 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ServerBox As System.Windows.Forms.GroupBox
    Friend WithEvents StateBox As System.Windows.Forms.GroupBox
    Friend WithEvents icon_PLAY As System.Windows.Forms.PictureBox
    Friend WithEvents icon_PAUSE As System.Windows.Forms.PictureBox
    Friend WithEvents FinanceProgramToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ServiceSaverToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Starts as Nothing; neither the constructor nor Dispose touches it, so callers must check it
    ''' before use.
    ''' </summary>
    Public actFormShow As FRM1200

    ''' <summary>
    ''' Every control field above is Nothing until InitializeComponent runs, so no code may use them
    ''' before this call.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the container throws.
        Try
            ' disposing is False when called from a finalizer, and managed objects such as the
            ' container must then be left alone; components is Nothing if nothing was ever added
            ' to it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base form disposes its child controls and releases its window handle.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
