''' <summary>
''' Shows a read-only grid of eleven printer options and their licence status for the currently
''' selected server. On load the caption takes the current server's name and the grid is filled.
''' Each row pairs a fixed number and description with a status code from getAdvancedStatus, which
''' SetValue turns into text.
''' </summary>
Public Class PluginAndOptions

    ''' <summary>
    ''' Despite its name, this handles the form's Load event, so the caption and grid are built once
    ''' each time the form opens.
    ''' </summary>
    Private Sub ServiceSaver_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Plugin and options: " & base.getServers.Actual.getNom()
        LoadOptionsList(DGV_ServSavVariables)
    End Sub

    ''' <summary>
    ''' Maps a status code to its label. For example, 2 gives "Trial expired", and any code above 3
    ''' shows "----". Callers pass a trimmed string, which is converted to Byte on the call.
    ''' </summary>
    Private Function SetValue(ByVal value As Byte) As String
        Select Case value
            Case 0 : Return "Not installed"
            Case 1 : Return "Trial version"
            Case 2 : Return "Trial expired"
            Case 3 : Return "Installed"
            Case Else : Return "----"
        End Select
    End Function

    ''' <summary>
    ''' Rows are written by fixed index 0 to 10, so RowCount must be kept equal to the number of
    ''' option blocks below whenever an option is added or removed.
    ''' </summary>
    Private Function LoadOptionsList(ByRef List As DataGridView) As Integer
        Try
            List.RowCount = 11
            List.ColumnCount = 3
            List.ColumnHeadersDefaultCellStyle.Font = New Font("Arial", 7, FontStyle.Bold)
            List.Columns(0).HeaderText = "#"
            List.Columns(0).Width = 30
            List.Columns(1).HeaderText = "Description"
            List.Columns(1).Width = 400
            List.Columns(2).HeaderText = "Status"
            List.Columns(2).Width = 80

            List.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            List.AllowUserToResizeColumns = False
            ' Switching to EnableResizing before setting the height lets the 22-pixel value take
            ' effect even if the mode was AutoSize. DisableResizing then stops users dragging the
            ' header.
            List.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing
            List.ColumnHeadersHeight = 22
            List.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            ' Fill sizing gives the description column whatever width the other two columns leave,
            ' so its 400 width is only a starting value.
            List.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            List.Rows(0).Cells(0).Value = Trim("01")
            List.Rows(0).Cells(1).Value = Trim("Giant Collector Bar")
            ' If fetching or converting any status throws, the empty Catch ends the fill silently,
            ' and this cell and all later status cells stay blank.
            List.Rows(0).Cells(2).Value = SetValue(Trim(getAdvancedStatus().getOpt_GCB()))

            List.Rows(1).Cells(0).Value = Trim("02")
            List.Rows(1).Cells(1).Value = Trim("Ethernet")
            List.Rows(1).Cells(2).Value = SetValue(Trim(getAdvancedStatus.getOpt_Ethernet()))

            List.Rows(2).Cells(0).Value = Trim("03")
            List.Rows(2).Cells(1).Value = Trim("Paper end")
            List.Rows(2).Cells(2).Value = SetValue(Trim(getAdvancedStatus.getOpt_PaperEnd()))

            List.Rows(3).Cells(0).Value = Trim("04")
            List.Rows(3).Cells(1).Value = Trim("Paper width")
            List.Rows(3).Cells(2).Value = SetValue(Trim(getAdvancedStatus.getOpt_PaperWidth()))

            List.Rows(4).Cells(0).Value = Trim("05")
            List.Rows(4).Cells(1).Value = Trim("Batteries")
            List.Rows(4).Cells(2).Value = SetValue(Trim(getAdvancedStatus.getOpt_Batteries()))

            List.Rows(5).Cells(0).Value = Trim("06")
            List.Rows(5).Cells(1).Value = Trim("Service Saver")
            List.Rows(5).Cells(2).Value = SetValue(Trim(getAdvancedStatus.getOpt_ServiceSaver()))

            List.Rows(6).Cells(0).Value = Trim("07")
            List.Rows(6).Cells(1).Value = Trim("Gravity brake Soft")
            List.Rows(6).Cells(2).Value = SetValue(Trim(getAdvancedStatus.getOpt_GravityBrakeSoft()))

            List.Rows(7).Cells(0).Value = Trim("08")
            List.Rows(7).Cells(1).Value = Trim("Gravity brake Medium")
            List.Rows(7).Cells(2).Value = SetValue(Trim(getAdvancedStatus.getOpt_GravityBrakeMedium()))

            List.Rows(8).Cells(0).Value = Trim("09")
            List.Rows(8).Cells(1).Value = Trim("Gravity brake Hard")
            List.Rows(8).Cells(2).Value = SetValue(Trim(getAdvancedStatus.getOpt_GravityBrakeHard()))

            List.Rows(9).Cells(0).Value = Trim("10")
            List.Rows(9).Cells(1).Value = Trim("Upgrade to 4 print heads")
            List.Rows(9).Cells(2).Value = SetValue(Trim(getAdvancedStatus.getOpt_4PH()))

            List.Rows(10).Cells(0).Value = Trim("11")
            List.Rows(10).Cells(1).Value = Trim("Cleaning zone")
            List.Rows(10).Cells(2).Value = SetValue(Trim(getAdvancedStatus.getOpt_CleanZone()))

        Catch ex As Exception
        End Try
    End Function

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

End Class
