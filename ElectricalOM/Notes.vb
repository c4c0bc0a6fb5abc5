''' <summary>
''' Edits the notes of a circuit (TextBox1). Opened from the circuit details, FromCircuitDetails
''' is set and the caller applies the text to every selected circuit.
''' </summary>
Public Class Notes
    Inherits Form

    ''' <summary>True when the dialog was opened from the circuit details grid.</summary>
    Public Property FromCircuitDetails As Boolean

    Friend WithEvents TextBox1 As New TextBox With {.Multiline = True, .ScrollBars = ScrollBars.Vertical, .AcceptsReturn = True, .Location = New Point(12, 12), .Size = New Size(396, 180), .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right}
    Friend WithEvents CheckBox1 As New CheckBox With {.AutoSize = True, .Location = New Point(12, 204), .Anchor = AnchorStyles.Bottom Or AnchorStyles.Left}
    Friend WithEvents OK_Button As New Button With {.Text = "OK", .Location = New Point(252, 200), .Size = New Size(75, 25), .DialogResult = DialogResult.OK, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
    Friend WithEvents Cancel_Button As New Button With {.Text = "Cancel", .Location = New Point(333, 200), .Size = New Size(75, 25), .DialogResult = DialogResult.Cancel, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}

    Public Sub New()
        Text = "Notes"
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(420, 237)
        MinimumSize = New Size(300, 200)
        Controls.AddRange(New Control() {TextBox1, CheckBox1, OK_Button, Cancel_Button})
        CancelButton = Cancel_Button
    End Sub
End Class
