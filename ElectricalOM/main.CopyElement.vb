' Copies tree nodes of the electrical model: a floating element with optionally its whole subtree,
' a plain element, or a spare. Each copy starts from a new node or a supplied one. When circuit
' creation is requested, the source's layout object in ExtendedTag is cloned onto the copy. The
' node data is then mirrored, the copy is passed to _apply_unique_id, and its source is recorded.
' Redraw of the layout's document is suspended under a per-call Guid and resumed at the end, and
' downstream copies pause copy preparation and restore it afterwards. When names are copied into a
' freshly created node, check_unique_name_for_paste renames it only if its source is in the main
' form's paste buffer.
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon

Imports MiviTro.Professional.vdObjects
Imports ElectricalOMCommon.Network
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdCollections

Imports System.Security
Imports MiviTro.Professional.ActionUtilities.Utilities
Imports ElectricalOMCommon.Reporting
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Views.Tile
Imports MiviTro.Professional.vdCollections.vdFigures
Imports DevExpress.XtraEditors
Imports ElectricalOMCommon.Circuit
Imports PelmeRa
Imports PelmeRa.Primitives
Imports ElectricalOMCommon.Dialogs
Imports MiviTro.Professional.vdUserFunctionParser
Imports Newtonsoft.Json
Imports MiviTro.Professional.vdPrimaries
Imports ElectricalOMCommon.Undo
Imports MiviTro.SpatialManagers
Imports System.Net.Sockets

Imports ElectricalOMCommon.Functions
Imports MiviTro.Serialize
Imports ElectricalOMCommon.Panels
Imports ElectricalOMCommon.Docklets
Imports ElectricalOMCommon.ImportedTreeview

Imports ExpandableGridView


Partial Public Class main
	Inherits System.Windows.Forms.Form
	Implements IUndoRedo
	Implements IUndoHistoryOwner



	''' <summary>
	''' Returns the filled node. With Overide_to_node that node is filled in place and the paste
	''' name check is skipped. With allNodes the children are rebuilt recursively by type. The
	''' mapping dictionaries and copied_switchboards are only handed on to copy_db.
	''' </summary>
	Public Function copy_floading_element(from_node As element, Optional allNodes As Boolean = True, Optional copyWithName As Boolean = False, Optional copySplitRCD As Boolean = False, Optional create_circuit As Boolean = True, Optional Overide_to_node As TreeNode = Nothing, Optional _downstream_db As Boolean = False, Optional ByRef mapping_to_from As Dictionary(Of TreeNode, TreeNode) = Nothing, Optional ByRef mapping_from_to As Dictionary(Of TreeNode, TreeNode) = Nothing, Optional copied_switchboards As List(Of db) = Nothing) As element
		Dim root As PelmeRa.RootContainer = _schematics_control._ptr_root

		Dim to_node As element
		If Not Overide_to_node Is Nothing Then
			to_node = Overide_to_node
		Else
			to_node = New element
		End If

		' Paired with RaiseStopCopyingDB near the end, so every path through this method raises
		' both.
		TreeView1.RaiseStartCopyingDB(from_node)


		Dim paste_layout As LayoutOM = Nothing

		Dim doc = Nothing
		' A fresh Guid per call lets DisableRedraw and EnableRedraw match each other even when
		' copies are nested through the recursion below.
		Dim redraw_guid As Guid = Guid.NewGuid()
		Dim disable_prep As Object
		If create_circuit Then
			paste_layout = TryCast(from_node.ExtendedTag, ExposedLayoutOM)
			If paste_layout IsNot Nothing Then
				Dim already_manual_mode As Boolean = False
				' Both values are read from the source layout before cloning, and only for
				' downstream copies; otherwise manual mode is not carried over.
				If _downstream_db Then
					disable_prep = CType(paste_layout, CircuitOM).DisablePrepareForCopy
					already_manual_mode = CType(paste_layout, CircuitOM).IsManualMode
				End If
				' The children are left out because the subnode loop below copies them as separate
				' nodes.
				paste_layout = paste_layout.clone_no_children

				' Stays True until the post-copy steps at the end have run.
				CType(paste_layout, GroupOM).Copying = True

				If already_manual_mode Then CType(paste_layout, CircuitOM).IsManualMode = already_manual_mode

				doc = paste_layout.Document
				If doc IsNot Nothing Then
					TreeView1.DisableRedraw(doc, redraw_guid)
				End If

				to_node.ExtendedTag = paste_layout
				' Links the cloned layout back to its new tree node.
				to_node.ExtendedTag.treenode = to_node
				Dim switchboard As SwitchBoardOM = TryCast(to_node.ExtendedTag, SwitchBoardOM)
				If switchboard IsNot Nothing Then
					switchboard._clear_supplies_for_copy()
				End If
			End If
		End If

		' Runs after ExtendedTag is set, so the mirror sees the cloned layout.
		to_node._mirror(from_node)

		ElectricalOMCommon.Functions._apply_unique_id(to_node)
		_note_copied_from(to_node, from_node)
		_carry_straightened(to_node, from_node)

		' The TryCast yields Nothing when no layout was cloned or the layout is not a CircuitOM.
		PelmeRa.RootContainer._make_conductors_non_manualmode(TryCast(to_node.ExtendedTag, CircuitOM))

		If copyWithName Then
			to_node.Key = from_node.Key
			to_node.Name = from_node.Name
			to_node.ImageIndex = from_node.ImageIndex
			to_node.SelectedImageIndex = from_node.SelectedImageIndex

			to_node._color = from_node._color

			'copy RVT KEY
			to_node.Rvt_Key = from_node.Rvt_Key
			to_node.Rvt_FI_Id = from_node.Rvt_FI_Id
		End If

		ColorGroupsEditor.CheckIfColorExistsInProject(Me, to_node)
		_carry_arc_labels(to_node, from_node)

		If allNodes Then
			For Each subnode As TreeNode In from_node.Nodes
				' Only db, element and spare children are copied; other node types are dropped.
				' Children are appended in source order.
				If subnode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
					Dim new_node As New db
					' The seventh argument is True, so the nested switchboard copy is treated as
					' downstream.
					new_node = copy_db(subnode, allNodes, copyWithName, False, create_circuit, Nothing, True, mapping_to_from, mapping_from_to, copied_switchboards, 0)

					new_node.__color = CType(subnode, element).Color
					to_node.Nodes.Insert(to_node.Nodes.Count, new_node)
				ElseIf subnode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Then
					Dim new_node As New element
					' Passed as downstream, so a floating child re-enters this method through
					' copy_element without its own children.
					new_node = copy_element(subnode, copyWithName, create_circuit, , True)
					new_node.__color = CType(subnode, element).Color
					new_node.ImageIndex = subnode.ImageIndex
					new_node.SelectedImageIndex = subnode.SelectedImageIndex
					to_node.Nodes.Insert(to_node.Nodes.Count, new_node)
				ElseIf subnode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.spare Then
					Dim new_node As New spare
					new_node = copy_spare(subnode, copyWithName)
					new_node.__color = CType(subnode, spare).Color
					new_node.ImageIndex = subnode.ImageIndex
					new_node.SelectedImageIndex = subnode.SelectedImageIndex
					to_node.Nodes.Insert(to_node.Nodes.Count, new_node)
				End If
			Next
		End If

		If from_node.IsExpanded = True Then
			to_node.Expand()
		End If

		If paste_layout IsNot Nothing Then
			If doc IsNot Nothing Then
				' In this path the figure is removed only after the children are copied, and only
				' when the layout has a document.
				paste_layout.RemoveFigure()
				TreeView1.EnableRedraw(doc, redraw_guid)
			End If
			If _downstream_db Then
				CType(paste_layout, CircuitOM).EnablePrepareForCopy(disable_prep)
			End If


			Dim sbom As SwitchBoardOM = TryCast(paste_layout, SwitchBoardOM)
			If sbom IsNot Nothing Then
				' For a coupled switchboard, NoRegrow is cleared when either neighbour switchboard
				' uses this clone as its active supply. Each side checks for Nothing first.
				If sbom._coupled Then
					Dim next_switchboard = sbom._get_next_switchboard
					Dim previous_switchboard = sbom._get_previous_switchboard
					If (Not next_switchboard Is Nothing AndAlso next_switchboard.ActiveSupply Is sbom) Or
					(Not previous_switchboard Is Nothing AndAlso previous_switchboard.ActiveSupply Is sbom) Then
						sbom.NoRegrow = False
					End If

				End If
				' Receives the source switchboard so the post-copy step can compare it with the
				' clone.
				sbom._copy_switchboard_db_node_post_op(CType(from_node.ExtendedTag, SwitchBoardOM))
			End If


			' Set late-bound through CObj, so a layout without NoInitialLayout fails at run time.
			If _has_downstream_layers(from_node) Then CObj(paste_layout).NoInitialLayout = False
			paste_layout._copy_from_conductor_paddings_restricted(from_node.Tag)
			paste_layout._clear_empty_modules()
			paste_layout.RemovePlaceHolders()

			CType(paste_layout, GroupOM).Copying = False
		End If

		TreeView1.RaiseStopCopyingDB(from_node)
		' A supplied target node keeps the name it was given, so no rename is tried.
		If copyWithName AndAlso Overide_to_node Is Nothing Then
			check_unique_name_for_paste(to_node, from_node)
		End If
		copy_floading_element = to_node
	End Function

	''' <summary>
	''' Under undo the spare is keyed like its source and named "Spare_" plus that key. copyWithName
	''' then overrides the name and display properties. Description and type are set in every case.
	''' </summary>
	Friend Function copy_spare(from_node As spare, Optional copyWithName As Boolean = False) As spare
		Dim to_node As New spare
		If underUndoInner Then
			to_node.Key = from_node.Key
			to_node.Name = "Spare_" & from_node.Key
			to_node.ImageIndex = from_node.ImageIndex
			to_node.SelectedImageIndex = from_node.SelectedImageIndex
			to_node.next_way = from_node.next_way
			to_node.__color = from_node.__color

		End If
		If copyWithName Then
			to_node.Name = from_node.Name
			to_node.Key = from_node.Key
			to_node.ImageIndex = from_node.ImageIndex
			to_node.SelectedImageIndex = from_node.SelectedImageIndex
			to_node.Color = from_node.Color

			If CopyForVELROTEC Then
				to_node.next_way = from_node.next_way
			End If
		End If
		to_node._Description = SpareTxt
		' The type is forced to 1 whatever the source had.
		to_node.type = 1

		to_node._color = from_node._color

		If CopyForVELROTEC Then
			to_node.Switchboard = from_node.Switchboard
		End If
		Return to_node
	End Function

	Public Function copy_element(from_node As element, Optional copyWithName As Boolean = False, Optional create_circuit As Boolean = True, Optional Overide_to_node As element = Nothing, Optional _downstream As Boolean = False) As element

		' Floating elements are delegated with allNodes False, so their children are not copied
		' here, and no mapping dictionaries are passed.
		If from_node.Floating Then
			Return copy_floading_element(from_node, False, copyWithName, False, create_circuit, Overide_to_node, _downstream)
		End If

		Dim to_node As element
		If Not Overide_to_node Is Nothing Then
			to_node = Overide_to_node
		Else
			to_node = New element
		End If


		Dim doc = Nothing
		Dim redraw_guid As Guid = Guid.NewGuid()

		Dim paste_layout As ExposedOM = Nothing

		Dim disable_prep As Object
		If create_circuit Then
			paste_layout = TryCast(from_node.ExtendedTag, ExposedOM)
			If paste_layout IsNot Nothing Then

				If _downstream Then
					disable_prep = CType(paste_layout, CircuitOM).DisablePrepareForCopy
				End If

				' Unlike the floating path, this is a full clone, and its figure is removed at
				' once.
				paste_layout = paste_layout.clone
				paste_layout.RemoveFigure()

				doc = CType(paste_layout, CircuitOM).Document
				If doc IsNot Nothing Then
					TreeView1.DisableRedraw(doc, redraw_guid)
				End If

				to_node.ExtendedTag = paste_layout
				to_node.ExtendedTag.treenode = to_node

			End If
		End If

		to_node._mirror(from_node)

		ElectricalOMCommon.Functions._apply_unique_id(to_node)
		_note_copied_from(to_node, from_node)
		_carry_straightened(to_node, from_node)
		PelmeRa.RootContainer._make_conductors_non_manualmode(TryCast(to_node.ExtendedTag, CircuitOM))

		' Undo restores the source key and builds the name from it. For example, key 7 gives
		' "ELEMENT_7". A copyWithName below overwrites this name.
		If underUndoInner Then
			to_node.Key = from_node.Key
			to_node.Name = "ELEMENT_" & from_node.Key
			to_node.ImageIndex = from_node.ImageIndex
			to_node.SelectedImageIndex = from_node.SelectedImageIndex
			to_node.next_way = from_node.next_way
			to_node.__color = from_node._color
			'copy RVT KEY
			to_node.Rvt_Key = from_node.Rvt_Key
			to_node.Rvt_FI_Id = from_node.Rvt_FI_Id

		End If

		If copyWithName Then
			to_node.Key = from_node.Key
			to_node.Name = from_node.Name
			to_node.ImageIndex = from_node.ImageIndex
			to_node.SelectedImageIndex = from_node.SelectedImageIndex

			to_node.__color = from_node._color

			If CopyForVELROTEC Then
				to_node.next_way = from_node.next_way
			End If
		End If
		ColorGroupsEditor.CheckIfColorExistsInProject(Me, to_node)
		_carry_arc_labels(to_node, from_node)

		' Restores copy preparation and redraw in the same order the floating path uses.
		If Not paste_layout Is Nothing Then
			If _downstream Then
				CType(paste_layout, CircuitOM).EnablePrepareForCopy(disable_prep)
			End If
			If Not doc Is Nothing Then
				TreeView1.EnableRedraw(doc, redraw_guid)
			End If


		End If

		If copyWithName AndAlso Overide_to_node Is Nothing Then
			check_unique_name_for_paste(to_node, from_node)
		End If
		Return to_node
	End Function

	''' <summary>
	''' Renames to_node only when from_node is what is being pasted. The check looks only at the
	''' first paste entry, which is either a single node or a list of nodes.
	''' </summary>
	Public Sub check_unique_name_for_paste(to_node As TreeNode, from_node As TreeNode)

		' An empty paste buffer leaves the copy unrenamed.
		If Functions._MainForm.paste.Length > 0 Then
			If TypeOf Functions._MainForm.paste(0) Is TreeNode Then
				If Functions._MainForm.paste(0) Is from_node Then
					FixKeyNodeNameGlobalBeforePaste(to_node)
				End If
			ElseIf TypeOf Functions._MainForm.paste(0) Is List(Of TreeNode) Then
				For Each subnode As TreeNode In CType(Functions._MainForm.paste(0), List(Of TreeNode))
					If subnode Is from_node Then
						FixKeyNodeNameGlobalBeforePaste(to_node)
						' Stops at the first match so the rename runs at most once.
						Return
					End If
				Next
			End If
		End If

	End Sub
End Class
