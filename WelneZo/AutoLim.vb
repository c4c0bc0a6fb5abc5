''' <summary>
''' Asks for the text of a limitation and whether it was agreed or is operational.
''' </summary>
Public Class AutoLim
    Inherits Form

    Friend WithEvents TextBoxEx1 As ElectricalOMCommon.TextBoxEx
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents ButtonOK As Button
    Friend WithEvents ButtonCancel As Button

    Public Sub New()
        Text = "Limitation"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MinimizeBox = False
        MaximizeBox = False
        ClientSize = New Size(420, 200)
        ' The limitation text box is multiline and fills most of the dialog above the two options.
        TextBoxEx1 = New ElectricalOMCommon.TextBoxEx With {.Multiline = True, .Bounds = New Rectangle(12, 12, 396, 100)}
        ' Both options share the form as their container, so checking one unchecks the other;
        ' Agreed starts checked, so one is always chosen.
        RadioButton1 = New RadioButton With {.Text = "Agreed", .Checked = True, .Bounds = New Rectangle(12, 120, 120, 24)}
        RadioButton2 = New RadioButton With {.Text = "Operational", .Bounds = New Rectangle(140, 120, 120, 24)}
        ' The buttons carry their own DialogResult, so ShowDialog returns OK or Cancel and closes
        ' without a click handler.
        ButtonOK = New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Bounds = New Rectangle(252, 160, 75, 28)}
        ButtonCancel = New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Bounds = New Rectangle(333, 160, 75, 28)}
        Controls.AddRange(New Control() {TextBoxEx1, RadioButton1, RadioButton2, ButtonOK, ButtonCancel})
        ' Enter presses OK and Esc presses Cancel.
        AcceptButton = ButtonOK
        CancelButton = ButtonCancel
    End Sub
End Class
