' Manages the circuit ways of distribution boards and the defaults given to new circuits.
' ChangeWays resizes a board. Shrinking deletes circuits beyond the new last way after the user
' confirms, and growing appends spare slots with phase colors. When the count changes, that work
' runs inside one undo step with schematic redraw suspended, and the ways are renumbered at the
' end. IncreaseWays appends spares without undo or redraw handling. The remaining methods set
' phase color, cable display, cable IDs and protective devices on new elements, and open the
' supply editor, refreshing calculations and selection on OK.
Imports ElectricalOMCommon
Imports PelmeRa
Imports PelmeRa.Electrical2OMeditionFunctions
Imports PelmeRa.EOMFunctions
Imports ElectricalOM.shape
Imports Newtonsoft.Json
Imports SchematicsVDF
Imports vdraw = MiviTro.Professional.vdPrimaries

Partial Public Class main
    Inherits Form
    Implements Undo.IUndoRedo, Undo.IUndoHistoryOwner


    ''' <summary>
    ''' Returns False with the board unchanged for a missing board, a switchboard, a refused shrink
    ''' or a cancelled confirmation, and True otherwise. ZoomToNodeAllow is switched off while it
    ''' runs and restored from the follow-selection button on every exit after this point.
    ''' </summary>
    Public Function ChangeWays(db As db, new_ways_value As Integer) As Boolean
        If db Is Nothing Then Return False
        If db.isSwitchboard Then Return False
        TreeView1.ZoomToNodeAllow = False

        Dim _guid As Guid = Guid.Empty
        Dim redraw As Boolean
        Dim OM As PelmeRa.Primitives.CircuitOM
        Dim current_ways, new_ways As Integer
        Dim undo_index As Integer
        ' Ways are counted in single-phase slots. For example, a three-phase board (type 3) going
        ' from 12 to 14 ways gives current_ways 36 and new_ways 42, so six spares are added.
        current_ways = (db.ways_value * db.type)
        new_ways = (new_ways_value * db.type)

        ' -1 is not a DialogResult member, so it marks that no confirmation was shown. The growing
        ' branch below only runs while result is still -1, that is when the ways did not decrease.
        Dim result As DialogResult = -1
        Dim previous_ways_value As Integer = db.ways_value
        ' Before shrinking, any multi supplied equipment in the slot range being removed blocks
        ' the change entirely.
        If new_ways < current_ways Then
            'Remove selected nodes and fix...
            If CType(db.Tag, PelmeRa.Primitives.GroupOM)._has_switchboard_in_range(new_ways, current_ways) Then
                MessageBox.Show("Multi supplied equipment must be removed before decreasing the number of ways.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                new_ways = current_ways
                TreeView1.Select()
                Cursor = Cursors.Default
                TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                Return False
            Else
                If lang = "_en" Then
                    result = MessageBox.Show("Circuits will be deleted if they occupy a number way that is larger than the selection...", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                Else
                    result = MessageBox.Show("Πρόκειται να διαγραφούν τα τελευταία στοιχεία...", "Μήνυμα", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                End If
                Cursor = Cursors.WaitCursor
                If result = DialogResult.OK Then
                    ' Redraw suspension and the undo step start only when the value really
                    ' changes. The returned guid is kept so redraw can be re-enabled once all
                    ' edits are done.
                    If db.ways_value <> new_ways_value Then
                        redraw = True
                        _guid = _schematics_control._ptr_root.DisableRedraw()
                        undo_index = BeginUndo("Board ways", True, False)
                    End If
                    If redraw Then
                        TreeView1.BeginUpdate()
                        ' Removals are collected first and done in a second loop, because removing
                        ' from db.Nodes while enumerating it would break the For Each. A circuit
                        ' goes when its next_way exceeds the new count, e.g. at 10 ways a circuit
                        ' ending on way 11 is removed.
                        Dim nodessum As New List(Of element)
                        For Each el As element In db.Nodes
                            If el.next_way > new_ways_value Then
                                nodessum.Add(el)
                            End If
                        Next
                        For Each el As element In nodessum
                            db.Nodes.Remove(el)
                        Next
                        FixDBWaysEnd(db, False)
                        TreeView1.EndUpdate()
                        is_save()
                    End If
                Else
                    new_ways = current_ways
                    TreeView1.Select()
                    Cursor = Cursors.Default
                    TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                    Return False
                End If
            End If
        End If

        Cursor = Cursors.WaitCursor
        If result = -1 Then
            If db.ways_value <> new_ways_value Then
                redraw = True
                If _guid = Guid.Empty Then
                    _guid = _schematics_control._ptr_root.DisableRedraw()
                End If
                undo_index = BeginUndo("Board ways", True, False)
            End If
        End If
        ' ww starts at the old way count as a Double so fractional steps of 1/type can be added
        ' per spare.
        Dim ww As Double = db.ways_value
        db.ways_value = new_ways_value
        OM = db.ExtendedTag
        If OM IsNot Nothing AndAlso OM.Document IsNot Nothing Then
            OM.Document.Redraw(True)
        End If
        ' Three-phase boards start the spare color cycle at Sienna. Single-phase boards use the
        ' board's own color for every spare.
        Dim __color As Color = Color.Sienna
        If db.type = 1 Then __color = db._color
        If redraw Then
            TreeView1.BeginUpdate()
            ' When decreasing, current_ways is larger than new_ways, so this loop adds nothing.
            For i As Integer = current_ways To new_ways - 1
                Dim spare As New spare With {
                    .DC = db.DC,
                    .CTE = db.CTE,
                    .type = 1,
                    ._Description = SpareTxt
                }
                ' Example for type 3 growing from 12 ways: ww becomes 12.333, 12.667 and 13.0, and
                ' the ceilings of ww-0.1 are 13, 13 and 13. The three spares therefore share way
                ' 13. The 0.1 offset stops a sum of thirds that lands slightly above a whole
                ' number from spilling into the next way.
                ww += 1 / db.type
                spare.next_way = CInt(Math.Ceiling(ww - 0.1))
                spare._color = __color
                ' On three-phase boards each spare takes the next color in Sienna, Black, Gray,
                ' one per phase of a way.
                If db.type = 3 Then
                    If __color = Color.Sienna Then
                        __color = Color.Black
                    ElseIf __color = Color.Black Then
                        __color = Color.Gray
                    ElseIf __color = Color.Gray Then
                        __color = Color.Sienna
                    End If
                End If
                db.Nodes.Insert(db.Nodes.Count, spare)
                element.SetNodeText(spare, False, Nothing, False)
                spare.RefreshNote(False)
            Next
            FixDBWaysEnd(db, False)
            TreeView1.EndUpdate()
        End If
        ' Way numbering is rebuilt after spares are added or circuits removed, and before EndUndo
        ' closes the step begun above.
        db._FixDBWays(True)
        EndUndo(undo_index)

        If _guid <> Guid.Empty Then
            _schematics_control._ptr_root.EnableRedraw(_guid, True)
        End If
        isSave = "*"
        db.EnsureVisible()
        TreeView1.Select()
        TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
        ' Recalculation only follows a confirmed shrink, the only path that deletes circuits.
        If result = DialogResult.OK Then
            updatecalcs(False)
        End If
        Cursor = Cursors.Default
        Return True
    End Function

#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Appends spares up to the new count without undo, redraw suspension or next_way numbering,
    ''' and always returns 0. The limit tests the board's current ways_value, so a board already
    ''' above 48 is left unchanged. When Ways is not larger than the current count, the loop adds
    ''' nothing.
    ''' </summary>
    Friend Function IncreaseWays(db As db, Ways As Integer)
#Enable Warning IDE1006 ' Naming Styles
        Dim result As Integer = 0
        Dim current_ways As Integer
        Dim new_ways As Integer
        current_ways = (db.ways_value * db.type)
        new_ways = (Ways * db.type)

        If db.ways_value > 48 Then Return 0
        db.ways_value = Ways
        Dim k As Integer = 0
        For i As Integer = current_ways To new_ways - 1
            Dim spare As New spare
            spare.type = 1
            spare.DC = db.DC
            spare.CTE = db.CTE
            spare._Description = SpareTxt

            ' k cycles 0, 1, 2, so spares get Sienna, Black and Gray in turn. The cycle starts at
            ' Sienna whatever colors are already on the board.
            If db.type = 3 Then
                If k = 0 Then
                    spare.Color = Color.Sienna
                    k = 1
                ElseIf k = 1 Then
                    spare.Color = Color.Black
                    k = 2
                ElseIf k = 2 Then
                    spare.Color = Color.Gray
                    k = 0
                End If
            Else
                spare.Color = db.Color
            End If
            db.Nodes.Insert(db.Nodes.Count, spare)
            element.SetNodeText(spare, False, Nothing, False)
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Continues the phase color cycle for a single-phase element appended to a non-empty
    ''' three-phase switchboard that is not a UPS or rectifier, based on the board's last node. For
    ''' example, a Black last node gives Gray. After a three-phase last node the cycle restarts at
    ''' Sienna, and a last node with none of the three colors leaves the element's color unchanged.
    ''' </summary>
    Public Sub FixColorForSwitchBoardInsetion(swb As db, element As element)
        If swb.isSwitchboard AndAlso swb.type = 3 AndAlso element.type = 1 AndAlso Not swb.IsUPS AndAlso Not swb.IsRectifier AndAlso swb.Nodes.Count > 0 Then
            Dim lastnode As element = swb.Nodes(swb.Nodes.Count - 1)
            If lastnode.type = 3 Then
                element.__color = Color.Sienna
            ElseIf lastnode.Color = Color.Sienna Then
                element.__color = Color.Black
            ElseIf lastnode.Color = Color.Black Then
                element.__color = Color.Gray
            ElseIf lastnode.Color = Color.Gray Then
                element.__color = Color.Sienna
            End If
        End If
    End Sub

    ''' <summary>
    ''' The display scheme is copied only when the combo has a selection, since SelectedIndex is -1
    ''' otherwise. Cable IDs take the next number: with TotalDbs at 4 a board gets "c-d-5", and any
    ''' other element gets a "c-f-" ID numbered from TotalFCs.
    ''' </summary>
    Public Sub SetDefaultOptions(element As element)
        element._ShowLength = Options.CheckBoxShowLength.Checked
        If Options.ComboBoxCableDisplayScheme.SelectedIndex >= 0 Then element._CableDisplayShceme = Options.ComboBoxCableDisplayScheme.SelectedIndex
        If TypeOf element Is db Then
            element._CableID = "c-d-" + CStr(TotalDbs + 1)
        Else
            element._CableID = "c-f-" + CStr(TotalFCs + 1)
        End If
    End Sub

    ''' <summary>
    ''' Applies the board's way rule at position index to element. This happens only when rules are
    ''' enabled on both the board and its predefined ways and the board has more than index nodes.
    ''' </summary>
    Public Sub SetDefaultDevice(element As element, index As Integer, db As db)
        If db IsNot Nothing Then
            If db.EnableWayRules AndAlso db.PredefWays._enable_way_rules AndAlso db.Nodes.Count > index Then
                Dim wayindex As Integer = -1
                Dim pinindex As Integer = 0
                ' wayindex rises once per pass, so it equals i and ends at index, and rules map to
                ' nodes by position. For example, index 2 checks nodes 0 to 2 against rules 0 to 2
                ' and then applies rule 2. Nodes with no rule at their position are not checked.
                For i As Integer = 0 To index
                    wayindex += 1
                    If wayindex < db.PredefWays._way_rules.Count() Then
                        Dim wayrule As db.WayRule = db.PredefWays._way_rules(wayindex)
                        Dim elem As element = db.Nodes(i)
                        ' On a board that is not a switchboard, a phase mismatch at an earlier
                        ' position stops the method without applying anything. A three-phase node
                        ' in a single-phase rule slot always stops it. A single-phase node in a
                        ' three-phase slot stops it unless that node and the next two are all
                        ' spares. The count test comes first so the i+1 and i+2 reads stay in
                        ' range.
                        If elem.type = 3 AndAlso wayrule.WayType = 1 Then
                            If Not db.isSwitchboard Then Return
                        ElseIf elem.type = 1 AndAlso wayrule.WayType = 3 Then
                            If Not db.isSwitchboard Then
                                If db.Nodes.Count <= i + 2 OrElse db.Nodes(i).TreeNodeType <> Tree.TreeNode.EnumTreeNodeType.spare OrElse db.Nodes(i + 1).TreeNodeType <> Tree.TreeNode.EnumTreeNodeType.spare OrElse db.Nodes(i + 2).TreeNodeType <> Tree.TreeNode.EnumTreeNodeType.spare Then
                                    Return
                                End If
                            End If
                        End If

                    End If
                Next
                If db.PredefWays._way_rules.Count > wayindex AndAlso wayindex >= 0 Then
                    Dim wayrule As db.WayRule = db.PredefWays._way_rules(wayindex)
                    ' A rule is applied only when its WayType matches the element's type.
                    If wayrule.WayType = element.type Then
                        element._useCPD = wayrule.Protect
                        If wayrule.Protect Then
                            element._PDSCId = wayrule.DeviceId
                            If wayrule.DeviceSettings IsNot Nothing Then
                                element.DeviceSettings = DeviceIn.CopySettings(wayrule.DeviceIn, wayrule.DeviceSettings, True)
                            End If
                            If wayrule.RCBO_Type IsNot Nothing Then
                                element._rcbo_type = wayrule.RCBO_Type
                            End If
                            If wayrule.Poles > 0 Then
                                element._CPDPoles = wayrule.Poles
                            End If
                        End If
                        element._use_rcd = wayrule.HasRCD
                        ' A missing RCDId falls back to the project default RCD. Adjustment values
                        ' of zero or less leave the element's existing values in place.
                        If wayrule.HasRCD Then
                            If wayrule.RCDId Is Nothing Then
                                element._RCDId = ProjectData.DefaultDeviceIdRCD()
                            Else
                                element._RCDId = wayrule.RCDId
                            End If
                            If wayrule.RCD_AdjIn > 0 Then element._Inn_RCD = wayrule.RCD_AdjIn
                            If wayrule.RCD_AdjIDn > 0 Then element._IDn_RCD = wayrule.RCD_AdjIDn
                            If wayrule.RCD_AdjSec > 0 Then element._RCDAdjustableSec = wayrule.RCD_AdjSec
                            If wayrule.RCD_Type IsNot Nothing Then element._rcd_classification_type = wayrule.RCD_Type
                        End If
                        element.RaiseCPD()
                        element.RaiseRCD()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The active supply is marked for MV arc flash and given a new ArcCalc before the editor
    ''' opens, so both stay set even if the dialog is cancelled. On OK the arc calculation runs with
    ''' the incident energy, results are recalculated and the supply is reselected. The supply is
    ''' expanded in either case.
    ''' </summary>
    Public Sub ArcFlashStudySupply()
        Dim sup = ActiveSupply
        Dim dlgedit As New editsupply With {
            .new_main = Me,
            .supply = sup
        }
        sup.MVUseArcFlash = True
        sup._ArcCalcMV = New ArcCalc
        dlgedit.fromArcFlashStudy = True
        Dim preferred_series_value As Double
        Dim fuse As Boolean
        Dim Color As Color
        ' Only an OK result enters this block.
        If dlgedit.ShowDialog(Me) = DialogResult.OK Then
            sup.ArcCalcMV.cal(preferred_series_value, Color,
                              sup.ArcCalcMV.Incident_Energy(Nothing),
                              fuse)
            updatecalcs(False)
            If TreeView1.SelectedNode IsNot Nothing Then
                TreeView1.SelectedNode.EnsureVisible()
            End If
            is_save()
            ' Clearing the selection first makes the next assignment a change even when that node
            ' was already selected.
            TreeView1.SelectedNode = Nothing
            TreeView1.SelectedNode = sup
        End If
        ActiveSupply.Expand()
    End Sub

    Public Sub EditSourceFromOut()
        Try
            ' The selection is captured before the dialog so it can be restored afterwards. Any
            ' exception from the dialog or the recalculation is caught and discarded.
            Dim Current As Tree.TreeNode = TreeView1.SelectedNode
            Dim sup = ActiveSupply
            Using dlgedit As New editsupply With {
                .new_main = Me,
                .supply = sup
            }
                If dlgedit.ShowDialog(Me) = DialogResult.OK Then
                    updatecalcs(False)
                    If TreeView1.SelectedNode IsNot Nothing Then
                        TreeView1.SelectedNode.EnsureVisible()
                    End If
                    is_save()
                    ' Same clear-then-set step as in ArcFlashStudySupply, restoring the node
                    ' selected before the dialog.
                    TreeView1.SelectedNode = Nothing
                    TreeView1.SelectedNode = Current
                End If
            End Using
        Catch ex As Exception
        End Try
    End Sub

End Class
