' Hosts the editing controls for a solar PV verification certificate and turns that certificate
' into an encrypted PDF. Init passes one certificate to both control pages, the array grid and the
' inspection schedule, and Close releases them. Print first calls FillAll so the controls write
' their values back into the certificate. It then builds the report and exports it, merges it with
' a front cover and any printable support PDFs, and encrypts the result. Init must run before
' print, because print reads _parent and _main.
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.Drawing
Imports ElectricalOMCommon


Public Class Solar_PV_TabPage
    Friend c As Solar_PV_System_Verification_Certificate
    ''' <summary>
    ''' Late bound: print reads Reportview1.allowprint from this object to decide whether the viewer
    ''' and encrypted PDF allow printing.
    ''' </summary>
    Friend _main As Object
    Friend _parent As CertificateForm


    Public Sub Close()
        TabPanelArrayGrid.Pages.Clear()

        _main = Nothing
        _parent = Nothing
        c = Nothing

        Solar_pV_Controls_Page11.close()
        Solar_pV_Controls_Page21.Close()


    End Sub
    Public Sub Init(p As CertificateForm, _c As Solar_PV_System_Verification_Certificate, _m As Object)

        _main = _m
        _parent = p
        c = _c

        Solar_pV_Controls_Page11.init(_c, Me)

        Solar_pV_Array_Grid1.Init(_c)
        Solar_pV_Controls_Page21.init(_c, Me)

        ScheduleOfInspectionItems1.init(c.InspectionItems, c, p)


    End Sub
    Public Sub FillAll()
        Solar_pV_Controls_Page11.FillCertificate(c)

        Solar_pV_Controls_Page21.FillCertificate(c)

    End Sub
    'outputs to file and returns filename
    Public Function print(Optional silentPrint As Boolean = False) As String

        If c Is Nothing Then
            MessageBox.Show("None certificate selected", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return ""
        End If
        Dim report As New Solar_PV_Verification_Report

        ' A red diagonal watermark is drawn when the status is not 2 or the Power mode is FREE or
        ' EDUCATION; the status button text is the default label, replaced by the licence label in
        ' those two modes.
        If c.Status <> 2 Or stateVars("Power") = "FREE" Or stateVars("Power") = "EDUCATION" Then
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

        ' Runs before the data source is set so the report shows the values currently in the
        ' controls.
        FillAll()

        Dim d As New List(Of Solar_PV_System_Verification_Certificate)
        d.Add(c)
        report.DataSource = d.ToArray
        report.Parameters("Color").Value = c.Color.ToArgb

        If c.InspectionExcludeAll Then

            report.XrSubreport1.Visible = False
            report.XrLabel215.Visible = False

        Else

            Me.Visible = True

            report.XrSubreport1.ReportSource = ScheduleOfInspectionItems.getReport(c.InspectionItems, "MAINTENANCE SCHEDULE - General")


        End If

        ' The document must exist before the parent adds limitations, notes and attachments to it.
        report.CreateDocument()

        _parent.AddLimitationsNodesAndAttachmentsToReport(report)

        report.PrintingSystem.ContinuousPageNumbering = True

        Cursor = Cursors.WaitCursor
        Dim f = Directories.Dir.Reporting.ToString & getGUID(False) & ".pdf"
        report.ExportToPdf(f)
        report.Dispose()

        Dim rpt As New ReportViewerPdf

        rpt._allowprint = _main.Reportview1.allowprint

        Dim pdfs As New List(Of String)

        'add front cover
        Dim p = _parent.getFrontCoverPdf
        If p IsNot Nothing Then pdfs.Add(p)

        pdfs.Add(f)

        'append additional pdfs
        If c.SupportPDFs.Count > 0 Then
            For Each sup In c.SupportPDFs
                If sup.Print Then
                    If IO.File.Exists(sup.File) Then pdfs.Add(sup.File)
                End If
            Next
        End If

        ' Only the report itself is encrypted directly; otherwise the order is cover, report,
        ' supports, e.g. cover plus report plus one support merges three files.
        If pdfs.Count <= 1 Then
            rpt.reportFile = pdfFunctions.EncryptPDF(f, rpt._allowprint, True)
        Else
            Dim combinedPDF = pdfFunctions.CreateMergedPDF(Directories.Dir.Reporting.ToString & getGUID(False) & ".pdf", pdfs, rpt._allowprint, False)
            rpt.reportFile = pdfFunctions.EncryptPDF(combinedPDF, rpt._allowprint, True)
        End If

        Cursor = Cursors.Default
        If Not silentPrint Then rpt.ShowDialog(Me)
        rpt.Dispose()
        Return rpt.reportFile

    End Function

End Class
