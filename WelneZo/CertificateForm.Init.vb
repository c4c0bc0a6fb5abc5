' Binds a certificate object to the editor control built for its type and keeps the surrounding
' toolbar in step with it. Init hosts the editor, picks a branch by the editor's runtime type,
' hands it the certificate cast to the matching class and keeps its tab pane in TabPane1 so later
' steps can reach the pages. It then rewrites fire alarm standard captions where needed, adds
' comment pages, hooks change events to SetNeedsSave through SetSaveHandlers and applies the lock
' state through SetStatus. The certificate in c and the pane in TabPane1 are the shared state the
' other methods read. getFrontCoverPdf exports the front cover page to a PDF file.
Partial Public Class CertificateForm
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Must run once, before the form is used: every other method here reads c,
    ''' _certificate_control or TabPane1, which are only set here. If any step throws, UnderInit
    ''' stays True and layout stays suspended, because neither is reset in a Finally block.
    ''' </summary>
    Public Sub Init(certificate_control As Control, _c As ElectricalOMCommon.CertificateBase, _m As UKForms)
        ' Layout is suspended while the editor is docked and its pages are built, then resumed
        ' once at the end of the method.
        SuspendLayout()
        ' UnderInit is True for the whole setup and goes back to False only after the save
        ' handlers are wired and the status has been applied.
        UnderInit = True
        _ukforms = _m
        _main = _m._main
        c = _c


        ' The button's state comes from the certificate, but it is hidden just below and shown
        ' again only in the EICR and EIC branches.
        ToolStripButtonStopAutoRefresh.Checked = (_c.StopAutoRefresh)

        _certificate_control = certificate_control
        ' Fill docking makes the editor take the whole content panel of the tool strip container.
        _certificate_control.Dock = DockStyle.Fill
        ToolStripContainer1.ContentPanel.Controls.Add(_certificate_control)
        ' Captures the form caption as it is at this moment, before any certificate data has been
        ' applied.
        _text = Me.Text
        ' These buttons start hidden for every certificate type; only the EICR branches show
        ' Attachments and Limitations, and only the EICR and EIC branches show the auto refresh
        ' button and its separator.
        ToolStripButtonAttachments.Visible = False
        ToolStripButtonLimitations.Visible = False
        ToolStripButtonStopAutoRefresh.Visible = False
        ToolStripSeparatorAutoRefresh.Visible = False

        ' A fresh dictionary is made on every Init, so any descriptions stored by an earlier call
        ' are dropped.
        DicControlDesc = New Dictionary(Of Control, String)

        ' The first matching branch wins, so if one editor type derives from another, the more
        ' specific type must be tested first. Each branch casts c to the class its editor expects,
        ' and a mismatched certificate makes CType throw InvalidCastException.
        If TypeOf (_certificate_control) Is EICR_TabPages_26 Then
            ToolStripButtonLimitations.Visible = True
            ToolStripButtonAttachments.Visible = True
            ToolStripButtonStopAutoRefresh.Visible = True
            ToolStripSeparatorAutoRefresh.Visible = True
            CType(_certificate_control, EICR_TabPages_26).Init(Me, CType(c, ElectricalOMCommon.ElectricalInstallationConditionReport), _main)
            ' TabPane1 is taken from the child editor so the context menu, save handlers and front
            ' cover export work on that editor's pages. If no branch matches, TabPane1 keeps
            ' whatever value it already had.
            TabPane1 = CType(_certificate_control, EICR_TabPages_26).TabPane1
        ElseIf TypeOf (_certificate_control) Is EICR_TabPages Then
            ToolStripButtonLimitations.Visible = True
            ToolStripButtonAttachments.Visible = True
            ToolStripButtonStopAutoRefresh.Visible = True
            ToolStripSeparatorAutoRefresh.Visible = True
            CType(_certificate_control, EICR_TabPages).Init(Me, CType(c, ElectricalOMCommon.ElectricalInstallationConditionReport), _main)
            TabPane1 = CType(_certificate_control, EICR_TabPages).TabPane1
        ElseIf TypeOf (_certificate_control) Is EIC_TabPages Then
            ToolStripButtonStopAutoRefresh.Visible = True
            ToolStripSeparatorAutoRefresh.Visible = True
            CType(_certificate_control, EIC_TabPages).Init(Me, CType(c, ElectricalOMCommon.ElectricalInstallationCertificate), _main)
            TabPane1 = CType(_certificate_control, EIC_TabPages).TabPane1
        ElseIf TypeOf (_certificate_control) Is EIC_TabPages_22 Then
            ToolStripButtonStopAutoRefresh.Visible = True
            ToolStripSeparatorAutoRefresh.Visible = True
            CType(_certificate_control, EIC_TabPages_22).Init(Me, CType(c, ElectricalOMCommon.ElectricalInstallationCertificate), _main)
            TabPane1 = CType(_certificate_control, EIC_TabPages_22).TabPane1
        ElseIf TypeOf (_certificate_control) Is EIC_TabPages_26 Then
            ToolStripButtonStopAutoRefresh.Visible = True
            ToolStripSeparatorAutoRefresh.Visible = True
            CType(_certificate_control, EIC_TabPages_26).Init(Me, CType(c, ElectricalOMCommon.ElectricalInstallationCertificate), _main)
            TabPane1 = CType(_certificate_control, EIC_TabPages_26).TabPane1


        ElseIf TypeOf (_certificate_control) Is MW_TabPages Then
            CType(_certificate_control, MW_TabPages).Init(Me, CType(c, ElectricalOMCommon.MinorWorksCertificate), _main)
            TabPane1 = CType(_certificate_control, MW_TabPages).TabPane1
            ' The import button is hidden for the three minor works editors and is not shown again
            ' anywhere in this method.
            ToolStripSplitButtonImportSumbitedTests.Visible = False
        ElseIf TypeOf (_certificate_control) Is MW_TabPages_22 Then
            ' The _22 and _26 minor works editors both take the certificate as
            ' MinorWorksCertificate_22.
            CType(_certificate_control, MW_TabPages_22).Init(Me, CType(c, ElectricalOMCommon.MinorWorksCertificate_22), _main)
            TabPane1 = CType(_certificate_control, MW_TabPages_22).TabPane1
            ToolStripSplitButtonImportSumbitedTests.Visible = False
        ElseIf TypeOf (_certificate_control) Is MW_TabPages_26 Then
            CType(_certificate_control, MW_TabPages_26).Init(Me, CType(c, ElectricalOMCommon.MinorWorksCertificate_22), _main)
            TabPane1 = CType(_certificate_control, MW_TabPages_26).TabPane1
            ToolStripSplitButtonImportSumbitedTests.Visible = False

        ElseIf TypeOf (_certificate_control) Is FireAlarm_1_Acceptance_TabPage Then
            CType(_certificate_control, FireAlarm_1_Acceptance_TabPage).Init(Me, CType(c, ElectricalOMCommon.FireAlarm1_Acceptance), _main)
            TabPane1 = CType(_certificate_control, FireAlarm_1_Acceptance_TabPage).TabPane1
        ElseIf TypeOf (_certificate_control) Is FireAlarm_2_Commissioning_TabPage Then
            CType(_certificate_control, FireAlarm_2_Commissioning_TabPage).Init(Me, CType(c, ElectricalOMCommon.FireAlarm2_Commissioning), _main)
            TabPane1 = CType(_certificate_control, FireAlarm_2_Commissioning_TabPage).TabPane1
        ElseIf TypeOf (_certificate_control) Is FireAlarm_3_Design_TabPage Then
            CType(_certificate_control, FireAlarm_3_Design_TabPage).Init(Me, CType(c, ElectricalOMCommon.FireAlarm3_Design), _main)
            TabPane1 = CType(_certificate_control, FireAlarm_3_Design_TabPage).TabPane1
        ElseIf TypeOf (_certificate_control) Is FireAlarm_4_DeviceList_TabPage Then
            CType(_certificate_control, FireAlarm_4_DeviceList_TabPage).Init(Me, CType(c, ElectricalOMCommon.FireAlarm4_DeviceList), _main)
            TabPane1 = CType(_certificate_control, FireAlarm_4_DeviceList_TabPage).TabPane1
        ElseIf TypeOf (_certificate_control) Is FireAlarm_5_Inspection_TabPage Then
            CType(_certificate_control, FireAlarm_5_Inspection_TabPage).Init(Me, CType(c, ElectricalOMCommon.FireAlarm5_Inspection), _main)
            TabPane1 = CType(_certificate_control, FireAlarm_5_Inspection_TabPage).TabPane1
        ElseIf TypeOf (_certificate_control) Is FireAlarm_6_Installation_TabPage Then
            CType(_certificate_control, FireAlarm_6_Installation_TabPage).Init(Me, CType(c, ElectricalOMCommon.FireAlarm6_Installation), _main)
            TabPane1 = CType(_certificate_control, FireAlarm_6_Installation_TabPage).TabPane1
        ElseIf TypeOf (_certificate_control) Is FireAlarm_7_Modification_TabPage Then
            CType(_certificate_control, FireAlarm_7_Modification_TabPage).Init(Me, CType(c, ElectricalOMCommon.FireAlarm7_Modification), _main)
            TabPane1 = CType(_certificate_control, FireAlarm_7_Modification_TabPage).TabPane1
        ElseIf TypeOf (_certificate_control) Is FireAlarm_8_Verification_TabPage Then
            CType(_certificate_control, FireAlarm_8_Verification_TabPage).Init(Me, CType(c, ElectricalOMCommon.FireAlarm8_Verification), _main)
            TabPane1 = CType(_certificate_control, FireAlarm_8_Verification_TabPage).TabPane1
        ElseIf TypeOf (_certificate_control) Is FireAlarm_9_Extinguishers_TabPage Then
            CType(_certificate_control, FireAlarm_9_Extinguishers_TabPage).Init(Me, CType(c, ElectricalOMCommon.FireAlarm9_Extinguishers), _main)
            TabPane1 = CType(_certificate_control, FireAlarm_9_Extinguishers_TabPage).TabPane1
        ElseIf TypeOf (_certificate_control) Is FireAlarm_10_Dwelling_TabPage Then
            CType(_certificate_control, FireAlarm_10_Dwelling_TabPage).Init(Me, CType(c, ElectricalOMCommon.FireAlarm10_Dwelling), _main)
            TabPane1 = CType(_certificate_control, FireAlarm_10_Dwelling_TabPage).TabPane1
        ElseIf TypeOf (_certificate_control) Is EmergencyLighting_1_Small_TabPage Then
            CType(_certificate_control, EmergencyLighting_1_Small_TabPage).Init(Me, CType(c, ElectricalOMCommon.EmergencyLighting1_Small), _main)
            TabPane1 = CType(_certificate_control, EmergencyLighting_1_Small_TabPage).TabPane1
        ElseIf TypeOf (_certificate_control) Is EmergencyLighting_3_Inspection_TabPage Then
            CType(_certificate_control, EmergencyLighting_3_Inspection_TabPage).Init(Me, CType(c, ElectricalOMCommon.EmergencyLighting3_Inspection), _main)
            TabPane1 = CType(_certificate_control, EmergencyLighting_3_Inspection_TabPage).TabPane1
        ElseIf TypeOf (_certificate_control) Is EmergencyLighting_4_Large_TabPage Then
            CType(_certificate_control, EmergencyLighting_4_Large_TabPage).Init(Me, CType(c, ElectricalOMCommon.EmergencyLighting4_Large), _main)
            TabPane1 = CType(_certificate_control, EmergencyLighting_4_Large_TabPage).TabPane1
        ElseIf TypeOf (_certificate_control) Is Solar_PV_TabPage Then
            CType(_certificate_control, Solar_PV_TabPage).Init(Me, CType(c, ElectricalOMCommon.Solar_PV_System_Verification_Certificate), _main)
            ' The Solar PV editor exposes its pane under a different member, and that pane becomes
            ' TabPane1.
            TabPane1 = CType(_certificate_control, Solar_PV_TabPage).TabPanelArrayGrid
        ElseIf TypeOf (_certificate_control) Is BS_7909_Tab_Page Then
            CType(_certificate_control, BS_7909_Tab_Page).Init(Me, CType(c, ElectricalOMCommon.BS7909_G1), _main)
            TabPane1 = CType(_certificate_control, BS_7909_Tab_Page).TabPane1
        ElseIf TypeOf (_certificate_control) Is BS7909_G3_TabPage Then
            CType(_certificate_control, BS7909_G3_TabPage).Init(Me, CType(c, ElectricalOMCommon.BS7909_G3), _main)
            TabPane1 = CType(_certificate_control, BS7909_G3_TabPage).TabPane1
        ElseIf TypeOf (_certificate_control) Is BS7909_6kVA_Tabpage Then
            CType(_certificate_control, BS7909_6kVA_Tabpage).Init(Me, CType(c, ElectricalOMCommon.BS7909_6kVA), _main)
            TabPane1 = CType(_certificate_control, BS7909_6kVA_Tabpage).TabPane1
        End If

        ' The caption rewrite runs only when both checks pass: the certificate type is
        ' EmergencyLighting and the standard is BS5839_1_2025. Every other combination keeps the
        ' captions the editor built.
        If c.Type = ElectricalOMCommon.CertificateBase.EnumCertificateType.EmergencyLighting Then
            If c.FireAlarmStandard = ElectricalOMCommon.CertificateBase.EnumFireAlarmStandard.BS5839_1_2025 Then
                FixFireAlarmStandard(_certificate_control)
            End If
        End If

        ' Runs for every certificate type, and runs after the caption rewrite above.
        WelneZo.EmergencyLightingTexts.Apply(_certificate_control, c)

        'Add context menu
        If Not TabPane1 Is Nothing Then
            ' The context menu is attached only when a pane was found.
            TabPane1.ContextMenuStrip = ContextMenuStrip1
        End If

        'Add the commnets tab
        For Each commentspage In c.Comments
            AddCommnetsPage(commentspage, False, False)
        Next
        If Not c.FromCover Is Nothing Then
            AddCommnetsPage(c.FromCover, False, True)
        End If


        ' Must come after the editor's Init so the handlers reach the controls it created.
        ' SetStatus follows so the lock state is applied to those same controls.
        SetSaveHandlers()
        SetStatus()

        UnderInit = False
        ResumeLayout()
    End Sub

    ''' <summary>
    ''' Walks the control tree depth first. Label, LabelControl, CheckBox and CheckEdit have their
    ''' text rewritten and are not descended into; every other control is searched recursively. Each
    ''' "1:2017" in a caption becomes "1:2025", so "Part 1:2017 applies" turns into "Part 1:2025
    ''' applies". Text without that substring is left as it is.
    ''' </summary>
    Public Sub FixFireAlarmStandard(_ctrl As Control)
        For Each ctrl As Control In _ctrl.Controls
            If TypeOf (ctrl) Is Label Then
                Dim captionControl As Label = ctrl
                If captionControl.Text.Contains("1:2017") = True Then
                    captionControl.Text = captionControl.Text.Replace("1:2017", "1:2025")
                End If
            ElseIf TypeOf (ctrl) Is DevExpress.XtraEditors.LabelControl Then
                Dim captionControl As DevExpress.XtraEditors.LabelControl = ctrl
                If captionControl.Text.Contains("1:2017") = True Then
                    captionControl.Text = captionControl.Text.Replace("1:2017", "1:2025")
                End If
            ElseIf TypeOf (ctrl) Is CheckBox Then
                Dim captionControl As CheckBox = ctrl
                If captionControl.Text.Contains("1:2017") = True Then
                    captionControl.Text = captionControl.Text.Replace("1:2017", "1:2025")
                End If
            ElseIf TypeOf (ctrl) Is DevExpress.XtraEditors.CheckEdit Then
                Dim captionControl As DevExpress.XtraEditors.CheckEdit = ctrl
                If captionControl.Text.Contains("1:2017") = True Then
                    captionControl.Text = captionControl.Text.Replace("1:2017", "1:2025")
                End If
            Else
                FixFireAlarmStandard(ctrl)
            End If
        Next


    End Sub
    ''' <summary>
    ''' Report-side counterpart of FixFireAlarmStandard. It is Shared, so it can run without a form,
    ''' and it checks the certificate's standard itself. AllControls(Of XRLabel) returns labels at
    ''' any depth, so no explicit recursion is needed.
    ''' </summary>
    Public Shared Sub FixFireAlarmStandardReport(c As ElectricalOMCommon.CertificateBase, _ctrl As DevExpress.XtraReports.UI.XtraReport)
        If c.FireAlarmStandard = ElectricalOMCommon.CertificateBase.EnumFireAlarmStandard.BS5839_1_2025 Then
            For Each ctrl In _ctrl.AllControls(Of DevExpress.XtraReports.UI.XRLabel)
                If ctrl.Text.Contains("1:2017") = True Then
                    ctrl.Text = ctrl.Text.Replace("1:2017", "1:2025")
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Only controls placed directly on each page are passed on; SetSaveHandlersControls handles
    ''' everything nested below them. The Select Case has only Case Else, so every control is passed
    ''' on whatever its Dock value. Each call adds another set of handlers, so calling this twice
    ''' would make SetNeedsSave fire twice for each change.
    ''' </summary>
    Public Sub SetSaveHandlers()
        If Not TabPane1 Is Nothing Then
            For Each np As DevExpress.XtraBars.Navigation.NavigationPageBase In TabPane1.Pages
                For Each ctrl As Control In np.Controls
                    Select Case ctrl.Dock
                        Case Else
                            SetSaveHandlersControls(ctrl)
                    End Select
                Next
            Next
        End If
    End Sub
    ''' <summary>
    ''' MemoEdit and ComboBoxEdit derive from TextEdit, so they must be tested before it. Otherwise
    ''' a combo would be hooked on TextChanged and would keep mouse wheel scrolling.
    ''' </summary>
    Public Sub SetSaveHandlersControls(c As Control)
        If TypeOf c Is TextBox Then
            AddHandler DirectCast(c, TextBox).TextChanged, AddressOf SetNeedsSave
        ElseIf TypeOf c Is DevExpress.XtraEditors.MemoEdit Then
            AddHandler DirectCast(c, DevExpress.XtraEditors.MemoEdit).TextChanged, AddressOf SetNeedsSave
        ElseIf TypeOf c Is DevExpress.XtraEditors.ComboBoxEdit Then
            ' With the wheel disabled, scrolling the page over a combo cannot change its value and
            ' so cannot mark the certificate as needing a save.
            DirectCast(c, DevExpress.XtraEditors.ComboBoxEdit).Properties.AllowMouseWheel = False
            AddHandler DirectCast(c, DevExpress.XtraEditors.ComboBoxEdit).SelectedValueChanged, AddressOf SetNeedsSave
        ElseIf TypeOf c Is DevExpress.XtraEditors.TextEdit Then
            AddHandler DirectCast(c, DevExpress.XtraEditors.TextEdit).TextChanged, AddressOf SetNeedsSave
        ElseIf TypeOf c Is ComboBox Then
            AddHandler DirectCast(c, ComboBox).SelectedValueChanged, AddressOf SetNeedsSave
        ElseIf TypeOf c Is CheckBox Then
            AddHandler DirectCast(c, CheckBox).CheckedChanged, AddressOf SetNeedsSave
        ElseIf TypeOf c Is DevExpress.XtraEditors.CheckEdit Then
            AddHandler DirectCast(c, DevExpress.XtraEditors.CheckEdit).CheckedChanged, AddressOf SetNeedsSave
        ElseIf TypeOf c Is RadioButton Then
            AddHandler DirectCast(c, RadioButton).CheckedChanged, AddressOf SetNeedsSave
        ElseIf TypeOf c Is DevExpress.XtraEditors.RadioGroup Then
            AddHandler DirectCast(c, DevExpress.XtraEditors.RadioGroup).SelectedIndexChanged, AddressOf SetNeedsSave
        ElseIf TypeOf c Is NumericUpDown Then
            AddHandler DirectCast(c, NumericUpDown).ValueChanged, AddressOf SetNeedsSave
        ElseIf TypeOf c Is Button Then
            ' Clicking a plain or DevExpress button marks the certificate as changed, whatever the
            ' button does.
            AddHandler DirectCast(c, Button).Click, AddressOf SetNeedsSave
        ElseIf TypeOf c Is DevExpress.XtraEditors.SimpleButton Then
            AddHandler DirectCast(c, DevExpress.XtraEditors.SimpleButton).Click, AddressOf SetNeedsSave
        End If

        ' Recursion covers the children of every control, including ones that matched above, so
        ' editors nested inside panels or group boxes are hooked too.
        For Each ctrl In c.Controls
            SetSaveHandlersControls(ctrl)
        Next
    End Sub


    ''' <summary>
    ''' Status values other than these three leave the status button's text and image unchanged.
    ''' </summary>
    Public Sub SetStatus()
        If c.Status = ElectricalOMCommon.CertificateBase.CertificateStatus.Completed Then
            ButtonStatus.Text = "Completed"
            ButtonStatus.Image = My.Resources.red_circle
        ElseIf c.Status = ElectricalOMCommon.CertificateBase.CertificateStatus.UnderReview Then
            ButtonStatus.Text = "Under Review"
            ButtonStatus.Image = My.Resources.orange_circle
        ElseIf c.Status = ElectricalOMCommon.CertificateBase.CertificateStatus.Draft Then
            ButtonStatus.Text = "Draft - Not Completed"
            ButtonStatus.Image = My.Resources.green_circle
        End If

        ' Each of these toolbar actions is enabled exactly when the certificate is not locked.
        ToolStripButtonSupportFiles.Enabled = Not c.IsLocked
        ToolStripButtonAddComment.Enabled = Not c.IsLocked
        ToolStripButtonAddFrontCover.Enabled = Not c.IsLocked
        ToolStripButtonAttachments.Enabled = Not c.IsLocked
        ToolStripButtonCheck.Enabled = Not c.IsLocked
        ' Under Review overrides the lock for the check button alone, so a locked certificate
        ' under review can still be checked.
        If c.Status = ElectricalOMCommon.CertificateBase.CertificateStatus.UnderReview Then
            ToolStripButtonCheck.Enabled = True
        End If

        ToolStripButtonEmptyNA.Enabled = Not c.IsLocked
        ToolStripButtonFillFromProject.Enabled = Not c.IsLocked
        ToolStripButtontFillAllTestDetailsInDBDetails.Enabled = Not c.IsLocked
        ToolStripSplitButtonImportSumbitedTests.Enabled = Not c.IsLocked
        ToolStripSplitButtonMobileEOM.Enabled = Not c.IsLocked

        'Disable pages
        For Each ctrl As Control In _certificate_control.Controls
            If TypeOf (ctrl) Is DevExpress.XtraBars.Navigation.TabPane Then
                For Each np As DevExpress.XtraBars.Navigation.TabNavigationPage In DirectCast(ctrl, DevExpress.XtraBars.Navigation.TabPane).Pages
                    For Each pagePanel As Control In np.Controls
                        ' Ordinary page panels have each direct child enabled or disabled by the
                        ' lock. The four listed panel types are skipped here and handled by their
                        ' own code below.
                        If TypeOf (pagePanel) Is DB_TestResults = False AndAlso TypeOf (pagePanel) Is ScheduleOfInspectionItems = False AndAlso TypeOf (pagePanel) Is ScheduleOfInspectionItemsCondition = False AndAlso TypeOf (pagePanel) Is EICR_Observations_26 = False Then
                            For Each panelChild As Control In pagePanel.Controls
                                panelChild.Enabled = Not c.IsLocked
                            Next
                        End If
                        ' For the observations panel, the second inspector's signature control and
                        ' the grid's read-only state follow the lock. Every toolbar item except
                        ' Exclude, Export Excel and Print is toggled, so those three keep their
                        ' current state on a locked certificate.
                        If TypeOf (pagePanel) Is EICR_Observations_26 Then
                            Dim eo As EICR_Observations_26 = CType(pagePanel, EICR_Observations_26)
                            eo.Inspector_2_Sing.Enabled = Not c.IsLocked
                            eo.Observations1.GridView1.OptionsBehavior.ReadOnly = c.IsLocked
                            For Each t In eo.ToolStrip1.Items
                                If t IsNot eo.ToolStripButtonExcludeFromReport AndAlso t IsNot eo.ToolStripButtonExportExcel AndAlso t IsNot eo.ToolStripButtonPrintObservations Then
                                    CType(t, ToolStripItem).Enabled = Not c.IsLocked
                                End If
                            Next

                        End If
                        If TypeOf (pagePanel) Is DB_TestResults Then
                            ' SetToolbar takes no lock argument, so the test results panel must
                            ' work out its toolbar state by itself.
                            CType(pagePanel, DB_TestResults).SetToolbar()

                        ElseIf TypeOf (pagePanel) Is ScheduleOfInspectionItems Then
                            ' The two inspection schedule panels are given the lock flag and apply
                            ' it themselves.
                            CType(pagePanel, ScheduleOfInspectionItems).SetStatus(c.IsLocked)

                        ElseIf TypeOf (pagePanel) Is ScheduleOfInspectionItemsCondition Then
                            CType(pagePanel, ScheduleOfInspectionItemsCondition).SetStatus(c.IsLocked)

                        End If
                    Next
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' Returns the path of a new PDF, or Nothing when there is no front cover or it is not marked
    ''' for inclusion. The file is written to the reporting directory under a new GUID name, so each
    ''' call creates another file.
    ''' </summary>
    Public Function getFrontCoverPdf() As String
        If Not c.FromCover Is Nothing Then
            If c.FromCover.Include Then
                ' The editor is read from the Tag of TabPane1's first page, so that page must hold
                ' the front cover's CommentsEditor; anything else there makes CType throw.
                Dim ctrl As CommentsEditor = CType(TabPane1.Pages.Item(0).Tag, CommentsEditor)
                Dim f As String = ElectricalOMCommon.Directories.Dir.Reporting.ToString & ElectricalOMCommon.Functions.getGUID(False) & ".pdf"
                ctrl.RichEditControl1.ExportToPdf(f)
                Return f
            End If
        End If
        Return Nothing
    End Function


End Class
