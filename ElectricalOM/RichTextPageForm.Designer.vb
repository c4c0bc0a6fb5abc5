Imports DevExpress.XtraRichEdit

Partial Friend Class RichTextPageForm
    Inherits Form

    Private ReadOnly _rich As New RichEditControl

End Class
