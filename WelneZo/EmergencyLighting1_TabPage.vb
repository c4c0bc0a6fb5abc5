''' <summary>
''' Prints the single emergency lighting certificate that Init stores, and hands that certificate to
''' the embedded page. Printing binds a report to the certificate, adds a watermark in some cases,
''' exports it to PDF, encrypts it and shows it in a modal viewer. Init must run first, because
''' print reads the parent and main forms it sets.
''' </summary>
Public Class EmergencyLighting1_TabPage
    Friend c As ElectricalOMCommon.EmergencyLightingCertificateSmall
    Friend _main As Object
    Friend _parent As CertificateForm

    Public Sub Init(p As CertificateForm, _c As ElectricalOMCommon.EmergencyLightingCertificateSmall, ByVal _m As Object)
        Me._main = _m ' parrent form
        Me._parent = p
        Me.c = _c
        EmergencyLighting_Page11.init(_c)


    End Sub

    Public Sub FillAll()

    End Sub

    Public Sub print()
        If c Is Nothing Then
            MessageBox.Show("None certificate selected", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim report As New EIC_Report_Page1

        If c.Status <> ElectricalOMCommon.CertificateBase.CertificateStatus.Completed Or
      ElectricalOMCommon.Functions.stateVars("Power") = "FREE" Or
        ElectricalOMCommon.Functions.stateVars("Power") = "EDUCATION" Then

            ' The parent's status button caption is the default watermark; FREE or EDUCATION power
            ' states override it below.
            report.Watermark.Text = _parent.ButtonStatus.Text

            If ElectricalOMCommon.Functions.stateVars("Power") = "FREE" Then
                report.Watermark.Text = "Free (non-commercial use)"
            ElseIf ElectricalOMCommon.Functions.stateVars("Power") = "EDUCATION" Then
                report.Watermark.Text = "Education (non-commercial use)"
            End If
            report.Watermark.ForeColor = Color.Red
            report.Watermark.TextTransparency = 100
            report.Watermark.ShowBehind = False
            report.DrawWatermark = True
            report.Watermark.TextDirection = DevExpress.XtraPrinting.Drawing.DirectionMode.ForwardDiagonal

        End If

        Dim myList As New List(Of ElectricalOMCommon.EmergencyLightingCertificateSmall)
        myList.Add(c)
        ' Binding a one-item array makes the report render only this certificate.
        report.DataSource = myList.ToArray()

        report.Parameters("Color").Value = c.Color.ToArgb

        report.CreateDocument()
        report.PrintingSystem.ContinuousPageNumbering = True
        Me.Cursor = Cursors.WaitCursor
        ' A new GUID gives each export its own file in the reporting directory.
        Dim fileName As String = ElectricalOMCommon.Directories.Dir.Reporting.ToString & ElectricalOMCommon.Functions.getGUID(False) & ".pdf"
        report.ExportToPdf(fileName)

        Dim rep As ElectricalOMCommon.ReportViewerPdf = New ElectricalOMCommon.ReportViewerPdf

        rep._allowprint = _main.Reportview1.allowprint

        ' The viewer opens the file named by EncryptPDF's return value.
        rep.reportFile = ElectricalOMCommon.pdfFunctions.EncryptPDF(fileName, rep._allowprint, True)

        Me.Cursor = Cursors.Default




        rep.ShowDialog(Me)

        ' Disposed only after the modal dialog closes.
        rep.Dispose()
    End Sub

End Class
