' Runs the warnings panel, the autosave timer and several schematic and layout commands for one
' project form. Column 4 of DataGridViewErrors holds the TreeNode each warning refers to. That
' column links the grid and TreeView1 in both directions, through SelectWarningNode and
' SelectWaringRowFromTree. The shared flags FromCalcsWarning and SkipSelectWarningNode stop each
' direction from echoing back into the other. Autosave settings come from the registry through
' CheckAutoSave, and the timer ticks then save through _MainForm.save. The paste and layout
' commands disable redraw or layout with a Guid token, group their changes into one undo step, and
' re-enable them with the same token.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon.Undo

Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements IUndoRedo, IUndoHistoryOwner

#Region "MY WARNINGS"

    ''' <summary>
    ''' All warning filter buttons share this handler, and it does nothing until flag_load is True.
    ''' A category button stores its checked state in CheckedWarnigns under its Tag. Unchecking
    ''' "only selected element" instead sets the one-shot skip, so the refill below cannot move the
    ''' tree selection. Both flags are cleared at the end so a leftover skip never swallows a later
    ''' user click.
    ''' </summary>
    Private Sub ToolStripButtonWarningsCalculations_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButtonWarningsCalculations.CheckedChanged, ToolStripButtonWarningsOther.CheckedChanged, ToolStripButtonWarningsVoltageDrop.CheckedChanged, ToolStripButtonWarningsDiscrimination.CheckedChanged, ToolStripButtonWarningsLoad.CheckedChanged, ToolStripButtonOnlySelectedElementWarning.CheckedChanged, ToolStripButtonTestResults.CheckedChanged
        If Me.flag_load = True Then
            FromCalcsWarning = False
            SkipSelectWarningNode = False
            If sender Is ToolStripButtonOnlySelectedElementWarning Then
                If ToolStripButtonOnlySelectedElementWarning.Checked = False Then
                    SkipSelectWarningNode = True
                End If
            Else
                ' sender is an Object, so Tag and Checked are resolved late-bound at run time. The
                ' button's Tag must be a valid key of CheckedWarnigns.
                CheckedWarnigns(sender.Tag) = sender.Checked
            End If
            FromCalcsWarning = False
            ' The combo's SelectedIndexChanged handler is reused here as the routine that rebuilds
            ' the warnings grid under the new filters.
            ToolStripComboBoxWarningsType_SelectedIndexChanged(Nothing, Nothing)
            FromCalcsWarning = False
            SkipSelectWarningNode = False
        End If
    End Sub
    ''' <summary>
    ''' Copies the visible warnings into a new Warnings form for printing, numbering them and
    ''' tagging the copy with project, engineer and warning type. An empty grid shows a message in
    ''' the language chosen by lang and returns before the wait cursor is set.
    ''' </summary>
    Private Sub ToolStripButtonPrintWarnings_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonPrintWarnings.Click
        If DataGridViewErrors.Rows.Count = 0 Then
            If lang = "_en" Then
                MessageBox.Show("There are no warnings!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Else
                MessageBox.Show("Δεν υπάρχουν προειδοποιήσεις!", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            End If
            Exit Sub
        End If
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Dim wrn As New Warnings
        Dim err_no As Integer = 0
        For Each row As DataGridViewRow In DataGridViewErrors.Rows
            Dim wrn_row As New DataGridViewRow
            ' The row just added is taken as the last row of the print grid, so its index is Count
            ' - 1.
            wrn.DataGridView1.Rows.Add()
            Dim row1 As DataGridViewRow = wrn.DataGridView1.Rows(wrn.DataGridView1.Rows.Count - 1)
            ' Numbering starts at 1, so the third warning gets 3. Source columns 0 to 3 move one
            ' place right, and the tree node in column 4 is not copied.
            row1.Cells(0).Value = err_no + 1
            row1.Cells(1).Value = row.Cells(0).Value
            row1.Cells(2).Value = row.Cells(1).Value
            row1.Cells(3).Value = row.Cells(2).Value
            row1.Cells(4).Value = row.Cells(3).Value
            row1.Height = 40
            err_no = err_no + 1
        Next

        wrn.project = ProjectData.ProjectInfo.ProjectDescription
        wrn.engineer = ProjectData.ProjectInfo.OfficeDesigner
        ' Needs a selected item in the warnings type combo, because ToString is called on it
        ' directly.
        wrn.warning_type = ToolStripComboBoxWarningsType.SelectedItem.ToString
        Me.Cursor = System.Windows.Forms.Cursors.Default
        ' The dialog is modal. It is disposed once it closes, and the main form is activated again
        ' afterwards.
        wrn.ShowDialog(Me)
        wrn.Dispose()
        Me.Activate()
    End Sub
    ''' <summary>
    ''' Double-clicking a warning selects its node in the tree and then opens the matching editor. A
    ''' supply opens editsupply, and OK there recalculates and marks the project changed. An OCPD or
    ''' switchboard layer switches to the circuit edit tab if that tab is present. Other node types
    ''' only get selected.
    ''' </summary>
    Private Sub DataGridViewErrors_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewErrors.CellDoubleClick
        If DataGridViewErrors.SelectedRows.Count > 0 Then
            Dim error_node As TreeNode = DataGridViewErrors.SelectedRows(0).Cells(4).Value
            If error_node Is Nothing = False Then
                TreeView1.SelectedNode = error_node
                ' Goes on only if the tree still has a selection after the assignment above.
                If TreeView1.SelectedNode Is Nothing = False Then
                    Dim dia_res As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.Cancel
                    If error_node Is Nothing = False Then
                        If error_node.TreeNodeType = TreeNode.EnumTreeNodeType.Supply Then
                            Dim edit As editsupply
                            edit = New editsupply
                            edit.new_main = Me
                            edit.supply = error_node
                            dia_res = edit.ShowDialog(Me)
                            edit.Dispose()
                            ' ActiveSupply is expanded whatever the dialog returned. Recalculation
                            ' and is_save run only on OK.
                            ActiveSupply.Expand()
                            If dia_res = System.Windows.Forms.DialogResult.OK Then
                                updatecalcs(False)
                                is_save()
                            End If
                            Me.Cursor = System.Windows.Forms.Cursors.Default
                        ElseIf error_node.TreeNodeType = TreeNode.EnumTreeNodeType.OCPD Then
                            TreeView1.SelectedNode = error_node
                            If TabControl2.TabPages.Contains(TabPageCircuitEdit) Then
                                TabControl2.SelectedTab = TabPageCircuitEdit
                            End If
                            Exit Sub
                        ElseIf error_node.TreeNodeType = TreeNode.EnumTreeNodeType.SwitchboardLayer Then
                            TreeView1.SelectedNode = error_node
                            If TabControl2.TabPages.Contains(TabPageCircuitEdit) Then
                                TabControl2.SelectedTab = TabPageCircuitEdit
                            End If
                            Exit Sub
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Acts only while the button shows an image. Setting index 1 raises the combo's
    ''' SelectedIndexChanged, which refills the grid.
    ''' </summary>
    Private Sub ToolStripButtonShowCritical_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonShowCritical.Click
        If ToolStripButtonShowCritical.Image Is Nothing = False Then
            ToolStripComboBoxWarningsType.SelectedIndex = 1
        End If
    End Sub
    ''' <summary>
    ''' Expanded, the bottom panel gets four toolbar heights and the splitter can move. Collapsed,
    ''' the panel shrinks to the toolbar alone and the splitter is fixed. For a 600 px container and
    ''' a 25 px toolbar, the distance is 500 when expanded and 575 when collapsed.
    ''' </summary>
    Private Sub ToolStripButtonShowWarnings_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonShowWarnings.CheckedChanged
        If flag_load = True Then
            If ToolStripButtonShowWarnings.Checked = True Then
                Me.SplitContainer5.SplitterDistance = Me.SplitContainer5.Height - 4 * ToolStripWarnings.Height

                Me.SplitContainer5.IsSplitterFixed = False
            Else
                Me.SplitContainer5.SplitterDistance = Me.SplitContainer5.Height - ToolStripWarnings.Height
                Me.SplitContainer5.IsSplitterFixed = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Moves from the grid to the tree: it selects the tree node of the selected warning row.
    ''' FromCalcsWarning blocks it completely. SkipSelectWarningNode is a one-shot skip that this
    ''' method consumes.
    ''' </summary>
    Public Sub SelectWarningNode()
        If FromCalcsWarning Then
            Exit Sub
        End If
        If SkipSelectWarningNode Then
            SkipSelectWarningNode = False
            Exit Sub
        End If
        If DataGridViewErrors.SelectedRows.Count > 0 Then
            Dim error_node As TreeNode = DataGridViewErrors.SelectedRows(0).Cells(4).Value
            If error_node Is Nothing = False Then
                ' Holding the flag while the tree selection changes makes SelectWaringRowFromTree,
                ' if it is reached, leave the grid alone.
                SkipSelectWarningNode = True
                ' Any exception raised by changing the selection is swallowed, and the flag is
                ' still cleared afterwards.
                Try
                    TreeView1.SelectedNode = error_node
                Catch ex As Exception

                End Try

                SkipSelectWarningNode = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Moves from the tree to the grid: it scans the rows and selects the first one whose column 4
    ''' is the same node object as the tree selection. The comparison is by reference, so a node
    ''' with equal content but a different instance never matches.
    ''' </summary>
    Public Sub SelectWaringRowFromTree()
        If SkipSelectWarningNode = False Then
            If TreeView1.SelectedNode Is Nothing = False AndAlso DataGridViewErrors.Rows.Count > 0 Then
                For Each row As DataGridViewRow In DataGridViewErrors.Rows
                    If CType(row.Cells(4).Value, TreeNode) Is TreeView1.SelectedNode Then
                        ' While this flag is set, SelectWarningNode returns early if the grid's
                        ' selection change calls it, so the tree is not set again.
                        SkipSelectWarningNode = True
                        DataGridViewErrors.SuspendLayout()
                        row.Selected = True
                        ' A grid that shows no whole row (the warnings panel closed to its toolbar) can't scroll a
                        ' current cell into view under Mono: the row is selected and becomes current at a later click.
                        If DataGridViewErrors.DisplayedRowCount(False) > 0 Then DataGridViewErrors.CurrentCell = row.Cells(0)
                        DataGridViewErrors.ResumeLayout()
                        SkipSelectWarningNode = False
                        Exit For
                    End If
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Uses the grid's selected row, not e.RowIndex, to pick the node.
    ''' </summary>
    Private Sub DataGridViewErrors_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewErrors.CellClick
        SelectWarningNode()
    End Sub
    ''' <summary>
    ''' Reloads the autosave settings from the registry. The defaults are 15 minutes, autosave off,
    ''' and active project only. The timer is stopped first so an old interval never keeps running.
    ''' Any failure, whether opening the key or converting a value, restores those defaults and
    ''' leaves the timer stopped.
    ''' </summary>
    Friend Sub CheckAutoSave()
        Default_AutoSaveTime = 15
        Default_AutoSave = False
        Default_AutoSaveAll = False
        Me.AutoSaveTimer.Stop()
        Try
            Dim reg As Microsoft.Win32.RegistryKey = ValitadeRegistry()
            ' GetValue returns an Object, and the assignments convert it late-bound to the types
            ' of the Default_ fields.
            Default_AutoSaveTime = reg.GetValue("NumericUpDownAutoSaveTime")
            Default_AutoSave = reg.GetValue("CheckBoxAutoSave")
            ' CheckBoxAutoSaveAll is optional. If it is missing it stays False, and an
            ' unconvertible value also gives False without throwing away the two settings already
            ' read.
            If reg.GetValue("CheckBoxAutoSaveAll") Is Nothing = False Then
                Try
                    Default_AutoSaveAll = reg.GetValue("CheckBoxAutoSaveAll")
                Catch ex2 As Exception
                    Default_AutoSaveAll = False
                End Try
            End If
            If Default_AutoSave AndAlso Default_AutoSaveTime.ToString.Length > 0 AndAlso IsNumeric(Default_AutoSaveTime) Then
                ' Converts minutes to milliseconds, so 15 becomes 900000.
                Me.AutoSaveTimer.Interval = 60000 * Default_AutoSaveTime
                Me.AutoSaveTimer.Start()
            Else
                Me.AutoSaveTimer.Stop()
            End If
        Catch ex As Exception
            Default_AutoSaveTime = 15
            Default_AutoSave = False
            Default_AutoSaveAll = False
            Me.AutoSaveTimer.Stop()
        End Try
    End Sub
    ''' <summary>
    ''' On each tick, this form's project is saved only if every check passes. Autosave must be on
    ''' and not disabled, and either save-all is set or this form is _MainForm.ActiveMain. No
    ''' processing action may be under way, the form must be loaded, and isSave must hold "*". The
    ''' status text is kept and put back afterwards.
    ''' </summary>
    Private Sub AutoSaveTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles AutoSaveTimer.Tick
        Try
            If Default_AutoSave Then
                Dim form As main = Me
                If DisableAutoSave = False Then
                    If Default_AutoSaveAll OrElse _MainForm.ActiveMain Is form Then
                        If UnderProcessingAction() = False Then
                            If form.flag_load = True Then
                                If form.isSave = "*" Then
                                    Dim txt As String = form.ToolStripStatusLabel1.Text
                                    ' UnderAutoSave is raised for the duration of the save. It is
                                    ' cleared after the inner block and again at the end of the
                                    ' method, so it never stays set after an exception.
                                    _MainForm.UnderAutoSave = True
                                    Try
                                        ToolStripStatusLabel1.Text = "Auto saving project. Please wait..."
                                        Me.StatusStrip1.Refresh()
                                        Try
                                            Dim all_txt As String = ""
                                            If Default_AutoSaveAll Then
                                                ' With save-all on, the project name is added on a
                                                ' new line of the wait form text, so the user can
                                                ' see which project is being saved.
                                                all_txt = vbCrLf + PROJECT_NAME
                                            End If
                                            ' Errors from showing the wait form are ignored, so
                                            ' they never stop the save.
                                            SplashScreenManager1.ShowWaitForm()
                                            SplashScreenManager1.SetWaitFormDescription("Auto saving project" + all_txt)
                                        Catch ex As Exception

                                        End Try
                                        Try
                                            ' The Finally block closes the wait form even if save
                                            ' throws. The catch around it then swallows that
                                            ' error, so the status text is still restored.
                                            _MainForm.save(True, form, False)
                                        Finally
                                            Try
                                                SplashScreenManager1.CloseWaitForm()
                                            Catch ex As Exception

                                            End Try
                                        End Try
                                    Catch ex As Exception

                                    End Try
                                    _MainForm.UnderAutoSave = False
                                    form.ToolStripStatusLabel1.Text = txt
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
        _MainForm.UnderAutoSave = False
    End Sub
#End Region

    ''' <summary>
    ''' Restores TabControl2 to the index stored in _previous_tab_control_selected_index. An index
    ''' the control rejects is ignored by the catch.
    ''' </summary>
    Public Sub _reset_tab_control_selected_index()
        Try
            TabControl2.SelectedIndex = _previous_tab_control_selected_index
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Fills the property grid with an adapter for the shape selected in the schematic. The outer
    ''' test admits only five base kinds of shape. The inner chain runs top to bottom and the first
    ''' match wins, so a shape that passes several tests gets the wrapper of the earliest one. An
    ''' admitted shape that matches none of them gets the generic SymbolPropertySchematicItems.
    ''' </summary>
    Public Sub SetSymbolProperty()
        If TypeOf _schematics_control._ptr_root._selection_base_shape Is PelmeRa.VDFTypes.ProtectiveDevice OrElse TypeOf _schematics_control._ptr_root._selection_base_shape Is PelmeRa.VDFTypes.Cable OrElse TypeOf _schematics_control._ptr_root._selection_base_shape Is PelmeRa.VDFTypes.Incomer OrElse TypeOf _schematics_control._ptr_root._selection_base_shape Is PelmeRa.VDFTypes.SPD OrElse TypeOf _schematics_control._ptr_root._selection_base_shape Is PelmeRa.VDFTypes.Placeholder Then
            Dim symbolProperties As PropertySchematicItems
            If TypeOf _schematics_control._ptr_root._selection_base_shape Is PelmeRa.VDFTypes.CPD Or TypeOf _schematics_control._ptr_root._selection_base_shape Is PelmeRa.VDFTypes.IncomerCPD Then
                ' A CPD wrapper is built with a new IntermediateDevice at the CPD position and a
                ' Nothing first argument.
                symbolProperties = New CPDPropertySchematicItems(_schematics_control._ptr_root._selection_base_shape, New IntermediateDevice(Nothing, IntermediateDevice.EnumDevicePosition.CPD))
            ElseIf TypeOf _schematics_control._ptr_root._selection_base_shape Is PelmeRa.VDFTypes.RCD Or TypeOf _schematics_control._ptr_root._selection_base_shape Is PelmeRa.VDFTypes.IncomerRCD Then
                symbolProperties = New RCDPropertySchematicItems(_schematics_control._ptr_root._selection_base_shape)
            ElseIf TypeOf _schematics_control._ptr_root._selection_base_shape Is PelmeRa.VDFTypes.Isolator Or TypeOf _schematics_control._ptr_root._selection_base_shape Is PelmeRa.VDFTypes.IncomerIsolator Then
                symbolProperties = New IsolatorPropertySchematicItems(_schematics_control._ptr_root._selection_base_shape)
            ElseIf TypeOf _schematics_control._ptr_root._selection_base_shape Is PelmeRa.VDFTypes.IncomerSPDDevice Then
                symbolProperties = New SPDDevicePropertySchematicItems(_schematics_control._ptr_root._selection_base_shape)
            ElseIf TypeOf _schematics_control._ptr_root._selection_base_shape Is PelmeRa.VDFTypes.Cable Then
                symbolProperties = New CablePropertySchematicItems(_schematics_control._ptr_root._selection_base_shape)
            ElseIf TypeOf _schematics_control._ptr_root._selection_base_shape Is PelmeRa.VDFTypes.Incomer Then
                symbolProperties = New IncomerPropertySchematicItems(_schematics_control._ptr_root._selection_base_shape)
            ElseIf TypeOf _schematics_control._ptr_root._selection_base_shape Is PelmeRa.VDFTypes.Switch Then
                symbolProperties = New SwitchPropertySchematicItems(_schematics_control._ptr_root._selection_base_shape)
            ElseIf TypeOf _schematics_control._ptr_root._selection_base_shape Is PelmeRa.VDFTypes.PowerSource.SpecialDeviceOne Or TypeOf _schematics_control._ptr_root._selection_base_shape Is PelmeRa.VDFTypes.PowerSource.SpecialDeviceTwo Or TypeOf _schematics_control._ptr_root._selection_base_shape Is PelmeRa.VDFTypes.PowerSource.SpecialDeviceThree Or TypeOf _schematics_control._ptr_root._selection_base_shape Is PelmeRa.VDFTypes.PowerSource.SpecialDeviceFour Then
                symbolProperties = New SpecialDevicePropertySchematicItems(_schematics_control._ptr_root._selection_base_shape)
            ElseIf TypeOf _schematics_control._ptr_root._selection_base_shape Is PelmeRa.VDFTypes.SPD Then
                symbolProperties = New SPDPropertySchematicItems(_schematics_control._ptr_root._selection_base_shape)
            ElseIf TypeOf _schematics_control._ptr_root._selection_base_shape Is PelmeRa.VDFTypes.Placeholder Then
                symbolProperties = New PlaceHolderPropertySchematicItems(_schematics_control._ptr_root._selection_base_shape)
            Else
                symbolProperties = New SymbolPropertySchematicItems(_schematics_control._ptr_root._selection_base_shape)
            End If
            ' The wrapper is placed inside a PropertyElement before it reaches the grid. The shape
            ' is recorded as SymbolPropertyShape, and the active document is redrawn.
            Dim propEl As New ElectricalOMCommon.PropertyElement(symbolProperties)
            PropertyGrid.SelectedObject = propEl
            _schematics_control.SymbolPropertyShape = _schematics_control._ptr_root._selection_base_shape
            _schematics_control.ActiveDoc.Redraw(True)
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this handles the X2 to X10 menu items, and each item's Tag gives the
    ''' number of copies. It runs only when the first pasted item is an element of type 1 and OCPD
    ''' node type and the tree selection is a spare. Copies replace the selected spare and then each
    ''' following spare not occupied by a switchboard. It stops at the first node that fails that
    ''' test, so fewer copies than asked may result.
    ''' </summary>
    Private Sub ToolStripTextBoxMultiPasteNumber_KeyDown(ByVal sender As Object, ByVal e As EventArgs) Handles X10ToolStripMenuItem.Click, X9ToolStripMenuItem.Click, X8ToolStripMenuItem.Click, X7ToolStripMenuItem.Click, X6ToolStripMenuItem.Click, X5ToolStripMenuItem.Click, X4ToolStripMenuItem.Click, X3ToolStripMenuItem.Click, X2ToolStripMenuItem.Click
        If TypeOf _MainForm.paste(0) Is element AndAlso CType(_MainForm.paste(0), element).type = 1 AndAlso CType(_MainForm.paste(0), element).TreeNodeType = TreeNode.EnumTreeNodeType.OCPD AndAlso TypeOf TreeView1.SelectedNode Is spare Then
            Dim replicate_number As Integer = 2
            Try
                ' A Tag that cannot convert to Integer exits before any state is touched.
                replicate_number = CType(sender.tag, Integer)
            Catch ex As Exception
                Exit Sub
            End Try
            ' A count of 1 or less does nothing.
            If replicate_number > 1 Then
                UnderMultiPaste = True
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                Dim t As TreeNode = TreeView1.SelectedNode
                Dim main_index As Integer = t.Index
                Dim parent As db = t.Parent
                ' Layout and redraw are disabled with tokens that are handed back later. The tree
                ' stops updating, and every copy goes into one undo group, so a single undo
                ' reverts the whole paste.
                Dim _all_layers As System.Guid = _schematics_control._ptr_root.DisableLayout
                Dim _guid As System.Guid = _schematics_control._ptr_root.DisableRedraw
                SkipTreeSelect = True

                TreeView1.BeginUpdate()
                Dim copyUndoGroup As Integer = BeginUndo("Multi copy final circuit", True, False)
                Dim new_node As TreeNode = Nothing
                If TypeOf t Is spare Then
                    ' Example: 3 copies asked, a spare at index 4, a free spare at 5 and a circuit
                    ' at 6. Pass 0 replaces index 4 and moves t to index 5. Pass 1 replaces index
                    ' 5, finds no spare at index 6 and exits, so 2 copies are made.
                    For c As Integer = 0 To replicate_number - 1
                        TreeView1.RaiseStartPastingTree()
                        Dim new_one As element = copy_element(_MainForm.paste(0), False, True, Nothing, False)
                        new_node = new_one
                        ' Each copy takes the colour of the spare it replaces.
                        new_one._color = CType(t, element).Color
                        ' The spare is removed and the copy inserted at the same index, so the
                        ' sibling count stays the same and main_index + c always points at the
                        ' slot being filled.
                        t.Remove()
                        parent.Nodes.Insert(main_index + c, new_one)
                        TreeView1.RaiseStopPastingTree()
                        If parent.Nodes.Count > main_index + c + 1 Then
                            If TypeOf parent.Nodes(main_index + c + 1) Is spare Then
                                If CType(parent.Nodes(main_index + c + 1), spare).OccupiedBySwitchboard = False Then
                                    t = parent.Nodes(main_index + c + 1)
                                    Continue For
                                End If
                            End If
                        End If
                        Exit For
                    Next
                End If
                ' After the loop, the parent's ways are fixed and the undo group is closed. Layout
                ' is then re-enabled and run on the parent's LayoutOM before tree updates resume.
                parent._FixDBWays(False)
                EndUndo(copyUndoGroup)
                _schematics_control._ptr_root.EnableLayout(_all_layers)
                CType(parent.ExtendedTag, PelmeRa.Primitives.LayoutOM)._RunLayout(True)
                SkipTreeSelect = False
                TreeView1.EndUpdate()
                ' The deserialization flag is raised only around this recalculation.
                _flag_thread_safe_prodectivedevice_deserialization = True
                updatecalcs(False)
                _flag_thread_safe_prodectivedevice_deserialization = False
                If new_node Is Nothing = False Then
                    ' The last copy inserted becomes the tree selection, and the view zooms to it
                    ' only when follow-selection is checked.
                    TreeView1.SelectedNode = new_node
                End If

                is_save()
                TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                If TreeView1.SelectedNode Is Nothing = False Then
                    If ToolStripButtonFollowSelection.Checked Then
                        TreeView1.ZoomToNode(TreeView1.SelectedNode, False)
                    End If
                End If
                ' Redraw is re-enabled last, with the token taken at the start.
                _schematics_control._ptr_root.EnableRedraw(_guid, True)
                UnderMultiPaste = False
                Me.Cursor = System.Windows.Forms.Cursors.Default
            End If
        End If
    End Sub

    Private Sub ΠαράλληληΛειτουργίαΠηγώνToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ΠαράλληληΛειτουργίαΠηγώνToolStripMenuItem.Click
        ShowParallelOperation(TreeView1.SelectedNode, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Answers the tree's request for parallel sources. A node not attached to a tree is ignored.
    ''' The node is passed on as the source only if it is a supply, because TryCast gives Nothing
    ''' otherwise.
    ''' </summary>
    Private Sub _NeedsParallelSourcesSelectionHandler(_fed As TreeNode, _connection As TreeNode) Handles _TreeView1.NeedsParallelSourcesSelection
        If Not _fed Is Nothing Then
            If Not _fed.TreeView Is Nothing Then
                ShowParallelOperation(_fed, _connection, TryCast(_fed, supply))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Needs an active supply. For a switchboard that allows parallel sources, the dialog works on
    ''' that switchboard. If the switchboard has a SwitchBoardOM tag, the dialog uses the tree node
    ''' of the switchboard that getThePatentCoupledSwitchboard returns. A switchboard with no
    ''' switches to run in parallel shows a message and stops. Any other node opens the dialog for
    ''' the given source, or else for ActiveSupply.
    ''' </summary>
    Private Sub ShowParallelOperation(selected As TreeNode, Optional connection As TreeNode = Nothing, Optional source As supply = Nothing)
        If ActiveSupply Is Nothing = False Then
            Using f As New SelectParallelSources
            f.new_main = Me
            f.SelectedConnection = connection
            ' The selection is captured before the dialog opens and restored after OK.
            Dim sel As TreeNode = TreeView1.SelectedNode
            If TypeOf selected Is db Then
                If CType(selected, db).AllowParallelSources Then
                    f.switchboard = selected
                    If f.switchboard.isSwitchboard AndAlso Not CType(f.switchboard, TreeNode).ExtendedTag Is Nothing AndAlso TypeOf CType(f.switchboard, TreeNode).ExtendedTag Is PelmeRa.Primitives.SwitchBoardOM Then
                        f.switchboard = CType(f.switchboard, TreeNode).ExtendedTag.getThePatentCoupledSwitchboard.Treenode
                    End If
                    If f.switchboard.getSwitchesForParallel(_schematics_control._ptr_root.AllowMultiTreeSources).Count = 0 Then
                        MessageBox.Show("The switchboard has no other connection to operate in parallel.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                        ' Exit Sub inside the Using block still disposes the dialog.
                        Exit Sub
                    End If
                Else
                    MessageBox.Show("This action cannot be allowed.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                    Exit Sub
                End If
            Else
                f.supply = If(source, ActiveSupply)
            End If
            ' The resize, colour group and supply selection panels are closed before the modal
            ' dialog opens.
            CloseResize()
            CloseColorGroups()
            CloseSupplySelection()
            If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                TreeView1.SelectedNode = sel
            End If
            End Using
        Else
            If lang = "_en" Then
                MessageBox.Show("No active source found.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Else
                MessageBox.Show("Δεν βρέθηκε ενεργή πηγή.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Recursively switches the CircuitOM layout of this db and of every db nested below it to
    ''' manual mode. Circuits already in manual mode are left as they are. Children that are not db
    ''' nodes are not visited.
    ''' </summary>
    Public Sub ManualModeLayoutDb(db As ElectricalOMCommon.db)
        If Not db.ExtendedTag Is Nothing AndAlso TypeOf (db.ExtendedTag) Is PelmeRa.Primitives.CircuitOM Then
            Dim _cktom As PelmeRa.Primitives.CircuitOM = CType(db.ExtendedTag, PelmeRa.Primitives.CircuitOM)
            If Not _cktom.IsManualMode Then
                _cktom.IsManualMode = True
            End If
        End If
        For Each n As TreeNode In db.Nodes
            If TypeOf n Is db Then
                ManualModeLayoutDb(n)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Does nothing during tree selection, while AutoLayoutModeBypass is set, or without an active
    ''' supply. All mode changes go into one undo step while redraw is disabled.
    ''' </summary>
    Private Sub MakeAllManualModeLayoutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MakeAllManualModeLayoutToolStripMenuItem.Click
        If UnderTreeSelect OrElse AutoLayoutModeBypass Then
            Exit Sub
        End If
        Dim SupplyNode As supply = TryCast(ActiveSupply, supply)
        If SupplyNode Is Nothing Then
            Exit Sub
        End If

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Dim _guid As System.Guid = _schematics_control._ptr_root.DisableRedraw

        Dim learing_undo As Integer
        TreeView1._RaiseNeedsBeginUndo("All manual mode layout", False, learing_undo)
        For Each n As TreeNode In SupplyNode.Nodes
            ' Each direct child of the supply is passed as a db, so each one must convert to db.
            ManualModeLayoutDb(n)
        Next
        TreeView1._RaiseNeedsEndUndo(learing_undo)
        _schematics_control._ptr_root.EnableRedraw(_guid, True)

        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub ActiveAutoLayoutModeToolStripMenuItem_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ActiveAutoLayoutModeToolStripMenuItem.CheckedChanged
        ' Stores the menu's checked state as the project's auto layout mode.
        ProjectData.Main_AutoLayoutMode = ActiveAutoLayoutModeToolStripMenuItem.Checked
    End Sub

    ''' <summary>
    ''' Both menu items rerun the layout, and the page item limits it to the active page through
    ''' OnlyActivePage. The progress bar is sized to MultiThreadDbs.Count. The progress form is
    ''' given the redraw token, and redraw is re-enabled and the undo step closed once Run returns.
    ''' </summary>
    Private Sub MakeAllAutoModeLayoutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MakeAllAutoModeLayoutToolStripMenuItem.Click, ΑνανέωσηΔιάταξηςΣελίδαςToolStripMenuItem.Click
        Dim supply As supply = TryCast(ActiveSupply, supply)
        If UnderTreeSelect = True OrElse AutoLayoutModeBypass OrElse supply Is Nothing Then
            Exit Sub
        End If
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        Dim _guid As System.Guid = _schematics_control._ptr_root.DisableRedraw
        Dim learing_undo As Integer
        TreeView1._RaiseNeedsBeginUndo("Refresh layout", False, learing_undo)

        Dim f As New Electrical2OMeditionImportProgress
        f.Label1.Text = "Fixing layout"
        f.ProgressBar1.Maximum = MultiThreadDbs.Count
        f.new_main = Me
        f.OnlyActivePage = (sender Is ΑνανέωσηΔιάταξηςΣελίδαςToolStripMenuItem)
        f._redraw_guid = _guid
        f.supply = supply

        Electrical2OMeditionImportProgress.Run(f)
        TreeView1._RaiseNeedsEndUndo(learing_undo)
        _schematics_control._ptr_root.EnableRedraw(_guid, True)

        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
End Class
