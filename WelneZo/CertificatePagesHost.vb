Imports DevExpress.XtraBars.Navigation
Imports DevExpress.XtraReports.UI

''' <summary>
''' What the certificate tab-page hosts that have one page control per tab share: the tab pane,
''' handing the certificate to each page (init, FillCertificate, Close) and the printed PDF with
''' the status or licence watermark, front cover and support PDFs, as the other hosts print.
''' A host adds its pages in its constructor and names its report in CreateReport.
''' </summary>
Public MustInherit Class CertificatePagesHost
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents TabPane1 As New TabPane With {.Dock = DockStyle.Fill, .Text = "EIC"}
    Friend _main As Object
    Friend _parent As CertificateForm
    Friend _cert As CertificateBase
    Private ReadOnly _pages As New List(Of Control)

    Protected Sub New()
        Size = New Size(932, 373)
        Controls.Add(TabPane1)
    End Sub

    ''' <summary>Puts a page control on a new tab; its caption is "Page n".</summary>
    Protected Sub AddPage(page As Control)
        _pages.Add(page)
        Dim tp As New TabNavigationPage With {.Caption = "Page " & _pages.Count, .AutoScroll = True}
        page.Location = New Point(3, 3)
        tp.Controls.Add(page)
        TabPane1.Pages.Add(tp)
        If TabPane1.SelectedPage Is Nothing Then TabPane1.SelectedPage = tp
    End Sub

    ''' <summary>The report the certificate prints on, Nothing where the program has none.</summary>
    Protected MustOverride Function CreateReport() As XtraReport

    Protected Sub InitPages(p As CertificateForm, c As CertificateBase, m As Object)
        _main = m
        _parent = p
        _cert = c
        For Each page As Object In _pages
            page.init(c, Me)
        Next
    End Sub

    Public Sub FillAll()
        For Each page As Object In _pages
            page.FillCertificate(_cert)
        Next
    End Sub

    ''' <summary>
    ''' Fills the pages that take MobileEOM data (FillMobileEOM) from a MobileEOM export the user picks.
    ''' </summary>
    Public Sub FillMobileEOM()
        Dim x As XDocument = UKForms.GetMobileEOMXdoc(_main, False)
        If x Is Nothing OrElse x.Root Is Nothing Then Exit Sub
        For Each page As Control In _pages
            Dim m = page.GetType().GetMethod("FillMobileEOM", New Type() {GetType(XElement)})
            If m IsNot Nothing Then m.Invoke(page, New Object() {x.Root})
        Next
    End Sub

    Public Sub Close()
        For Each page As Object In _pages
            page.Close()
        Next
        TabPane1.Pages.Clear()
        _main = Nothing
        _parent = Nothing
        _cert = Nothing
    End Sub

    ''' <summary>
    ''' Returns the path of the encrypted PDF, or an empty string when there is no certificate or
    ''' no report. silentPrint skips the preview dialog.
    ''' </summary>
    Public Function print(silentPrint As Boolean) As String
        If _cert Is Nothing Then
            MessageBox.Show("None certificate selected", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return ""
        End If
        Dim standard As XtraReport = CreateReport()
        If standard Is Nothing Then
            MessageBox.Show("This certificate has no printed form", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return ""
        End If
        If Not _cert.Status = CertificateBase.CertificateStatus.Completed _
            Or Functions.stateVars("Power") = "FREE" Or Functions.stateVars("Power") = "EDUCATION" Then
            standard.Watermark.Text = _parent.ButtonStatus.Text
            If Functions.stateVars("Power") = "FREE" Then
                standard.Watermark.Text = "Free (non-commercial use)"
            ElseIf Functions.stateVars("Power") = "EDUCATION" Then
                standard.Watermark.Text = "Education (non-commercial use)"
            End If
            standard.Watermark.ForeColor = System.Drawing.Color.Red
            standard.Watermark.TextTransparency = 100
            standard.Watermark.ShowBehind = False
            standard.DrawWatermark = True
            standard.Watermark.TextDirection = DevExpress.XtraPrinting.Drawing.DirectionMode.ForwardDiagonal
        End If
        FillAll()
        standard.DataSource = New Object() {_cert}
        If standard.Parameters("Color") IsNot Nothing Then standard.Parameters("Color").Value = _cert.Color.ToArgb
        standard.CreateDocument()
        _parent.AddLimitationsNodesAndAttachmentsToReport(standard)
        standard.PrintingSystem.ContinuousPageNumbering = True

        Me.Cursor = Cursors.WaitCursor
        Dim reportFileStandard As String = Directories.Dir.Reporting.ToString + Functions.getGUID(False) + ".pdf"
        standard.ExportToPdf(reportFileStandard, Nothing)
        Dim f As New ReportViewerPdf
        f._allowprint = _main.Reportview1.allowprint
        Dim mergelist As New List(Of String)
        Dim front As String = _parent.getFrontCoverPdf()
        If Not front Is Nothing Then mergelist.Add(front)
        mergelist.Add(reportFileStandard)
        For Each sp As SupportPDF In _cert.SupportPDFs
            If sp.Print AndAlso IO.File.Exists(sp.File) Then mergelist.Add(sp.File)
        Next
        If mergelist.Count <= 1 Then
            f.reportFile = pdfFunctions.EncryptPDF(reportFileStandard, f._allowprint, True)
        Else
            Dim mergedfile As String = pdfFunctions.CreateMergedPDF(Directories.Dir.Reporting.ToString + Functions.getGUID(False) + ".pdf", mergelist, f._allowprint, False)
            f.reportFile = pdfFunctions.EncryptPDF(mergedfile, f._allowprint, True)
        End If
        Me.Cursor = Cursors.Default
        If Not silentPrint Then f.ShowDialog(Me)
        f.Dispose()
        Return f.reportFile
    End Function

End Class
