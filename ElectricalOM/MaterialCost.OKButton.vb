' Commits any pending cell edits in the form's grids, then closes it with an OK result.
Partial Public Class MaterialCost
    Inherits System.Windows.Forms.Form

    Public WithEvents DataGridMisc As System.Windows.Forms.DataGridView

    Private Sub EndEdit()
        DataGridCables.EndEdit()
        DataGridProtectiveDevices.EndEdit()
        DataGridConduitTrunking.EndEdit()
        DataGridDistributionCircuitUnits.EndEdit()
        DataGridFinalCircuitUnits.EndEdit()
        DataGridOtherDevices.EndEdit()
        DataGridCustomized.EndEdit()
        DataGridMisc.EndEdit()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Runs before closing so that a value still being typed in a grid cell is committed rather
        ' than lost.
        EndEdit()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
