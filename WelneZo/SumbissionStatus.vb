' A form that shows certificate submissions from three shared XML documents (success, error and
' non) in three grids, and lets the user open a row's file or send it again by email.
' refreshSubmissions rebuilds each grid alongside a list of the same XElements in the same order,
' so a clicked row index picks out its element. Each document is locked while it is read. Registry
' settings decide the address shown in the link label and whether sending is allowed.
Imports ElectricalOMCommon.Functions

Public Class SumbissionStatus
    ''' <summary>
    ''' Elements behind the error grid in row order; xs_suc and xs_non do the same for the success
    ''' and non grids.
    ''' </summary>
    Dim xs As New List(Of XElement)
    Dim xs_suc As New List(Of XElement)
    Dim xs_non As New List(Of XElement)
    Public Sub refreshSubmissions()

        DataGridView1.SuspendLayout()
        DataGridView1.Rows.Clear()
        xs_suc.Clear()
        ' The grid and its list are filled inside one lock, so row N always matches element N of
        ' the list.
        SyncLock CertificateStatus.doc_success
            For Each el As XElement In CertificateStatus.doc_success.Root.Elements()
                ' Seven cells per row; columns 5 and 6 hold the "Open" and submit captions that
                ' the click handler checks by index. Only the displayed body turns "<br>" into
                ' line breaks.
                DataGridView1.Rows.Add({el.Attribute("number").Value, el.Attribute("date").Value, el.Attribute("email").Value, el.Attribute("body").Value.Replace("<br>", vbCrLf), el.Attribute("file").Value, "Open", "Re-Submit"})
                xs_suc.Add(el)
            Next
        End SyncLock
        DataGridView1.ResumeLayout()

        DataGridView2.SuspendLayout()
        DataGridView2.Rows.Clear()
        xs.Clear()
        SyncLock CertificateStatus.doc_error
            For Each el As XElement In CertificateStatus.doc_error.Root.Elements()
                DataGridView2.Rows.Add({el.Attribute("number").Value, el.Attribute("date").Value, el.Attribute("email").Value, el.Attribute("body").Value.Replace("<br>", vbCrLf), el.Attribute("file").Value, "Open", "Submit"})
                xs.Add(el)
            Next
        End SyncLock
        DataGridView2.ResumeLayout()

        DataGridView3.SuspendLayout()
        DataGridView3.Rows.Clear()
        xs_non.Clear()
        SyncLock CertificateStatus.doc_non
            For Each el As XElement In CertificateStatus.doc_non.Root.Elements()
                DataGridView3.Rows.Add({el.Attribute("number").Value, el.Attribute("date").Value, el.Attribute("email").Value, el.Attribute("body").Value.Replace("<br>", vbCrLf), el.Attribute("file").Value, "Open", "Submit"})
                xs_non.Add(el)
            Next
        End SyncLock
        DataGridView3.ResumeLayout()
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        refreshSubmissions()
    End Sub

    Private Sub SumbissionStatus_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim reg = ValitadeRegistry()
        ' The setting must exist and convert to True; otherwise the label keeps its designer text.
        If reg.GetValue("email_submission") IsNot Nothing AndAlso CBool(reg.GetValue("email_submission")) Then
            If reg.GetValue("email_submission_email") IsNot Nothing Then
                LinkLabel1.Text = CStr(reg.GetValue("email_submission_email"))
            End If
        End If
        refreshSubmissions()
    End Sub
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim frm_es As New EmailSubmission()
        ' The label changes only when the dialog returns OK, showing the entered address or "Off"
        ' when disabled.
        If frm_es.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If frm_es.CheckBoxEnable.Checked Then
                LinkLabel1.Text = frm_es.TextBoxEx1.Text
            Else
                LinkLabel1.Text = "Off"
            End If
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all three grids; the sender decides which list the row index is read
    ''' from.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3.CellContentClick, DataGridView2.CellContentClick, DataGridView1.CellContentClick
        ' Clicks on the header row report index -1 and are ignored.
        If e.RowIndex < 0 Then
            Exit Sub
        End If
        If e.ColumnIndex = 5 Then

            Dim xe As XElement
            If sender Is DataGridView1 Then
                xe = xs_suc(e.RowIndex)
            ElseIf sender Is DataGridView2 Then
                xe = xs(e.RowIndex)
            Else
                xe = xs_non(e.RowIndex)
            End If

            ' Column 5 opens the file named in the element's "file" attribute.
            OpenFileWebSiteProccess(xe.Attribute("file"))

        ElseIf e.ColumnIndex = 6 Then
            Dim xe As XElement
            If sender Is DataGridView1 Then
                xe = xs_suc(e.RowIndex)
            ElseIf sender Is DataGridView2 Then
                xe = xs(e.RowIndex)
            Else
                xe = xs_non(e.RowIndex)
            End If

            ' The registry is read again on each click, so a change made through the link label
            ' applies at once.
            Dim reg = ValitadeRegistry()
            If reg.GetValue("email_submission") IsNot Nothing AndAlso CBool(reg.GetValue("email_submission")) Then
                If MessageBox.Show("Please confirm submission", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
                    ' After sending, the grids are rebuilt so they match the current contents of
                    ' the documents.
                    EmailSubmission.SendEmail(EmailSubmission.getEmailer, xe.Attribute("id"), xe.Attribute("number"), xe.Attribute("body"), xe.Attribute("file"), False)
                    refreshSubmissions()
                End If

            Else
                ' Sending is refused when the setting is missing or false.
                MessageBox.Show("The email submission service is not enabled!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
    End Sub
End Class
