''' <summary>
''' Dialog whose OK and Cancel handlers record the matching DialogResult before closing, so the
''' caller can tell which button ended it.
''' </summary>
Public Class ArcFlashLocationsInfo
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
