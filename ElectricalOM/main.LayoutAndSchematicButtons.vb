Option Explicit On
Imports PelmeRa
Imports MiviTro.Geometry
Imports System.ComponentModel
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports MiviTro.Professional.vdFigures
Imports ElectricalOMCommon.Command
Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements ElectricalOMCommon.Undo.IUndoRedo, ElectricalOMCommon.Undo.IUndoHistoryOwner

    Private Sub _collect_straightened_below(ByVal node As ElectricalOMCommon.Tree.TreeNode, ByVal found As List(Of VDFTypes.CustomFeeder), ByVal depth As Integer)
        ' The depth cap of 20 ends the recursion on very deep or cyclic trees. A failure on one
        ' child is swallowed, and the walk still goes into that child's subtree.
        If node Is Nothing OrElse depth > 20 Then Exit Sub
        For Each child As ElectricalOMCommon.Tree.TreeNode In node.Nodes
            Try
                Dim cct As Primitives.CircuitOM = TryCast(child.ExtendedTag, Primitives.CircuitOM)
                Dim cf As VDFTypes.CustomFeeder = TryCast(If(cct Is Nothing, Nothing, cct.Internal), VDFTypes.CustomFeeder)
                If cf IsNot Nothing Then
                    If cf.ConductorStraightened OrElse (cct.Group IsNot Nothing AndAlso cct.Group.StraightLayout AndAlso RootContainer._can_be_straightened(cct)) Then found.Add(cf)
                End If
            Catch
            End Try
            _collect_straightened_below(child, found, depth + 1)
        Next
    End Sub
    Private Sub _set_layout_mode(ByVal board As ElectricalOMCommon.Tree.TreeNode, ByVal straight As Boolean)
        Dim lay As PelmeRa.Primitives.LayoutOM = TryCast(If(board Is Nothing, Nothing, board.ExtendedTag), PelmeRa.Primitives.LayoutOM)
        If lay Is Nothing Then Exit Sub
        If lay.StraightLayout <> straight Then lay.StraightLayout = straight
        If straight Then Exit Sub
        ' Only direct children of the board are reset. Returning to automatic layout clears manual
        ' mode on straightened feeders, so the next run can place their conductors again.
        For Each child As ElectricalOMCommon.Tree.TreeNode In board.Nodes
            Try
                Dim cct As Primitives.CircuitOM = TryCast(child.ExtendedTag, Primitives.CircuitOM)
                Dim cf As VDFTypes.CustomFeeder = TryCast(If(cct Is Nothing, Nothing, cct.Internal), VDFTypes.CustomFeeder)
                If cf IsNot Nothing AndAlso cf.ConductorStraightened Then
                    RootContainer._make_conductors_non_manualmode(cct)
                    cct.IsManualMode = False
                End If
            Catch
            End Try
        Next
    End Sub
    Private Sub _straighten_laid_out_from(ByVal node As ElectricalOMCommon.Tree.TreeNode, ByVal depth As Integer)
        If node Is Nothing OrElse depth > 20 Then Exit Sub
        Try
            Dim cct As Primitives.CircuitOM = TryCast(node.ExtendedTag, Primitives.CircuitOM)
            Dim cf As VDFTypes.CustomFeeder = TryCast(If(cct Is Nothing, Nothing, cct.Internal), VDFTypes.CustomFeeder)
            ' Straightening applies only to feeders not yet straightened, under a straight board,
            ' allowed by _can_be_straightened, and whose first conductor is not in manual mode.
            ' Manual conductors keep the user's routing.
            If cf IsNot Nothing AndAlso Not cf.ConductorStraightened AndAlso cct.Group IsNot Nothing AndAlso cct.Group.StraightLayout AndAlso RootContainer._can_be_straightened(cct) AndAlso Not DirectCast(cct.Conductor(0).Internal, PelmeRa.Primitives.PolyOM).ManualMode Then
                RootContainer._straighten_by_its_board(cct)
            End If
        Catch
        End Try
        For Each child As ElectricalOMCommon.Tree.TreeNode In node.Nodes
            _straighten_laid_out_from(child, depth + 1)
        Next
    End Sub
    Private Function _board_of_node(ByVal n As ElectricalOMCommon.Tree.TreeNode) As db
        ' A supply resolves to its first child only when that child is a board. Elements and
        ' spares resolve to their parent board. Anything else gives Nothing, and callers then
        ' stop.
        If TypeOf n Is supply AndAlso n.Nodes.Count > 0 AndAlso TypeOf n.Nodes(0) Is db Then Return CType(n.Nodes(0), db)
        If TypeOf n Is db Then Return CType(n, db)
        If TypeOf n Is element OrElse TypeOf n Is spare Then If TypeOf n.Parent Is db Then Return CType(n.Parent, db)
        Return Nothing
    End Function
    Private Function _layout_of_board(ByVal p As db) As PelmeRa.Primitives.LayoutOM
        If p Is Nothing Then Return Nothing
        Dim l As PelmeRa.Primitives.LayoutOM = CType(p.ExtendedTag, PelmeRa.Primitives.LayoutOM)
        ' An extension board has no layout of its own. The upstream board's layout is used, so the
        ' whole combined drawing is laid out together.
        If l IsNot Nothing AndAlso l._acting_extension Then l = CType(CType(l, PelmeRa.Primitives.ExtensionBoardOM)._obtain_upstream_db(), PelmeRa.Primitives.LayoutOM)
        Return l
    End Function
    Private Sub ToolStripButtonRefreshDBLayout_DropDownOpening(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonRefreshDBLayout.DropDownOpening
        Dim currentLayout As PelmeRa.Primitives.LayoutOM = Nothing
        Try
            If _TreeView1.SelectedNode IsNot Nothing Then currentLayout = _layout_of_board(_board_of_node(_TreeView1.SelectedNode))
        Catch
        End Try
        ' If no board resolves, or the lookup throws, both menu items are left unchecked.
        ToolStripMenuItemAutoLayout.Checked = (currentLayout IsNot Nothing AndAlso Not currentLayout.StraightLayout)
        ToolStripMenuItemStraightLayout.Checked = (currentLayout IsNot Nothing AndAlso currentLayout.StraightLayout)
    End Sub
    Friend Sub LayoutNode(ByVal treenode As ElectricalOMCommon.Tree.TreeNode, Optional ByVal straight As Boolean? = Nothing)
        Dim nn As ElectricalOMCommon.Tree.TreeNode = treenode
        ' Ways are fixed only when the node itself is a board. A supply, element or spare goes
        ' straight to the board lookup.
        If TypeOf nn Is db Then CType(nn, db)._FixDBWays(False)
        Dim board As db = _board_of_node(nn)
        If board Is Nothing Then Exit Sub
        Dim lay As PelmeRa.Primitives.LayoutOM = _layout_of_board(board)
        If lay Is Nothing Then Exit Sub
        Dim this_db As ElectricalOMCommon.Tree.TreeNode = lay.TreeNode
        ' The mode is set before the snapshot: in straight mode the board's StraightLayout makes
        ' every eligible feeder join the list, and in automatic mode only feeders already marked
        ' ConductorStraightened are collected.
        If straight IsNot Nothing Then _set_layout_mode(board, straight.Value)
        Dim was_straight As List(Of VDFTypes.CustomFeeder) = New List(Of VDFTypes.CustomFeeder)
        ' Snapshot the feeders to straighten before the layout run, so those already straightened
        ' or eligible under a straight board can be straightened again after it.
        _collect_straightened_below(this_db, was_straight, 0)
        ' Downstream boards are taken out of manual mode first, so the run at the next line can
        ' reposition them.
        lay._make_no_downstream_db_manual_mode(VDFTypes.FeederSide.One)
        lay._RunLayout(True)
        ' When active auto layout is off, the board and its downstream boards are set to manual
        ' mode after the run, so later edits do not trigger a new layout of them.
        If Not ActiveAutoLayoutModeToolStripMenuItem.Checked Then
            board.ExtendedTag.IsManualMode = True
            lay._make_downstream_db_manual_mode(VDFTypes.FeederSide.One)
        End If
        ' Each feeder is re-straightened on its own, so one failure does not stop the rest.
        ' Feeders with a CircuitOM tag are straightened against their board; others straighten
        ' with no endpoints given.
        For Each cf As VDFTypes.CustomFeeder In was_straight
            Try
                Dim ann As Primitives.CircuitOM = TryCast(cf.ref?.Tag, Primitives.CircuitOM)
                If ann IsNot Nothing Then
                    RootContainer._straighten_by_its_board(ann)
                Else
                    cf.MakeStraightConductor(Nothing, Nothing)
                End If
            Catch ex As Exception
            End Try
        Next
    End Sub

    Private Sub ToolStripButtonPaletteOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonPaletteOptions.Click
        Dim palette = New ElectricalOMCommon.PaletteOptions(_schematics_control.ActiveDoc, "Schematics")
        palette.ShowDialog(Me)
    End Sub

    Private Sub ToolStripButtonPrintVDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonPrintVDF.Click
        ' Demo and unset licenses are refused before any print state changes.
        If InitVariables.LicenseMethodRunning = LicenseMethod.Demo Or InitVariables.LicenseMethodRunning = LicenseMethod.NotSet Then
            MessageBox.Show("License restriction. Action denied.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Exit Sub
        End If
        If _schematics_control IsNot Nothing Then
            ' UnderPrintCommand is set only while the print command runs. It is cleared afterwards
            ' even when the command fails, because the exception is caught.
            _schematics_control.UnderPrintCommand = True
            Try
                _schematics_control._DrawingCommands.CommandLine.ExecuteCommand("print")
            Catch ex As Exception
            End Try
            _schematics_control.UnderPrintCommand = False
        End If

    End Sub

    Private Sub ToolStripButtonDefaultSymbols_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonDefaultSymbols.Click
        _schematics_control.DefaultSymbols.ShowDialog(Me)

        If _schematics_control.DefaultSymbols.updateDevices Then
            RaiseAllDevices()
        End If
    End Sub

    ''' <summary>
    ''' Every protective, RCD, incomer and isolator device of the project's boards and circuits is
    ''' raised again, so it takes its symbol and details from the library as they are now.
    ''' </summary>
    Friend Sub RaiseAllDevices()
            Me.Cursor = Cursors.WaitCursor
            ' DisableLayout returns a token that must be passed back to EnableLayout. Layout stays
            ' suspended while every device is raised again, and the document is redrawn once at
            ' the end.
            Dim raiseLayoutToken As Guid = _schematics_control._ptr_root.DisableLayout()
            For Each db As db In MultiThreadDbs
                If db.useCPD Then db.RaiseCPD()
                If db.use_rcd Then db.RaiseRCD()
                If db.useIncomerSC Then db.Tag.Source.IncomerSCHandler()
                If db.useIncomerEarth Then db.Tag.Source.IncomerEarthHandler()
                If db.use_isolating_switch Then db.Tag.Source.IncomerIsolatorHandler()
                If db.useIncomerSPD Then db.Tag.Source.IncomerSPDHandler()
                For Each El As element In db.Nodes
                    ' Spares and other node types are skipped. Only real elements get their
                    ' protective and RCD devices raised again.
                    If El.TreeNodeType = TreeNode.EnumTreeNodeType.element Then
                        If El.useCPD Then El.RaiseCPD()
                        If El.use_rcd Then El.RaiseRCD()
                    End If
                Next
            Next
            _schematics_control._ptr_root.EnableLayout(raiseLayoutToken)
            _schematics_control.ActiveDoc.Redraw(True)
            Me.Cursor = Cursors.Default
    End Sub

    Private Sub ToolStripButtonFollowSelection_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonFollowSelection.CheckedChanged
        ' Ignored while flag_load is False, so setting the button's state then does not overwrite
        ' the project's follow-selection setting.
        If flag_load Then
            ProjectData.Tree_FollowSelected = ToolStripButtonFollowSelection.Checked
            TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
        End If
    End Sub

    Private Sub ToolStripButtonRenamePage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonRenamePage.Click
        If LayersComboBox.Items.Count > 0 Then
            If LayersComboBox.SelectedIndex >= 0 Then
                Try
                    Dim f As New PageRenameForm
                    f._main = Me
                    f.TextBox1.Text = CType(LayersComboBox.Items(LayersComboBox.SelectedIndex), Object)._label
                    f.TextBox2.Text = CType(LayersComboBox.Items(LayersComboBox.SelectedIndex), Object)._drawingNo
                    f.TextBox3.Text = CType(LayersComboBox.Items(LayersComboBox.SelectedIndex), Object)._sheetNo
                    f.TextBoxReference.Text = CType(LayersComboBox.Items(LayersComboBox.SelectedIndex), Object)._ref
                    Dim ref As String = f.TextBoxReference.Text
                    Dim _f As PelmeRa.Frame = _schematics_control._ptr_root._layers_frames_dictionary(_schematics_control.ActiveDoc.ActiveLayer)
                    f.TextBoxWidth.Text = _f._custom_size_width
                    f.TextBoxHeight.Text = _f._custom_size_height
                    f.CheckBoxScaleTitleBlock.Checked = _f._scale_title_block
                    ' The upper bound is the shorter of the checklist and the flag table, so each
                    ' index is valid in both.
                    For i As Integer = 0 To Math.Min(f.CheckedListBoxScaleWithFrame.Items.Count, PelmeRa.Frame.ScaleWithFlags.Length) - 1
                        f.CheckedListBoxScaleWithFrame.SetItemChecked(i, (_f._scale_with_frame And PelmeRa.Frame.ScaleWithFlags(i)) <> 0)
                    Next
                    Dim p As MiviTro.Professional.vdPrimaries.vdLayer = TryCast(CType(LayersComboBox.Items(LayersComboBox.SelectedIndex), Object).Tag, MiviTro.Professional.vdPrimaries.vdLayer)
                    f._page = p
                    f.ButtonDeletePage.Visible = _schematics_control._ptr_root._is_drafting_page(p)
                    Dim dlg As DialogResult = f.ShowDialog
                    ' Abort is the dialog's delete result. The delete button is shown only for
                    ' drafting pages.
                    If dlg = DialogResult.Abort Then
                        DeleteDraftingPage(p)
                    ElseIf dlg = DialogResult.OK Then
                        ' The token "#@@#" is stripped from all four fields before anything is
                        ' stored.
                        f.TextBox1.Text = f.TextBox1.Text.Replace("#@@#", "")
                        f.TextBox2.Text = f.TextBox2.Text.Replace("#@@#", "")
                        f.TextBox3.Text = f.TextBox3.Text.Replace("#@@#", "")
                        f.TextBoxReference.Text = f.TextBoxReference.Text.Replace("#@@#", "")
                        ' An empty page description rejects the whole edit, including size and
                        ' scaling changes.
                        If LayersComboBox.SelectedIndex >= 0 AndAlso f.TextBox1.Text.Length > 0 Then
                            Try
                                Dim _w As Integer = CInt(f.TextBoxWidth.Text)
                                _f._custom_size_height = CInt(f.TextBoxHeight.Text)
                                _f._custom_size_width = _w
                            Catch exSize As Exception When TypeOf exSize Is InvalidCastException OrElse TypeOf exSize Is OverflowException
                                If lang = "_en" Then
                                    MessageBox.Show("The page width and height must be numbers!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                                Else
                                    MessageBox.Show("Το πλάτος και το ύψος της σελίδας πρέπει να είναι αριθμοί!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                                End If
                            End Try
                            _f._scale_title_block = f.CheckBoxScaleTitleBlock.Checked
                            Dim _swf As Integer = 0
                            ' Checked items are OR-ed into one mask. With items 0 and 2 checked,
                            ' the mask is ScaleWithFlags(0) Or ScaleWithFlags(2).
                            For _swfind As Integer = 0 To Math.Min(f.CheckedListBoxScaleWithFrame.Items.Count, PelmeRa.Frame.ScaleWithFlags.Length) - 1
                                If f.CheckedListBoxScaleWithFrame.GetItemChecked(_swfind) Then
                                    _swf = _swf Or PelmeRa.Frame.ScaleWithFlags(_swfind)
                                End If
                            Next
                            ' The project is marked unsaved only when the mask actually changed.
                            If _f._scale_with_frame <> _swf Then
                                _f._scale_with_frame = _swf
                                isSave = "*"
                            End If
                            Dim bl As MiviTro.Professional.vdPrimaries.vdBlock = f._block
                            If bl IsNot Nothing Then
                                ' The chosen block is cloned into the active document before it is
                                ' added there. The frame insert refers to the clone, placed at the
                                ' frame point with a 0.25 scale.
                                bl = CType(bl.Clone(_schematics_control.ActiveDoc), MiviTro.Professional.vdPrimaries.vdBlock)
                                _schematics_control.ActiveDoc.Blocks.Add(bl)
                                _f._blockName = bl.Name
                                _schematics_control.ActiveDoc.Model.Entities.RemoveItem(_f._frame_figure)
                                _f._frame_figure = New MiviTro.Professional.vdFigures.vdInsert(_schematics_control.ActiveDoc, bl, New MiviTro.Geometry.gPoint(_f._frame_xpoint, _f._frame_ypoint), 0, 0.25, 0.25, 1)
                                _schematics_control.ActiveDoc.Model.Entities.AddItem(_f._frame_figure)
                                _schematics_control._ptr_root._apply_frame_title_block_scale(_schematics_control.ActiveDoc.ActiveLayer)
                                isSave = "*"
                            End If
                            ' Zooming after layer selection is suppressed while the label and
                            ' paper size change, then restored.
                            _schematics_control._ptr_root.SkipZoomAfterLayerSelected = True
                            _schematics_control._ptr_root._set_layer_label(CType(LayersComboBox.Items(LayersComboBox.SelectedIndex), PelmeRa.LayersItem), f.TextBox1.Text, f.TextBox2.Text, f.TextBox3.Text, ref, f.TextBoxReference.Text)
                            If bl IsNot Nothing AndAlso bl.XProperties("Category") IsNot Nothing AndAlso f._CustomPageTypeChanged Then
                                ToolStripComboBoxPaperSize.SelectedItem = bl.XProperties("Category")
                            End If
                            ' A new frame takes the page's project info, as a page change gives it.
                            If bl IsNot Nothing Then SetProjectInfoToFrame()
                            _schematics_control._ptr_root.SkipZoomAfterLayerSelected = False
                        Else
                            If lang = "_en" Then
                                MessageBox.Show("The page description cannot be empty!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            Else
                                MessageBox.Show("Η περιγραφή της σελίδας δεν μπορεί να είναι κενή!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            End If
                        End If
                    End If
                    ' The block reference is cleared before disposal, so the dialog does not keep
                    ' the chosen block.
                    f._block = Nothing
                    f.Dispose()
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub

    Private Sub ToolStripButtonRotateLeft_Click(sender As Object, e As EventArgs)
        If TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.db Then
            Dim db As db = CType(TreeView1.SelectedNode, db)
            If db._isSplitDB = False Then
                ' Only a non-split board whose tag is both a CircuitOM and a LayoutOM is
                ' reoriented.
                If TypeOf db.ExtendedTag Is Primitives.CircuitOM AndAlso TypeOf db.ExtendedTag Is Primitives.LayoutOM Then
                    _schematics_control._ptr_root._reorientate(TryCast(db.ExtendedTag, Primitives.LayoutOM), Layouts.LayoutModificationKind.Left, False, True)
                End If
            End If
        End If
    End Sub

    Private Sub ToolStripButtonRotateRight_Click(sender As Object, e As EventArgs)
        If TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.db Then
            Dim db As db = CType(TreeView1.SelectedNode, db)
            If db._isSplitDB = False Then
                If TypeOf db.ExtendedTag Is Primitives.CircuitOM AndAlso TypeOf db.ExtendedTag Is Primitives.LayoutOM Then
                    _schematics_control._ptr_root._reorientate(TryCast(db.ExtendedTag, Primitives.LayoutOM), Layouts.LayoutModificationKind.Right, False, True)
                End If
            End If
        End If
    End Sub

    Private Sub ToolStripButtonMirror_Click(sender As Object, e As EventArgs)
        If TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.db Then
            Dim db As db = CType(TreeView1.SelectedNode, db)
            If db._isSplitDB = False Then
                If TypeOf db.ExtendedTag Is Primitives.CircuitOM AndAlso TypeOf db.ExtendedTag Is Primitives.LayoutOM Then
                    _schematics_control._ptr_root._reorientate(TryCast(db.ExtendedTag, Primitives.LayoutOM), Layouts.LayoutModificationKind.Mirror, False, True)
                End If
            End If
        End If
    End Sub

    Private Sub ΚόστοςΥλικώνToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ΚόστοςΥλικώνToolStripMenuItem.Click
        ' A report needs an active supply with at least one circuit below it.
        If ActiveSupply Is Nothing OrElse ActiveSupply.Nodes.Count = 0 Then
            MessageBox.Show("No circuits found!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        ' Every report collection is emptied first, so quantities from a previous report do not
        ' pile up with this one.
        CustomReportInitializer.CableLengths.Clear()
        CustomReportInitializer.FinalCircuitUnits.Clear()
        CustomReportInitializer.DistributionCircuitUnits.Clear()
        CustomReportInitializer.ProtectiveDevices.Clear()
        CustomReportInitializer.ConduitTrunkingLengths.Clear()
        CustomReportInitializer.OtherDevices.Clear()
        CustomReportInitializer.CustomizedCosts.Clear()
        CustomReportInitializer.MiscCosts.Clear()
        Dim frm As MaterialCost = New MaterialCost
        ' Quantities are gathered before Init, so the form starts with this supply's data.
        CustomReportInitializer.AddQuantities(Me, ActiveSupply, frm, False)
        frm.CurrentProjectData = ProjectData
        frm.Init()
        Me.Cursor = Cursors.Default
        frm.ShowDialog(Me)
        frm.Dispose()
    End Sub

End Class
