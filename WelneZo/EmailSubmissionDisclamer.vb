''' <summary>
''' Shown before email submission is switched on: certificates are sent by email to the submission
''' address, and the user accepts that before going on.
''' </summary>
Public Class EmailSubmissionDisclamer
    Inherits Form

    Friend WithEvents Label1 As Label
    Friend WithEvents ButtonAccept As Button
    Friend WithEvents ButtonCancel As Button

    Public Sub New()
        Text = "Email submission"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MinimizeBox = False
        MaximizeBox = False
        ClientSize = New Size(440, 160)
        Label1 = New Label With {.Bounds = New Rectangle(12, 12, 416, 100),
            .Text = "With email submission switched on, the PDF of each certificate you submit is sent by email to the submission address, with your company and engineer details. Do you accept?"}
        ButtonAccept = New Button With {.Text = "Accept", .DialogResult = DialogResult.OK, .Bounds = New Rectangle(272, 120, 75, 28)}
        ButtonCancel = New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Bounds = New Rectangle(353, 120, 75, 28)}
        Controls.AddRange(New Control() {Label1, ButtonAccept, ButtonCancel})
        AcceptButton = ButtonAccept
        CancelButton = ButtonCancel
    End Sub
End Class
