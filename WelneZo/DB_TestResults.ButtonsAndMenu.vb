' Handles the button and context-menu actions of the distribution-board test-results control.
' These actions add boards, refresh them and remove them. They also insert, move, remove, cut,
' copy and paste circuit rows in the current board `_dbtest`. Row actions edit `_dbtest.DBRows`
' directly, then call `FillDb` to rebuild the grid, then restore the grid focus through
' `FocusedRowHandle`. Copy and Cut share `_copy_row`, which Paste clones into the current board.
' The menu's Opening handler sets which items are enabled, visible and checked for the focused
' row, and raises `openingMenu` while it runs. Board-level changes mark the certificate as needing
' a save.
Imports System.Drawing.Drawing2D
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraLayout.Customization
Imports DevExpress.XtraPrinting.Native
Imports ElectricalOMCommon
Imports UKFormsShares
Imports UKFormsShares.UKFormsShares

Partial Public Class DB_TestResults
    Inherits System.Windows.Forms.UserControl

#Region "Buttons and Menu events"

    ''' <summary>
    ''' Adds one or more board tests through the DB_Selection dialog. On the second tab a custom
    ''' board is built from the dialog's settings. Otherwise one test is created for each design
    ''' board the user checked.
    ''' </summary>
    Private Sub ButtonInsert_Click(sender As System.Object, e As System.EventArgs) Handles ButtonInsert.Click

        Dim dlg As New DB_Selection
        ' A new dictionary is filled by `getAllDBsForUKForms` while it lists the supply's boards.
        ' Without an active supply the board list stays empty.
        _map_elements = New Dictionary(Of String, element)
        If _main.ActiveSupply IsNot Nothing Then
            For Each db As db In _main.getAllDBsForUKForms(_map_elements)
                ' A split board whose conductor is hidden is left out of the list. Every other
                ' board is offered unchecked.
                If Not db.isSplitDB OrElse Not db.HideConductor Then
                    dlg.CheckedListBoxBoards.Items.Add(db, False)
                End If
            Next
        End If

        ' The default designation follows the current board count. For example, with 2 boards in
        ' the combo it is "DB3".
        dlg.TextBoxDesignation.Text = "DB" + (ComboboxDBs.Items.Count + 1).ToString

        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            ' This is the custom board path. The phase is 1 unless the TPN radio button is
            ' checked.
            If dlg.TabControl1.SelectedTab Is dlg.TabPage2 Then
                Dim phase As Integer = 1
                If dlg.RadioButtonTpn.Checked Then phase = 3
                Dim _db As New DBTest(Nothing, _cert, False, phase)
                _db._custom_id = Functions.getGUID(False)
                SetTestInsutrumentDefaultSettings(_db, Nothing, Nothing, False)
                _db.Description = dlg.TextBoxDesignation.Text
                _db.Location = dlg.TextBoxLocation.Text

                Dim phaseStr As String = dlg.ComboBoxSinglePhase.Text
                If phase = 3 Then phaseStr = "L3"
                ' Row count. Four single-phase ways give 4 rows. Four three-phase ways with SP
                ' ways checked give 12 rows, one per line. Four three-phase ways without SP ways
                ' give 4 rows.
                Dim dbRows As Integer = dlg.NumericUpDown1.Value * phase
                If dlg.CheckBoxSPWays.Checked = False AndAlso phase = 3 Then
                    dbRows = dlg.NumericUpDown1.Value
                End If


                ' Circuit numbering. For single phase, `maxCirc` equals `i`. For three phase
                ' without SP ways, each row is "i.TP" and gets 3 as its `zRows` argument. With SP
                ' ways, `phaseStr` starts at "L3`, so the first pass wraps to L1 and raises
                ' `maxCirc`. That gives 1.L1, 1.L2, 1.L3, 2.L1 and so on.
                Dim maxCirc As Integer = 0
                For i As Integer = 1 To dbRows
                    Dim zRows As Integer = 1

                    If phase = 3 Then
                        If dlg.CheckBoxSPWays.Checked = False Then
                            maxCirc = i
                            phaseStr = "TP"
                            zRows = 3
                        ElseIf phaseStr = "L1" Then
                            phaseStr = "L2"
                        ElseIf phaseStr = "L2" Then
                            phaseStr = "L3"
                        Else
                            phaseStr = "L1"
                            maxCirc += 1
                        End If
                    Else
                        maxCirc = i
                    End If
                    ' The third argument is 3 only for a TP way. Single-phase rows get 1, the same
                    ' position where the insert handler passes the phase.
                    Dim dbRow As New DBRow(Nothing, _db, zRows)
                    dbRow.CircuitNo = maxCirc & "." & phaseStr
                    dbRow.Live = dlg.ComboBoxLive.Text
                    dbRow.cpc = dlg.ComboBoxCPC.Text

                    ' A listed wiring type is stored through the parallel lists `typesOfWiring`
                    ' and `typesOfWiringValue`. Typed text, or a failed lookup that throws, stores
                    ' the displayed text unchanged.
                    Try
                        If dlg.ComboBoxWireType.SelectedIndex >= 0 Then
                            dbRow.TypeOfWiring = typesOfWiringValue(typesOfWiring.IndexOf(dlg.ComboBoxWireType.Text))
                        Else
                            dbRow.TypeOfWiring = dlg.ComboBoxWireType.Text
                        End If
                    Catch ex As Exception
                        dbRow.TypeOfWiring = dlg.ComboBoxWireType.Text
                    End Try
                    Try
                        ' The reference method uses the same list-to-value mapping and the same
                        ' fallback to the raw text.
                        If dlg.ComboBoxReference.SelectedIndex >= 0 Then
                            dbRow.ReferenceMethod = refMethodsValue(refMethods.IndexOf(dlg.ComboBoxReference.Text))
                        Else
                            dbRow.ReferenceMethod = dlg.ComboBoxReference.Text
                        End If
                    Catch ex As Exception
                        dbRow.ReferenceMethod = dlg.ComboBoxReference.Text
                    End Try
                    ' Every generated row gets the same protective-device entries from the dialog.
                    dbRow.OPD_BSEN = dlg.TextBoxBSEN.Text
                    dbRow.OPD_Type = dlg.TextBoxType.Text
                    dbRow.OPD_Rating = dlg.TextBoxRating.Text
                    dbRow.OPD_Capacity = dlg.TextBoxkA.Text
                    _db.AddDBRow(dbRow)
                Next

                _cert.AddDBTest(_db)
                DBTestsNonSorted.Add(_db)
                ' The board is registered with the certificate either way. It only appears in the
                ' combo if at least one row was generated.
                If _db.DBRows.Count > 0 Then ComboboxDBs.Items.Add(_db)
                ComboboxDBs.SelectedItem = _db
            Else
                ' This is the design path. It does nothing unless at least one board is checked.
                If dlg.CheckedListBoxBoards.CheckedItems.Count > 0 Then
                    RefreshMapElements()
                    Dim history As Dictionary(Of String, DBTest) = _cert.DBTests_History
                    Dim _db As DBTest = Nothing
                    For Each db As db In dlg.CheckedListBoxBoards.CheckedItems
                        ' `_db` keeps only the last test returned. After `RefreshDBs` repopulates
                        ' the combo, that test becomes the selection.
                        _db = AddDBTest(db, history)
                    Next
                    RefreshDBs()
                    If _db IsNot Nothing Then ComboboxDBs.SelectedItem = _db

                End If
            End If

            ' Both save indicators are set on either path, but only when the dialog returned OK.
            _certificate_form.SetNeedsSave(Nothing, Nothing)

            _main.isSave = "*"
        End If
    End Sub

    ''' <summary>
    ''' Asks for confirmation before rebuilding the board list. Any result other than Cancel
    ''' proceeds.
    ''' </summary>
    Private Sub ButtonRefreshAll_Click(sender As Object, e As EventArgs) Handles ButtonRefreshAll.Click
        If Not _cert Is Nothing Then
            If System.Windows.Forms.MessageBox.Show("Please confirm the action. This action cannot be undone!", "Warning", System.Windows.Forms.MessageBoxButtons.OKCancel, System.Windows.Forms.MessageBoxIcon.Warning) <> System.Windows.Forms.DialogResult.Cancel Then
                RefreshDBs()
                RefreshDBComboText()
                ComboboxDBs.Invalidate()
                _certificate_form.SetNeedsSave(Nothing, Nothing)
            End If
        Else
            MessageBox.Show("Create a certificate first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected board after a confirmation. A board that is not Custom asks a second
    ''' time, because it comes from the design model.
    ''' </summary>
    Private Sub ButtonRemove_Click(sender As System.Object, e As System.EventArgs) Handles ButtonRemove.Click
        If Not ComboboxDBs.SelectedItem Is Nothing AndAlso System.Windows.Forms.MessageBox.Show("Please confirm", "Remove DB", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.OK Then
            Dim _db As DBTest = ComboboxDBs.SelectedItem
            If _db.Custom OrElse System.Windows.Forms.MessageBox.Show("This DB is referenced from the design model." & vbCrLf & "Continue remove DB?", "Warning", MessageBoxButtons.OKCancel) <> System.Windows.Forms.DialogResult.Cancel Then
                _cert.RemoveDBTest(_db)
                ' The flag is raised only while the board leaves the local list and the combo.
                ' Code that checks it can then tell that this selection change comes from the
                ' removal.
                UnderRefreshDbs = True
                DBTestsNonSorted.Remove(_db)
                ComboboxDBs.Items.Remove(_db)
                UnderRefreshDbs = False
                ' Focus moves to the first remaining board. When none remain, the current test and
                ' the grid source are cleared.
                If ComboboxDBs.Items.Count > 0 Then
                    ComboboxDBs.SelectedIndex = 0
                Else
                    _dbtest = Nothing
                    GridControl1.DataSource = Nothing
                End If
                _certificate_form.SetNeedsSave(Nothing, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared by the single-phase and three-phase insert items. The sender decides the phase of the
    ''' new row.
    ''' </summary>
    Private Sub InsertTestResultToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SinglePhaseToolStripMenuItem.Click, ThreePhaseToolStripMenuItem.Click
        Dim phase As Integer = 1
        If sender Is ThreePhaseToolStripMenuItem Then phase = 3

        If _dbtest IsNot Nothing Then
            Dim index As Integer = BandedGridView1.FocusedRowHandle
            ' `AndAlso` binds tighter than `OrElse`. A focused handle past the end, or a negative
            ' handle, is therefore moved to the last row. If `DBRows` is Nothing, 0 is used
            ' instead.
            If index >= 0 AndAlso _dbtest.DBRows IsNot Nothing AndAlso index > _dbtest.DBRows.Count - 1 OrElse index < 0 Then
                index = 0
                If _dbtest.DBRows IsNot Nothing Then
                    index = _dbtest.DBRows.Count - 1
                End If

            End If

            If _dbtest.DBRows IsNot Nothing AndAlso _dbtest.DBRows.Count > 0 Then

                ' The new row is cloned from the board's last row, not the focused one. It is
                ' given the chosen phase and a blank circuit number, then inserted just after the
                ' focused row. For example, 5 rows with focus on 2 puts the row at 3 and focuses
                ' it.
                Dim last_row As DBRow = _dbtest.DBRows(_dbtest.DBRows.Count - 1)
                Dim row As DBRow = last_row.Clone(Nothing, _dbtest, True)
                row.Phase = phase
                row.CircuitNo = ""
                _dbtest.DBRows.Insert(index + 1, row)
                index += 1
            Else
                ' An empty board gets a fresh row of the chosen phase, and focus goes to 0.
                index = 0
                Dim row As New DBRow(Nothing, _dbtest, phase)
                row.CircuitNo = ""
                _dbtest.AddDBRow(row)
            End If

            FillDb(_dbtest, False)
            BandedGridView1.FocusedRowHandle = index
        End If
    End Sub

    ''' <summary>
    ''' Builds the context menu state for the focused row. `openingMenu` stays True for the whole
    ''' handler.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        openingMenu = True
        ' The menu is suppressed when there is no board, when the board is locked, or when focus
        ' is on the circuit editor column.
        If _dbtest Is Nothing Then
            e.Cancel = True
        ElseIf _dbtest.Islocked Then
            e.Cancel = True
        ElseIf BandedGridView1.FocusedColumn Is CircuitEditor Then
            e.Cancel = True
        Else
            If _dbtest.auto_created Then
                ClearAllToolStripMenuItem.Text = "Reset design details"
                ClearAllToolStripMenuItem.Visible = False
            Else
                ClearAllToolStripMenuItem.Visible = True
                ClearAllToolStripMenuItem.Text = "Remove all circuits"
            End If

            ' A board with no rows enables only the insert item, plus Paste if something has been
            ' copied.
            For Each item In ContextMenuStrip1.Items
                item.Enabled = _dbtest.DBRows.Count > 0 OrElse (item Is InsertTestResultToolStripMenuItem OrElse (item Is PasteToolStripMenuItem AndAlso _copy_row IsNot Nothing))
            Next

            AllowEditToolStripMenuItem.Visible = ButtonLockDesign.Checked = False
            Dim index As Integer = BandedGridView1.FocusedRowHandle
            ' This block runs only when the focused handle points at an existing row. An extra row
            ' is swapped for its owner, so the menu reflects the owning circuit.
            If index >= 0 AndAlso _dbtest.DBRows.Count > index Then
                Dim _row As DBRow = _dbtest.DBRows(index)
                If _row.IsExtra Then
                    _row = _row.ExtraRowOwner
                End If
                ' Closing the editor and posting the current row commits any pending edit before
                ' the row's flags are read.
                BandedGridView1.CloseEditor()
                BandedGridView1.UpdateCurrentRow()

                SplitRowTo3x1PhsseToolStripMenuItem.Checked = _row.UseExtraRows
                ' The split option is visible only for design-created rows with an element. That
                ' element must be on a three-phase row, be phase-to-phase, or be CTE.
                SplitRowTo3x1PhsseToolStripMenuItem.Visible = _row.auto_created AndAlso _row.element IsNot Nothing AndAlso (_row.Phase = 3 OrElse _row.element.IsPhPh OrElse _row.element.CTE)

                HideRowToolStripMenuItem.Checked = _row.HideRow
                ConvertToSinglePhaseBoardToolStripMenuItem.Visible = _row.Custom AndAlso Not _dbtest.LockedDesign AndAlso _dbtest.Phase = 3
                ConvertToThreePhaseBoardToolStripMenuItem.Visible = _row.Custom AndAlso Not _dbtest.LockedDesign AndAlso _dbtest.Phase = 1

                L1ToolStripMenuItem.Visible = _dbtest.Phase = 1
                L2ToolStripMenuItem.Visible = _dbtest.Phase = 1
                L3ToolStripMenuItem.Visible = _dbtest.Phase = 1


                LockRowToolStripMenuItem.Checked = _row.IsLocked

                ThreePhaseToolStripMenuItem.Visible = (_row.Custom OrElse _dbtest.LockedDesign = False) AndAlso _dbtest.Phase = 3
                ChangePhaseToolStripMenuItem.Visible = (_row.Custom OrElse _dbtest.LockedDesign = False) AndAlso _dbtest.Phase = 3
                For Each item As ToolStripItem In ContextMenuStrip1.Items
                    ' The Tag string is compared to 1 through VB's implicit conversion. Items
                    ' tagged 1 are always enabled on rows without an element. On design rows they
                    ' are enabled only when the design is not locked.
                    If item.Tag IsNot Nothing AndAlso item.Tag.ToString = 1 Then
                        If _row.element Is Nothing Then
                            item.Enabled = True
                        Else
                            item.Enabled = Not _dbtest.LockedDesign
                        End If
                    End If
                Next
                GeneralLIMitationToolStripMenuItem.Checked = _row.HasGeneralLimitation
                GeneralLIMitationToolStripMenuItem.Enabled = True
                LockRowToolStripMenuItem.Enabled = True
                AddObservationToolStripMenuItem.Enabled = True
                AddLimitationToolStripMenuItem.Enabled = True

                AllowEditToolStripMenuItem.Enabled = LockRowToolStripMenuItem.Checked = False AndAlso ButtonLockDesign.Checked = False

                If _row.element Is Nothing Then
                    CopyToolStripMenuItem.Enabled = Not _dbtest.Islocked
                Else
                    ' Copy is allowed on rows without an element unless the board is locked. Rows
                    ' with an element also need the design to be unlocked. `And` evaluates both
                    ' operands, which gives the same result for these Booleans.
                    CopyToolStripMenuItem.Enabled = Not _dbtest.LockedDesign And Not _dbtest.Islocked
                End If
                ' Paste, Cut and Paste-replace follow whatever Copy allows.
                PasteToolStripMenuItem.Enabled = CopyToolStripMenuItem.Enabled
                CutToolStripMenuItem.Enabled = CopyToolStripMenuItem.Enabled
                ToolStripMenuItemPasteReplace.Enabled = CopyToolStripMenuItem.Enabled

                ' Rows linked to the design show per-field allow-edit ticks taken from the row.
                ' Custom rows hide the allow-edit submenu entirely.
                If _row.Custom = False Then

                    AllowEditToolStripMenuItem.Visible = ButtonLockDesign.Checked = False
                    Allow_AllToolStripMenuItem.Checked = _row.AllowEditAll

                    Allow_CircuitNoToolStripMenuItem.Checked = _row.CircuitNoAllowEdit
                    Allow_DesignationToolStripMenuItem.Checked = _row.DescriptionAllowEdit
                    Allow_WiringTypeToolStripMenuItem.Checked = _row.TypeOfWiringAllowEdit
                    Allow_ReferenceMethodToolStripMenuItem.Checked = _row.ReferenceMethodAllowEdit
                    Allow_NumberOfPointsServedToolStripMenuItem.Checked = _row.NoOfPointsServedAllowEdit

                    Allow_LiveCSAToolStripMenuItem.Checked = _row.LiveAllowEdit
                    Allow_CpcCSAToolStripMenuItem.Checked = _row.cpcAllowEdit
                    Allow_MaxDisconnectionTimeToolStripMenuItem.Checked = _row.maxTimeAllowEdit

                    Allow_OPDToolStripMenuItem.Checked = _row.OPD_AllowEdit
                    Allow_RCDToolStripMenuItem.Checked = _row.RCD_mAAllowEdit
                    Allow_MaxZsToolStripMenuItem.Checked = _row.MaxZsAllowEdit
                Else
                    AllowEditToolStripMenuItem.Visible = False
                End If
            Else
                ' With no valid focused row, the menu is cancelled for auto-created boards. Locked
                ' boards were already cancelled above, so `Islocked` is False at this point.
                e.Cancel = _dbtest.auto_created OrElse _dbtest.Islocked
            End If

        End If
        openingMenu = False

    End Sub

    ''' <summary>
    ''' Swaps the focused row with the one above. Locked rows on either side block the move.
    ''' </summary>
    Private Sub MoveUpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MoveUpToolStripMenuItem.Click
        If _dbtest IsNot Nothing Then
            If BandedGridView1.FocusedRowHandle > 0 Then
                Dim index As Integer = BandedGridView1.FocusedRowHandle
                Dim up_row As DBRow = _dbtest.DBRows(index - 1)
                Dim row As DBRow = _dbtest.DBRows(index)
                If up_row.IsLocked OrElse row.IsLocked Then
                    MessageBox.Show("The row is locked. Please unlock the row to allow editing...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If

                ' A confirmation is needed only when both rows are linked to the design. Accepting
                ' it removes the circuit assignments of the whole board before the swap.
                If up_row.Custom = False AndAlso row.Custom = False Then
                    If System.Windows.Forms.MessageBox.Show("The rows are associated with the design network. It's recommended to modify the electrical network instead." & vbCrLf & "If you press Ok the circuits associations will be removed. Continue?", "Warning", System.Windows.Forms.MessageBoxButtons.OKCancel, System.Windows.Forms.MessageBoxIcon.Warning) <> System.Windows.Forms.DialogResult.OK Then
                        Exit Sub
                    Else
                        _dbtest.RemoveAssignment()
                    End If
                End If

                ' Removing the row and reinserting it one place higher swaps the two rows. The
                ' grid is then rebuilt and focus follows the moved row.
                _dbtest.DBRows.Remove(row)
                _dbtest.DBRows.Insert(index - 1, row)
                FillDb(_dbtest, False)
                BandedGridView1.FocusedRowHandle = index - 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the move-up handler. The bounds test ensures a row exists below the focused one.
    ''' </summary>
    Private Sub MoveDownToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MoveDownToolStripMenuItem.Click
        If _dbtest IsNot Nothing Then
            If BandedGridView1.FocusedRowHandle >= 0 AndAlso BandedGridView1.FocusedRowHandle < _dbtest.DBRows.Count - 1 Then
                Dim index As Integer = BandedGridView1.FocusedRowHandle
                Dim down_row As DBRow = _dbtest.DBRows(index + 1)
                Dim row As DBRow = _dbtest.DBRows(index)
                If down_row.IsLocked OrElse row.IsLocked Then
                    MessageBox.Show("The row is locked. Please unlock the row to allow editing...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If

                If down_row.Custom = False AndAlso row.Custom = False Then
                    If System.Windows.Forms.MessageBox.Show("The rows are associated with the design network. It's recommended to modify the electrical network instead." & vbCrLf & vbCrLf & "If you press Ok the circuits associations will be removed. Continue?", "Warning", System.Windows.Forms.MessageBoxButtons.OKCancel, System.Windows.Forms.MessageBoxIcon.Warning) <> System.Windows.Forms.DialogResult.OK Then
                        Exit Sub
                    Else
                        _dbtest.RemoveAssignment()
                    End If
                End If

                ' The row is reinserted one place lower, and focus follows it.
                _dbtest.DBRows.Remove(row)
                _dbtest.DBRows.Insert(index + 1, row)
                FillDb(_dbtest, False)
                BandedGridView1.FocusedRowHandle = index + 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes the focused row after confirmation. The lock is checked only after the user has
    ''' confirmed.
    ''' </summary>
    Private Sub RemoveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RemoveToolStripMenuItem.Click
        If _dbtest IsNot Nothing AndAlso BandedGridView1.FocusedRowHandle >= 0 AndAlso BandedGridView1.FocusedRowHandle <= _dbtest.DBRows.Count - 1 AndAlso
            System.Windows.Forms.MessageBox.Show("Please confirm", "Remove test result", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.OK Then

            Dim index As Integer = BandedGridView1.FocusedRowHandle
            If _dbtest.DBRows(index).IsLocked Then
                MessageBox.Show("The row is locked. Please unlock the row to allow editing...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            _dbtest.DBRows.RemoveAt(index)
            FillDb(_dbtest, False)
        End If
    End Sub

    ''' <summary>
    ''' Clears every row of the current board. Other row edits pass False to `FillDb`, but this one
    ''' passes the board's `auto_created` flag as the second argument.
    ''' </summary>
    Private Sub ClearAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClearAllToolStripMenuItem.Click
        If _dbtest IsNot Nothing AndAlso
            System.Windows.Forms.MessageBox.Show("Please confirm", "Remove all", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.OK Then

            _dbtest.DBRows.Clear()
            FillDb(_dbtest, _dbtest.auto_created)
        End If
    End Sub

    ''' <summary>
    ''' Stores the focused row object itself in `_copy_row`. The clone is made at paste time, so
    ''' changes made to that row before pasting carry into the paste.
    ''' </summary>
    Private Sub CopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem.Click
        If _dbtest IsNot Nothing AndAlso BandedGridView1.FocusedRowHandle >= 0 AndAlso
            BandedGridView1.FocusedRowHandle <= _dbtest.DBRows.Count - 1 Then

            Dim index As Integer = BandedGridView1.FocusedRowHandle
            _copy_row = _dbtest.DBRows(index)
        End If
    End Sub

    ''' <summary>
    ''' Like Copy, but the row is also removed from the board. Locked rows cannot be cut.
    ''' </summary>
    Private Sub CutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CutToolStripMenuItem.Click
        If _dbtest IsNot Nothing AndAlso BandedGridView1.FocusedRowHandle >= 0 AndAlso
            BandedGridView1.FocusedRowHandle <= _dbtest.DBRows.Count - 1 Then

            Dim index As Integer = BandedGridView1.FocusedRowHandle
            If _dbtest.DBRows(index).IsLocked Then
                MessageBox.Show("The row is locked. Please unlock the row to allow editing...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            _copy_row = _dbtest.DBRows(index)
            _dbtest.DBRows.RemoveAt(index)
            FillDb(_dbtest, False)
        End If
    End Sub

    ''' <summary>
    ''' One handler serves both Paste (insert after) and Paste-replace, told apart by the sender.
    ''' The copied row is cloned into the current board, so it can be pasted into a different board
    ''' than the one it came from.
    ''' </summary>
    Private Sub PasteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasteToolStripMenuItem.Click, ToolStripMenuItemPasteReplace.Click
        If _dbtest IsNot Nothing AndAlso _copy_row IsNot Nothing Then
            Dim row As DBRow = _copy_row.Clone(Nothing, _dbtest, True)


            Dim index As Integer = BandedGridView1.FocusedRowHandle
            ' Uses the same focus normalisation as the insert handler: an out-of-range handle
            ' becomes the last row.
            If index >= 0 AndAlso _dbtest.DBRows IsNot Nothing AndAlso index > _dbtest.DBRows.Count - 1 OrElse index < 0 Then
                index = 0
                If _dbtest.DBRows IsNot Nothing Then
                    index = _dbtest.DBRows.Count - 1
                End If
            End If

            If _dbtest.DBRows IsNot Nothing AndAlso _dbtest.DBRows.Count > 0 Then
                ' Replace keeps the target's circuit number and puts the clone in the target's
                ' position. A locked target is refused.
                If sender Is ToolStripMenuItemPasteReplace Then
                    If _dbtest.DBRows(index).IsLocked Then
                        MessageBox.Show("The row is locked. Please unlock the row to allow editing...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                    row.CircuitNo = _dbtest.DBRows(index).CircuitNo
                    _dbtest.DBRows.RemoveAt(index)
                    _dbtest.DBRows.Insert(index, row)
                Else
                    ' The suffix is the text after the first dot of the focused row's circuit
                    ' number. A Nothing circuit number throws, the exception is ignored, and the
                    ' suffix stays empty.
                    Dim suf As String = ""
                    Try
                        If _dbtest.DBRows(index).CircuitNo.Contains(".") Then
                            suf = _dbtest.DBRows(index).CircuitNo.Split({"."}, StringSplitOptions.None)(1)
                        End If
                    Catch ex As Exception

                    End Try
                    ' The number is the row count plus one, not the focused number. For example, 4
                    ' rows with focus on "2.L1" gives "5.L1", inserted at position 3.
                    row.CircuitNo = (_dbtest.DBRows.Count + 1).ToString + "." + suf
                    _dbtest.DBRows.Insert(index + 1, row)
                    index += 1
                End If

            Else
                ' An empty board receives the pasted row as "1." with focus on 0.
                index = 0
                row.CircuitNo = "1."
                _dbtest.AddDBRow(row)
            End If

            FillDb(_dbtest, False)
            BandedGridView1.FocusedRowHandle = index
        End If
    End Sub

#End Region


End Class
