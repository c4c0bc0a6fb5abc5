' Backs a tab page for one fire alarm modification record and produces its PDF. The flow matches
' the installation page: Init binds the form, a late-bound main object and the record, and passes
' the record to the embedded modification control. print calls FillAll to write the control's
' values back into the record, builds and exports the report, and merges a cover and attachments
' when present. It then encrypts the file and returns its path.
Imports ElectricalOMCommon

Public Class FireAlarm_7_Modification_TabPage

    Friend c As ElectricalOMCommon.FireAlarm7_Modification
    ''' <summary>
    ''' Has no declared type, so it is Object; Reportview1.allowprint on it is bound late.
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
        FireAlarmControl_7_Modification1.Close()
    End Sub
    Public Sub Init(ByVal p As CertificateForm, _c As ElectricalOMCommon.FireAlarm7_Modification, _m As Object)


        _main = _m
        _parent = p

        c = _c

        ' The fields are assigned before the control is initialised with this page as its owner.
        FireAlarmControl_7_Modification1.init(_c, Me)

    End Sub
    Public Sub FillAll()

        FireAlarmControl_7_Modification1.FillCertificate(c)

    End Sub
    Public Function print(ByVal silentPrint As Boolean) As String


        ' Returns "" rather than a path when no record is bound.
        If (c Is Nothing) Then
            MessageBox.Show("None certificate selected", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return ""
        End If


        Dim rpt As New FireAlarm7_Modification_Report()

        ' The watermark is added if the status is anything but Completed, or if Power is FREE or
        ' EDUCATION. The licence wording replaces the button caption, so an unfinished record
        ' under EDUCATION shows "Education (non-commercial use)".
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
        ' Copies the control's current values into the record before binding, so the printed data
        ' matches the screen.
        FillAll()
        CertificateForm.FixFireAlarmStandardReport(c, rpt)

        Dim list As New List(Of ElectricalOMCommon.FireAlarm7_Modification)

        list.Add(c)



        rpt.DataSource = list.ToArray
        rpt.Parameters("Color").Value = c.Color.ToArgb

        rpt.CreateDocument()

        _parent.AddLimitationsNodesAndAttachmentsToReport(rpt)

        ' Page numbers run on across the pages of the generated document.
        rpt.PrintingSystem.ContinuousPageNumbering = True

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        Dim customerReportPath As String = Directories.Dir.Reporting.ToString & getGUID(False) & ".pdf"
        rpt.ExportToPdf(customerReportPath)
        Dim Pdfviewer As New ReportViewerPdf
        Pdfviewer._allowprint = _main.Reportview1.allowprint


        Dim pdfsToMerge As New List(Of String)

        ' adds front cover if enabled
        Dim frontCoverPath As String = _parent.getFrontCoverPdf
        ' getFrontCoverPdf yields Nothing when there is no cover, and then nothing is added here.
        If frontCoverPath IsNot Nothing Then pdfsToMerge.Add(frontCoverPath)

        ' add certificate PDF
        pdfsToMerge.Add(customerReportPath)

        ' add attachments
        If c.SupportPDFs.Count > 0 Then
            For Each pdf As SupportPDF In c.SupportPDFs
                If pdf.Print Then
                    ' An attachment flagged Print but absent on disk is left out silently.
                    If IO.File.Exists(pdf.File) Then
                        pdfsToMerge.Add(pdf.File)
                    End If
                End If
            Next
        End If

        ' set target PDF
        If pdfsToMerge.Count <= 1 Then
            ' One entry means only the report itself, which is encrypted as is. Two or more, for
            ' example the report plus one attachment, are combined into a new file first.
            Pdfviewer.reportFile = pdfFunctions.EncryptPDF(customerReportPath, Pdfviewer._allowprint, True)
        Else
            Dim tmpReportPath As String = pdfFunctions.CreateMergedPDF(Directories.Dir.Reporting.ToString & getGUID(False) & ".pdf", pdfsToMerge, Pdfviewer._allowprint, False)
            Pdfviewer.reportFile = pdfFunctions.EncryptPDF(tmpReportPath, Pdfviewer._allowprint, True)
        End If


        Me.Cursor = System.Windows.Forms.Cursors.Default
        If silentPrint = False Then
            Pdfviewer.ShowDialog(Me)
        End If

        Pdfviewer.Dispose()

        ' Assigning to the function name sets the return value, which is the path of the encrypted
        ' PDF.
        print = Pdfviewer.reportFile

    End Function

End Class
