' Handles the per-row editing rules of the distribution board test grid: clearing test results,
' locking rows, setting per-field edit permissions, recording limitations (LIM), opening the
' inspection schedule, and bulk-filling cells. The shared state is _dbtest, the board on show,
' whose DBRows list is indexed directly by BandedGridView1's focused row handle. Most handlers
' follow the same order: check the handle against DBRows, refuse locked rows, change the DBRow,
' call FillDb(_dbtest, False), then put the saved handle back as the focused row. Dialog-driven
' changes end with _certificate_form.SetNeedsSave so the certificate is flagged as changed.
Imports DevExpress.XtraGrid.Columns
Imports ElectricalOMCommon
Imports UKFormsShares

Partial Public Class DB_TestResults
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' SelectedRowToolStripMenuItem and AllRowsToolStripMenuItem share this handler, and sender
    ''' decides whether one row or the whole board is cleared. Even the all-rows path needs a valid
    ''' focused row, because it returns early otherwise.
    ''' </summary>
    Private Sub ToolStripMenuItemClearTestResults_Click(sender As Object, e As EventArgs) Handles SelectedRowToolStripMenuItem.Click, AllRowsToolStripMenuItem.Click
        If _dbtest Is Nothing Then Return
        ' The focused handle is used as an index into DBRows, so anything outside 0 to Count - 1
        ' is rejected, including negative handles such as the grid's special rows.
        If BandedGridView1.FocusedRowHandle < 0 OrElse BandedGridView1.FocusedRowHandle > _dbtest.DBRows.Count - 1 Then Return
        ' Clearing cannot be reverted, so anything other than OK stops the handler before any row
        ' is touched.
        If MessageBox.Show("Please confirm! This action cannot be undone!", "Clear test results", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) <> DialogResult.OK Then
            Return
        End If
        If sender Is SelectedRowToolStripMenuItem Then
            Dim rowhandle As Integer = BandedGridView1.FocusedRowHandle
            Dim row As DBRow = _dbtest.DBRows(rowhandle)
            If row.IsLocked = False Then
                ' An empty text with True is the clearing form of ClearTestResults; the LIM
                ' handler below calls it with "LIM" to fill instead.
                row.ClearTestResults("", True)
                ' The handle is saved before FillDb and reassigned afterwards, so focus goes back
                ' to the same row index once the grid has been refilled.
                FillDb(_dbtest, False)
                BandedGridView1.FocusedRowHandle = rowhandle
                Return
            Else
                MessageBox.Show("The row is locked. Please unlock the row to allow editing...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
        Else
            ' The focused handle is kept only so it can be restored after the refill; it plays no
            ' part in choosing which rows are cleared.
            Dim rowhandle As Integer = BandedGridView1.FocusedRowHandle
            ' Every unlocked row is cleared here. Locked rows are skipped.
            For Each row As DBRow In _dbtest.DBRows
                If row.IsLocked Then Continue For
                row.ClearTestResults("", True)
            Next
            FillDb(_dbtest, False)
            BandedGridView1.FocusedRowHandle = rowhandle

        End If

    End Sub

    ''' <summary>
    ''' Stops any in-place editor from opening on a locked row by cancelling the event, so locked
    ''' rows stay read-only in the grid however the edit is started.
    ''' </summary>
    Private Sub BandedGridView1_ShowingEditor(sender As Object, e As ComponentModel.CancelEventArgs) Handles BandedGridView1.ShowingEditor
        If BandedGridView1.FocusedRowHandle < 0 Then Return
        Dim rowhandle As Integer = BandedGridView1.FocusedRowHandle
        ' The handle must also be a valid DBRows index; out-of-range handles leave the event
        ' uncancelled.
        If rowhandle >= 0 AndAlso _dbtest.DBRows.Count > rowhandle Then
            Dim row As DBRow = _dbtest.DBRows.Item(rowhandle)
            If row.IsLocked Then
                e.Cancel = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Each Allow menu item is mapped to one AllowEdit flag on the focused row, and the row takes
    ''' the item's Checked state. Allow_All sets AllowEditAll instead of any single flag.
    ''' </summary>
    Private Sub Allow_AllToolStripMenuItem_Click(sender As Object, e As EventArgs) _
        Handles Allow_CircuitNoToolStripMenuItem.Click, Allow_MaxZsToolStripMenuItem.Click, Allow_NumberOfPointsServedToolStripMenuItem.Click, Allow_OPDToolStripMenuItem.Click _
            , Allow_RCDToolStripMenuItem.Click, Allow_MaxDisconnectionTimeToolStripMenuItem.Click, Allow_LiveCSAToolStripMenuItem.Click, Allow_CpcCSAToolStripMenuItem.Click, Allow_AllToolStripMenuItem.Click _
            , Allow_DesignationToolStripMenuItem.Click, Allow_WiringTypeToolStripMenuItem.Click, Allow_ReferenceMethodToolStripMenuItem.Click
        ' A locked certificate, a missing board or a locked design all block permission changes,
        ' with no message shown.
        If _cert.IsLocked Then Return
        If _dbtest Is Nothing Then Return
        If _dbtest.LockedDesign Then Return
        Dim rowhandle As Integer = BandedGridView1.FocusedRowHandle

        If rowhandle >= 0 AndAlso _dbtest.DBRows.Count > rowhandle Then
            Dim row As DBRow = _dbtest.DBRows.Item(rowhandle)

            ' Exactly one branch runs, chosen by which menu item raised the click; a sender that
            ' matches none of them changes nothing but still reaches the refresh below.
            If sender Is Allow_AllToolStripMenuItem Then
                row.AllowEditAll = sender.Checked

            ElseIf sender Is Allow_CircuitNoToolStripMenuItem Then
                row.CircuitNoAllowEdit = sender.Checked
            ElseIf sender Is Allow_DesignationToolStripMenuItem Then
                row.DescriptionAllowEdit = sender.Checked
            ElseIf sender Is Allow_WiringTypeToolStripMenuItem Then
                row.TypeOfWiringAllowEdit = sender.Checked
            ElseIf sender Is Allow_ReferenceMethodToolStripMenuItem Then
                row.ReferenceMethodAllowEdit = sender.Checked
            ElseIf sender Is Allow_NumberOfPointsServedToolStripMenuItem Then
                row.NoOfPointsServedAllowEdit = sender.Checked
            ElseIf sender Is Allow_LiveCSAToolStripMenuItem Then
                row.LiveAllowEdit = sender.Checked
            ElseIf sender Is Allow_CpcCSAToolStripMenuItem Then
                row.cpcAllowEdit = sender.Checked
            ElseIf sender Is Allow_MaxDisconnectionTimeToolStripMenuItem Then
                row.maxTimeAllowEdit = sender.Checked
            ElseIf sender Is Allow_OPDToolStripMenuItem Then
                row.OPD_AllowEdit = sender.Checked
            ElseIf sender Is Allow_RCDToolStripMenuItem Then
                row.RCD_mAAllowEdit = sender.Checked
            ElseIf sender Is Allow_MaxZsToolStripMenuItem Then
                row.MaxZsAllowEdit = sender.Checked
            End If
            ' The row is refreshed first, then the whole board is refilled, and the saved handle
            ' restores focus afterwards.
            BandedGridView1.RefreshRow(BandedGridView1.FocusedRowHandle)
            FillDb(_dbtest, False)
            BandedGridView1.FocusedRowHandle = rowhandle
        End If
    End Sub
    ''' <summary>
    ''' Sets the focused row's IsLocked from the menu item's Checked state. The other handlers in
    ''' this class check that flag before editing.
    ''' </summary>
    Private Sub LockRowToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LockRowToolStripMenuItem.Click
        If _dbtest Is Nothing Then Return
        If BandedGridView1.FocusedRowHandle < 0 OrElse BandedGridView1.FocusedRowHandle > _dbtest.DBRows.Count - 1 Then Return
        Dim rowhandle As Integer = BandedGridView1.FocusedRowHandle
        ' Only this row is refreshed here; no FillDb call and no SetNeedsSave follow.
        _dbtest.DBRows(rowhandle).IsLocked = LockRowToolStripMenuItem.Checked
        BandedGridView1.RefreshRow(BandedGridView1.FocusedRowHandle)
    End Sub
    ''' <summary>
    ''' Toggles the focused row's general limitation. When it is switched on and the dialog is
    ''' confirmed, a general Limitation record is added and the test results may be filled with LIM.
    ''' Otherwise the flag is cleared and the user may remove LIM from the results.
    ''' </summary>
    Private Sub GeneralLIMitationToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles GeneralLIMitationToolStripMenuItem.CheckedChanged
        ' Changes to the check state are ignored while openingMenu is True, so setting the item
        ' while the menu is being prepared does not start this dialog flow.
        If openingMenu Then Return
        If _dbtest Is Nothing Then Return
        If BandedGridView1.FocusedRowHandle < 0 Then Return

        Dim rowhandle As Integer = BandedGridView1.FocusedRowHandle
        If rowhandle >= 0 AndAlso _dbtest.DBRows.Count > rowhandle Then
            Dim row As DBRow = _dbtest.DBRows.Item(rowhandle)
            If row.IsLocked Then
                MessageBox.Show("The row is locked. Please unlock the row to allow editing...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            ' removeGeneralLimitation runs before the flag is set from the menu item, on both the
            ' on and the off path.
            row.removeGeneralLimitation()
            row.HasGeneralLimitation = GeneralLIMitationToolStripMenuItem.Checked
            Dim f As New AutoLim()
            ' Because AndAlso short-circuits, the AutoLim dialog only opens when the flag is on.
            ' Turning the flag off, or cancelling the dialog, both fall through to the Else
            ' branch.
            If row.HasGeneralLimitation AndAlso f.ShowDialog(Me) = DialogResult.OK Then
                ' The record points back to its row through _Ref and is marked as the row's
                ' general limitation. The dialog's text becomes asr.
                Dim rec As New Limitation()
                rec._Ref = row
                rec.IsDBRowGeneral = True
                rec.asr = f.TextBoxEx1.Text
                ' RadioButton1 selects "Agreed"; every other choice is stored as "Operational".
                If f.RadioButton1.Checked Then
                    rec.Type = "Agreed"
                Else
                    rec.Type = "Operational"
                End If

                row.Limitations.Add(rec)

                ' Filling with LIM is optional; declining keeps the limitation record but leaves
                ' the test results untouched.
                If MessageBox.Show("Fill all test results with LIM?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Dim keepExisitngLims As Boolean = False
                    ' The count includes the record just added, so a count above 1 means the row
                    ' already had other limitations. Only then is the user asked whether to keep
                    ' them.
                    If row.Limitations.Count > 1 AndAlso MessageBox.Show("Test results contains more than one Limitation. Keep existing Limitations?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                        keepExisitngLims = True
                    End If
                    ' The second argument is True unless the user chose to keep existing
                    ' limitations. For example, one older limitation plus the new one gives a
                    ' count of 2; answering Yes passes False.
                    row.ClearTestResults("LIM", Not keepExisitngLims)
                    FillDb(_dbtest, False)
                    BandedGridView1.FocusedRowHandle = rowhandle
                End If
            Else
                ' Reached both when the item is unchecked and when the AutoLim dialog is
                ' cancelled, so a cancelled dialog also leaves the row without a general
                ' limitation.
                row.HasGeneralLimitation = False
                If MessageBox.Show("Remove all LIM from test results?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    row.ClearTestResults("", True)
                    FillDb(_dbtest, False)
                    BandedGridView1.FocusedRowHandle = rowhandle
                End If
            End If

            ' Runs whenever an unlocked row was processed, even if every prompt was declined.
            _certificate_form.SetNeedsSave(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Adds an ordinary limitation to the focused row. Unlike the general toggle, the record is not
    ''' marked IsDBRowGeneral, and the test results are not changed.
    ''' </summary>
    Private Sub AddLimitationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddLimitationToolStripMenuItem.Click
        If _dbtest Is Nothing Then Return
        If BandedGridView1.FocusedRowHandle < 0 Then Return

        Dim rowhandle As Integer = BandedGridView1.FocusedRowHandle
        If rowhandle >= 0 AndAlso _dbtest.DBRows.Count > rowhandle Then
            Dim row As DBRow = _dbtest.DBRows.Item(rowhandle)
            If row.IsLocked Then
                MessageBox.Show("The row is locked. Please unlock the row to allow editing...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            ' The general limitation is reset from the menu item's current check state before the
            ' dialog opens, so this runs even if the dialog is then cancelled.
            row.removeGeneralLimitation()
            row.HasGeneralLimitation = GeneralLIMitationToolStripMenuItem.Checked
            Dim f As New AutoLim()
            ' Only a confirmed dialog adds a record and flags the certificate for saving.
            ' Cancelling adds nothing.
            If f.ShowDialog(Me) = DialogResult.OK Then
                Dim rec As New Limitation()
                rec._Ref = row
                rec.asr = f.TextBoxEx1.Text
                If f.RadioButton1.Checked Then
                    rec.Type = "Agreed"
                Else
                    rec.Type = "Operational"
                End If

                ' Type is "Agreed" when RadioButton1 is checked and "Operational" otherwise, the
                ' same rule as for general limitations.
                row.Limitations.Add(rec)
                _certificate_form.SetNeedsSave(Nothing, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the board-level limitations form for the board chosen in ComboboxDBs. It needs a board
    ''' selected first and marks the certificate for saving after the form closes, whatever happened
    ''' in it.
    ''' </summary>
    Private Sub ToolStripButtonLimitations_Click(sender As Object, e As EventArgs) Handles ToolStripButtonLimitations.Click
        If _dbtest Is Nothing Then
            MessageBox.Show("Please select a distribution board first.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        Dim f As New LimitationsForm()
        ' The form is locked or unlocked from the board's Islocked value, so a locked board opens
        ' it in that state.
        f.LockUnlock(_dbtest.Islocked)
        f.LimitationsGrid1.init(ComboboxDBs.SelectedItem)
        f.ShowDialog(Me)
        _certificate_form.SetNeedsSave(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Shows the board's own inspection schedule in a DBSchedules dialog. The schedule control
    ''' depends on the certificate type, and the item list is built on first use from the template
    ''' that matches the certificate category.
    ''' </summary>
    Private Sub ToolStripButtonInspectionSchedule_Click(sender As Object, e As EventArgs) Handles ToolStripButtonInspectionSchedule.Click
        If _dbtest Is Nothing Then
            MessageBox.Show("Please select a distribution board first.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        ' A board with no items yet has no schedule of its own, so the user must confirm before
        ' one is created. Cancel returns without opening anything.
        If _dbtest.InspectrionItems Is Nothing Then
            If MessageBox.Show("Create an individual inspection schedule list for this board?", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.Cancel Then
                Return
            End If
        End If
        Dim f As New DBSchedules()
        ' The board description is added to the dialog title so the user can tell which board's
        ' schedule is open.
        f.Text += " - " & _dbtest.Description

        ' Condition reports use ScheduleOfInspectionItemsCondition, and installation certificates
        ' use ScheduleOfInspectionItems.
        If TypeOf _cert Is ElectricalInstallationConditionReport Then
            Dim schedule As New ScheduleOfInspectionItemsCondition()
            f.Ref = schedule
            f.Controls.Add(schedule)
            schedule.Dock = DockStyle.Fill

            ' Items are built only when the board has none, so an existing schedule is reused as
            ' it is.
            If _dbtest.InspectrionItems Is Nothing Then
                _dbtest.InspectrionItems = New List(Of InspectedItem)
                Dim basics As New List(Of InsepctionItemBase)
                ' EICR_Domestic takes the domestic EICR template; every other category of
                ' condition report takes the full EICR template.
                If _cert.Category = CertificateBase.EnumCertificateCategory.EICR_Domestic Then
                    UKFormsShares.UKFormsShares.InitInspectionItemsEICR_Domestic(basics, False, _dbtest)
                Else
                    UKFormsShares.UKFormsShares.InitInspectionItemsEICR(basics, False, _dbtest)
                End If
                ' The template items collected in basics are turned into InspectedItem entries
                ' tied to _dbtest, and that list becomes the board's schedule.
                _dbtest.InspectrionItems = InspectedItem.CloneFromBaseList(basics, _dbtest)
            End If
            ' The condition schedule is given _EICR_TabPages as its third argument, while the
            ' certificate branch below passes _certificate_form.
            schedule.init(_dbtest.InspectrionItems, _dbtest, _EICR_TabPages)
        ElseIf TypeOf _cert Is ElectricalInstallationCertificate Then
            Dim schedule As New ScheduleOfInspectionItems()
            f.Ref = schedule
            f.Controls.Add(schedule)
            schedule.Dock = DockStyle.Fill

            If _dbtest.InspectrionItems Is Nothing Then
                _dbtest.InspectrionItems = New List(Of InspectedItem)
                Dim basics As New List(Of InsepctionItemBase)
                ' For EIC and EIC_Domestic, ReducedEICInspectionItems selects the simplified list;
                ' otherwise both categories get the domestic EIC list.
                If _cert.Category = CertificateBase.EnumCertificateCategory.EIC OrElse _cert.Category = CertificateBase.EnumCertificateCategory.EIC_Domestic Then
                    If _cert.ReducedEICInspectionItems Then
                        UKFormsShares.UKFormsShares.InitSimplifiedItemsEIC(basics, False, _dbtest)
                    Else
                        UKFormsShares.UKFormsShares.InitInspectionItemsEIC_Domestic(basics, False, _dbtest)
                    End If
                ElseIf _cert.Category = CertificateBase.EnumCertificateCategory.Minor_Work OrElse _cert.Category = CertificateBase.EnumCertificateCategory.Minor_Work_Domestic Then
                    ' Minor works follow the same reduced-list switch. Without it,
                    ' Minor_Work_Domestic gets the domestic list and Minor_Work the full EIC list.
                    If _cert.ReducedEICInspectionItems Then
                        UKFormsShares.UKFormsShares.InitSimplifiedItemsEIC(basics, False, _dbtest)
                    Else
                        If _cert.Category = CertificateBase.EnumCertificateCategory.Minor_Work_Domestic Then
                            UKFormsShares.UKFormsShares.InitInspectionItemsEIC_Domestic(basics, False, _dbtest)
                        Else
                            UKFormsShares.UKFormsShares.InitInspectionItemsEIC(basics, False, _dbtest)
                        End If
                    End If
                ElseIf _cert.Category = CertificateBase.EnumCertificateCategory.DPC_AC_Distribution Then
                    ' DPC_AC_Distribution always gets the domestic EIC list. Any category not
                    ' named here falls to the full EIC list.
                    UKFormsShares.UKFormsShares.InitInspectionItemsEIC_Domestic(basics, False, _dbtest)
                Else
                    UKFormsShares.UKFormsShares.InitInspectionItemsEIC(basics, False, _dbtest)
                End If
                _dbtest.InspectrionItems = InspectedItem.CloneFromBaseList(basics, _dbtest)
            End If
            schedule.init(_dbtest.InspectrionItems, _dbtest, _certificate_form)
        End If

        ' The dialog is modal, and the certificate is flagged as needing a save once it closes.
        f.ShowDialog(Me)
        _certificate_form.SetNeedsSave(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Writes txt into cells of every unlocked row from index start to the last grid row. It writes
    ''' one column, the one whose VisibleIndex equals visible_column_index, or every column when
    ''' that is negative. It returns True if at least one cell was assigned.
    ''' </summary>
    Public Function FillRows(txt As String, fillAll As Boolean, start As Integer, visible_column_index As Integer, OnlyBlank As Boolean, Optional replace_txt As String = Nothing) As Boolean
        'Noted that txt could be Nothing and visible_column_index can be -1
        Dim out As Boolean = False

        Dim s As Integer = start

        ' start is inclusive. For example, start = 3 on a grid of 10 rows processes rows 3 to 9.
        For c As Integer = s To BandedGridView1.RowCount - 1
            Dim row As DBRow = _dbtest.DBRows(c)
            ' Locked rows are skipped whole, whatever the other arguments say.
            If row.IsLocked Then
                Continue For
            End If

            For Each col As GridColumn In BandedGridView1.Columns
                ' With visible_column_index = -1, specific becomes the column's own VisibleIndex,
                ' so the column test below matches every column in turn.
                Dim specific As Integer = visible_column_index
                If specific < 0 Then specific = col.VisibleIndex
                ' When OnlyBlank is False, every cell starts out writable. When it is True, a cell
                ' is only writable if its current value is blank.
                Dim overwrite As Boolean = Not OnlyBlank
                If overwrite = False Then
                    Dim old = BandedGridView1.GetListSourceRowCellValue(c, col)
                    ' A value counts as blank when it is Nothing, empty, or made only of spaces.
                    ' For example, "   " becomes "" after Replace, so it is overwritten.
                    If old Is Nothing OrElse old.ToString.Length = 0 OrElse old.ToString = " " OrElse old.ToString.Replace(" ", "").Length = 0 Then
                        overwrite = True
                    End If
                End If
                ' Empty, spare and split-board rows are protected from normal text. Only a blank
                ' value, "n/a" in any case, or Nothing may be written into them.
                If OnlyBlank = False Then
                    If row.IsEmpty OrElse row.IsSpare OrElse row.IsSplitDB Then
                        overwrite = False
                        If txt Is Nothing Then
                            txt = ""
                            overwrite = True
                        Else
                            ' For example, txt = "n/a" on a spare row is written, while txt =
                            ' "0.5" on the same row is skipped.
                            If txt.Length = 0 OrElse txt.ToLower = "n/a" OrElse txt.Replace(" ", "").Length = 0 Then
                                overwrite = True
                            End If
                            If txt = " " Then
                                txt = ""
                            End If
                        End If
                    End If
                End If

                ' A replace_txt value overrides every earlier decision: only cells whose current
                ' text equals replace_txt exactly are overwritten. For example, replace_txt =
                ' "LIM" changes cells holding "LIM" and leaves all others alone.
                If replace_txt IsNot Nothing Then
                    'replace txt
                    overwrite = False
                    Dim old = BandedGridView1.GetListSourceRowCellValue(c, col)
                    If old IsNot Nothing AndAlso old.ToString = replace_txt Then
                        overwrite = True
                    End If
                End If

                If overwrite Then

                    ' Design columns such as circuit number, description, wiring, cable sizes,
                    ' protective devices and MaxZs are only written when the board's design is not
                    ' locked. Writing one also turns on that field's AllowEdit flag.
                    If col.VisibleIndex = specific AndAlso col Is No AndAlso Not _dbtest.LockedDesign Then
                        If overwrite Then
                            row.CircuitNo = txt
                            row.CircuitNoAllowEdit = True
                            out = True
                        End If
                    ElseIf col.VisibleIndex = specific AndAlso col Is CircuitNotTested Then
                        If overwrite Then
                            row.NotTested = txt
                            out = True
                        End If
                    ElseIf col.VisibleIndex = specific AndAlso col Is Description AndAlso Not _dbtest.LockedDesign Then
                        If overwrite Then
                            row.Description = txt
                            row.DescriptionAllowEdit = True
                            out = True
                        End If
                    ElseIf col.VisibleIndex = specific AndAlso col Is TypeOfWiring AndAlso Not _dbtest.LockedDesign Then
                        If overwrite Then
                            row.TypeOfWiring = txt
                            row.TypeOfWiringAllowEdit = True
                            out = True
                        End If
                    ElseIf col.VisibleIndex = specific AndAlso col Is ReferenceMethod AndAlso Not _dbtest.LockedDesign Then
                        If overwrite Then
                            row.ReferenceMethod = txt
                            row.ReferenceMethodAllowEdit = True
                            out = True
                        End If
                    ElseIf col.VisibleIndex = specific AndAlso col Is PointsServed AndAlso Not _dbtest.LockedDesign Then
                        If overwrite Then
                            row.NoOfPointsServed = txt
                            row.NoOfPointsServedAllowEdit = True
                            out = True
                        End If
                    ElseIf col.VisibleIndex = specific AndAlso col Is Live AndAlso Not _dbtest.LockedDesign Then
                        If overwrite Then
                            row.Live = txt
                            row.LiveAllowEdit = True
                            out = True
                        End If
                    ElseIf col.VisibleIndex = specific AndAlso col Is cpc AndAlso Not _dbtest.LockedDesign Then
                        If overwrite Then
                            row.cpc = txt
                            row.cpcAllowEdit = True
                            out = True
                        End If
                    ElseIf col.VisibleIndex = specific AndAlso col Is MaxTime AndAlso Not _dbtest.LockedDesign Then
                        If overwrite Then
                            row.maxTime = txt
                            row.maxTimeAllowEdit = True
                            out = True
                        End If
                    ElseIf col.VisibleIndex = specific AndAlso col Is OPD_BSEN AndAlso Not _dbtest.LockedDesign Then
                        ' All four OPD columns share OPD_AllowEdit, so writing any one of them
                        ' enables editing for the whole group.
                        If overwrite Then
                            row.OPD_BSEN = txt
                            row.OPD_AllowEdit = True
                            out = True
                        End If
                    ElseIf col.VisibleIndex = specific AndAlso col Is OPD_Type AndAlso Not _dbtest.LockedDesign Then
                        If overwrite Then
                            row.OPD_Type = txt
                            row.OPD_AllowEdit = True
                            out = True
                        End If
                    ElseIf col.VisibleIndex = specific AndAlso col Is OPD_RATING AndAlso Not _dbtest.LockedDesign Then
                        If overwrite Then
                            row.OPD_Rating = txt
                            row.OPD_AllowEdit = True
                            out = True
                        End If
                    ElseIf col.VisibleIndex = specific AndAlso col Is OPD_Capacity AndAlso Not _dbtest.LockedDesign Then
                        If overwrite Then
                            row.OPD_Capacity = txt
                            row.OPD_AllowEdit = True
                            out = True
                        End If
                    ElseIf col.VisibleIndex = specific AndAlso col Is RCD_mA AndAlso Not _dbtest.LockedDesign Then
                        ' The RCD columns (mA, BSEN, type and rating) all set RCD_mAAllowEdit.
                        If overwrite Then
                            row.RCD_mA = txt
                            row.RCD_mAAllowEdit = True
                            out = True
                        End If
                    ElseIf col.VisibleIndex = specific AndAlso col Is RCD_BSEN AndAlso Not _dbtest.LockedDesign Then
                        If overwrite Then
                            row.RCD_BSEN = txt
                            row.RCD_mAAllowEdit = True
                            out = True
                        End If
                    ElseIf col.VisibleIndex = specific AndAlso col Is RCD_Type AndAlso Not _dbtest.LockedDesign Then
                        If overwrite Then
                            row.RCD_Type = txt
                            row.RCD_mAAllowEdit = True
                            out = True
                        End If
                    ElseIf col.VisibleIndex = specific AndAlso col Is RCD_Rating AndAlso Not _dbtest.LockedDesign Then
                        If overwrite Then
                            row.RCD_A = txt
                            row.RCD_mAAllowEdit = True
                            out = True
                        End If
                    ElseIf col.VisibleIndex = specific AndAlso col Is MaxZs AndAlso Not _dbtest.LockedDesign Then
                        If overwrite Then
                            row.MaxZs = txt
                            row.MaxZsAllowEdit = True
                            out = True
                        End If
                    ElseIf col.VisibleIndex = specific AndAlso col Is RingR1 Then
                        If overwrite Then
                            row.RingR1 = txt
                            out = True
                        End If
                    ElseIf col.VisibleIndex = specific AndAlso col Is RingR2 Then
                        If overwrite Then
                            row.RingR2 = txt
                            out = True
                        End If
                    ElseIf col.VisibleIndex = specific AndAlso col Is RingRN Then
                        If overwrite Then
                            row.RingRN = txt
                            out = True
                        End If
                    ElseIf col.VisibleIndex = specific AndAlso col Is ALL_R1R2 Then
                        If overwrite Then
                            row.ALL_R1R2 = txt
                            out = True
                        End If
                    ElseIf col.VisibleIndex = specific AndAlso col Is ALL_R2 Then
                        If overwrite Then
                            row.ALL_R2 = txt
                            out = True
                        End If
                    ElseIf col.VisibleIndex = specific AndAlso col Is TestVoltage Then
                        If overwrite Then
                            row.InsulationVoltage = txt
                            out = True
                        End If
                    ElseIf col.VisibleIndex = specific AndAlso col Is Polarity Then
                        If overwrite Then
                            row.Polarity = txt
                            out = True
                        End If
                    ElseIf col.VisibleIndex = specific AndAlso col Is MOhms_LL Then
                        If overwrite Then
                            row.MOhms_LL = txt
                            out = True
                        End If
                    ElseIf col.VisibleIndex = specific AndAlso col Is MOhms_LE Then
                        If overwrite Then
                            row.MOhms_LE = txt
                            out = True
                        End If
                    ElseIf col.VisibleIndex = specific AndAlso col Is Zs Then
                        If overwrite Then
                            row.Zs = txt
                            out = True
                        End If
                    ElseIf col.VisibleIndex = specific AndAlso col Is RCD_IDn Then
                        If overwrite Then
                            row.RCD_t_IDn = txt
                            out = True
                        End If
                    ElseIf col.VisibleIndex = specific AndAlso col Is RCD_5IDn Then
                        If overwrite Then
                            row.RCD_t_5IDn = txt
                            out = True
                        End If
                    ElseIf col.VisibleIndex = specific AndAlso col Is RCD_Test Then
                        If overwrite Then
                            row.RCD_test = txt
                            out = True
                        End If
                    ElseIf col.VisibleIndex = specific AndAlso col Is AFDD Then
                        If overwrite Then
                            row.AFDD = txt
                            out = True
                        End If
                    ElseIf col.VisibleIndex = specific AndAlso col Is Final_Circuit Then
                        If overwrite Then
                            row.Final_Circuit = txt
                            out = True
                        End If
                    ElseIf col.VisibleIndex = specific AndAlso col Is Fixed Then
                        If overwrite Then
                            row.Fixed_Adjust_FA = txt
                            out = True
                        End If
                    ElseIf col.VisibleIndex = specific AndAlso col Is Adjust Then
                        If overwrite Then
                            row.Adjust_delays = txt
                            out = True
                        End If
                    ElseIf col.VisibleIndex = specific AndAlso col Is Remarks Then
                        If overwrite Then
                            row.Remarks = txt
                            out = True
                        End If
                    ElseIf col.VisibleIndex = specific AndAlso col Is Phase Then
                        If overwrite Then
                            row.Phase_Rotation = txt
                            out = True
                        End If
                    ElseIf col.VisibleIndex = specific AndAlso col Is EFLI Then
                        If overwrite Then
                            row.EFLI_Zs = txt
                            out = True
                        End If
                    ElseIf col.VisibleIndex = specific AndAlso col Is PSCC Then
                        If overwrite Then
                            row.PSCC_kA = txt
                            out = True
                        End If
                    ElseIf col.VisibleIndex = specific AndAlso col Is MinP Then
                        If overwrite Then
                            row.Min_PSCC_kA = txt
                            out = True
                        End If
                    End If
                End If
            Next
        Next

        ' out stays False when no cell was assigned, for example when every row in range is locked
        ' or no column matched.
        Return out
    End Function


End Class
