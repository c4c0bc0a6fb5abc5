''' <summary>
''' Dialog that reports OK or Cancel through DialogResult as it closes, so a caller using ShowDialog
''' can tell which button was pressed.
''' </summary>
Public Class SelectSimilarOptions

#Region "Private Methods"

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub CheckBoxGroupCode_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxGroupCode.CheckedChanged
        ' Visibility follows the check box on every change, so the group list is hidden whenever
        ' it is unticked.
        ComboBoxGroups.Visible = CheckBoxGroupCode.Checked
    End Sub
#End Region

End Class
