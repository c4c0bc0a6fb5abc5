' Hosts the editor tab for a BS7909_6kVA certificate and turns that certificate into a finished
' PDF. Init stores the certificate, the owning CertificateForm and the main object, then hands the
' certificate to the embedded controls panel. The print function relies on those references: it
' copies the edited values back, renders a one-record report, exports it, and joins it with an
' optional front cover and printable supporting PDFs. It then encrypts the result and can show it
' in a viewer. Close clears the pages and drops the references.
Imports System.IO
Imports DevExpress.XtraEditors
Imports ElectricalOMCommon
Imports DevExpress.XtraPrinting.Drawing
Imports DevExpress.XtraReports.UI

Public Class BS7909_6kVA_Tabpage
    Friend c As BS7909_6kVA
    Friend _main As Object
    Friend _parent As CertificateForm

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    Public Sub Close()
        TabPane1.Pages.Clear()

        _main = Nothing
        _parent = Nothing
        c = Nothing
        BS7909_6kvA_Controls1.Close()
    End Sub
    Public Sub Init(p As CertificateForm, _c As BS7909_6kVA, _m As Object)
        _main = _m
        _parent = p
        c = _c

        BS7909_6kvA_Controls1.Init(_c, Me)
    End Sub

    Public Sub FillAll()
        BS7909_6kvA_Controls1.FillCertificate(c)
    End Sub

    Public Function print(silentPrint As Boolean) As String
        If c Is Nothing Then
            MessageBox.Show("None certificate selected", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return ""
        End If

        Dim report1 = New BS7909_6kVA_Report

        'Si el estado es
        If (c.Status <> ElectricalOMCommon.CertificateBase.CertificateStatus.Completed Or stateVars("Power") = "FREE" Or stateVars("Power") = "EDUCATION") Then
            report1.Watermark.Text = _parent.ButtonStatus.Text
            If (stateVars("Power") = "FREE") Then report1.Watermark.Text = "Free (non-commercial use)"
            If (stateVars("Power") = "EDUCATION") Then report1.Watermark.Text = "Education (non-commercial use)"
            report1.Watermark.ForeColor = Color.Red
            report1.Watermark.TextTransparency = 100
            report1.Watermark.ShowBehind = False
            report1.DrawWatermark = True
            report1.Watermark.TextDirection = DirectionMode.ForwardDiagonal
        End If

        ' The controls must write their current values into the certificate before it is bound, or
        ' the report would show stale data.
        FillAll()
        Dim _data = New List(Of BS7909_6kVA)
        _data.Add(c)
        ' A one-element array is bound so the report renders exactly this certificate.
        report1.DataSource = _data.ToArray
        report1.Parameters("Color").Value = c.Color.ToArgb

        report1.CreateDocument()
        ' The document has to be created first so the parent form can append limitations nodes and
        ' attachments to its pages.
        _parent.AddLimitationsNodesAndAttachmentsToReport(report1)
        
        Report1.PrintingSystem.ContinuousPageNumbering = True
        Cursor = Cursors.WaitCursor

        ' A GUID gives each export a unique file name in the reporting directory.
        Dim pdf = Directories.Dir.Reporting.ToString + getGUID() + ".pdf"
        report1.ExportToPdf(pdf)
        report1.PrintingSystem.Dispose()
        report1.Dispose()

        Dim rp = New ReportViewerPdf
        rp._allowprint = _main.Reportview1.allowprint

        'Create the pdf list
        Dim pdflist = New List(Of String)
        Dim coverFile = _parent.getFrontCoverPdf()
        If Not coverFile Is Nothing Then pdflist.Add(coverFile)
        pdflist.Add(pdf)
        If c.SupportPDFs.Count > 0 Then
            For Each pdfobj In c.SupportPDFs
                ' Supporting PDFs follow the report in list order and are included only if flagged
                ' Print and present on disk.
                If pdfobj.Print AndAlso File.Exists(pdfobj.File) Then pdflist.Add(pdfobj.File)
            Next
        End If
        'Fin de lista

        If pdflist.Count <= 1 Then
            ' This runs when the list holds only the report, e.g. no cover and no printable
            ' supporting PDFs; a cover plus the report gives two entries and a merge instead.
            rp.reportFile = EncryptPDF(pdf, rp._allowprint)
        Else
            Dim fileName = CreateMergedPDF(Directories.Dir.Reporting.ToString + getGUID() + ".pdf", pdflist, rp._allowprint, False)

            rp.reportFile = EncryptPDF(fileName, rp._allowprint)
        End If



        Cursor = Cursors.Default

        If Not silentPrint Then rp.ShowDialog(Me)
        rp.Dispose()
        ' The encrypted file path is returned even when printing silently, so callers can use the
        ' file without the dialog.
        Return rp.reportFile
    End Function

End Class
