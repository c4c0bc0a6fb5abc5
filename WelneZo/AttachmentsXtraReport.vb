''' <summary>
''' The attachments (pictures with a description and notes) of a certificate
''' (AttachmentsDataSet), printed after its pages.
''' </summary>
Public Class AttachmentsXtraReport
    Inherits ListReport

    Public Sub New()
        MyBase.New("ATTACHMENTS", "Attachment", New String(,) {
            {"image", "Image", "300", "image"},
            {"description", "Description", "200", ""},
            {"notes", "Notes", "200", ""}}, "Color")
    End Sub
End Class
