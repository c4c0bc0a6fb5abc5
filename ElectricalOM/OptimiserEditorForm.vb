''' <summary>
''' Dialog form with two methods that each set DialogResult to OK or Cancel and then close the form.
''' </summary>
Public Class OptimiserEditorForm

    Private Sub OK_Button_Click(sender As Object, e As EventArgs)

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs)

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub
End Class
