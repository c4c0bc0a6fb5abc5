''' <summary>
''' Dialog that reports OK or Cancel to its caller, setting DisableAutoSave to True on load and back
''' to False once closed.
''' </summary>
Public Class CircuitDetailsPDSelection

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Button1 acts as the cancel button.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub CircuitDetailsPDSelection_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed

        ' Always resets to False, whatever value it held before the dialog opened.
        DisableAutoSave = False


    End Sub

    Private Sub CircuitDetailsPDSelection_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        DisableAutoSave = True


    End Sub

End Class
