' Hosts two child controls for one FireAlarm4_DeviceList certificate and turns that certificate
' into a finished PDF. Init must run before FillAll or print, because it stores the certificate,
' the parent CertificateForm and the main object and hands the certificate and this page to both
' children. The print function fills the certificate, builds the report, adds a watermark when
' needed, exports it to PDF, merges it with the cover and support PDFs, encrypts the result and
' returns its path. Close drops the stored references and closes both children.
Option Explicit On
Imports ElectricalOMCommon

Public Class FireAlarm_4_DeviceList_TabPage
    Friend c As FireAlarm4_DeviceList
    ''' <summary>
    ''' Late-bound with no declared type; print reads Reportview1.allowprint from it.
    ''' </summary>
    Friend _main
    Friend _parent As CertificateForm

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Public Sub Close()
        Me.TabPane1.Pages.Clear()
        _main = Nothing
        _parent = Nothing
        c = Nothing
        DeviceList1.Close()
        FireAlarmControl_4_DeviceList1.Close()
    End Sub
    Public Sub Init(p As CertificateForm, _c As FireAlarm4_DeviceList, _m As Object)

        _main = _m
        _parent = p
        c = _c
        DeviceList1.Init(_c, Me)
        FireAlarmControl_4_DeviceList1.init(_c, Me)

    End Sub
    Public Sub FillAll()

        ' Print calls this before binding the data source, so whatever FillCertificate writes into
        ' c appears in the report.
        FireAlarmControl_4_DeviceList1.FillCertificate(c)

    End Sub
    Public Function print(silentPrint As Boolean) As String

        If c Is Nothing Then
            MessageBox.Show("None certificate selected", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return ""
        End If

        Dim Reportberichtberichtdesign As New FireAlarm4_DeviceList_Report

        ' Uses Or rather than OrElse, so every test runs. For example, a completed certificate
        ' under FREE still gets the watermark, with the text "Free (non-commercial use)" replacing
        ' the parent's status button text.
        If c.Status <> c.CertificateStatus.Completed Or stateVars("Power") = "FREE" Or stateVars("Power") = "EDUCATION" Then
            Reportberichtberichtdesign.Watermark.Text = _parent.ButtonStatus.Text
            If stateVars("Power") = "FREE" Then
                Reportberichtberichtdesign.Watermark.Text = "Free (non-commercial use)"
            ElseIf stateVars("Power") = "EDUCATION" Then
                Reportberichtberichtdesign.Watermark.Text = "Education (non-commercial use)"
            End If
            Reportberichtberichtdesign.Watermark.ForeColor = Color.Red
            Reportberichtberichtdesign.Watermark.TextTransparency = 100
            Reportberichtberichtdesign.Watermark.ShowBehind = False
            Reportberichtberichtdesign.DrawWatermark = True
            Reportberichtberichtdesign.Watermark.TextDirection = DevExpress.XtraPrinting.Drawing.DirectionMode.ForwardDiagonal
        End If

        FillAll()

        ' The report binds to an array holding this single certificate.
        Dim cL As New List(Of FireAlarm4_DeviceList)
        cL.Add(c)
        Reportberichtberichtdesign.DataSource = cL.ToArray

        Reportberichtberichtdesign.Parameters("Color").Value = c.Color.ToArgb
        Reportberichtberichtdesign.CreateDocument()

        _parent.AddLimitationsNodesAndAttachmentsToReport(Reportberichtberichtdesign)

        Reportberichtberichtdesign.PrintingSystem.ContinuousPageNumbering = True

        Me.Cursor = Cursors.WaitCursor

        ' A GUID file name keeps each export from overwriting earlier ones in the reporting
        ' folder.
        Dim report1Pdf As String =
            Directories.Dir.Reporting.ToString & getGUID(False) & ".pdf"
        Reportberichtberichtdesign.ExportToPdf(report1Pdf)

        Dim reportViewerPdf1 As New ReportViewerPdf
        reportViewerPdf1._allowprint = _main.Reportview1.allowprint
        Dim pdfList1 As New List(Of String)
        Dim frontCover = _parent.getFrontCoverPdf()
        If frontCover IsNot Nothing Then pdfList1.Add(frontCover)
        pdfList1.Add(report1Pdf)

        If c.SupportPDFs.Count > 0 Then
            For Each supportPdf In c.SupportPDFs
                ' A support PDF is added only when it is marked for printing and its file exists;
                ' missing files are skipped without notice.
                If supportPdf.Print Then
                    If IO.File.Exists(supportPdf.File) Then

                        pdfList1.Add(supportPdf.File)

                    End If
                End If
            Next
        End If
        ' A count of one means only the report itself, with no cover and no support files, so it
        ' is encrypted without merging.
        If pdfList1.Count <= 1 Then
            reportViewerPdf1.reportFile = pdfFunctions.EncryptPDF(report1Pdf, reportViewerPdf1._allowprint, True)
        Else
            Dim mergedpdf1 As String = pdfFunctions.CreateMergedPDF(
                Directories.Dir.Reporting.ToString & getGUID(False) & ".pdf",
                pdfList1,
                reportViewerPdf1._allowprint,
                False)
            reportViewerPdf1.reportFile = pdfFunctions.EncryptPDF(mergedpdf1, reportViewerPdf1._allowprint, True)
        End If

        Me.Cursor = Cursors.Default

        ' A silent print skips the viewer but still returns the encrypted file path.
        If silentPrint = False Then reportViewerPdf1.ShowDialog(Me)

        reportViewerPdf1.Dispose()

        Return reportViewerPdf1.reportFile

    End Function

End Class
