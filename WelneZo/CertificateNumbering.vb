''' <summary>
''' The certificate numbering schemes in a window of their own, as CreateCertificate opens them;
''' OK saves them.
''' </summary>
Public Class CertificateNumbering
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The settings control fills the form, and its size sets the form's client size in the
    ''' constructor.
    ''' </summary>
    Friend WithEvents CertificateNumberingSettings1 As New CertificateNumberingSettings With {.Dock = DockStyle.Fill}
    Friend WithEvents OK_Button As New Button With {.Text = "OK", .Anchor = AnchorStyles.Right Or AnchorStyles.Bottom}
    Friend WithEvents Cancel_Button As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Anchor = AnchorStyles.Right Or AnchorStyles.Bottom}

    Public Sub New()
        Text = "Certificate numbering"
        StartPosition = FormStartPosition.CenterParent
        ' The client area is 10 px wider and 45 px taller than the settings control, which leaves
        ' room for the 35 px button panel.
        ClientSize = New Size(CertificateNumberingSettings1.Width + 10, CertificateNumberingSettings1.Height + 45)
        Dim buttons As New Panel With {.Dock = DockStyle.Bottom, .Height = 35}
        ' The positions come from the panel's width before docking. The right/bottom anchors then
        ' keep the buttons at the right edge as docking widens the panel.
        OK_Button.Location = New Point(buttons.Width - 170, 6)
        Cancel_Button.Location = New Point(buttons.Width - 85, 6)
        buttons.Controls.AddRange({OK_Button, Cancel_Button})
        Controls.Add(CertificateNumberingSettings1)
        Controls.Add(buttons)
        AcceptButton = OK_Button
        CancelButton = Cancel_Button
    End Sub

    ''' <summary>
    ''' The saved schemes are loaded into the control before the window shows.
    ''' </summary>
    Private Sub CertificateNumbering_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CertificateNumberingSettings1.LoadSettings()
    End Sub

    ''' <summary>
    ''' Only OK saves. Cancel closes through its DialogResult without saving.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        CertificateNumberingSettings1.SaveSettings()
        DialogResult = DialogResult.OK
        Close()
    End Sub

End Class
