''' <summary>
''' The editor of one note page of a certificate (a front cover or an additional note): its rich
''' text is kept in the note as RTF while it is edited.
''' </summary>
Public Class CommentsEditor
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents RichEditControl1 As New DevExpress.XtraRichEdit.RichEditControl With {.Dock = DockStyle.Fill}
    ''' <summary>The note shown; set before its text is loaded.</summary>
    Public comment As CommentsPage

    Public Sub New()
        Controls.Add(RichEditControl1)
    End Sub

    Private Sub RichEditControl1_ContentChanged(sender As Object, e As EventArgs) Handles RichEditControl1.ContentChanged
        If comment IsNot Nothing Then comment.Comment = RichEditControl1.RtfText
    End Sub

End Class
