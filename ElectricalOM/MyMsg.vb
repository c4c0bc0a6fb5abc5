''' <summary>
''' A message with a countdown. Button1 answers it (DialogResult OK); when EndTime seconds have run
''' out it closes by itself with DialogResult Cancel, and the caller goes on (releases the licence
''' seat, or ends the program).
''' </summary>
Public Class MyMsg
    Inherits Form

    Friend WithEvents Label1 As New Label With {.AutoSize = False, .Location = New Point(12, 12), .Size = New Size(420, 110)}
    Friend WithEvents Label2 As New Label With {.AutoSize = False, .Location = New Point(12, 128), .Size = New Size(420, 24), .Font = New Font(SystemFonts.DefaultFont.FontFamily, 12, FontStyle.Bold), .TextAlign = ContentAlignment.MiddleCenter}
    Friend WithEvents Button1 As New Button With {.Text = "Continue", .Location = New Point(176, 160), .Size = New Size(92, 26)}
    Friend WithEvents Timer1 As New Timer With {.Interval = 1000}

    ''' <summary>Seconds before the message closes by itself.</summary>
    Friend EndTime As Integer = 60
    ''' <summary>Shown for the network-seat release of a server licence.</summary>
    Friend ForServerLicenseClose As Boolean
    Private _elapsed As Integer = 0

    Public Sub New()
        Text = "ElectricalOM"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        MaximizeBox = False
        MinimizeBox = False
        ClientSize = New Size(444, 198)
        TopMost = True
        Controls.AddRange(New Control() {Label1, Label2, Button1})
        AcceptButton = Button1
    End Sub

    Private Sub MyMsg_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        _elapsed = 0
        Timer1.Start()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        _elapsed += 1
        If _elapsed >= EndTime Then
            Timer1.Stop()
            DialogResult = DialogResult.Cancel
            Close()
        Else
            Label2.Text = (EndTime - _elapsed).ToString()
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Timer1.Stop()
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub MyMsg_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Timer1.Stop()
    End Sub
End Class
