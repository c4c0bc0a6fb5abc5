''' <summary>
''' The licence agreement dialog opened from the About box's "License Agreement" link. The
''' agreement text is not held in the program's files, so the read-only box stays empty.
''' </summary>
Public Class LicenseAgreement
    Inherits Form

    Friend WithEvents TextBox1 As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical, .Location = New Point(12, 12), .Size = New Size(560, 380), .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right}
    Friend WithEvents Button1 As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(480, 402), .Size = New Size(92, 26), .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}

    Public Sub New()
        Text = "License Agreement"
        StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        ClientSize = New Size(584, 440)
        Controls.AddRange(New Control() {TextBox1, Button1})
        AcceptButton = Button1
        CancelButton = Button1
    End Sub
End Class
