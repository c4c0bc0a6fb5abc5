' Menu handlers on the main form that apply a label orientation, start cable-list generation and
' delete several selected circuits at once. The orientation handler reads a dialog and sets the
' first label's orientation on drawing symbols and on final-load circuits, all inside one undo
' group while redraw is suspended. Multi delete collects the distinct tree nodes behind the
' selected shapes and confirms unless called from a cut. It then removes those nodes under one
' undo group while redraw, layout and the regrow of affected db nodes are suspended. Afterwards it
' regrows and lays out each affected parent, repairs ways and colours, and restores the tree and
' form state.
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraEditors
Imports ElectricalOMCommon.Undo
Imports JalnoRix
Imports PelmeRa
Imports PelmeRa.Layouts
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports ElectricalOMCommon.Forms
Imports CyriRo
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.vdUtilities

Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements IUndoHistoryOwner, IUndoRedo

#Region ":: LABELS ORIENTATION"
    ''' <summary>
    ''' Nothing happens unless the dialog returns OK. Any wait form that is already visible is
    ''' closed before a new one is shown.
    ''' </summary>
    Private Sub LabelsOrientationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LabelsOrientationToolStripMenuItem.Click
        Dim fr As New LabelsOrientation
        If fr.ShowDialog = DialogResult.OK Then
            If _MainForm.SplashScreenManager1.IsSplashFormVisible Then
                _MainForm.SplashScreenManager1.CloseWaitForm()
            End If
            _MainForm.SplashScreenManager1.ShowWaitForm()
            ' The token from DisableRedraw is passed back to _EnableRedraw once all changes are
            ' made, so the drawing is redrawn once rather than after each change.
            Dim root_id = __schematics_control._ptr_root.DisableRedraw()
            Me.Cursor = Cursors.WaitCursor
            Dim undo_id As Integer
            ' undo_id is filled by reference and later passed to _RaiseNeedsEndUndo, so every
            ' label change in this run is undone as one step.
            TreeView1._RaiseNeedsBeginUndo("Apply labels orientation", False, undo_id)
            If fr.CheckBoxSymbols.Checked Then
                For Each itm In __schematics_control.ActiveDoc.Model.Entities
                    ' Entities marked Deleted stay in the collection and are skipped; only
                    ' BaseShape entities are asked for devices.
                    If Not itm.Deleted AndAlso TypeOf itm Is BaseShape Then
                        Dim allow = True
                        ' With RadioButton4 checked, an entity counts only if its layer is the
                        ' same object as the active layer; entities on other layers keep their
                        ' orientation.
                        If fr.RadioButton4.Checked Then
                            allow = CType(itm, vdFigure).Layer Is __schematics_control.ActiveDoc.ActiveLayer
                        End If
                        If allow Then
                            Dim devs = itm.getUserDevices(True, True)
                            If Not devs Is Nothing Then
                                For Each dv In devs
                                    ' Devices without a first label are left as they are.
                                    If dv._label_one IsNot Nothing Then
                                        If Not dv._owner Is Nothing Then
                                            ' The owner's _check_undo runs before the flag
                                            ' changes; devices with no owner skip that call.
                                            dv._owner._check_undo()
                                        End If
                                        ' The flag is the inverse of RadioButton2: with
                                        ' RadioButton2 checked it becomes False, otherwise True.
                                        dv.LabelOneOrientationReversed = Not fr.RadioButton2.Checked
                                        dv._raise_needs_preparation()
                                    End If
                                Next
                            End If
                        End If
                    End If
                Next
            End If
            If fr.CheckBoxFinalLoads.Checked Then
                ' Every db in MultiThreadDbs is scanned. Only final-load nodes whose kind is not
                ' "1000", and whose circuit's Internal is a FinalCircuit or FloatingLoad, are
                ' changed.
                For Each tdb In MultiThreadDbs
                    For Each el As ElectricalOMCommon.element In tdb.Nodes
                        If el.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.FinalLoad AndAlso el.kind <> "1000" Then
                            Dim vd = CType(el.Tag, CircuitOM).Internal
                            If TypeOf vd Is FinalCircuit OrElse TypeOf vd Is FloatingLoad Then
                                vd.LabelOneOrientationReversed = Not fr.RadioButton2.Checked
                            End If
                        End If
                    Next
                Next
            End If
            ' The undo group is closed before redraw is re-enabled and before is_save runs.
            TreeView1._RaiseNeedsEndUndo(undo_id)
            _schematics_control._ptr_root._EnableRedraw(root_id)
            Me.is_save()
            If _MainForm.SplashScreenManager1.IsSplashFormVisible Then
                _MainForm.SplashScreenManager1.CloseWaitForm()
            End If
            Me.Cursor = Cursors.Default
        End If
    End Sub
#End Region

    Private Sub GenCablesListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GenCablesListToolStripMenuItem.Click
        ElectricalOMCommon.Functions.GenCablesList(False, Nothing)
    End Sub
    Private Sub GenCablesMinListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GenCablesListMinToolStripMenuItem.Click
        ElectricalOMCommon.Functions.GenCablesList(True, Nothing)
    End Sub

    ''' <summary>
    ''' Several selected shapes can share one tree node; the Contains check keeps one entry per
    ''' node. When nothing passes AllowInSelection, no prompt appears and nothing is deleted.
    ''' </summary>
    Public Sub MultiDelete(Optional from_multi_cut As Boolean = False)
        If _schematics_control.HasMultiSelections Then
            Dim list As New List(Of ElectricalOMCommon.Tree.TreeNode)
            For Each shp In _schematics_control._multi_selections_for_copy_paste
                If _schematics_control.AllowInSelection(shp) Then
                    ' Each allowed shape is cast to BaseShape; a shape of any other type would
                    ' make the cast throw.
                    Dim nd = CType(CType(shp, BaseShape).ref.TreeNode, ElectricalOMCommon.Tree.TreeNode)
                    If Not list.Contains(nd) Then
                        list.Add(CType(CType(shp, BaseShape).ref.TreeNode,
                                       ElectricalOMCommon.Tree.TreeNode))
                    End If
                End If
            Next
            If list.Count > 0 Then
                MultiDeleteInternal(list, from_multi_cut)
            End If
        End If
    End Sub

#Region "Multi Delete"
    Public Sub MultiDeleteInternal(ByVal list As List(Of ElectricalOMCommon.Tree.TreeNode), Optional from_multi_cut As Boolean = False)
        Dim msg, caption As String
        ' Prompt text is English when lang is "_en" and Greek for any other value.
        If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
            msg = "Please confirm..."
            caption = "Delete"
        Else
            msg = "Παρακαλώ επιβεβαιώστε..."
            caption = "Διαγραφή"
        End If
        ' OrElse short-circuits, so a cut deletes without asking; otherwise only a Yes answer
        ' proceeds.
        If from_multi_cut OrElse MessageBox.Show(msg, caption, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1,
                                                 CType(&H40000, MessageBoxOptions)) = Windows.Forms.DialogResult.Yes Then
            Me.Cursor = Cursors.WaitCursor
            TreeView1.UnderMultiSelectOperation = True
            ' Redraw and layout are suspended separately, and their tokens are released at
            ' different points further down.
            Dim root_id = _schematics_control._ptr_root.DisableRedraw()
            Dim layout_id = _schematics_control._ptr_root.DisableLayout()
            TreeView1.SkipTreeSelectEvent = True
            TreeView1.ZoomToNodeAllow = False
            Dim undo_id As Integer
            If from_multi_cut Then
                ' The undo group is named after the operation, so a cut and a plain delete appear
                ' differently in the undo history.
                TreeView1._RaiseNeedsBeginUndo("Multi Cut", True, undo_id)
            Else
                TreeView1._RaiseNeedsBeginUndo("Multi Delete", True, undo_id)
            End If
            ' affected_parents holds each parent once. dict_regrow keeps the DisableRegrow token
            ' for each db parent, taken when its first child is met.
            Dim affected_parents As New List(Of ElectricalOMCommon.Tree.TreeNode)
            Dim dict_regrow As New Dictionary(Of ElectricalOMCommon.db, Guid)
            TreeView1.BeginUpdate()
            For Each nd In list
                ' Supply nodes are simply removed, with no parent bookkeeping and no spare.
                If TypeOf nd Is ElectricalOMCommon.supply Then
                    nd.Remove()
                Else
                    Dim do_remove = True
                    If Not nd.Parent Is Nothing Then
                        If Not affected_parents.Contains(nd.Parent) Then
                            affected_parents.Add(nd.Parent)
                            If TypeOf nd.Parent Is ElectricalOMCommon.db Then
                                ' Dictionary.Add would throw on a repeated key; the
                                ' affected_parents check lets each parent reach this line only
                                ' once.
                                dict_regrow.Add(nd.Parent, nd.Parent.ExtendedTag.DisableRegrow)
                            End If
                        End If

                        Dim ch = CType(nd, ElectricalOMCommon.element)
                        Dim pr = nd.Parent
                        ' In a db that is not a switchboard, spares are inserted at the removed
                        ' node's index so the remaining ways keep their positions. For type 3
                        ' three spares go in: Sienna, Black and Gray. For example, a node at index
                        ' 4 gets spares at 4, 5 and 6, is pushed to 7, and is then removed. Other
                        ' types get one spare in the removed node's colour.
                        If TypeOf pr Is ElectricalOMCommon.db AndAlso Not CType(pr, ElectricalOMCommon.db).isSwitchboard Then
                            Dim idx = CType(nd, ElectricalOMCommon.Tree.TreeNode).Index
                            If ch.type = 3 Then
                                Dim r As New ElectricalOMCommon.spare
                                r.__color = Color.Sienna
                                pr.Nodes.Insert(idx, r)
                                r = New ElectricalOMCommon.spare
                                r.__color = Color.Black
                                pr.Nodes.Insert(idx + 1, r)
                                r = New ElectricalOMCommon.spare
                                r.__color = Color.Gray
                                pr.Nodes.Insert(idx + 2, r)
                            Else
                                Dim r As New ElectricalOMCommon.spare
                                r.__color = ch.__color
                                pr.Nodes.Insert(idx, r)
                            End If
                        End If
                    End If
                    If do_remove Then
                        nd.Remove()
                    End If
                End If
            Next
            ' _removing_circuits is True only while the regrow loop runs.
            Algo._removing_circuits = True
            For Each ii In dict_regrow.Keys
                ' Regrow is re-enabled with its saved token before Regrow is called.
                ii.ExtendedTag.EnableRegrow(dict_regrow(ii))
                ii.ExtendedTag.Regrow()
                ' For switchboards, each child circuit is looked up in the layout, and connections
                ' are reset from the found index; a negative index means not found and is skipped.
                If ii.isSwitchboard Then
                    For Each ch As ElectricalOMCommon.element In ii.Nodes
                        Dim opom = CType(ch.ExtendedTag, CircuitOM)
                        Dim index = CType(ii.ExtendedTag, LayoutOM)._index_of(opom)
                        If index >= 0 Then
                            ii.ExtendedTag._reset_connections_from_index(index)
                        End If
                    Next
                End If
            Next
            Algo._removing_circuits = False
            ' Layout is re-enabled after all regrows and before the per-parent layout pass.
            _schematics_control._ptr_root.EnableLayout(layout_id)
            For Each nd In affected_parents
                ' Parents that are not db nodes, or that were left with no children, are skipped.
                If TypeOf nd Is ElectricalOMCommon.db AndAlso nd.Nodes.Count > 0 Then
                    Dim pr = CType(nd, ElectricalOMCommon.db)
                    ' A three-phase db with a nonzero kind whose tag reports Small3ph is regrown;
                    ' every other db runs its layout.
                    If pr.kind <> 0 AndAlso pr.type = 3 AndAlso nd.Tag.Small3ph Then
                        nd.ExtendedTag.Regrow()
                    Else
                        nd.ExtendedTag._RunLayout()
                    End If
                    ' Only non-switchboard dbs with kind below 100 have their way endings, colours
                    ' and ways repaired.
                    If pr.kind < 100 AndAlso Not pr.isSwitchboard Then
                        FixDBWaysEnd(pr, False)
                        FixDbColors(pr, False)
                        pr._FixDBWays(False)
                    End If
                End If
            Next
            _schematics_control.ClearMultiSelections(False)
            TreeView1.SkipTreeSelectEvent = False
            ' A selected node that is out of view is scrolled into view. AfterSelect is then
            ' called directly so the panels follow the selection.
            If Not TreeView1.SelectedNode Is Nothing Then
                If Not TreeView1.SelectedNode.IsVisible Then
                    TreeView1.SelectedNode.EnsureVisible()
                    TreeView1_AfterSelect(TreeView1, New TreeViewEventArgs(TreeView1.SelectedNode))
                End If
            End If
            ' When the tree is empty after deletion, the panel is refreshed.
            If TreeView1.Nodes.Count = 0 Then
                refresh_panel()
            End If
            ' When no layer is selected and some exist, the first one is selected.
            If LayersComboBox.SelectedIndex < 0 AndAlso LayersComboBox.Items.Count > 0 Then
                LayersComboBox.SelectedIndex = 0
            End If
            TreeView1.EndUpdate()
            _schematics_control._ptr_root.EnableRedraw(root_id, True)
            Me.Cursor = Cursors.Default
            ' The undo group closes only after the tree update ends and redraw resumes. Then the
            ' calculations are rerun, isSave is set to "*" and the supply status is refreshed.
            TreeView1._RaiseNeedsEndUndo(undo_id)
            TreeView1.UnderMultiSelectOperation = False
            Me.updatecalcs(False)
            isSave = "*"
            Me.refreshActiveSupplyStatus(False)
        End If

    End Sub
#End Region

End Class
