' Converts a tree node between two forms while keeping its key, name and place in the parent. One
' routine turns a switchboard into a DB or back again and rebuilds its ways from copies of the old
' children. The other flips an element between normal and floating. Both share the same sequence:
' suspend auto-save, tree selection and redraw, open one undo operation, splice the new node in
' where the old one was, then close the undo, re-run layouts and restore everything that was
' suspended. Undo tracking on the new nodes is switched off until EndUndo, so the splice is
' recorded as the one named operation.
Imports System.Management
Imports DevExpress.XtraEditors.TileNavPane
Imports Newtonsoft.Json
Imports SmartThreadPool
Imports DevExpress.XtraSpreadsheet.Commands
Imports DevExpress.XtraExport.Helpers
Imports DevExpress.Utils.Extensions
Imports PelmeRa.Layouts
Imports PelmeRa.Primitives
Imports ElectricalOM.XLS_Data_Tools
Imports DevExpress.XtraSpreadsheet.Model
Imports System.Net.Sockets
Imports PelmeRa.VDFTypes
Imports CustomVDFObjects
Imports PelmeRa.Routing
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Undo

Partial Class main
    Inherits Form
    Implements IUndoRedo
    Implements IUndoHistoryOwner


    ''' <summary>
    ''' Returns the replacement node, which is already selected in the tree. Whether the result is a
    ''' DB or a switchboard is the opposite of swb.isSwitchboard.
    ''' </summary>
    Public Function MakeDBFromSwitchboard(swb As db, Optional from_out As Boolean = False) As db

        ' These suspensions are all undone near the end; an exception in between would leave them
        ' in place.
        Me.Cursor = Cursors.WaitCursor
        TreeView1.BeginUpdate()
        ElectricalOMCommon.Functions.DisableAutoSave = True
        SkipTreeSelect = True
        ' Captured now because swb is removed before the new node's custom way labels and
        ' compacted or Small3ph settings are restored.
        Dim has_custom_ways As Boolean = swb.Tag.Internal.CustomWays
        Dim drv_is_swb As Boolean = swb.isSwitchboard
        Dim declare_out_mode As Boolean = CType(swb.Tag, LayoutOM).CompactedMode
        Dim sm3ph As Boolean = CType(CType(swb.Tag, LayoutOM), GroupOM).Small3ph

        TreeView1.RaiseStartPastingTree()

        ' The returned token must be passed back to EnableRedraw at the end.
        Dim old_render As Object = __schematics_control._ptr_root.DisableRedraw()
        Dim waysValue As Integer = swb.Nodes.Count
        If drv_is_swb Then
            If swb.type = 3 Then
                Dim Blue_list As New List(Of element)
                Dim Black_list As New List(Of element)
                Dim gray_list As New List(Of element)
                Dim others_list As New List(Of element)
                ' Only for type 3 switchboards: type 1 children are grouped by colour so ways can
                ' be counted per phase colour, and any other child takes a full way of its own.
                For Each g As element In swb.Nodes
                    If g.type = 1 Then
                        If g.Color = Color.Sienna Then
                            Blue_list.Add(g)
                        ElseIf g.Color = Color.Black Then
                            Black_list.Add(g)
                        Else
                            gray_list.Add(g)
                        End If
                    Else
                        others_list.Add(g)
                    End If
                Next
                ' Ways are the largest per-colour group plus the other children. Example: 4
                ' Sienna, 2 Black, 3 other-coloured type 1 children and 1 other child gives
                ' max(4,2,3)+1 = 5.
                waysValue = Math.Max(Blue_list.Count, Math.Max(Black_list.Count, gray_list.Count)) + others_list.Count
            End If
            ' An empty switchboard still produces a DB with one way.
            If waysValue = 0 Then waysValue = 1
        End If

        Dim new_db As New db
        new_db._mirror(swb)

        new_db.Key = swb.Key
        new_db.Name = swb.Name
        new_db.Rvt_Key = swb.Rvt_Key

        ' The flag is inverted, so the same routine converts in both directions.
        new_db._isSwitchBoard = Not drv_is_swb
        new_db._kind = "0"
        If drv_is_swb Then
            new_db._ways_value = waysValue
            ' A type 3 source gets three spares per way (Sienna, Black, Gray), otherwise one spare
            ' of the switchboard's colour. These spares are the slots the old children are later
            ' dropped into.
            For i As Integer = 0 To waysValue - 1
                If swb.type = 3 Then
                    Dim s0 As New ElectricalOMCommon.spare With {.Color = Color.Sienna}
                    new_db.Nodes.Add(s0)
                    Dim s1 As New ElectricalOMCommon.spare With {.Color = Color.Black}
                    new_db.Nodes.Add(s1)
                    Dim s2 As New ElectricalOMCommon.spare With {.Color = Color.Gray}
                    new_db.Nodes.Add(s2)
                Else
                    Dim s As New ElectricalOMCommon.spare With {.Color = swb.Color}
                    new_db.Nodes.Add(s)
                End If

            Next
        End If
        Dim ph As ElectricalOMCommon.Tree.TreeNode = swb.Parent
        Dim e As Integer = swb.Index
        swb.Collapse()

        ' Spares are not copied, since the new DB already has fresh spares. Each copy remembers
        ' its old WaysPosition so custom way labels can be written back later.
        Dim old_ways As New List(Of element)
        For Each v As element In swb.Nodes
            If TypeOf v Is ElectricalOMCommon.spare Then Continue For
            Dim j_element As element = copy_any(v, True, True)


            j_element._tmp_way_possition = v.WaysPosition
            old_ways.Add(j_element)
        Next


        Dim Undo_steps As String = "Convert Switchboard to DB"
        If Not drv_is_swb Then Undo_steps = "Convert DB to Switchboard"

        ' Forced position lock stays on until after the final layouts and is released near the
        ' end.
        PelmeRa.Layouts.Algo._possition_locked_FORCE = True
        Dim in_Operation As Integer = BeginUndo(Undo_steps, True, False)


        ' Under a switchboard parent, new_db is appended. The old node is removed here only for
        ' busbar trunking sections; otherwise the paste-with-replace path below swaps it in.
        If TypeOf ph Is db AndAlso CType(ph, db).isSwitchboard Then
            If CType(ph, db).BusBarTrunkingSection Then
                swb.Remove()
            End If
            ph.Nodes.Add(new_db)
        Else
            ' The old node's slot is first refilled with spares: one for type 1 and three coloured
            ' ones otherwise. new_db then goes in front of them and the following spares are
            ' removed.
            swb.Remove()

            If swb.type = 1 Then
                Dim s As New ElectricalOMCommon.spare With {.__color = swb.Color}
                ph.Nodes.Insert(e, s)
            Else
                Dim s0 As New ElectricalOMCommon.spare With {.__color = Color.Sienna}
                ph.Nodes.Insert(e, s0)
                Dim s1 As New ElectricalOMCommon.spare With {.__color = Color.Black}
                ph.Nodes.Insert(e + 1, s1)
                Dim s2 As New ElectricalOMCommon.spare With {.__color = Color.Gray}
                ph.Nodes.Insert(e + 2, s2)
            End If



            ' Example for type 3 at index 4: spares sit at 4,5,6, new_db inserted at 4 pushes them
            ' to 5,6,7, and three RemoveAt(5) calls leave new_db alone at index 4.
            ph.Nodes.Insert(e, new_db)
            ph.Nodes.RemoveAt(e + 1)
            If swb.type = 3 Then
                ph.Nodes.RemoveAt(e + 1)
                ph.Nodes.RemoveAt(e + 1)
            End If
        End If

        ' Undo tracking is off on the new node until EndUndo, so the handler calls and child moves
        ' below are not recorded as separate steps.
        new_db.ExtendedTag._undo_active = False
        If new_db.useIncomerSC Then
            new_db.Tag.Source.IncomerSCHandler()
        End If

        If new_db.useIncomerEarth Then
            new_db.Tag.Source.IncomerEarthHandler()
        End If

        If new_db.use_isolating_switch Then
            new_db.Tag.Source.IncomerIsolatorHandler()
        End If

        If new_db.useIncomerSPD Then
            new_db.Tag.Source.IncomerSPDHandler()
        End If


        ' Restores the layout options read from the original node before it was detached.
        CType(new_db.ExtendedTag, LayoutOM).CompactedMode = declare_out_mode
        CType(CType(new_db.ExtendedTag, LayoutOM), GroupOM).Small3ph = sm3ph


        ' Regrow is held off while children are moved in, then re-enabled with this token and run
        ' once.
        Dim Render1 = CType(CType(new_db.ExtendedTag, LayoutOM), ExposedLayoutOM).DisableRegrow()
        ' Switchboard to DB: each copied child replaces the first free spare slot that fits. DB to
        ' switchboard: children are simply appended.
        For Each g As element In old_ways
            If drv_is_swb Then
                For h As Integer = 0 To new_db.Nodes.Count - 1
                    Dim double_exit_point As Boolean = False
                    If TypeOf new_db.Nodes(h) Is ElectricalOMCommon.spare Then
                        ' A type 3 child needs a Sienna spare followed by two more spares, and the
                        ' h <= Count-3 check keeps h+1 and h+2 in range. A type 1 child needs a
                        ' spare of its own colour.
                        If g.type = 3 AndAlso h <= new_db.Nodes.Count - 3 Then
                            If CType(new_db.Nodes(h), ElectricalOMCommon.spare).Color = Color.Sienna AndAlso TypeOf new_db.Nodes(h + 1) Is ElectricalOMCommon.spare AndAlso TypeOf new_db.Nodes(h + 2) Is ElectricalOMCommon.spare Then

                                double_exit_point = True

                            End If

                        ElseIf g.type = 1 AndAlso g.Color = CType(new_db.Nodes(h), ElectricalOMCommon.spare).Color Then
                            double_exit_point = True
                        End If
                    End If
                    ' A three-phase child takes the place of three spares, hence three removals at
                    ' the same index before the insert.
                    If double_exit_point Then
                        new_db.Nodes.RemoveAt(h)
                        If g.type = 3 Then
                            new_db.Nodes.RemoveAt(h)
                            new_db.Nodes.RemoveAt(h)
                        End If
                        new_db.Nodes.Insert(h, g)

                        g.ExtendedTag._undo_active = False

                        Exit For
                    End If
                Next
            Else
                new_db.Nodes.Add(g)
                g.ExtendedTag._undo_active = False
            End If
        Next
        Dim ex_tag As LayoutOM = CType(new_db.ExtendedTag, LayoutOM)

        ' Both regrow calls must stay together after the loop; a single regrow then covers all the
        ' inserted children.
        CType(ex_tag, ExposedLayoutOM).EnableRegrow(Render1)

        CType(ex_tag, ExposedLayoutOM).Regrow()

        ' The same condition under which new_db was only appended above. The paste-with-replace
        ' handler is driven through the shared drop and target fields, with new_db replacing swb,
        ' and the fields are cleared afterwards.
        If TypeOf ph Is db AndAlso CType(ph, db).isSwitchboard AndAlso Not CType(ph, db).BusBarTrunkingSection Then

            Functions._MainForm.e_dropnode = Nothing
            Functions._MainForm.e_targetnode = Nothing
            Functions._MainForm.e_dropnode = new_db
            Functions._MainForm.e_targetnode = swb
            TreeView1.RaiseStopPastingTree()
            SkipTreeSelect = False

            AboveToolStripMenuItem_Click(ΕπικόλησηΜεΑντικατάστασηToolStripMenuItem, Nothing)
            Functions._MainForm.e_dropnode = Nothing
            Functions._MainForm.e_targetnode = Nothing
        End If

        ' Writes each way's saved position text back as a custom label, looked up through the
        ' group's real index for that node.
        If has_custom_ways Then
            new_db.Tag.Internal.CustomWays = has_custom_ways
            For Each q As element In new_db.Nodes
                Dim ss As CustomFeeder = new_db.Tag.Internal
                Dim tmp_grp As GroupOM = CType(new_db.Tag, GroupOM)
                Dim ssm As Integer = CInt(tmp_grp._find_real_index_from_node_index(q, new_db))
                Dim cnt As Integer = 0
                Dim tbf As LabelRectangle = DirectCast(ss.WayShapes(ssm, cnt), LabelRectangle)
                Dim f As String = q._tmp_way_possition
                If q.type = 3 Then
                    ' Three comma-separated parts label the three phases, and a prefix before a
                    ' dot in the first part is reused. Example: "2.1,2,3" gives "2.1", "2.2",
                    ' "2.3". With Small3ph or any other format, all three labels get the whole
                    ' text.
                    If f.Contains(",") AndAlso f.Split(",").Length = 3 AndAlso Not tmp_grp.Small3ph Then
                        tbf._customText = f.Split(",")(0)

                        Dim pr = ""
                        If tbf._customText.Contains(".") Then pr = tbf._customText.Split(".")(0) & "."
                        DirectCast(ss.WayShapes(ssm + 1, cnt), LabelRectangle)._customText = pr & f.Split(",")(1)
                        DirectCast(ss.WayShapes(ssm + 2, cnt), LabelRectangle)._customText = pr & f.Split(",")(2)
                    Else
                        tbf._customText = f
                        DirectCast(ss.WayShapes(ssm + 1, cnt), LabelRectangle)._customText = f
                        DirectCast(ss.WayShapes(ssm + 2, cnt), LabelRectangle)._customText = f
                    End If
                Else
                    tbf._customText = f
                End If

            Next
            UpdateWayLabels(new_db, False)
        End If

        ElectricalOMCommon.Functions.DisableAutoSave = False
        SkipTreeSelect = False
        TreeView1.SelectedNode = new_db
        TreeView1.EndUpdate()
        ' Closing the undo operation before re-enabling tracking on the copied children and new_db
        ' keeps their earlier changes out of the history.
        EndUndo(in_Operation)

        For Each q As element In old_ways
            q.ExtendedTag._undo_active = True
        Next
        new_db.ExtendedTag._undo_active = True

        ' Applies fixed sizing to the new node's circuit. Any failure is silently ignored, so the
        ' conversion still completes.
        Try
            Dim cs = new_db.ExtendedTag.Internal
            CType(cs.ref, CircuitOM).IsManualMode = True
            CType(cs, CustomFeeder).ResetHeightWidth()
            CType(cs.ref.Group, LayoutOM).FinalCircuitStandardBreadth = 4
            CType(cs.ref.Group, LayoutOM).WayWidth = 1.5
            CType(cs.ref.Group, LayoutOM).SetBreadth(0, True)
        Catch ex As Exception

        End Try

        ' The new node is laid out first, then its parent, so the parent sees the node's final
        ' size.
        new_db.ExtendedTag._RunLayout()


        ph.ExtendedTag._RunLayout()

        ' Released only after the layouts above have run under the forced lock.
        PelmeRa.Layouts.Algo._possition_locked_FORCE = False
        TreeView1.RaiseStopPastingTree()
        updatecalcs(False)

        ' Relies on SelectedNode having been set to new_db above.
        TreeView1.SelectedNode.Expand()
        TreeView1.SelectedNode.EnsureVisible()
        TreeView1.ZoomToNode(new_db, False)


        _schematics_control._ptr_root.EnableRedraw(old_render, True)
        is_save()

        flag_do_refresh_panel = True
        Me.Cursor = Cursors.Default
        Return new_db
    End Function


    ''' <summary>
    ''' Returns a new element with its Floating flag inverted, placed where el was. Unlike the DB
    ''' conversion, el's children are not copied over.
    ''' </summary>
    Public Function MakeFloatingLoadFromNormalLoad(el As element, Optional from_out As Boolean = False) As element

        Me.Cursor = Cursors.WaitCursor
        TreeView1.BeginUpdate()
        ElectricalOMCommon.Functions.DisableAutoSave = True
        SkipTreeSelect = True

        ' Read before new_db is built; it picks the undo label.
        Dim drv_isfloat As Boolean = el.Floating

        TreeView1.RaiseStartPastingTree()

        Dim old_render As Object = __schematics_control._ptr_root.DisableRedraw()


        ' Conductor drawing events are suppressed until just after EndUndo.
        ElectricalOMCommon.Functions.SkipRaiseDrawConductor = True

        Dim ph As ElectricalOMCommon.Tree.TreeNode = el.Parent
        Dim e As Integer = el.Index



        Dim new_db As New element
        new_db._mirror(el)

        new_db.Key = el.Key
        new_db.Name = el.Name
        new_db.Rvt_Key = el.Rvt_Key

        ' The Revit kind string follows the new floating state: "1:3" when floating and "1:0"
        ' otherwise.
        new_db.Floating = Not el.Floating
        If new_db.Floating Then
            new_db.Rvt_EOM_Kind = "1:3"
        Else
            new_db.Rvt_EOM_Kind = "1:0"
        End If
        Dim Undo_steps As String = "Convert Floating to Normal element"
        If Not drv_isfloat Then Undo_steps = "Convert Normal to Floating element"


        Dim in_Operation As Integer = BeginUndo(Undo_steps, True, False)

        ' The normal position lock is released for the splice and set back to True after the
        ' parent layout, whatever its earlier value.
        PelmeRa.Layouts.Algo._possition_locked = False

        ' The same splice as in the DB conversion: append under a switchboard parent, otherwise
        ' refill the slot with spares and put new_db in the first one.
        If TypeOf ph Is db AndAlso CType(ph, db).isSwitchboard Then
            If CType(ph, db).BusBarTrunkingSection Then
                el.Remove()
            End If
            ph.Nodes.Add(new_db)
        Else
            el.Remove()

            If el.type = 1 Then
                Dim s As New ElectricalOMCommon.spare With {.__color = el.Color}
                ph.Nodes.Insert(e, s)
            Else
                Dim s0 As New ElectricalOMCommon.spare With {.__color = Color.Sienna}
                ph.Nodes.Insert(e, s0)
                Dim s1 As New ElectricalOMCommon.spare With {.__color = Color.Black}
                ph.Nodes.Insert(e + 1, s1)
                Dim s2 As New ElectricalOMCommon.spare With {.__color = Color.Gray}
                ph.Nodes.Insert(e + 2, s2)
            End If

            ph.Nodes.Insert(e, new_db)
            ph.Nodes.RemoveAt(e + 1)
            If el.type = 3 Then
                ph.Nodes.RemoveAt(e + 1)
                ph.Nodes.RemoveAt(e + 1)
            End If
        End If
        ' Re-raises the hidden-conductor state on the new element while conductor drawing is still
        ' suppressed.
        If new_db.HideConductor Then
            new_db.RaiseHideConductor()
        End If

        new_db.ExtendedTag._undo_active = False

        ' Under a non-trunking switchboard, new_db replaces el through the paste-with-replace
        ' handler, using the shared drop and target fields.
        If TypeOf ph Is db AndAlso CType(ph, db).isSwitchboard AndAlso Not CType(ph, db).BusBarTrunkingSection Then

            Functions._MainForm.e_dropnode = Nothing
            Functions._MainForm.e_targetnode = Nothing
            Functions._MainForm.e_dropnode = new_db
            Functions._MainForm.e_targetnode = el
            TreeView1.RaiseStopPastingTree()
            SkipTreeSelect = False

            AboveToolStripMenuItem_Click(ΕπικόλησηΜεΑντικατάστασηToolStripMenuItem, Nothing)
            Functions._MainForm.e_dropnode = Nothing
            Functions._MainForm.e_targetnode = Nothing
        End If

        ElectricalOMCommon.Functions.DisableAutoSave = False
        SkipTreeSelect = False
        TreeView1.SelectedNode = new_db
        TreeView1.EndUpdate()
        EndUndo(in_Operation)
        ' Undo tracking is restored only after EndUndo, like in the DB conversion.
        ElectricalOMCommon.Functions.SkipRaiseDrawConductor = False
        new_db.ExtendedTag._undo_active = True

        ' The kind-change handler runs outside the undo operation with the phase found for the new
        ' node.
        Dim drv_phase As ElectricalOMCommon.Elements.Phase = element._find_phase(new_db)
        new_db.Tag.ChangeOfKindHandler(drv_phase)




        ph.ExtendedTag._RunLayout()

        PelmeRa.Layouts.Algo._possition_locked = True


        TreeView1.RaiseStopPastingTree()
        updatecalcs(False)
        new_db.RefreshNote(False)
        ' Text and colour are copied from el after the note refresh, so the tree entry shows the
        ' original load's text and colour.
        new_db.Text = el.Text
        new_db.ForeColor = el.ForeColor

        TreeView1.SelectedNode.Expand()
        TreeView1.SelectedNode.EnsureVisible()
        TreeView1.ZoomToNode(new_db, False)
        _schematics_control._ptr_root.EnableRedraw(old_render, True)
        is_save()

        flag_do_refresh_panel = True

        Me.Cursor = Cursors.Default

        Return new_db
    End Function

    ''' <summary>
    ''' Adds an undo item for node, passing the same node as both the before and the after argument
    ''' of the replace action.
    ''' </summary>
    Public Sub RecordTieEndForUndo(node As element)
        Me.AddUndoItem(New ReplacePropertiesUndoAction(Me, node, node))
    End Sub
End Class
