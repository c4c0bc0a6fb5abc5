Imports System.IO
Imports System.Xml.Linq

''' <summary>
''' The certificate editor's status dialog (under construction, under review, completed) and the
''' record of certificate submissions: one XML file each for submitted, failed and not-e-mailed
''' certificates in the submissions folder, shown by SumbissionStatus.
''' </summary>
Public Class CertificateStatus
    Inherits System.Windows.Forms.Form

    Friend WithEvents RadioButtonUnderConstruction As New RadioButton With {.Text = "Under construction (Draft - Not Completed)", .AutoSize = True, .Location = New Point(16, 16)}
    Friend WithEvents RadioButtonUnderReview As New RadioButton With {.Text = "Under review", .AutoSize = True, .Location = New Point(16, 44)}
    Friend WithEvents RadioButtonCompleted As New RadioButton With {.Text = "Completed", .AutoSize = True, .Location = New Point(16, 72)}
    Friend WithEvents OK_Button As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(150, 110)}
    Friend WithEvents Cancel_Button As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Location = New Point(235, 110)}

    ''' <summary>The certificate whose status is chosen, and its editor.</summary>
    Public c As CertificateBase
    Public cform As CertificateForm

    Public Shared ReadOnly doc_success As XDocument = LoadSubmissions("success")
    Public Shared ReadOnly doc_error As XDocument = LoadSubmissions("error")
    Public Shared ReadOnly doc_non As XDocument = LoadSubmissions("non")

    Public Sub New()
        Text = "Certificate status"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(330, 150)
        Controls.AddRange({RadioButtonUnderConstruction, RadioButtonUnderReview, RadioButtonCompleted, OK_Button, Cancel_Button})
        AcceptButton = OK_Button
        CancelButton = Cancel_Button
    End Sub

    Private Sub CertificateStatus_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If c Is Nothing Then Return
        RadioButtonUnderConstruction.Checked = c.Status = CertificateBase.CertificateStatus.Draft
        RadioButtonUnderReview.Checked = c.Status = CertificateBase.CertificateStatus.UnderReview
        RadioButtonCompleted.Checked = c.Status = CertificateBase.CertificateStatus.Completed
    End Sub

    Private Shared Function SubmissionsFile(kind As String) As String
        Return Directories.Dir.UKFormSubmissions.ToString & "submissions_" & kind & ".xml"
    End Function

    Private Shared Function LoadSubmissions(kind As String) As XDocument
        Try
            If File.Exists(SubmissionsFile(kind)) Then Return XDocument.Load(SubmissionsFile(kind))
        Catch ex As Exception
        End Try
        Return New XDocument(New XElement("submissions"))
    End Function

    ''' <summary>
    ''' Records one submission: an empty error goes to the submitted list, "non" to the list of
    ''' certificates not sent by e-mail, any other text to the failed list. An earlier entry of the
    ''' same certificate is taken out of every list first.
    ''' </summary>
    Public Shared Sub SetSubmission(err As String, id As String, number As String, file As String, body As String, email As String)
        Dim doc As XDocument
        If String.IsNullOrEmpty(err) Then
            doc = doc_success
        ElseIf err = "non" Then
            doc = doc_non
        Else
            doc = doc_error
        End If
        For Each d As XDocument In {doc_success, doc_error, doc_non}
            SyncLock d
                d.Root.Elements().Where(Function(x) CStr(x.Attribute("id")) = id).Remove()
            End SyncLock
        Next
        SyncLock doc
            doc.Root.Add(New XElement("submission", New XAttribute("id", If(id, "")), New XAttribute("number", If(number, "")),
                New XAttribute("date", Now.ToString("g")), New XAttribute("email", If(email, "")),
                New XAttribute("body", If(body, "").Replace(vbCrLf, "<br>")), New XAttribute("file", If(file, "")),
                New XAttribute("error", If(err = "non", "", If(err, "")))))
        End SyncLock
        For Each kind As String In {"success", "error", "non"}
            Dim d As XDocument = If(kind = "success", doc_success, If(kind = "error", doc_error, doc_non))
            SyncLock d
                d.Save(SubmissionsFile(kind))
            End SyncLock
        Next
    End Sub

End Class
