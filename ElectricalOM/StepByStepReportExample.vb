''' <summary>
''' Shows the error report (RichTextBox2) as it is to be sent, so it can be read and copied.
''' </summary>
Public Class StepByStepReportExample
    Inherits Form

    ''' <summary>
    ''' The caller fills this box. Being read-only, it can be read and copied but not edited, and it
    ''' resizes with the form.
    ''' </summary>
    Friend WithEvents RichTextBox2 As New RichTextBox With {.ReadOnly = True, .Location = New Point(12, 12), .Size = New Size(560, 380), .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right}
    Friend WithEvents ButtonCopy As New Button With {.Text = "Copy", .Location = New Point(416, 400), .Size = New Size(75, 25), .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
    ''' <summary>
    ''' Its DialogResult closes a modal dialog without needing a handler.
    ''' </summary>
    Friend WithEvents ButtonClose As New Button With {.Text = "Close", .Location = New Point(497, 400), .Size = New Size(75, 25), .DialogResult = DialogResult.Cancel, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}

    Public Sub New()
        Text = "Error report"
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(584, 437)
        Controls.AddRange(New Control() {RichTextBox2, ButtonCopy, ButtonClose})
        CancelButton = ButtonClose
    End Sub

    Private Sub ButtonCopy_Click(sender As Object, e As EventArgs) Handles ButtonCopy.Click
        ' Clipboard.SetText throws on an empty string, so an empty report copies nothing.
        If RichTextBox2.TextLength > 0 Then Clipboard.SetText(RichTextBox2.Text)
    End Sub
End Class
