' Checks and N/A-fills the fields of whichever certificate tab control is loaded, shows the
' certificate's header labels, and handles the properties, fill-from-project, fill-DB-details,
' save and close buttons. The check/N/A handler first picks a pane from the concrete type of
' _certificate_control and, for EIC/EICR controls, gathers grid validations. It then walks each
' page's control tree through SearchHighlightEmpy, HighlightEmpy and CheckHighlight. Those calls
' share two fields: ValidationEntries, which is rebuilt on every run and collects the results, and
' activePageForValidation, which tags each entry with its page. SetCertificateProperties rebuilds
' the header labels and is called again after the properties dialog changes values.
Imports System.Data.Common
Imports DevExpress.LookAndFeel
Imports DevExpress.Utils.Frames
Imports DevExpress.Utils.MVVM
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Navigation
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports ElectricalOMCommon

Imports UKFormsShares

Imports System.ComponentModel

Partial Public Class CertificateForm
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' One handler serves both the Check button and the Fill-empty-with-N/A button, and each later
    ''' branch compares sender to pick the mode. In N/A mode, blank fields get the text "N/A" and
    ''' nothing is recorded. In check mode, blank fields are coloured by the Check toggle and
    ''' recorded.
    ''' </summary>
    Friend Sub ToolStripButtonCheck_Click(sender As Object, e As EventArgs) Handles ToolStripButtonCheck.Click, ToolStripButtonEmptyNA.Click
        Dim tp As Control = Nothing
        Dim pageselected As TabNavigationPage = Nothing

        ' The list is replaced rather than cleared, so entries from an earlier run never carry
        ' over; HighlightEmpy appends to this new list during the walk below.
        ValidationEntries = New List(Of ValidationEntry)

        Dim dbstestvalidationentries As New List(Of ValidationEntry)
        Dim testentries As New List(Of ValidationEntry)

        ' Cancelling exits before the wait cursor is set, so this early exit has no cursor to
        ' restore.
        If sender Is ToolStripButtonEmptyNA AndAlso MessageBox.Show("Fill all empty with N/A? Please confirm", "Warning", MessageBoxButtons.OKCancel, Windows.Forms.MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        Cursor = Cursors.WaitCursor

        ' Cleared so that a run which walks no pages leaves no stale page from an earlier run for
        ' later entries to pick up.
        activePageForValidation = Nothing
        If TypeOf _certificate_control Is EIC_TabPages Then

            ' In N/A mode only the selected page matters here. If it is the DBs page, the DB
            ' grid's own fill-all menu item does the work and the handler exits at once, with no
            ' field walk and the cursor reset. For any other selected page, tp stays Nothing and
            ' pageselected stays set, so only that page is filled later in the fallback branch.
            If sender Is ToolStripButtonEmptyNA Then
                pageselected = DirectCast(_certificate_control, EIC_TabPages).TabPane1.SelectedPage
                If pageselected Is DirectCast(_certificate_control, EIC_TabPages).TabNavigationPageDBs Then
                    ' The flag is raised only for the duration of the simulated click and lowered
                    ' again straight after, so the menu item sees it set only when this toolbar
                    ' triggers it.
                    DirectCast(_certificate_control, EIC_TabPages).DB_TestResults1._forceFillAllNAFromOut = True
                    DirectCast(_certificate_control, EIC_TabPages).DB_TestResults1.FillAllBlankWithNAToolStripMenuItem1.PerformClick()
                    DirectCast(_certificate_control, EIC_TabPages).DB_TestResults1._forceFillAllNAFromOut = False
                    Cursor = Cursors.Default
                    Exit Sub
                End If
            Else
                ' Check mode assigns tp, so every page of the pane is walked below, not just the
                ' selected one.
                tp = DirectCast(_certificate_control, EIC_TabPages).TabPane1
                ' Closing the active cell editor posts a value that is still being typed, so
                ' getValidations reads the committed grid contents.
                DirectCast(_certificate_control, EIC_TabPages).ScheduleOfInspectionItems1.GridView1.CloseEditor()
                DirectCast(_certificate_control, EIC_TabPages).ScheduleOfInspectionItems1.CheckEmpty = ToolStripButtonCheck.Checked
                testentries = DirectCast(_certificate_control, EIC_TabPages).ScheduleOfInspectionItems1.getValidations
                ' The CheckEmpty change on the banded grid is wrapped in BeginUpdate/EndUpdate so
                ' the grid repaints once after the change rather than during it.
                DirectCast(_certificate_control, EIC_TabPages).DB_TestResults1.BandedGridView1.BeginUpdate()
                DirectCast(_certificate_control, EIC_TabPages).DB_TestResults1.CheckEmpty = ToolStripButtonCheck.Checked
                DirectCast(_certificate_control, EIC_TabPages).DB_TestResults1.BandedGridView1.EndUpdate()
                ' The schedule grid is refreshed so its CheckEmpty change is repainted before the
                ' results are gathered.
                DirectCast(_certificate_control, EIC_TabPages).ScheduleOfInspectionItems1.GridControl1.Refresh()
                dbstestvalidationentries = DirectCast(_certificate_control, EIC_TabPages).DB_TestResults1.getValidations
            End If
        ElseIf TypeOf _certificate_control Is EIC_TabPages_22 Then
            If sender Is ToolStripButtonEmptyNA Then
                pageselected = DirectCast(_certificate_control, EIC_TabPages_22).TabPane1.SelectedPage
                If pageselected Is DirectCast(_certificate_control, EIC_TabPages_22).TabNavigationPageDBs Then
                    DirectCast(_certificate_control, EIC_TabPages_22).DB_TestResults1._forceFillAllNAFromOut = True
                    DirectCast(_certificate_control, EIC_TabPages_22).DB_TestResults1.FillAllBlankWithNAToolStripMenuItem1.PerformClick()
                    DirectCast(_certificate_control, EIC_TabPages_22).DB_TestResults1._forceFillAllNAFromOut = False
                    Cursor = Cursors.Default
                    Exit Sub
                End If
            Else
                tp = DirectCast(_certificate_control, EIC_TabPages_22).TabPane1
                DirectCast(_certificate_control, EIC_TabPages_22).ScheduleOfInspectionItems1.GridView1.CloseEditor()
                DirectCast(_certificate_control, EIC_TabPages_22).ScheduleOfInspectionItems1.CheckEmpty = ToolStripButtonCheck.Checked
                testentries = DirectCast(_certificate_control, EIC_TabPages_22).ScheduleOfInspectionItems1.getValidations
                DirectCast(_certificate_control, EIC_TabPages_22).DB_TestResults1.BandedGridView1.BeginUpdate()
                DirectCast(_certificate_control, EIC_TabPages_22).DB_TestResults1.CheckEmpty = ToolStripButtonCheck.Checked
                DirectCast(_certificate_control, EIC_TabPages_22).DB_TestResults1.BandedGridView1.EndUpdate()
                DirectCast(_certificate_control, EIC_TabPages_22).ScheduleOfInspectionItems1.GridControl1.Refresh()
                dbstestvalidationentries = DirectCast(_certificate_control, EIC_TabPages_22).DB_TestResults1.getValidations
            End If
        ElseIf TypeOf _certificate_control Is EIC_TabPages_26 Then

            If sender Is ToolStripButtonEmptyNA Then
                pageselected = DirectCast(_certificate_control, EIC_TabPages_26).TabPane1.SelectedPage
                If pageselected Is DirectCast(_certificate_control, EIC_TabPages_26).TabNavigationPageDBs Then
                    DirectCast(_certificate_control, EIC_TabPages_26).DB_TestResults1._forceFillAllNAFromOut = True
                    DirectCast(_certificate_control, EIC_TabPages_26).DB_TestResults1.FillAllBlankWithNAToolStripMenuItem1.PerformClick()
                    DirectCast(_certificate_control, EIC_TabPages_26).DB_TestResults1._forceFillAllNAFromOut = False
                    Cursor = Cursors.Default
                    Exit Sub
                End If
            Else
                tp = DirectCast(_certificate_control, EIC_TabPages_26).TabPane1
                DirectCast(_certificate_control, EIC_TabPages_26).ScheduleOfInspectionItems1.GridView1.CloseEditor()
                DirectCast(_certificate_control, EIC_TabPages_26).ScheduleOfInspectionItems1.CheckEmpty = ToolStripButtonCheck.Checked
                testentries = DirectCast(_certificate_control, EIC_TabPages_26).ScheduleOfInspectionItems1.getValidations
                DirectCast(_certificate_control, EIC_TabPages_26).DB_TestResults1.BandedGridView1.BeginUpdate()
                DirectCast(_certificate_control, EIC_TabPages_26).DB_TestResults1.CheckEmpty = ToolStripButtonCheck.Checked
                DirectCast(_certificate_control, EIC_TabPages_26).DB_TestResults1.BandedGridView1.EndUpdate()
                DirectCast(_certificate_control, EIC_TabPages_26).ScheduleOfInspectionItems1.GridControl1.Refresh()
                dbstestvalidationentries = DirectCast(_certificate_control, EIC_TabPages_26).DB_TestResults1.getValidations
            End If
        ElseIf TypeOf _certificate_control Is EICR_TabPages Then

            ' EICR controls follow the EIC pattern, but their schedule grid is
            ' ScheduleOfInspectionItemsCondition1 rather than ScheduleOfInspectionItems1.
            If sender Is ToolStripButtonEmptyNA Then
                pageselected = DirectCast(_certificate_control, EICR_TabPages).TabPane1.SelectedPage
                If pageselected Is DirectCast(_certificate_control, EICR_TabPages).TabNavigationPageDBs Then
                    DirectCast(_certificate_control, EICR_TabPages).DB_TestResults1._forceFillAllNAFromOut = True
                    DirectCast(_certificate_control, EICR_TabPages).DB_TestResults1.FillAllBlankWithNAToolStripMenuItem1.PerformClick()
                    DirectCast(_certificate_control, EICR_TabPages).DB_TestResults1._forceFillAllNAFromOut = False
                    Cursor = Cursors.Default
                    Exit Sub
                End If
            Else
                tp = DirectCast(_certificate_control, EICR_TabPages).TabPane1
                DirectCast(_certificate_control, EICR_TabPages).ScheduleOfInspectionItemsCondition1.GridView1.CloseEditor()
                DirectCast(_certificate_control, EICR_TabPages).ScheduleOfInspectionItemsCondition1.CheckEmpty = ToolStripButtonCheck.Checked
                testentries = DirectCast(_certificate_control, EICR_TabPages).ScheduleOfInspectionItemsCondition1.getValidations
                DirectCast(_certificate_control, EICR_TabPages).DB_TestResults1.BandedGridView1.BeginUpdate()
                DirectCast(_certificate_control, EICR_TabPages).DB_TestResults1.CheckEmpty = ToolStripButtonCheck.Checked
                DirectCast(_certificate_control, EICR_TabPages).DB_TestResults1.BandedGridView1.EndUpdate()
                DirectCast(_certificate_control, EICR_TabPages).ScheduleOfInspectionItemsCondition1.GridControl1.Refresh()
                dbstestvalidationentries = DirectCast(_certificate_control, EICR_TabPages).DB_TestResults1.getValidations
            End If

        ElseIf TypeOf _certificate_control Is EICR_TabPages_26 Then

            ' Same EICR sequence for the 26 variant.
            If sender Is ToolStripButtonEmptyNA Then
                pageselected = DirectCast(_certificate_control, EICR_TabPages_26).TabPane1.SelectedPage
                If pageselected Is DirectCast(_certificate_control, EICR_TabPages_26).TabNavigationPageDBs Then
                    DirectCast(_certificate_control, EICR_TabPages_26).DB_TestResults1._forceFillAllNAFromOut = True
                    DirectCast(_certificate_control, EICR_TabPages_26).DB_TestResults1.FillAllBlankWithNAToolStripMenuItem1.PerformClick()
                    DirectCast(_certificate_control, EICR_TabPages_26).DB_TestResults1._forceFillAllNAFromOut = False
                    Cursor = Cursors.Default
                    Exit Sub
                End If
            Else
                tp = DirectCast(_certificate_control, EICR_TabPages_26).TabPane1
                DirectCast(_certificate_control, EICR_TabPages_26).ScheduleOfInspectionItemsCondition1.GridView1.CloseEditor()
                DirectCast(_certificate_control, EICR_TabPages_26).ScheduleOfInspectionItemsCondition1.CheckEmpty = ToolStripButtonCheck.Checked
                testentries = DirectCast(_certificate_control, EICR_TabPages_26).ScheduleOfInspectionItemsCondition1.getValidations
                DirectCast(_certificate_control, EICR_TabPages_26).DB_TestResults1.BandedGridView1.BeginUpdate()
                DirectCast(_certificate_control, EICR_TabPages_26).DB_TestResults1.CheckEmpty = ToolStripButtonCheck.Checked
                DirectCast(_certificate_control, EICR_TabPages_26).DB_TestResults1.BandedGridView1.EndUpdate()
                DirectCast(_certificate_control, EICR_TabPages_26).ScheduleOfInspectionItemsCondition1.GridControl1.Refresh()
                dbstestvalidationentries = DirectCast(_certificate_control, EICR_TabPages_26).DB_TestResults1.getValidations
            End If

        ElseIf TypeOf _certificate_control Is MW_TabPages Then
            tp = DirectCast(_certificate_control, MW_TabPages).TabPane1
        ElseIf TypeOf _certificate_control Is MW_TabPages_22 Then
            tp = DirectCast(_certificate_control, MW_TabPages_22).TabPane1
        ElseIf TypeOf _certificate_control Is MW_TabPages_26 Then
            tp = DirectCast(_certificate_control, MW_TabPages_26).TabPane1
        ElseIf TypeOf _certificate_control Is FireAlarm_1_Acceptance_TabPage Then
            tp = DirectCast(_certificate_control, FireAlarm_1_Acceptance_TabPage).TabPane1
        ElseIf TypeOf _certificate_control Is FireAlarm_2_Commissioning_TabPage Then
            tp = DirectCast(_certificate_control, FireAlarm_2_Commissioning_TabPage).TabPane1
        ElseIf TypeOf _certificate_control Is FireAlarm_3_Design_TabPage Then
            tp = DirectCast(_certificate_control, FireAlarm_3_Design_TabPage).TabPane1
        ElseIf TypeOf _certificate_control Is FireAlarm_4_DeviceList_TabPage Then
            tp = DirectCast(_certificate_control, FireAlarm_4_DeviceList_TabPage).TabPane1
        ElseIf TypeOf _certificate_control Is FireAlarm_5_Inspection_TabPage Then
            tp = DirectCast(_certificate_control, FireAlarm_5_Inspection_TabPage).TabPane1
        ElseIf TypeOf _certificate_control Is FireAlarm_6_Installation_TabPage Then
            tp = DirectCast(_certificate_control, FireAlarm_6_Installation_TabPage).TabPane1
        ElseIf TypeOf _certificate_control Is FireAlarm_7_Modification_TabPage Then
            tp = DirectCast(_certificate_control, FireAlarm_7_Modification_TabPage).TabPane1
        ElseIf TypeOf _certificate_control Is FireAlarm_8_Verification_TabPage Then
            tp = DirectCast(_certificate_control, FireAlarm_8_Verification_TabPage).TabPane1
        ElseIf TypeOf _certificate_control Is FireAlarm_9_Extinguishers_TabPage Then
            tp = DirectCast(_certificate_control, FireAlarm_9_Extinguishers_TabPage).TabPane1
        ElseIf TypeOf _certificate_control Is FireAlarm_10_Dwelling_TabPage Then
            tp = DirectCast(_certificate_control, FireAlarm_10_Dwelling_TabPage).TabPane1

        ElseIf TypeOf _certificate_control Is EmergencyLighting_1_Small_TabPage Then
            tp = DirectCast(_certificate_control, EmergencyLighting_1_Small_TabPage).TabPane1
        ElseIf TypeOf _certificate_control Is EmergencyLighting_3_Inspection_TabPage Then
            tp = DirectCast(_certificate_control, EmergencyLighting_3_Inspection_TabPage).TabPane1
        ElseIf TypeOf _certificate_control Is EmergencyLighting_4_Large_TabPage Then
            tp = DirectCast(_certificate_control, EmergencyLighting_4_Large_TabPage).TabPane1
        ElseIf TypeOf _certificate_control Is Solar_PV_TabPage Then
            ' The Solar PV control uses TabPanelArrayGrid as the pane to walk instead of a
            ' TabPane1.
            tp = DirectCast(_certificate_control, Solar_PV_TabPage).TabPanelArrayGrid
        ElseIf TypeOf _certificate_control Is BS_7909_Tab_Page Then
            tp = DirectCast(_certificate_control, BS_7909_Tab_Page).TabPane1
            ' For this control only, N/A mode also fires the DB grid's fill-all item, without the
            ' force flag, and then carries on to walk every page as well.
            If sender Is ToolStripButtonEmptyNA Then DirectCast(_certificate_control, BS_7909_Tab_Page).DB_TestResults1.FillAllBlankWithNAToolStripMenuItem1.PerformClick()
        ElseIf TypeOf _certificate_control Is BS7909_G3_TabPage Then
            tp = DirectCast(_certificate_control, BS7909_G3_TabPage).TabPane1
        ElseIf TypeOf _certificate_control Is BS7909_6kVA_Tabpage Then
            tp = DirectCast(_certificate_control, BS7909_6kVA_Tabpage).TabPane1
        End If


        ' The cast requires the assigned pane to be a NavigationFrame whose pages are
        ' TabNavigationPage; any other object here would throw InvalidCastException.
        If tp IsNot Nothing Then

            For Each page As TabNavigationPage In DirectCast(tp, NavigationFrame).Pages
                ' Set before each page's walk so every ValidationEntry built in HighlightEmpy
                ' records the page its field lives on.
                activePageForValidation = page

                For Each pageControl As Control In page.Controls
                    If sender Is ToolStripButtonEmptyNA Then
                        ' N/A mode always passes highlight and NA as True; check mode passes the
                        ' toggle state, so with the toggle off, blanks are painted white but are
                        ' still recorded.
                        SearchHighlightEmpy(pageControl, True, True)
                    Else
                        SearchHighlightEmpy(pageControl, ToolStripButtonCheck.Checked, False)
                    End If
                Next
            Next

        ElseIf pageselected IsNot Nothing Then
            activePageForValidation = pageselected
            For Each pageControl As Control In pageselected.Controls
                If sender Is ToolStripButtonEmptyNA Then
                    SearchHighlightEmpy(pageControl, True, True)
                Else
                    SearchHighlightEmpy(pageControl, ToolStripButtonCheck.Checked, False)
                End If
            Next
        End If

        ' Grid validations are appended after the field walk, so the final order is field entries,
        ' then schedule entries, then DB entries. In N/A mode both lists stay empty, because the
        ' grid calls only run in check mode.
        If testentries IsNot Nothing AndAlso testentries.Count > 0 Then
            ValidationEntries.AddRange(testentries)
        End If
        If dbstestvalidationentries IsNot Nothing AndAlso dbstestvalidationentries.Count > 0 Then
            ValidationEntries.AddRange(dbstestvalidationentries)
        End If


        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Depth-first walk over the control tree. Recursion stops at any control HighlightEmpy
    ''' handles, so the children of a text editor are never visited; containers such as panels are
    ''' descended into.
    ''' </summary>
    Sub SearchHighlightEmpy(c As Control, highlight As Boolean, NA As Boolean)

        If Not HighlightEmpy(c, highlight, NA) Then
            For Each childControl As Control In c.Controls
                SearchHighlightEmpy(childControl, highlight, NA)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Handles only TextBox, TextEdit and MemoEdit; ComboBoxEdit also derives from TextEdit and is
    ''' handled here. It returns True for any of these, empty or not, so the caller stops
    ''' descending. For every other control it returns False so the caller recurses into its
    ''' children.
    ''' </summary>
    Function HighlightEmpy(c As Control, highlight As Boolean, NA As Boolean) As Boolean

        If TypeOf c Is TextBox OrElse TypeOf c Is TextEdit OrElse TypeOf c Is MemoEdit Then


            ' Worked case in check mode with the toggle on: an empty TextEdit is painted red and
            ' gets an entry. With the toggle off, the same field is painted white but an entry is
            ' still added. In N/A mode the field gets "N/A" and no entry.
            If CheckHighlight(c) Then
                If NA Then
                    c.BackColor = Color.White
                    ' Setting Text to "N/A" makes the field non-empty, so a later check run paints
                    ' it white and skips it.
                    c.Text = "N/A"
                Else
                    If highlight Then
                        c.BackColor = Color.Red
                    Else
                        c.BackColor = Color.White
                    End If

                    Dim barg As New ValidationEntry
                    barg.Field = c
                    barg.__certform = Me
                    barg.Type = "Empty/Not completed"
                    barg.Page = activePageForValidation

                    ' A new entry object is built on each call, so Contains filters a duplicate
                    ' only if ValidationEntry defines value equality; with reference equality
                    ' every entry is added.
                    If Not ValidationEntries.Contains(barg) Then
                        ValidationEntries.Add(barg)
                    End If

                End If
            Else
                ' A filled field is reset to white, which clears red left by an earlier check.
                c.BackColor = Color.White
            End If

            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' A field counts as empty only when its text has length zero. For example, a TextEdit holding
    ''' a single space has length 1 and is treated as filled. MemoEdit and ComboBoxEdit derive from
    ''' TextEdit, so their branches give the same result the TextEdit branch would.
    ''' </summary>
    Function CheckHighlight(c As Control) As Boolean

        If TypeOf c Is TextBox AndAlso DirectCast(c, TextBox).Text.Length = 0 Then
            Return True
        ElseIf TypeOf c Is MemoEdit AndAlso DirectCast(c, MemoEdit).Text.Length = 0 Then
            Return True
        ElseIf TypeOf c Is ComboBoxEdit AndAlso DirectCast(c, TextEdit).Text.Length = 0 Then
            Return True
        ElseIf TypeOf c Is TextEdit AndAlso DirectCast(c, TextEdit).Text.Length = 0 Then
            Return True
        ElseIf TypeOf c Is ComboBox Then
            Dim cb As ComboBox
            cb = c
            If cb.SelectedIndex < 0 OrElse cb.SelectedItem Is Nothing OrElse cb.SelectedItem.ToString.Length = 0 Then
                Return True
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' The labels are reset to their bare prefixes before values are appended, so calling this
    ''' again after the properties dialog replaces the old text instead of adding to it.
    ''' </summary>
    Public Sub SetCertificateProperties()
        LabelCertificateType.Text = "Certificate type: "
        LabelCertificateNumber.Text = "Reference number: "
        LabelHeadEngieer.Text = "Assign to: "
        LabelClient.Text = "Client: "
        LabelCertificateDate.Text = "Certificate date: "


        LabelCertificateType.Text &= c.CertificateType
        LabelCertificateNumber.Text &= c.CertificateNumber
        ' ToShortDateString formats with the current culture's short date pattern.
        LabelCertificateDate.Text &= c.CertificateDate.ToShortDateString

        ' A Nothing or empty engineer ID skips the lookup, leaving only the "Assign to: " prefix.
        ' Only the first row returned by the lookup is used.
        If c.AssociatedEngineerID IsNot Nothing AndAlso c.AssociatedEngineerID.Length > 0 Then
            Dim engs As DataSetUKForms.EngineersDataTable = UKForms.EngineersTA.GetDataByID(c.AssociatedEngineerID)
            Dim eng As DataSetUKForms.EngineersRow = Nothing
            If engs.Rows.Count > 0 Then
                eng = engs.Rows(0)
            End If
            If eng IsNot Nothing Then
                ' When the engineer's company is found, the label reads as company description, "
                ' - ", then the engineer's full name; otherwise it shows the full name alone.
                Dim cpys As DataSetUKForms.CompanyDataTable = UKForms.CompanyTA.GetDataByID(eng.CompanyID)
                If cpys.Rows.Count > 0 Then
                    Dim cpy As DataSetUKForms.CompanyRow
                    cpy = cpys.Rows(0)
                    If cpy IsNot Nothing Then
                        LabelHeadEngieer.Text &= cpy.Description & " - " & eng.FullName
                    Else
                        LabelHeadEngieer.Text &= eng.FullName
                    End If
                Else
                    LabelHeadEngieer.Text &= eng.FullName
                End If
            End If
        End If

        ' The client lookup follows the same rule: an absent or empty ID, or no row found, leaves
        ' only the "Client: " prefix.
        If c.AssociatedClientID IsNot Nothing AndAlso c.AssociatedClientID.Length > 0 Then
            Dim cl As DataSetUKForms.ClientDataTable = UKForms.ClientTA.GetDataByID(c.AssociatedClientID)
            Dim clie As DataSetUKForms.ClientRow = Nothing
            If cl.Rows.Count > 0 Then
                clie = cl.Rows(0)
            End If
            If clie IsNot Nothing Then
                LabelClient.Text &= clie.Description
            End If
        End If


    End Sub


    Private Sub ToolStripButtonProperties_Click(
sender As Object, e As EventArgs) Handles ToolStripButtonProperties.Click
        ' Properties can be edited only while the status is Draft; any other status shows the
        ' locked warning.
        If c.Status = CertificateBase.CertificateStatus.Draft Then
            Dim k As New CreateCertificate
            ' The dialog is given the current values through FromCertificate and copies nothing
            ' back unless it returns OK.
            k.FromCertificate = c
            If k.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' CStr on an unset EditValue yields Nothing, and SetCertificateProperties treats a
                ' Nothing ID as "no lookup".
                c.AssociatedCompanyID = CStr(k.SearchLookUpEdit4.EditValue)
                c.AssociatedEngineerID = CStr(k.SearchLookUpEdit3.EditValue)
                c.AssociatedClientID = CStr(k.SearchLookUpEdit1.EditValue)
                c.AssociatedAddressID = CStr(k.SearchLookUpEdit2.EditValue)
                c.CertificateNumber = k.TextBoxNo.Text
                c.CertificateDescription = k.TextBoxName.Text
                c.CertificateDate = k.DateTimePicker1.Value
                c.ProjectID = k.TextBoxProjectID.Text
                SetCertificateProperties()

            End If
        Else
            MessageBox.Show("The certificate is locked", "Warning", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub ToolStripButton1_Click_1(sender As Object, e As EventArgs) Handles ToolStripButtonFillFromProject.Click
        If c.Status = CertificateBase.CertificateStatus.Draft Then
            ' OrElse short-circuits, so MW controls skip the confirmation: for an MW_TabPages_22
            ' control the first tests succeed and no message box is shown, while every other type
            ' must confirm with OK.
            If TypeOf _certificate_control Is MW_TabPages OrElse TypeOf _certificate_control Is MW_TabPages_22 OrElse TypeOf _certificate_control Is MW_TabPages_26 OrElse MessageBox.Show("Please confirm fill from design", "Message", MessageBoxButtons.OKCancel, Windows.Forms.MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then
                Cursor = Cursors.WaitCursor
                If TypeOf _certificate_control Is EICR_TabPages Then
                    DirectCast(_certificate_control, EICR_TabPages).EicR_Page31.FillFromProject()
                ElseIf TypeOf _certificate_control Is EICR_TabPages_26 Then
                    DirectCast(_certificate_control, EICR_TabPages_26).EicR_Page31.FillFromProject()
                ElseIf TypeOf _certificate_control Is EIC_TabPages Then
                    Dim e3 As EIC_TabPages = _certificate_control
                ElseIf TypeOf _certificate_control Is EIC_TabPages_26 Then
                    DirectCast(_certificate_control, EIC_TabPages_26).ElectricalInstalltionCertifiacatePage21.FillFromProject()
                ElseIf TypeOf _certificate_control Is EIC_TabPages_22 Then
                    DirectCast(_certificate_control, EIC_TabPages_22).ElectricalInstalltionCertifiacatePage21.FillFromProject()
                ElseIf TypeOf _certificate_control Is MW_TabPages Then
                    ' MW controls fill from the selected circuit, passing False, instead of
                    ' calling a page's FillFromProject.
                    DirectCast(_certificate_control, MW_TabPages).FillFromSelectedCircuit(False)
                ElseIf TypeOf _certificate_control Is MW_TabPages_22 Then
                    DirectCast(_certificate_control, MW_TabPages_22).FillFromSelectedCircuit(False)
                ElseIf TypeOf _certificate_control Is MW_TabPages_26 Then
                    DirectCast(_certificate_control, MW_TabPages_26).FillFromSelectedCircuit(False)
                End If

                ' After any confirmed fill, SetNeedsSave marks the certificate as needing a save;
                ' this applies whatever the control type.
                SetNeedsSave(sender, e)

                Cursor = Cursors.Default
            End If
        Else
            MessageBox.Show("The certificate is locked", "Warning", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Only EIC and EICR controls have a DB test results grid to fill here; other types fall
    ''' through the chain, and SetNeedsSave is still called.
    ''' </summary>
    Private Sub ToolStripButtontFillAllTestDetailsInDBDetails_Click(sender As Object, e As EventArgs) Handles ToolStripButtontFillAllTestDetailsInDBDetails.Click
        Cursor = Cursors.WaitCursor
        If TypeOf _certificate_control Is EICR_TabPages Then
            DirectCast(_certificate_control, EICR_TabPages).DB_TestResults1.FillAllDBsTestDetails()
        ElseIf TypeOf _certificate_control Is EICR_TabPages_26 Then
            DirectCast(_certificate_control, EICR_TabPages_26).DB_TestResults1.FillAllDBsTestDetails()
        ElseIf TypeOf _certificate_control Is EIC_TabPages Then
            DirectCast(_certificate_control, EIC_TabPages).DB_TestResults1.FillAllDBsTestDetails()
        ElseIf TypeOf _certificate_control Is EIC_TabPages_22 Then
            DirectCast(_certificate_control, EIC_TabPages_22).DB_TestResults1.FillAllDBsTestDetails()
        ElseIf TypeOf _certificate_control Is EIC_TabPages_26 Then
            DirectCast(_certificate_control, EIC_TabPages_26).DB_TestResults1.FillAllDBsTestDetails()

        End If
        SetNeedsSave(sender, e)
        Cursor = Cursors.Default
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        ' Saving goes through FillAll with True rather than a separate save routine.
        FillAll(True)
    End Sub

    Private Sub ToolStripButton1_Click_2(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        ' The close button calls CloseCertificate with False.
        CloseCertificate(False)
    End Sub
End Class
