''' <summary>
''' Asks how the distribution boards are ordered: as the project lists the boards it created, or by
''' status.
''' </summary>
Public Class DBSort
    Inherits Form

    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents ButtonOK As Button
    Friend WithEvents ButtonCancel As Button

    Public Sub New()
        Text = "Sort distribution boards"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MinimizeBox = False
        MaximizeBox = False
        ClientSize = New Size(340, 110)
        ' The first option starts checked, so pressing OK without choosing keeps the project's
        ' board order.
        RadioButton1 = New RadioButton With {.Text = "In the order of the project's boards", .Checked = True, .Bounds = New Rectangle(12, 12, 310, 24)}
        RadioButton2 = New RadioButton With {.Text = "By status", .Bounds = New Rectangle(12, 40, 310, 24)}
        ' Each button's DialogResult closes the dialog with that result under ShowDialog, so no
        ' click handlers are needed.
        ButtonOK = New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Bounds = New Rectangle(172, 72, 75, 28)}
        ButtonCancel = New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Bounds = New Rectangle(253, 72, 75, 28)}
        Controls.AddRange(New Control() {RadioButton1, RadioButton2, ButtonOK, ButtonCancel})
        ' Enter acts as OK and Esc as Cancel.
        AcceptButton = ButtonOK
        CancelButton = ButtonCancel
    End Sub
End Class
