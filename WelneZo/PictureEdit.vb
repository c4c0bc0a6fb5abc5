''' <summary>
''' Shows an attachment's image at full window size. An image changed here (paste, load, delete
''' through the editor's menu) is written back to the attachment when the window closes.
''' </summary>
Public Class PictureEdit
    Inherits System.Windows.Forms.Form

    Friend WithEvents PictureEdit1 As New DevExpress.XtraEditors.PictureEdit
    ''' <summary>The attachment whose image is shown.</summary>
    Public att As ElectricalOMCommon.Attachment
    Private _shown As Image

    Public Sub New()
        Text = "Attachment"
        Size = New Size(900, 700)
        StartPosition = FormStartPosition.CenterParent
        PictureEdit1.Dock = DockStyle.Fill
        Controls.Add(PictureEdit1)
    End Sub

    Private Sub PictureEdit_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        _shown = PictureEdit1.Image
    End Sub

    Private Sub PictureEdit_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If att IsNot Nothing AndAlso PictureEdit1.Image IsNot _shown Then att.Image = PictureEdit1.Image
    End Sub

End Class
