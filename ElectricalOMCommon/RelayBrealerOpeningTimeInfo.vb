''' <summary>
''' Information window of the relay settings: what the breaker opening time stands for.
''' </summary>
Public Class RelayBrealerOpeningTimeInfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The label spans x 12 to 408, and the OK button (default width 75) at x 333 ends on the same
    ''' right edge.
    ''' </summary>
    Private ReadOnly LabelInfo As New Label()
    Private ReadOnly ButtonOK As New Button()

    Public Sub New()
        Text = "Breaker opening time"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False
        MinimizeBox = False
        ClientSize = New Size(420, 150)
        LabelInfo.Location = New Point(12, 12)
        LabelInfo.Size = New Size(396, 90)
        LabelInfo.Text = "The breaker opening time (s) is the time the circuit breaker tripped by the relay needs to open." & vbCrLf & vbCrLf &
            "It is added to the relay operating time of the curve when the disconnection time and the arc duration are calculated."
        ButtonOK.Text = "OK"
        ' With ShowDialog, clicking OK closes the form and returns OK to the caller.
        ButtonOK.DialogResult = DialogResult.OK
        ButtonOK.Location = New Point(333, 112)
        Controls.Add(LabelInfo)
        Controls.Add(ButtonOK)
        ' Enter also presses OK, so the dialog closes the same way from the keyboard.
        AcceptButton = ButtonOK
    End Sub
End Class
