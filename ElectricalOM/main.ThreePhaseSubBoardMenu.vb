' Inserts a three-phase split distribution board into the project tree. It goes into a board, at a
' chosen spare way, or, from the EDB menu, in place of the selected group or board. The single
' click handler first checks that three consecutive free ways exist, starting at an L1 (Sienna)
' way. It then builds and configures the new board with its own spare ways and splices it into the
' tree inside an undo block. Finally it refreshes selection, zoom, redraw, calculations and the
' save state. Redraw and tree zooming are suspended from the end of validation until that final
' refresh.
Imports System
Imports DevExpress.XtraBars.Ribbon
Imports MiviTro.Geometry
Imports SchematicsVDF
Imports CustomVDFObjects
Imports PelmeRa
Imports PelmeRa.Primitives
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Electrical2OMeditionFunctions

Partial Public Class main
	Inherits Form
	Implements Undo.IUndoRedo, Undo.IUndoHistoryOwner

	''' <summary>
	''' Both menu items share this handler. An item whose Tag is set is treated as the EDB-menu
	''' variant, which replaces the selected node instead of filling spare ways. All validation
	''' exits happen before redraw is disabled, so those paths need no cleanup.
	''' </summary>
	Private Sub PhNToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemEDBMenu3PH.Click, EM3PhNToolStripMenuItem.Click
		If TreeView1.SelectedNode Is Nothing Then Exit Sub

		Dim undo_ind As Integer
		Dim failed_ind As Integer = 0
		Dim match_ind As Integer = 0


		Dim is_from_edb_menu As Boolean = sender.Tag IsNot Nothing AndAlso TypeOf sender Is ToolStripItem
		If is_from_edb_menu Then
			sender = sender.Tag
		End If

		If is_from_edb_menu = False AndAlso
		  TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
			' Looks for three consecutive free spare ways whose first is the L1 way (Sienna).
			' An RCD child breaks a run, since the three ways are removed as a block.
			For Each start As Tree.TreeNode In TreeView1.SelectedNode.Nodes
				If start.Name.StartsWith("RCD") Then failed_ind = 0 : Continue For

				' failed_ind counts the current run. A free Sienna spare restarts it at 1 and
				' records its index, following free spares extend it, and anything else resets it.
				' Example: free Sienna, Black and Gray spares at 4, 5 and 6 give counts 1, 2, 3
				' and match_ind 4. A non-Sienna spare with no run open leaves the count at 0.
				If start.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.spare AndAlso TypeOf start Is spare AndAlso DirectCast(start, spare).OccupiedBySwitchboard = False Then
					If DirectCast(start, element).Color = Color.Sienna Then

						failed_ind = 1
						match_ind = start.Index
					ElseIf failed_ind > 0 Then
						failed_ind += 1
					End If
				Else
					failed_ind = 0
				End If


				If failed_ind = 3 Then Exit For
			Next

			' A switchboard skips this check because the new board is appended to it as a child
			' instead of taking over ways.
			If TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db AndAlso DirectCast(TreeView1.SelectedNode, DB).isSwitchboard = False AndAlso
				 failed_ind <> 3 Then
				If lang = "_en" Then
					System.Windows.Forms.MessageBox.Show("No available way found" & vbNewLine & "Increase the number of ways", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
				Else
					System.Windows.Forms.MessageBox.Show("Δεν βρέθηκε ελεύθερη θέση." & vbNewLine & "Αυξήστε τις θέσεις του Πίνακα.", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
				End If

				' The context menu and insert drop-down are closed so the user is returned to the
				' tree after the message.
				TreeView1.ContextMenuStrip.Hide()
				InsertToolStripMenuItem.HideDropDown()
				TreeView1.Visible = True


				Exit Sub
			End If
		ElseIf is_from_edb_menu = False AndAlso TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.spare Then
			If DirectCast(TreeView1.SelectedNode, spare).Color <> Color.Sienna Then
				If lang = "_en" Then
					System.Windows.Forms.MessageBox.Show("Please choose L1 phase", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
				Else
					System.Windows.Forms.MessageBox.Show("Παρακαλώ επιλέξτε L1 φάση", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
				End If
				Exit Sub
			End If
			' The two positions after the selected way must exist and be free spares.
			Dim sel_ind As Integer = TreeView1.SelectedNode.Index
			Dim sel_group As Tree.TreeNode = TreeView1.SelectedNode.Parent
			' Example: selecting index 6 checks 7 and 8. With only 8 children, index 8 is out of
			' range and the insert is refused.
			For k As Integer = sel_ind + 1 To sel_ind + 2
				If k >= sel_group.Nodes.Count OrElse Not (sel_group.Nodes(k).TreeNodeType = Tree.TreeNode.EnumTreeNodeType.spare AndAlso TypeOf sel_group.Nodes(k) Is spare AndAlso DirectCast(sel_group.Nodes(k), spare).OccupiedBySwitchboard = False) Then
					If lang = "_en" Then
						System.Windows.Forms.MessageBox.Show("No available way found" & vbNewLine & "Increase the number of ways", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
					Else
						System.Windows.Forms.MessageBox.Show("Δεν βρέθηκε ελεύθερη θέση." & vbNewLine & "Αυξήστε τις θέσεις του Πίνακα.", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
					End If
					Exit Sub
				End If
			Next
		End If

		TreeView1.ZoomToNodeAllow = False


		Me.Cursor = Cursors.WaitCursor
		' The key returned here must be passed back to EnableRedraw at the end. No path exits
		' between this point and that call.
		Dim disablekey As Guid = _schematics_control._ptr_root.DisableRedraw

		RootContainer._MouseOverFigure = Nothing

		Dim split_db As New DB
		Dim ind As Integer = 0
		split_db._isSplitDB = True
		split_db._HideConductor = True
		split_db._RCDIncomerId = ProjectData.DefaultDeviceIdRCCB
		split_db.type = 3
		split_db.CPDPoles = 3
		split_db.length = 0.1
		split_db.phaseForSwitchBoard = "L1L2L3"
		split_db.RCD_Backup = Options.CheckBoxRCDBackUp.Checked
		split_db._PlanPrefix = SplitDBTxt

		' Impedance fields start at zero rather than being taken from the selected node.
		split_db.R1 = 0
		split_db.X1 = 0
		split_db.R1_1ph = 0
		split_db.X1_1ph = 0
		split_db.R2 = 0
		split_db.X2 = 0
		split_db.it = 0
		split_db.install_method = 4
		split_db.install_method_code = "3/2/3"
		If lang = "_en" Then split_db.CPC_Installation = "Separate conductor"

		InitMaxTemp(split_db)

		split_db.useCPD = False

		Dim selected As Tree.TreeNode = TreeView1.SelectedNode
		If TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
			' For a board, DC is inherited only when it is not an inverter. With
			' _TransformerInverter True, DC is False even if the board is DC. Otherwise either the
			' board's DC flag or its transformer DC flag turns DC on.
			split_db.DC = Not DirectCast(TreeView1.SelectedNode, DB)._TransformerInverter AndAlso (DirectCast(TreeView1.SelectedNode, element).DC Or DirectCast(TreeView1.SelectedNode, DB)._TransformerDC)
			split_db.CTE = DirectCast(TreeView1.SelectedNode, element).CTE OrElse DirectCast(TreeView1.SelectedNode, DB)._TransformerCTE

		ElseIf TypeOf TreeView1.SelectedNode Is element Then
			split_db.DC = DirectCast(TreeView1.SelectedNode, element).DC
			split_db.CTE = DirectCast(TreeView1.SelectedNode, element).CTE
		ElseIf TypeOf TreeView1.SelectedNode Is supply Then
			split_db.DC = DirectCast(TreeView1.SelectedNode, supply)._TransformerDC
			split_db.CTE = False
		End If

		' Premises settings come from the first match among the selected supply, the selected
		' board, the selected node's parent board, or the active supply.
		If TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.supply Then
			split_db.PremisesSettings = CType(TreeView1.SelectedNode, supply).PremisesSettings.Clone
		ElseIf TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
			split_db.PremisesSettings = CType(TreeView1.SelectedNode, DB).PremisesSettings.Clone
		ElseIf TreeView1.SelectedNode IsNot Nothing AndAlso TypeOf TreeView1.SelectedNode.Parent Is DB Then
			split_db.PremisesSettings = CType(TreeView1.SelectedNode.Parent, DB).PremisesSettings.Clone
		Else
			split_db.PremisesSettings = Me.ActiveSupply.PremisesSettings.Clone
		End If

		split_db.TimeAmperesCurve = New TimeAmparesCurve(split_db.DeviceInSC, split_db.DeviceSettings, split_db.DC_Ikm, split_db.getParallelProtectionWithDerating, False, 1, split_db, False, False, False)

		split_db.use_isolating_switch = False
		split_db.useIncomerEarth = True

		split_db.setDefault()

		setCableSymbolization(split_db, False, 0, 0, -1)


		If is_from_edb_menu Then
			Dim current As Tree.TreeNode

			current = TreeView1.SelectedNode
			If current.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.group OrElse current.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
				Dim e1 As element = current
				Dim db1 As DB = split_db

				' Mirroring copies the selected node's properties onto the new board. Identity,
				' kind and transformer/rectifier flags are saved first and restored afterwards.
				' The type is forced to 3, so the board keeps its split-board settings while
				' inheriting the rest.
				Dim old_kind As String = db1.kind
				Dim old_street_light As Boolean = db1.StreetLight
				Dim old_transformer_inverter As Boolean = db1._TransformerInverter
				Dim old_transformer_dc As Boolean = db1._TransformerDC
				Dim old_rectifier_type As Integer = db1.RectifierType
				Dim old_key As String = db1.Key
				Dim old_name As String = db1.Name

				If e1.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
					db1._mirror(e1)
				Else
					db1._element_mirror(e1)
				End If

				db1.Key = old_key
				db1.Name = old_name
				db1._type = 3
				db1._kind = old_kind
				db1._TransformerInverter = old_transformer_inverter
				db1.StreetLight = old_street_light
				db1._TransformerDC = old_transformer_dc
				db1.RectifierType = old_rectifier_type

				db1._isSwitchBoard = False
				db1._isSplitDB = True
				db1._HideConductor = True

				db1.__color = e1.Color

				' Each way holds three spares coloured Sienna, Black and Gray in turn. Example:
				' ways_value 4 gives count 11 and twelve spares, with Sienna at indexes 0, 3, 6
				' and 9.
				Dim count As Integer = split_db.ways_value * 3 - 1

				For ind = 0 To count
					Dim sp1 As New spare
					sp1.DC = split_db.DC
					sp1.CTE = split_db.CTE
					sp1._Description = SpareTxt
					sp1.type = 1
					sp1.Color = If(ind Mod 3 = 0, Color.Sienna, If(ind Mod 3 = 1, Color.Black, Color.Gray))
					split_db.Nodes.Add(sp1)
					element.SetNodeText(sp1, False, Nothing, False)
				Next


				Dim node_index As Integer = current.Index

				undo_ind = BeginUndo(db1.kind_description & " replace with", True, False)

				' If the node has no parent board, nothing is replaced and the undo block records
				' no tree change.
				If current.Parent IsNot Nothing Then

					If current.Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
						Dim dbsw As DB = current.Parent
						If dbsw.isSwitchboard Then
							' The switchboard's add/remove handler is suppressed only while the
							' old node is removed. The insertion of the new board runs with the
							' handler active again.
							dbsw.ExtendedTag._disable_circuit_add_remove_handler = True
							current.Remove()
							dbsw.ExtendedTag._disable_circuit_add_remove_handler = False
							dbsw.Nodes.Insert(node_index, db1)
						Else
							current.Remove()
							dbsw.Nodes.Insert(node_index, db1)
							' When the replaced node is of type 1, the two nodes that follow it
							' are also removed. The new board then takes the place of three
							' consecutive positions.
							If DirectCast(current, element).type = 1 Then
								dbsw.Nodes.RemoveAt(node_index + 1)
								dbsw.Nodes.RemoveAt(node_index + 1)
							End If
						End If
					End If

				End If

				EndUndo(undo_ind)

			End If
		Else
			Dim count As Integer = split_db.ways_value * 3 - 1

			For ind = 0 To count
				Dim sp1 As New spare
				sp1.DC = split_db.DC
				sp1.CTE = split_db.CTE
				sp1._Description = SpareTxt
				sp1.type = 1
				sp1.Color = If(ind Mod 3 = 0, Color.Sienna, If(ind Mod 3 = 1, Color.Black, Color.Gray))
				split_db.Nodes.Add(sp1)
				element.SetNodeText(sp1, False, Nothing, False)
			Next

			' Undo tracking on the new board itself is turned off before the undo block starts.
			split_db._prevent_undo_active = True
			undo_ind = BeginUndo("Insert Extension Board", True, False)

			If TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
				If DirectCast(TreeView1.SelectedNode, DB).isSwitchboard Then
					split_db.Color = Color.White
					TreeView1.SelectedNode.Nodes.Add(split_db)
				Else
					' SetDefaultDevice runs while the three spares still sit at match_ind. Each
					' RemoveAt at the same index then takes the next spare, because the later
					' children shift down by one.
					SetDefaultDevice(split_db, match_ind, TreeView1.SelectedNode)

					TreeView1.SelectedNode.Nodes.RemoveAt(match_ind)
					TreeView1.SelectedNode.Nodes.RemoveAt(match_ind)
					TreeView1.SelectedNode.Nodes.RemoveAt(match_ind)
					TreeView1.SelectedNode.Nodes.Insert(match_ind, split_db)
				End If
			ElseIf TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.spare Then
				Dim node_index As Integer = TreeView1.SelectedNode.Index
				Dim group As Tree.TreeNode = TreeView1.SelectedNode.Parent
				SetDefaultDevice(split_db, node_index, group)
				group.Nodes.RemoveAt(node_index)
				group.Nodes.RemoveAt(node_index)
				group.Nodes.RemoveAt(node_index)
				group.Nodes.Insert(node_index, split_db)
			Else
				split_db.Color = Color.White
				TreeView1.SelectedNode.Nodes.Add(split_db)
			End If

			split_db.ExtendedTag.Source.IncomerEarthHandler()
			_activate_for_undo_internal(split_db)

			' kind must be numeric here for CDbl. For a small three-phase parent board, undo
			' tracking on the new board is paused while the parent's bridges and breadth are
			' recomputed, then switched back on.
			If split_db.Parent IsNot Nothing AndAlso split_db.Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
				Dim dbcpd As DB = split_db.Parent
				If dbcpd.kind <> "0" AndAlso CDbl(dbcpd.kind) < 100 AndAlso
						 dbcpd.type = 3 AndAlso CType(dbcpd.ExtendedTag, GroupOM).Small3ph Then
					split_db.Tag._undo_active = False
					dbcpd.ExtendedTag.FixBridges()
					dbcpd.ExtendedTag.SetBreadth(0, True)

					split_db.Tag._undo_active = True
				End If
			End If

			EndUndo(undo_ind)
		End If


		' The small three-phase flag is only ever set on here, never cleared.
		If GlobalData.UseSmall3ph AndAlso TypeOf split_db.Tag Is GroupOM Then
			DirectCast(split_db.Tag, GroupOM).Small3ph = GlobalData.UseSmall3ph
		End If

		TreeView1.ContextMenuStrip.Hide()

		InsertToolStripMenuItem.HideDropDown()

		' SkipTreeSelectEvent keeps the selection change from running the normal select handling.
		' That handling is invoked explicitly at the end, after recalculation.
		TreeView1.SkipTreeSelectEvent = True

		element.SetNodeText(split_db, True, Nothing, True)
		TreeView1.SelectedNode = split_db
		split_db.Expand()

		TreeView1.SkipTreeSelectEvent = False
		' Zooming to the selection is allowed again only when follow-selection is checked.
		TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked

		If TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.IsVisible = False Then TreeView1.SelectedNode.EnsureVisible()
		If ToolStripButtonFollowSelection.Checked Then TreeView1.ZoomToNode(TreeView1.SelectedNode, False)

		' The same key obtained when redraw was disabled releases it here, and drawing resumes.
		_schematics_control._ptr_root.EnableRedraw(disablekey, True)

		updatecalcs(False)
		is_save()
		' The select handling runs last, after recalculation and the save-state update, with the
		' new board as the selected node.
		TreeView1_AfterSelect(TreeView1, New TreeViewEventArgs(TreeView1.SelectedNode))
		Me.Cursor = Cursors.Default
	End Sub

End Class
