''' <summary>
''' Picker dialog where OK or Cancel stores the matching DialogResult for the caller and then
''' closes, while the Auto/Manual radio pair decides whether the time value can be typed in.
''' </summary>
Public Class MaxPermitedDisconnectionTimePicker

    Private Sub OK_Button_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles OK_Button.Click

        Me.DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel

        Me.Close()

    End Sub

    Private Sub RadioButtonAuto_CheckedChanged(sender As System.Object, e As System.EventArgs) _
        Handles RadioButtonAuto.CheckedChanged, RadioButtonManual.CheckedChanged

        ' Both radio buttons share this handler, so the numeric box is editable only while Manual
        ' is checked.
        NumericUpDownT.Enabled = RadioButtonManual.Checked

    End Sub

End Class
