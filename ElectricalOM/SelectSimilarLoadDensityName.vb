''' <summary>
''' Dialog that closes with OK or Cancel for its caller and lets the user choose load density
''' templates. Two checkboxes show or hide extra inputs, and two buttons each open a
''' LoadDensityTemplates dialog, copying the selected tree node's text and tag into a text box only
''' when that dialog returns OK.
''' </summary>
Public Class SelectSimilarLoadDensityName
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Label3 and TextBoxType2 follow the checkbox together, so both appear only while it is
    ''' checked.
    ''' </summary>
    Private Sub CheckBoxSelectExtra_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxSelectExtra.CheckedChanged
        Me.Label3.Visible = Me.CheckBoxSelectExtra.Checked
        Me.TextBoxType2.Visible = Me.CheckBoxSelectExtra.Checked
    End Sub

    Private Sub CheckBoxAssignDensityTypes_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxAssignDensityTypes.CheckedChanged
        Me.GroupBox2.Visible = Me.CheckBoxAssignDensityTypes.Checked
    End Sub
    Private Sub ButtonSeletc1_Click(sender As Object, e As EventArgs) Handles ButtonSeletc1.Click
        Dim f As New LoadDensityTemplates
        If f.ShowDialog(Me) = DialogResult.OK Then
            Me.TextBoxAssignType1.Text = f.TreeView1.SelectedNode.Text
            ' The Tag is copied with the text so the box keeps both the shown name and the node's
            ' attached value.
            Me.TextBoxAssignType1.Tag = f.TreeView1.SelectedNode.Tag
        End If
        ' ShowDialog does not dispose the form when it closes, so it is disposed here on both
        ' outcomes.
        f.Dispose()
    End Sub

    Private Sub ButtonSelectExtra_Click(sender As Object, e As EventArgs) Handles ButtonSelectExtra.Click
        Dim f As New LoadDensityTemplates
        If f.ShowDialog(Me) = DialogResult.OK Then
            ' Same flow as the first select button, but fills the extra type box.
            Me.TextBoxAssignTypeExtra.Text = f.TreeView1.SelectedNode.Text
            Me.TextBoxAssignTypeExtra.Tag = f.TreeView1.SelectedNode.Tag
        End If
        f.Dispose()
    End Sub
End Class
