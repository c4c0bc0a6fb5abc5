' Hosts one fire alarm acceptance certificate in a tab page and prints it as a PDF. Init must run
' first, because FillAll and print use the certificate, parent form and main object it stores, and
' Close clears them. The print method passes the certificate to the child control's
' FillCertificate, binds it to a report, exports a PDF, encrypts it and optionally shows it in a
' viewer.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Functions

Public Class FireAlarm_1_Acceptance_TabPage
    Friend c As ElectricalOMCommon.FireAlarm1_Acceptance
    Friend _main
    Friend _parent As CertificateForm
    Sub Init(ByVal p As CertificateForm, ByVal _c As ElectricalOMCommon.FireAlarm1_Acceptance, ByVal _m As Object)
        _main = _m
        _parent = p
        c = _c
        FireAlarmControl_11.init(_c, Me)
    End Sub
    Public Sub Close()
        Me.TabPane1.Pages.Clear()
        _main = Nothing
        _parent = Nothing
        c = Nothing
        Me.FireAlarmControl_11.Close()
    End Sub
    Sub FillAll()
        FireAlarmControl_11.FillCertificate(c)
    End Sub
    Function print(Optional silentPrint As Boolean = False) As String
        If c Is Nothing Then
            MessageBox.Show("None certificate selected", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return ""
        End If
        Dim report As New FireAlarm1_Report
        ' A watermark is drawn for any certificate that is not Completed, or under the FREE or
        ' EDUCATION power state; the parent's status button text is used unless one of those two
        ' states overrides it.
        If c.Status <> ElectricalOMCommon.CertificateBase.CertificateStatus.Completed Or stateVars("Power") = "FREE" Or stateVars("Power") = "EDUCATION" Then
            report.Watermark.Text = _parent.ButtonStatus.Text
            If stateVars("Power") = "FREE" Then
                report.Watermark.Text = "Free (non-commercial use)"
            ElseIf stateVars("Power") = "EDUCATION" Then
                report.Watermark.Text = "Education (non-commercial use)"
            End If
            report.Watermark.ForeColor = Color.Red
            report.Watermark.TextTransparency = 100
            report.Watermark.ShowBehind = False
            report.DrawWatermark = True
            report.Watermark.TextDirection = DevExpress.XtraPrinting.Drawing.DirectionMode.ForwardDiagonal
        End If
        FillAll()
        ' The report's data source takes a collection, so the single certificate is wrapped in a
        ' one-element array.
        Dim l As New List(Of ElectricalOMCommon.FireAlarm1_Acceptance) From {c}
        report.DataSource = l.ToArray
        report.Parameters("Color").Value = c.Color.ToArgb
        report.CreateDocument()
        report.PrintingSystem.ContinuousPageNumbering = True
        Cursor = Cursors.WaitCursor
        ' Each export gets its own GUID-based file name in the reporting directory.
        Dim reportFile As String = Directories.Dir.Reporting.ToString + getGUID(False) + ".pdf"
        report.ExportToPdf(reportFile)
        Dim frm As New ElectricalOMCommon.ReportViewerPdf
        frm._allowprint = _main.Reportview1.allowprint()
        frm.reportFile = pdfFunctions.EncryptPDF(reportFile, frm._allowprint, True)
        Cursor = Cursors.Default
        ' With silentPrint the PDF is still exported and encrypted, and its path is returned, but
        ' no viewer is shown.
        If Not silentPrint Then frm.ShowDialog(Me)
        frm.Dispose()
        Return frm.reportFile
    End Function

End Class
