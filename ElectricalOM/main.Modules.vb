Partial Public Class main

    ''' <summary>
    ''' The Operations menu's EEO item (shown by Ctrl+Shift+Alt+F12): the load schedules of the
    ''' project's boards, where each load takes its monthly schedule and off-peak mark.
    ''' </summary>
    Private Sub EEOToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EEOToolStripMenuItem.Click
        Using f As New Global.EEO.LoadSchedules
            f.ShowDialog(Me)
        End Using
    End Sub

End Class
