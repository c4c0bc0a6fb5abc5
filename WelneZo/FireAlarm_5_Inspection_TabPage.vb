''' <summary>
''' Hosts the tab pages that edit one fire alarm inspection certificate and builds its final PDF.
''' Init hands the shared certificate object to each page control, FillAll copies their edits back
''' into it, and Close releases everything. The print function fills the certificate, renders the
''' report and silently prints any certificates named as rectifying observations. It then merges the
''' cover, the report, those prints and any support PDFs, and encrypts the result. The tab-change
''' handler commits grid edits on the page being left and sets which parent toolbar buttons are
''' visible.
''' </summary>
Public Class FireAlarm_5_Inspection_TabPage
    Friend c As ElectricalOMCommon.FireAlarm5_Inspection
    Friend _main As Object
    Dim UnderInit As Boolean
    Friend _parent As CertificateForm
    Public Sub Close()
        ' Pages are cleared and references dropped before the child controls are closed.
        TabPane1.Pages.Clear()
        _parent = Nothing
        _main = Nothing
        c = Nothing
        FireAlarmControl_5_Inspection_Page11.Close()

        FireAlarmControl_5_Inspection_Page2_Observations1.Close()
        FireAlarmControl_5_Inspection_Page31.Close()
        FireAlarmControl_5_Inspection_Schedule1.Close()
    End Sub
    Public Sub Init(p As CertificateForm, _c As ElectricalOMCommon.FireAlarm5_Inspection, _m As Object)
        ' Stays true while the child controls receive the certificate, then resets.
        UnderInit = True
        _parent = p

        _main = _m
        c = _c

        FireAlarmControl_5_Inspection_Page11.init(_c, Me)

        FireAlarmControl_5_Inspection_Page2_Observations1.init(_c, _m, Me)
        FireAlarmControl_5_Inspection_Page31.init(_c, Me)
        ' The schedule control gets the inspection item list and the certificate, not this tab
        ' page.
        FireAlarmControl_5_Inspection_Schedule1.init(c.InspectionItems, c)
        UnderInit = False
    End Sub
    Public Sub FillAll()
        ' Copies each page's edits into the certificate, and closing the schedule editor commits
        ' any cell still being edited; print relies on this before binding the report.
        FireAlarmControl_5_Inspection_Page11.FillCertificate(c)
        FireAlarmControl_5_Inspection_Page2_Observations1.FillCertificate()
        FireAlarmControl_5_Inspection_Page31.FillCertificate(c)
        FireAlarmControl_5_Inspection_Schedule1.GridView1.CloseEditor()
    End Sub
    Public Function print(silentPrint As Boolean) As String
        Dim r As New FireAlarm5_Inspection_report
        ' A watermark is drawn when the certificate is not completed or the licence mode is FREE
        ' or EDUCATION. The parent's status button text is used, but either licence mode replaces
        ' it with its own label.
        If c.Status <> ElectricalOMCommon.CertificateBase.CertificateStatus.Completed Or ElectricalOMCommon.Functions.stateVars("Power") = "FREE" Or ElectricalOMCommon.Functions.stateVars("Power") = "EDUCATION" Then

            r.Watermark.Text = CType(_parent.ButtonStatus, Global.System.Windows.Forms.ToolStripItem).Text
            If ElectricalOMCommon.Functions.stateVars("Power") = "FREE" Then
                r.Watermark.Text = "Free (non-commercial use)"
            ElseIf ElectricalOMCommon.Functions.stateVars("Power") = "EDUCATION" Then
                r.Watermark.Text = "Education (non-commercial use)"
            End If

            r.Watermark.ForeColor = Drawing.Color.Red
            r.Watermark.TextTransparency = 100
            r.Watermark.ShowBehind = False
            r.DrawWatermark = True

            r.Watermark.TextDirection = DevExpress.XtraPrinting.Drawing.DirectionMode.ForwardDiagonal


        End If

        ' Observations are reloaded before the report is fixed up and the pages are filled, so the
        ' report reads current data.
        FireAlarmControl_5_Inspection_Page2_Observations1.reload(CType(-1, ElectricalOMCommon.DBObservation.EnumSortingStyle))
        CertificateForm.FixFireAlarmStandardReport(c, r)
        FillAll()

        Dim datasource As New List(Of ElectricalOMCommon.FireAlarm5_Inspection)
        datasource.Add(c)
        ' The report is bound to a one-element array holding only this certificate.
        r.DataSource = datasource.ToArray()
        r.Parameters("Color").Value = CType(c, ElectricalOMCommon.CertificateBase).Color.ToArgb
        Dim InspectionDone As Boolean = False
        ' When every inspection item is excluded, both the schedule subreport and DetailReport1
        ' are hidden. Otherwise the subreport is built from the inspection items.
        If c.InspectionExcludeAll Then
            r.XrSubreport1.Visible = False
        Else
            InspectionDone = True
            r.XrSubreport1.ReportSource = WelneZo.FireAlarmControl_5_Inspection_Schedule.getReport(c.InspectionItems, "INSPECTION SCHEDULE - General")
        End If
        If InspectionDone = False Then
            r.DetailReport1.Visible = False
        End If

        r.XrSubreport2.ReportSource = FireAlarmControl_5_Inspection_Page2_Observations1.FireAlarm_Inspection_Observations1.getReportFireAlarm()
        r.Parameters("Status").Value = FireAlarmControl_5_Inspection_Page2_Observations1.FireAlarm_Inspection_Observations1.Status
        r.Parameters("LimDetails").Value = c.HasLimitation
        r.CreateDocument()
        ' Observation pages are appended only after CreateDocument and only if the observations
        ' grid has rows. Limitations and attachments follow, with page numbers running across all
        ' of them.
        If FireAlarmControl_5_Inspection_Page2_Observations1.FireAlarm_Inspection_Observations1.GridView1.DataSource.Count > 0 Then
            r.Pages.AddRange(FireAlarmControl_5_Inspection_Page2_Observations1.getObservationsReport().Pages)
        End If
        _parent.AddLimitationsNodesAndAttachmentsToReport(r)
        r.PrintingSystem.ContinuousPageNumbering = True

        Me.Cursor = Cursors.WaitCursor

        ' The report is exported under a new GUID file name in the reporting directory, so
        ' separate prints do not share a file.
        Dim fn As String = ElectricalOMCommon.Directories.Dir.Reporting.ToString + ElectricalOMCommon.Functions.getGUID(False) + ".pdf"
        r.ExportToPdf(fn)

        'report preview
        Dim b As New ElectricalOMCommon.ReportViewerPdf
        b._allowprint = _main.Reportview1.allowprint
        'attachment reports
        Dim repfiles As New List(Of String)
        Dim certList As New List(Of ElectricalOMCommon.CertificateBase)
        ' For each rectified observation that names a certificate, the matching certificate in the
        ' parent's list is printed silently through a new form and tab page. The returned file is
        ' kept, and certList stops one certificate from being printed twice.
        For Each o As ElectricalOMCommon.DBObservation In FireAlarmControl_5_Inspection_Page2_Observations1.FireAlarm_Inspection_Observations1.GridControl1.DataSource
            If o.Rectified AndAlso Not o.RectifiedInCert Is Nothing Then
                For Each cert As ElectricalOMCommon.CertificateBase In _parent._ukforms.GridControl1.DataSource
                    If Not certList.Contains(cert) AndAlso cert.CertificateNumber = o.RectifiedInCert Then
                        certList.Add(cert)
                        Dim p As New CertificateForm
                        Dim tab As New FireAlarm_5_Inspection_TabPage
                        p.Init(tab, cert, _parent._ukforms)
                        repfiles.Add(tab.print(True))
                        tab.Dispose()
                        p.Dispose()
                    End If
                Next
            End If
        Next

        ' Rectifying certificate prints are merged after the main report, skipping any file that
        ' no longer exists, and fn then points to the merged file.
        If repfiles.Count > 0 Then
            Dim FilesToMerge As New List(Of String)
            FilesToMerge.Add(fn)
            For Each file As String In repfiles
                If IO.File.Exists(file) Then FilesToMerge.Add(file)
            Next
            fn = ElectricalOMCommon.pdfFunctions.CreateMergedPDF(ElectricalOMCommon.Directories.Dir.Reporting.ToString + ElectricalOMCommon.Functions.getGUID(False) + ".pdf", FilesToMerge, b._allowprint, False)
        End If

        ' Final order: front cover if present, then the report, then support PDFs marked to print
        ' whose files exist.
        Dim listF As New List(Of String)
        Dim cover As String
        cover = _parent.getFrontCoverPdf()
        If cover IsNot Nothing Then listF.Add(cover)
        listF.Add(fn)
        If CType(c, ElectricalOMCommon.CertificateBase).SupportPDFs.Count > 0 Then
            For Each item As ElectricalOMCommon.SupportPDF In CType(c, ElectricalOMCommon.CertificateBase).SupportPDFs
                If item.Print AndAlso IO.File.Exists(item.File) Then listF.Add(item.File)
            Next
        End If
        ' fn is always in the list, so a count of one means there is no cover and no support PDF.
        ' The report is then encrypted directly; otherwise the merged file is encrypted.
        If listF.Count <= 1 Then
            b.reportFile = ElectricalOMCommon.pdfFunctions.EncryptPDF(fn, b._allowprint, True)
        Else
            Dim fnX As String = ElectricalOMCommon.pdfFunctions.CreateMergedPDF(ElectricalOMCommon.Directories.Dir.Reporting.ToString + ElectricalOMCommon.Functions.getGUID(False) + ".pdf", listF, b._allowprint, False)
            b.reportFile = ElectricalOMCommon.pdfFunctions.EncryptPDF(fnX, b._allowprint, True)
        End If

        Me.Cursor = Cursors.Default
        ' Silent calls, such as the nested prints above, skip the viewer and only return the
        ' encrypted file path.
        If silentPrint = False Then b.ShowDialog(Me)
        b.Dispose()
        Return b.reportFile
    End Function

    Private Sub TabPane1_SelectedPageChanged(sender As Object, e As DevExpress.XtraBars.Navigation.SelectedPageChangedEventArgs) Handles TabPane1.SelectedPageChanged
        If _parent Is Nothing Then Exit Sub
        ' The mobile button is hidden by default and shown again only on pages 1 and 2, while the
        ' fill-from-project button shows only on page 2.
        _parent.ToolStripSplitButtonMobileEOM.Visible = False
        If e.Page Is TabNavigationPage2 Then
            _parent.ToolStripButtonFillFromProject.Visible = True
            _parent.ToolStripSplitButtonMobileEOM.Visible = True
        Else
            _parent.ToolStripButtonFillFromProject.Visible = False
            If e.Page Is TabNavigationPage1 Then
                _parent.ToolStripSplitButtonMobileEOM.Visible = True
            End If
        End If
        _parent.ToolStripButtonEmptyNA.Visible = e.Page Is TabNavigationPage1 OrElse e.Page Is TabNavigationPage2 OrElse e.Page Is TabNavigationPage2Observations

        ' Closing the editor on the page being left commits a pending cell edit; the schedule grid
        ' is refreshed when its page is entered.
        If e.OldPage Is TabNavigationInspection Then FireAlarmControl_5_Inspection_Schedule1.GridView1.CloseEditor()

        If e.Page Is TabNavigationInspection Then
            FireAlarmControl_5_Inspection_Schedule1.GridControl1.RefreshDataSource()
            FireAlarmControl_5_Inspection_Schedule1.GridControl1.Refresh()
        End If


        If e.OldPage Is TabNavigationPage2Observations Then FireAlarmControl_5_Inspection_Page2_Observations1.FireAlarm_Inspection_Observations1.GridView1.CloseEditor()
        ' Entering the observations page reloads them using the sort chosen in the page's combo
        ' box.
        If e.Page Is TabNavigationPage2Observations Then FireAlarmControl_5_Inspection_Page2_Observations1.reload(CType(FireAlarmControl_5_Inspection_Page2_Observations1.ToolStripComboBoxSort.SelectedIndex, ElectricalOMCommon.DBObservation.EnumSortingStyle))

    End Sub
End Class
