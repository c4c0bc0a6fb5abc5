''' <summary>
''' Dialog whose OK and Cancel button handlers store the matching DialogResult first and then close,
''' leaving that result on the form.
''' </summary>
Public Class PV_Isc_BNPI_editor

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub
End Class
