''' <summary>
''' Asks which maximum disconnection time the maximum Zs of a minor works circuit is looked up for.
''' </summary>
Public Class MWMaxZsMaxTime
    Inherits Form

    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents ButtonOK As Button
    Friend WithEvents ButtonCancel As Button

    Public Sub New()
        Text = "Maximum disconnection time"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MinimizeBox = False
        MaximizeBox = False
        ClientSize = New Size(300, 110)
        ' RadioButton1 starts checked, so 0.4 s is the answer when the user just accepts. Both
        ' buttons sit directly on the form as one group, so checking one clears the other.
        RadioButton1 = New RadioButton With {.Text = "0.4 s", .Checked = True, .Bounds = New Rectangle(12, 12, 120, 24)}
        RadioButton2 = New RadioButton With {.Text = "5 s", .Bounds = New Rectangle(12, 40, 120, 24)}
        ' OK and Cancel close the dialog through their DialogResult values, and Enter and Esc
        ' reach them through AcceptButton and CancelButton.
        ButtonOK = New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Bounds = New Rectangle(132, 72, 75, 28)}
        ButtonCancel = New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Bounds = New Rectangle(213, 72, 75, 28)}
        Controls.AddRange(New Control() {RadioButton1, RadioButton2, ButtonOK, ButtonCancel})
        AcceptButton = ButtonOK
        CancelButton = ButtonCancel
    End Sub
End Class
