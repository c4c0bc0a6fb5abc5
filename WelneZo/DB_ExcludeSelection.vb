''' <summary>
''' Dialog that lets the user check boards in CheckedListBoxBoards: Button1 closes with OK, Button2
''' with Cancel, and two toolstrip buttons check or uncheck every item at once.
''' </summary>
Public Class DB_ExcludeSelection

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub ToolStripButtonSelectAll_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSelectAll.Click
        With CheckedListBoxBoards
            ' On an empty list the upper bound is -1, so the loop body never runs.
            For i = 0 To .Items.Count - 1
                .SetItemChecked(i, True)
            Next
        End With
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        With CheckedListBoxBoards
            For i = 0 To .Items.Count - 1
                .SetItemChecked(i, False)
            Next
        End With
    End Sub
End Class
