' Shows one fire alarm design certificate on a tab page split across two embedded controls, and
' produces its PDF. Init must be called first: it keeps the form, the certificate and the main
' object, and initialises both controls with the same certificate. print fills both controls and
' builds a report, watermarked unless the certificate is Completed under normal power. It exports
' the report, puts it between an optional front cover and the printable supporting PDFs, encrypts
' the result and optionally displays it. Close clears the tab pages, releases the references and
' closes both controls.
Imports ElectricalOMCommon

Public Class FireAlarm_3_Design_TabPage
    Friend c As FireAlarm3_Design
    ''' <summary>
    ''' Has no declared type, so the Reportview1 lookup in print is bound at run time.
    ''' </summary>
    Friend _main
    Friend _parent As CertificateForm

    Public Sub Close()
        Me.TabPane1.Pages.Clear()
        _main = Nothing
        _parent = Nothing
        c = Nothing
        Me.FireAlarmControl_3_Page1.Close()
        Me.FireAlarmControl_3_Page2.Close()
    End Sub
    Public Sub Init(p As CertificateForm, _c As FireAlarm3_Design, _m As Object)
        _main = _m
        _parent = p
        c = _c
        Me.FireAlarmControl_3_Page1.init(_c, Me)
        Me.FireAlarmControl_3_Page2.init(_c, Me)
    End Sub

    Public Sub FillAll()
        Me.FireAlarmControl_3_Page1.FillCertificate(c)
        Me.FireAlarmControl_3_Page2.FillCertificate(c)
    End Sub
    ''' <summary>
    ''' Gives back the encrypted PDF path, or an empty string after an error box when c is Nothing.
    ''' When silentPrint is True, the viewer dialog is not shown.
    ''' </summary>
    Public Function print(silentPrint As Boolean) As String
        If c Is Nothing Then
            MessageBox.Show("None certificate selected", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return ""
        End If
        Dim standard As New FireAlarm3_Design_Report
        If Not c.Status = CertificateBase.CertificateStatus.Completed _
            Or stateVars("Power") = "FREE" Or stateVars("Power") = "EDUCATION" Then
            standard.Watermark.Text = _parent.ButtonStatus.Text
            If stateVars("Power") = "FREE" Then
                standard.Watermark.Text = "Free (non-commercial use)"
            ElseIf stateVars("Power") = "EDUCATION" Then
                standard.Watermark.Text = "Education (non-commercial use)"
            End If
            standard.Watermark.ForeColor = System.Drawing.Color.Red
            standard.Watermark.TextTransparency = 100
            standard.Watermark.ShowBehind = False

            standard.DrawWatermark = True
            standard.Watermark.TextDirection = DevExpress.XtraPrinting.Drawing.DirectionMode.ForwardDiagonal
        End If

        CertificateForm.FixFireAlarmStandardReport(c, standard)

        ' Both page controls fill c before it is bound, so the report reads c after both calls.
        FillAll()

        Dim connections4 As New List(Of FireAlarm3_Design)
        connections4.Add(c)
        standard.DataSource = connections4.ToArray

        standard.Parameters("Color").Value = c.Color.ToArgb
        standard.CreateDocument()

        _parent.AddLimitationsNodesAndAttachmentsToReport(standard)

        standard.PrintingSystem.ContinuousPageNumbering = True

        Me.Cursor = Cursors.WaitCursor

        ' Each export gets a GUID-based name in the reporting directory.
        Dim reportFileStandard As String = Directories.Dir.Reporting.ToString + getGUID(False) + ".pdf"
        standard.ExportToPdf(reportFileStandard, Nothing)

        Dim f As New ReportViewerPdf
        f._allowprint = _main.Reportview1.allowprint
        Dim mergelist As List(Of String) = New List(Of String)

        Dim front As String = _parent.getFrontCoverPdf()
        If Not front Is Nothing Then
            mergelist.Add(front)
        End If
        mergelist.Add(reportFileStandard)
        If c.SupportPDFs.Count > 0 Then
            For Each sp As SupportPDF In c.SupportPDFs
                If sp.Print AndAlso IO.File.Exists(sp.File) Then mergelist.Add(sp.File)
            Next
        End If

        ' Example: a front cover plus the standard export gives two entries and takes the merge
        ' branch. Only the standard export on its own gives one entry and is encrypted directly.
        If mergelist.Count <= 1 Then
            'print the standard report
            f.reportFile = pdfFunctions.EncryptPDF(reportFileStandard, f._allowprint, True)
        Else
            'merge
            Dim mergedfile As String = pdfFunctions.CreateMergedPDF(Directories.Dir.Reporting.ToString + getGUID(False) + ".pdf", mergelist, f._allowprint, False)
            f.reportFile = pdfFunctions.EncryptPDF(mergedfile, f._allowprint, True)
        End If
        Me.Cursor = Cursors.Default

        If Not silentPrint Then
            f.ShowDialog(Me)
        End If
        ' reportFile is read after Dispose because the path was stored on the viewer before it
        ' closed.
        f.Dispose()
        Return f.reportFile
    End Function

End Class
