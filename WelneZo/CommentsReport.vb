''' <summary>
''' The comment pages of a certificate (CommentsDataSet), printed after its pages.
''' </summary>
Public Class CommentsReport
    Inherits ListReport

    Public Sub New()
        MyBase.New("COMMENTS", "Comment", New String(,) {
            {"title", "Title", "200", ""},
            {"comment", "Comment", "500", ""}}, "Color")
    End Sub
End Class
