' Holds the tab page for a BS7909_G1 certificate and connects it to its child controls. Init must
' run first, because FillAll and print use the certificate, the parent form and the main object it
' stores, and Close releases them. print writes the control values back into the certificate and
' builds a report with a page set for each DB test. It then exports the report to PDF, merges in
' any extra PDFs, encrypts the result and can show it in a viewer.
Imports ElectricalOMCommon
Public Class BS_7909_Tab_Page
  Friend c As BS7909_G1
  Friend _main
  Friend _parent As CertificateForm

  ''' <summary>
  ''' Clears the tab pages and the stored references, then closes both child controls.
  ''' </summary>
  Public Sub Close()
    TabPane1.Pages.Clear()
    _main = Nothing
    _parent = Nothing
    c = Nothing
    BS_7909_Controls_Page11.Close()
    DB_TestResults1.Close()
  End Sub
  Public Sub Init(p As CertificateForm, _c As BS7909_G1, _m As Object)
    _main = _m
    _parent = p
    c = _c
    BS_7909_Controls_Page11.Init(_c, Me)
    ScheduleOfInspectionItems1.init(c.InspectionItems, c, p)
    DB_TestResults1.Init(p, _m, Nothing)
    DB_TestResults1.SetCertificate(_c)

  End Sub
  Public Sub FillAll()
    BS_7909_Controls_Page11.FillCertificate(c)
  End Sub
  ''' <summary>
  ''' Returns the path of the encrypted PDF, or an empty string when no certificate is loaded.
  ''' </summary>
  Public Function print(silentPrint As Boolean) As String
    If c Is Nothing Then
      MessageBox.Show("None certificate selected", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Return ""
    End If


    Dim report As New BS7909_G1_G2_Report


    ' A watermark appears when the certificate is not Completed or the licence power is FREE or
    ' EDUCATION. For example, a completed certificate under FREE shows "Free (non-commercial
    ' use)", and an incomplete one under any other power shows the status button's text.
    If Not c.Status = ElectricalOMCommon.CertificateBase.CertificateStatus.Completed _
      Or stateVars("Power") = "FREE" _
      Or stateVars("Power") = "EDUCATION" _
      Then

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


    ' Copies the control values into the certificate before it is bound as the report's data.
    FillAll()

    Dim cc As New List(Of BS7909_G1)
    cc.Add(c)
    report.DataSource = cc.ToArray
    report.Parameters("Color").Value = c.Color.ToArgb
    If c.InspectionExcludeAll Then
      report.XrSubreport1.Visible = False
      report.XrLabel215.Visible = False
    Else
      Visible = True
      report.XrSubreport1.ReportSource = ScheduleOfInspectionItems.getReport(c.InspectionItems, "SCHEDULE OF INSPECTION - General")
    End If
    report.CreateDocument()

    ' Each DB test gets its own G2 report, and its pages are added after the main document's
    ' pages.
    For Each t In c.DBTests
      Dim g2Report As New BS7909_G2_Report
      g2Report.DataSource = {t}
      g2Report.Parameters("Color").Value = c.Color.ToArgb
      g2Report.CreateDocument()
      report.Pages.AddRange(g2Report.Pages)
    Next

    _parent.AddLimitationsNodesAndAttachmentsToReport(report)

    ' Keeps page numbers running on through the appended G2 pages.
    report.PrintingSystem.ContinuousPageNumbering = True


    Dim fileout As String
    Cursor = Cursors.WaitCursor
    fileout = Directories.Dir.Reporting.ToString + getGUID(False) + ".pdf"
    report.ExportToPdf(fileout, Nothing)

    Dim r As New ElectricalOMCommon.ReportViewerPdf
    With r
      ._allowprint = _main.Reportview1.allowprint


      Dim allPDF As New List(Of String)
      Dim frontCoverPdf = _parent.getFrontCoverPdf


      ' The PDFs go in this order: the front cover, the main report, then each support PDF that is
      ' marked Print and whose file exists.
      If Not frontCoverPdf Is Nothing Then allPDF.Add(frontCoverPdf)
      allPDF.Add(fileout)

      If c.SupportPDFs.Count > 0 Then

        For Each i In c.SupportPDFs
          If i.Print AndAlso IO.File.Exists(i.File) Then
            allPDF.Add(i.File)
          End If
        Next
      End If

      ' When only the main report is in the list, it is encrypted as it is, with no merge.
      If allPDF.Count <= 1 Then
        .reportFile = pdfFunctions.EncryptPDF(fileout, ._allowprint, True)
      Else
        Dim mergedpdf = pdfFunctions.CreateMergedPDF(Directories.Dir.Reporting.ToString + getGUID(False) + ".pdf", allPDF, ._allowprint, False)
        .reportFile = pdfFunctions.EncryptPDF(mergedpdf, ._allowprint, True)

      End If

    End With
    Cursor = Cursors.Default
    ' With silentPrint the viewer is skipped, but the encrypted file is still created and its path
    ' returned.
    If Not silentPrint Then r.ShowDialog(Me)
    r.Dispose()
    Return r.reportFile

  End Function
End Class
