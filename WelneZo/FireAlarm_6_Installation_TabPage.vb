' Shows one fire alarm installation record in a tab page and turns it into a PDF. Init stores the
' owning form, a late-bound main object and the record, then hands the record to the embedded
' control. print calls FillAll to copy the control's edits back, then exports the report, merges
' it with any cover and attachments, and encrypts the result. Close drops these references.
Imports ElectricalOMCommon

Public Class FireAlarm_6_Installation_TabPage

    Friend c As ElectricalOMCommon.FireAlarm6_Installation
    ''' <summary>
    ''' Declared without a type, so it is Object and the Reportview1.allowprint lookup in print is
    ''' resolved at run time.
    ''' </summary>
    Friend _main
    Friend _parent As CertificateForm
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Public Sub Close()

        TabPane1.Pages.Clear()
        _main = Nothing
        _parent = Nothing


        c = Nothing
        FireAlarmControl_61.Close()
    End Sub
    Public Sub Init(ByVal p As CertificateForm, _c As ElectricalOMCommon.FireAlarm6_Installation, _m As Object)


        _main = _m
        _parent = p

        c = _c

        FireAlarmControl_61.init(_c, Me)



    End Sub
    Public Sub FillAll()

        FireAlarmControl_61.FillCertificate(c)


    End Sub
    Public Function print(ByVal silentPrint As Boolean) As String


        ' With nothing bound, the method returns an empty string instead of a file path.
        If (c Is Nothing) Then
            MessageBox.Show("None certificate selected", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return ""
        End If


        Dim rpt As New FireAlarm6_Installation_Report()

        ' The watermark is drawn when the record is not Completed or the Power state is FREE or
        ' EDUCATION. Its text starts as the parent's status button caption and the licence text
        ' overrides it, so a Completed record under FREE reads "Free (non-commercial use)".
        If Not (c.Status = ElectricalOMCommon.CertificateBase.CertificateStatus.Completed) Or stateVars("Power") = "FREE" Or stateVars("Power") = "EDUCATION" Then
            '   se non è completato inserisco la marcatura draft 
            rpt.Watermark.Text = _parent.ButtonStatus.Text

            If stateVars("Power") = "FREE" Then
                rpt.Watermark.Text = "Free (non-commercial use)"
            ElseIf stateVars("Power") = "EDUCATION" Then
                rpt.Watermark.Text = "Education (non-commercial use)"
            End If

            rpt.Watermark.ForeColor = Color.Red
            rpt.Watermark.TextTransparency = 100
            rpt.Watermark.ShowBehind = False
            rpt.DrawWatermark = True
            rpt.Watermark.TextDirection = DevExpress.XtraPrinting.Drawing.DirectionMode.ForwardDiagonal
        End If
        ' Pulls the control's current values into the record before it becomes the data source, so
        ' the report shows edits not yet saved.
        FillAll()
        CertificateForm.FixFireAlarmStandardReport(c, rpt)

        Dim list As New List(Of ElectricalOMCommon.FireAlarm6_Installation)

        list.Add(c)



        ' A one-element array, so the report renders this single record.
        rpt.DataSource = list.ToArray
        rpt.Parameters("Color").Value = c.Color.ToArgb

        rpt.CreateDocument()

        _parent.AddLimitationsNodesAndAttachmentsToReport(rpt)

        rpt.PrintingSystem.ContinuousPageNumbering = True

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        Dim customerReportPath As String = Directories.Dir.Reporting.ToString & getGUID(False) & ".pdf"
        rpt.ExportToPdf(customerReportPath)
        rpt.Dispose()
        Dim Pdfviewer As New ReportViewerPdf
        Pdfviewer._allowprint = _main.Reportview1.allowprint


        Dim pdfsToMerge As New List(Of String)

        ' adds front cover if enabled
        Dim frontCoverPath As String = _parent.getFrontCoverPdf
        ' The cover, when there is one, goes first, then the report, then the attachments; this
        ' list order is the page order passed to the merge.
        If frontCoverPath IsNot Nothing Then pdfsToMerge.Add(frontCoverPath)

        ' add certificate PDF
        pdfsToMerge.Add(customerReportPath)

        ' add attachments
        If c.SupportPDFs.Count > 0 Then
            For Each pdf As SupportPDF In c.SupportPDFs
                ' Only attachments marked Print whose file still exists are added; missing files
                ' are skipped without a message.
                If pdf.Print Then
                    If IO.File.Exists(pdf.File) Then
                        pdfsToMerge.Add(pdf.File)
                    End If
                End If
            Next
        End If

        ' set target PDF
        If pdfsToMerge.Count <= 1 Then
            ' With a single file (no cover, no usable attachments), the export is encrypted
            ' directly. With two or more, for example a cover plus the report, they are first
            ' merged into a second GUID-named file.
            Pdfviewer.reportFile = pdfFunctions.EncryptPDF(customerReportPath, Pdfviewer._allowprint, True)
        Else
            Dim tmpReportPath As String = pdfFunctions.CreateMergedPDF(Directories.Dir.Reporting.ToString & getGUID(False) & ".pdf", pdfsToMerge, Pdfviewer._allowprint, False)
            Pdfviewer.reportFile = pdfFunctions.EncryptPDF(tmpReportPath, Pdfviewer._allowprint, True)
        End If


        Me.Cursor = System.Windows.Forms.Cursors.Default
        ' silentPrint only skips the viewer; the PDF is still built and its path is returned.
        If silentPrint = False Then
            Pdfviewer.ShowDialog(Me)
        End If

        Pdfviewer.Dispose()

        print = Pdfviewer.reportFile

    End Function

End Class
