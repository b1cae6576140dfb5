Imports System.Windows.Forms
Public Class Start

    ''' <summary>
    ''' Fills the title and version label from shared values and clears the checkbox, so its option
    ''' starts off each time the form loads.
    ''' </summary>
    Private Sub Start_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = sProgramName
        Lbl_version.Text = sVersion & "    by " & sManufacturer
        Chk_FZ.CheckState = CheckState.Unchecked
    End Sub

    Private Sub Button_SelOpt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_SelOpt.Click
        Dim A As New Update
        ' Modal, so this handler waits until the Update form closes.
        A.ShowDialog()
    End Sub

    Private Sub Button_InstallAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_InstallAll.Click
        Dim A As New InstallAll
        ' CBool turns Unchecked into False and both Checked and Indeterminate into True.
        A.init(CBool(Chk_FZ.CheckState))
    End Sub


End Class
