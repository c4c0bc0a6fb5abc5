''' <summary>
''' Callers read RadioButtonPeak and RadioButtonRMS after ShowDialog; neither starts checked, so OK
''' only returns once one of them is chosen.
''' </summary>
Public Class BoardFaultRatingTypeDialog
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        If Not RadioButtonPeak.Checked AndAlso Not RadioButtonRMS.Checked Then
            MessageBox.Show("Please choose a rating type.", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Returning here leaves DialogResult unset, so the dialog stays open and the user can
            ' pick again.
            Return
        End If
        ' Setting DialogResult before Close is what makes ShowDialog hand OK back to the caller.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        ' Cancel skips the selection check, so both radio buttons may still be unchecked when
        ' ShowDialog returns Cancel.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each picture box works as a help icon, showing what a rating is verified against without
    ''' changing the selection.
    ''' </summary>
    Private Sub PictureBox49_Click(sender As Object, e As EventArgs) Handles PictureBox49.Click
        MessageBox.Show("Verified against the calculated peak fault current at the board (asymmetrical peak fault per IEC 60909)", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        MessageBox.Show("Verified against the protective device’s let-through energy (I²t)", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Class
