''' <summary>
''' Dialog form for rating a board assembly: OK and Cancel set the dialog result before closing, so
''' the code that opened it can tell which button was pressed. Each picture box, when clicked, shows
''' an information message defining the symbols of one assembly-rating condition. A change to any of
''' the four radio buttons recomputes whether the CLS text box can be edited.
''' </summary>
Public Class BoardAsseblyRatingEditor
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Cancel is recorded as the result so the caller can discard whatever was entered.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The note covers the zero-generation case: with Ig(s) = 0 the condition reduces to InA ≥ In.
    ''' </summary>
    Private Sub PictureBoxReg419_Phasefault_Click(sender As Object, e As EventArgs) Handles PictureBoxReg419_Phasefault.Click
        MessageBox.Show("- InA is the rated current of the assembly" & vbCrLf & vbCrLf &
                        "- In(i) is the rated current or current setting of the incoming circuit overcurrent protective device either incorporated within the low voltage switchgear and controlgear assembly or upstream of it" & vbCrLf & vbCrLf &
                        "- Ig(s) is the rated output current of the generating set or sets" & vbCrLf & vbCrLf & vbCrLf &
                        "Note: Where Ig(s) = 0, the requirement is reduced to InA ≥ In in accordance with the fundamental definition of InA under BS EN IEC 61439-1.", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' In(ii) applies when every supply, generating sets included, passes through one protective
    ''' device.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        MessageBox.Show("- InA is the rated current of the assembly" & vbCrLf & vbCrLf &
                        "- In(ii) is the rated current or current setting of a single overcurrent protective device either incorporated within the low voltage switchgear and control gear assembly or upstream of it and where all supplies, including the generating set(s) are supplied through this single overcurrent protective device" & vbCrLf, "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        MessageBox.Show("- InA is the rated current of the assembly" & vbCrLf & vbCrLf &
                        "- I_CLS(max) is the Customer Limitation Scheme maximum current the assembly (e.g. switchboard/distribution board) can possibly be required to distribute, when the load is controlled by the CLS" & vbCrLf, "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click
        MessageBox.Show("- InA is the rated current of the assembly" & vbCrLf & vbCrLf &
                        "- I_TCL is the total connected load without diversity" & vbCrLf, "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    ''' <summary>
    ''' One handler serves all four radio buttons, and it reads only RadioButton3, whichever button
    ''' raised the event.
    ''' </summary>
    Private Sub RadioButton3_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton3.CheckedChanged, RadioButton2.CheckedChanged, RadioButton1.CheckedChanged, RadioButton4.CheckedChanged
        ' The CLS text box accepts input only while RadioButton3 is checked, and is disabled in
        ' every other state, including when no button is checked.
        TextBoxCLS.Enabled = RadioButton3.Checked
    End Sub
End Class
