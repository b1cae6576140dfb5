''' <summary>
''' Comptadors i avisos de manteniment del plotter (oAdvancedInfo getSS_*).
''' </summary>
Public Class ServiceSaver

    Private Sub ServiceSaver_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Service saver: " & base.getServers.Actual.getNom()
        With getAdvancedStatus()
            ' aNom and aVal are parallel arrays: the label at index i describes the value at index
            ' i, so a new counter needs an entry at the same position in both, and the loop's
            ' bound comes from aNom alone.
            Dim aNom() As String = {"Paper length (cm)", "Paper length cycles", "Printed width (cm)", "Printed width cycles",
                                    "Printing hours", "Ink (l)", "Renneren ink (l)", "Cutter cycles",
                                    "Paper motor", "Print motor", "Collector bar motor", "Flat cable", "Steel cable", "Cleaners",
                                    "Inverter", "Collector bar clutch", "Brake", "Paper wheels", "Carriage wheels", "Clean zone",
                                    "Grinding tape", "Clutch"}
            ' Each getSS_* value is read once here, so the grid shows what the status held when
            ' the form loaded.
            Dim aVal() As Object = {.getSS_cmLenght, .getSS_cycleLenght, .getSS_cmWidth, .getSS_cycleWidth,
                                    .getSS_hoursPrint, .getSS_LittersInk, .getSS_LittersRenneren, .getSS_cyclesCutter,
                                    .getSS_Maint_MotorPaper, .getSS_Maint_MotorPrint, .getSS_Maint_MotorGCB, .getSS_Maint_FlatCable,
                                    .getSS_Maint_SteelCable, .getSS_Maint_Cleaners, .getSS_Maint_Inverter, .getSS_Maint_ClutchGCB,
                                    .getSS_Maint_Brake, .getSS_Maint_PaperWheels, .getSS_Maint_CarriageWheels,
                                    .getSS_Maint_CleanZone, .getSS_Maint_GrindingTape, .getSS_Maint_Clutch}
            Dim i As Integer

            ' The two columns must exist before Rows.Add below, which puts its arguments into the
            ' columns in order.
            DGV_ServSavVariables.ColumnCount = 2
            DGV_ServSavVariables.Columns(0).HeaderText = "Description"
            DGV_ServSavVariables.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            DGV_ServSavVariables.Columns(1).HeaderText = "Value"
            ' Boolean flags turn into text, True as "Maintenance" and False as "OK". Values of any
            ' other type go into the grid as returned.
            For i = 0 To aNom.Length - 1
                ' els avisos de manteniment es mostren com a "Maintenance" / "OK"
                If TypeOf aVal(i) Is Boolean Then aVal(i) = If(aVal(i), "Maintenance", "OK")
                DGV_ServSavVariables.Rows.Add(aNom(i), aVal(i))
            Next
        End With
    End Sub

End Class
