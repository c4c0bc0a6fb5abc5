Imports System.Xml.Linq
Imports DevExpress.XtraBars.Navigation
Imports ElectricalOMCommon

' Hosts the 2022 and 2024 minor works page, as MW_TabPages_26 hosts the 2026 one.
Public Class MW_TabPages_22
    Friend c As MinorWorksCertificate_22
    Friend _main As Object
    Friend _parent As CertificateForm

    Public Sub Close()
        Me.TabPane1.Pages.Clear()
        _main = Nothing
        _parent = Nothing
        c = Nothing
        Me.MinorWorks_Page11.Close()
    End Sub

    Public Sub Init(p As CertificateForm, _c As MinorWorksCertificate_22, _m As Object)
        _main = _m
        _parent = p
        c = _c

        Me.MinorWorks_Page11.init(Me.c, Me)

        _parent.ToolStripButtonFillFromProject.Visible = True
        _parent.ToolStripSplitButtonImportSumbitedTests.Visible = True
    End Sub

    Public Sub FillMobileEOM()
        Dim xd = UKForms.GetMobileEOMXdoc(_main, False)
        If xd IsNot Nothing Then
            Me.MinorWorks_Page11.FillMobileEOM(xd.Root)
        End If
    End Sub

    Public Sub SetToMobileEOM(x As XElement)
        Me.MinorWorks_Page11.SetToMobileEOM(x)
    End Sub

    ''' <summary>
    ''' With replace False the selected node is taken only when no circuit is referenced yet; with
    ''' replace True the current selection always replaces it. Only element nodes that are not spare
    ''' are accepted. With replace True and no suitable selection, any existing reference is kept
    ''' but not refilled, and the warning below is shown.
    ''' </summary>
    Public Sub FillFromSelectedCircuit(Optional replace As Boolean = False)
        Dim Fill As Boolean = Not replace

        If Me.c.ReferencedDesignElement Is Nothing Or replace Then
            If _main.Treeview1.SelectedNode IsNot Nothing Then
                If TypeOf _main.Treeview1.SelectedNode Is element Then
                    If TypeOf _main.Treeview1.SelectedNode IsNot spare Then
                        Fill = True
                        Me.c.ReferencedDesignElement = _main.Treeview1.SelectedNode
                        Me.setRefreceCircuitText()
                    End If
                End If
            End If
        End If

        If Me.c.ReferencedDesignElement IsNot Nothing Then

            ' With replace False this is already True. With replace True it stays False unless a
            ' new node was just assigned.
            If Not replace OrElse Fill Then
                Fill = True
            End If

            If Fill Then
                ' Cancelling still counts as a fill attempt, so the warning at the end is not
                ' shown.
                If MessageBox.Show("Please confirm fill details from referenced circuit: " & Me.c.ReferencedDesignElement.Description, "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
                    Dim e As element = Me.c.ReferencedDesignElement

                    ' Board fields are written only when the circuit's parent is a db; otherwise
                    ' they keep their current values.
                    If TypeOf e.Parent Is db Then
                        Dim d As db = e.Parent

                        ' Built as position, a dash, then prefix; for example 3 and L1 give
                        ' "3-L1".
                        Me.MinorWorks_Page11.TextEditDBReference.Text = d.WaysPosition & "-" & d.PlanPrefix
                        Me.MinorWorks_Page11.TextEditDBLocationType.Text = d.DescriptionNoPrefix & "/" & d.PremisesSettings.PremisesTypeDescription
                        ' Only the first submitted test row of the board supplies Zdb.
                        If d.MobileEOM_Test IsNot Nothing Then
                            If d.MobileEOM_Test.Count > 0 Then
                                If d.MobileEOM_Test(0).Zs IsNot Nothing Then
                                    Me.MinorWorks_Page11.TextEditZdb.Text = d.MobileEOM_Test(0).Zs
                                End If
                            End If
                        End If
                    End If

                    Me.MinorWorks_Page11.TextEditCircuitNo.Text = e.WaysPosition & "-" & e.PlanPrefix
                    Me.MinorWorks_Page11.TextEditCircuitDescription.Text = e.DescriptionNoPrefix
                    ' This flag stays raised while the protective device and RCD fields are
                    ' written, and is cleared straight after.
                    Me.MinorWorks_Page11._underBsEnSet = True
                    If e.useCPD Then
                        Me.MinorWorks_Page11.PD_BSEN.Text = e.DeviceInSC.DeviceFamelyParent.ComplianceForVELROTEC
                        Me.MinorWorks_Page11.PD_Type.Text = e.DeviceInSC.DeviceFamelyType.ToString & " " & e.DeviceInSC.DeviceFamelyParent.MCBCurveType
                        Me.MinorWorks_Page11.PD_Rating.Text = e.DeviceInSC.getEffectiveRating(e.DeviceSettings)
                        ' The AFDD rating reuses the PD rating text written just above.
                        If (e.AllowAFDD AndAlso e.AFDD) OrElse e.DeviceInSC.Afd Then
                            Me.MinorWorks_Page11.ComboBoxAFDDBSEN.Text = "BS EN 62606"
                            Me.MinorWorks_Page11.TextAFDDRating.Text = Me.MinorWorks_Page11.PD_Rating.Text
                        Else
                            Me.MinorWorks_Page11.ComboBoxAFDDBSEN.Text = ""
                            Me.MinorWorks_Page11.TextAFDDRating.Text = ""
                        End If
                    Else
                        Me.MinorWorks_Page11.ComboBoxAFDDBSEN.Text = ""
                        Me.MinorWorks_Page11.TextAFDDRating.Text = ""
                    End If
                    ' A device with a residual rating above zero takes precedence over a separate
                    ' RCD. The delay field is written only in this branch.
                    If e.useCPD AndAlso e.DeviceInSC.IDn_RCD(e.DeviceSettings) > 0 Then
                        Me.MinorWorks_Page11.RCD_BSEN.Text = e.DeviceInSC.DeviceFamelyParent.ComplianceForVELROTEC
                        Me.MinorWorks_Page11.RCD_Type.Text = e.rcbo_type
                        Me.MinorWorks_Page11.RCD_IDn.Text = e.IDn_RCD
                        Me.MinorWorks_Page11.RCD_Rating.Text = e.DeviceInSC.getEffectiveRating(e.DeviceSettings)
                    ElseIf e.use_rcd Then
                        Me.MinorWorks_Page11.RCD_BSEN.Text = e.DeviceInRCD.DeviceFamelyParent.Compliance
                        Me.MinorWorks_Page11.RCD_Type.Text = e.getUseRCDDescription(True)
                        Me.MinorWorks_Page11.RCD_IDn.Text = e.IDn_RCD
                        Me.MinorWorks_Page11.RCD_Rating.Text = e.DeviceInRCD.Rating
                    Else
                        Me.MinorWorks_Page11.RCD_BSEN.Text = ""
                        Me.MinorWorks_Page11.RCD_Type.Text = ""
                        Me.MinorWorks_Page11.RCD_IDn.Text = ""
                        Me.MinorWorks_Page11.RCD_Rating.Text = ""
                    End If
                    Me.MinorWorks_Page11._underBsEnSet = False
                    ' Parallel runs are shown as count x size; for example 2 cables of 2.5 give
                    ' "2x2.5".
                    If e.ParallelCables > 1 Then
                        Me.MinorWorks_Page11.Live.Text = e.ParallelCables & "x" & e.s1
                    Else
                        Me.MinorWorks_Page11.Live.Text = e.s1
                    End If
                    ' Rounded to two decimals; for example 3.14159 becomes 3.14.
                    Me.MinorWorks_Page11.CPC.Text = Math.Round(e.total_s2, 2)

                    ' A separate prompt, so the design details can be filled without the test
                    ' results. Only the first test row is used.
                    If e.MobileEOM_Test IsNot Nothing AndAlso e.MobileEOM_Test.Count > 0 Then
                        If MessageBox.Show("Fill submitted test results?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                            Dim d As DBRow = e.MobileEOM_Test(0)

                            Me.MinorWorks_Page11.P3_Polarity.Text = d.Polarity
                            Me.MinorWorks_Page11.ComboBoxAFDD.Text = d.AFDD

                            Me.MinorWorks_Page11.P3_RCD_TIME.Text = d.RCD_t_5IDn
                            Me.MinorWorks_Page11.P3_RCD_button.Text = d.RCD_test

                            Me.MinorWorks_Page11.P3_LE.Text = d.MOhms_LE
                            Me.MinorWorks_Page11.P3_LL.Text = d.MOhms_LL

                            Me.MinorWorks_Page11.P3_R1_R2.Text = d.ALL_R1R2
                            Me.MinorWorks_Page11.P3_R2.Text = d.ALL_R2
                            Me.MinorWorks_Page11.TextBoxRingLL.Text = d.RingR1
                            Me.MinorWorks_Page11.TextBoxRingNN.Text = d.RingRN
                            Me.MinorWorks_Page11.TextBoxRingCPC.Text = d.RingR2

                            Me.MinorWorks_Page11.P3_MaxZs_Measured.Text = d.Zs
                        End If
                    End If
                End If
            End If
        End If
        ' Shown only when no fill was attempted at all.
        If Not Fill Then
            MessageBox.Show("Select a circuit from the tree network view...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Public Sub FillAll()
        Me.MinorWorks_Page11.FillCertificate(c)
    End Sub

    ''' <summary>
    ''' With getPdf True, no message box or viewer is shown and only the encrypted PDF path is
    ''' returned. Returns Nothing when no certificate is loaded.
    ''' </summary>
    Public Function print(Optional getPdf As Boolean = False) As String

        Dim _report As New MW_Report_22

        If c Is Nothing Then
            If Not getPdf Then
                MessageBox.Show("None certificate selected", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Return Nothing
        End If

        ' The status button text is the default watermark. The FREE and EDUCATION power values
        ' replace it, even on finalised certificates.
        If Not c.Status = CertificateBase.CertificateStatus.Completed Or Functions.stateVars("Power") = "FREE" Or Functions.stateVars("Power") = "EDUCATION" Then
            _report.Watermark.Text = _parent.ButtonStatus.Text
            If Functions.stateVars("Power") = "FREE" Then
                _report.Watermark.Text = "Free (non-commercial use)"
            ElseIf Functions.stateVars("Power") = "EDUCATION" Then
                _report.Watermark.Text = "Education (non-commercial use)"
            End If
            _report.Watermark.ForeColor = Color.Red
            _report.Watermark.TextTransparency = 100
            _report.Watermark.ShowBehind = False
            _report.DrawWatermark = True
            _report.Watermark.TextDirection = DevExpress.XtraPrinting.Drawing.DirectionMode.ForwardDiagonal
        End If

        ' Copies the page values into the certificate before it is bound, so the report reflects
        ' unsaved edits.
        Me.FillAll()

        Dim lista As New List(Of MinorWorksCertificate_22)
        lista.Add(Me.c)
        _report.DataSource = lista.ToArray
        _report.Parameters.Item("Color").Value = Me.c.Color.ToArgb
        _report.Parameters.Item("UseReview").Value = Me.c.Use_Review

        ' The document must be built before limitations, attachments and guidance pages are
        ' appended to its page list.
        _report.CreateDocument()

        _parent.AddLimitationsNodesAndAttachmentsToReport(_report)

        ' Numbers the appended guidance pages on from the certificate pages instead of restarting.
        _report.PrintingSystem.ContinuousPageNumbering = True

        Cursor = Cursors.WaitCursor

        ' A GUID file name keeps repeated prints from overwriting each other in the reporting
        ' directory.
        Dim dest As String = Directories.Dir.Reporting.ToString & Functions.getGUID(False) & ".pdf"
        _report.ExportToPdf(dest)

        Dim retpdf As New ReportViewerPdf
        retpdf._allowprint = _main.Reportview1.allowprint

        Dim al As New List(Of String)

        ' Merge order is front cover (if any), then the certificate, then support PDFs marked
        ' Print. Files that no longer exist are skipped without notice.
        Dim frc As String = _parent.getFrontCoverPdf
        If frc IsNot Nothing Then
            al.Add(frc)
        End If

        al.Add(dest)
        If c.SupportPDFs.Count > 0 Then
            For Each p In c.SupportPDFs
                If p.Print Then
                    If IO.File.Exists(p.File) Then
                        al.Add(p.File)
                    End If
                End If
            Next
        End If
        ' With nothing to merge, the report is encrypted directly; otherwise the merged file is
        ' encrypted.
        If al.Count <= 1 Then
            retpdf.reportFile = pdfFunctions.EncryptPDF(dest, retpdf._allowprint, True)
        Else
            Dim merged As String = pdfFunctions.CreateMergedPDF(Directories.Dir.Reporting.ToString & Functions.getGUID(False) & ".pdf", al, retpdf._allowprint, False)
            retpdf.reportFile = pdfFunctions.EncryptPDF(merged, retpdf._allowprint, True)
        End If
        Cursor = Cursors.Default

        If Not getPdf Then
            retpdf.ShowDialog(Me)
        End If
        ' reportFile is read after Dispose; only the stored path is needed.
        retpdf.Dispose()

        Return retpdf.reportFile
    End Function

    ''' <summary>
    ''' Does nothing when no certificate is loaded.
    ''' </summary>
    Public Sub setRefreceCircuitText()
        If Me.c IsNot Nothing Then
            If Me.c.ReferencedDesignElement Is Nothing Then
                Me.TextBoxReferenceFromDesign.Text = "N/A"
            Else
                Me.TextBoxReferenceFromDesign.Text = Me.c.ReferencedDesignElement.getDescriptionForGrid()
            End If
        End If
    End Sub


#Region "Eic functions"

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' A locked certificate cannot be reassigned to another circuit.
        If c.IsLocked Then
            MessageBox.Show("The certificate is locked!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Me.FillFromSelectedCircuit(True)
    End Sub

    Private Sub ButtonLocate_Click(sender As Object, e As EventArgs) Handles ButtonLocate.Click
        If Me.c.ReferencedDesignElement IsNot Nothing Then
            ' The node is selected only while it still belongs to a tree view.
            If Me.c.ReferencedDesignElement.TreeView IsNot Nothing Then
                Me.c.ReferencedDesignElement.TreeView.SelectedNode = Me.c.ReferencedDesignElement
            End If
        Else
            MessageBox.Show("No reference circuit from design has been assigned to this certificate!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

#End Region


End Class
