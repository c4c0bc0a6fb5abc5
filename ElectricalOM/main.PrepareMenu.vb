' Works out which items in the form's menus and in ContextMenuStrip1 are enabled, visible and
' labelled, each time the selection changes in TreeView1 or in the schematic control. prepare_menu
' first turns nearly every item off. It then selects par, walks up to its root to decide whether
' the tree may be edited, and re-enables items by node kind: supply, db, element or spare. Later
' passes override earlier ones, so the order of the blocks matters; several items copy the state
' of items set earlier. Entries in the schematic dropdown are also regrouped into "Switchboard
' functions" and "BTS functions" popups. The shared state read here includes
' TreeView1.SelectedNode, ActiveSupply, the Functions._MainForm.paste clipboard, the schematic
' control's selection and lang.
Imports MiviTro.Generics
Imports MiviTro.Actions
Imports MiviTro.Render
Imports MiviTro.Geometry
Imports MiviTro.Serialize
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon.Undo
Imports PelmeRa
Imports PelmeRa.Primitives
Partial Public Class main
	Inherits System.Windows.Forms.Form
	Implements IUndoHistoryOwner
	Implements ElectricalOMCommon.Undo.IUndoRedo
	''' <summary>
	''' Rebuilds the menu state for par, or for the schematic selection when par is Nothing. With
	''' fromTree True, the schematic dropdown is cleared and refilled from the tree selection first;
	''' right_click is only passed on to Treenode_to_Circuit_ClickHandler. The method returns early
	''' when GlobalData.GEMCOnly, IsClosing or GlobalData.UKFormsStandAlone is set. It also returns
	''' early when par is given but no tree node is selected after par is assigned.
	''' </summary>
	Sub prepare_menu(ByVal par As TreeNode, Optional ByVal fromTree As Boolean = True, Optional ByVal right_click As Boolean = False)
		'Used to check active menu items in tree view.
		Dim isUPs1Ph3phTo1Ph As Boolean = False
		' Becomes False when the root of par is neither ActiveSupply nor allowed by
		' AllowMultiTreeSources. The block that tests it after the node-kind passes then switches
		' off the insertion, calculation and paste items, so the inactive tree can be browsed but
		' not built on.
		Dim do_tree_prepare As Boolean = True
		Dim isokForReportingblts As Boolean = True

		' In GEMCOnly mode only the six edit commands are disabled and nothing else is recomputed,
		' so every other item keeps the state left by the previous call.
		If GlobalData.GEMCOnly = True Then
			DeleteToolStripMenuItem.Enabled = False
			CopyToolStripMenuItem.Enabled = False
			CutToolStripMenuItem.Enabled = False
			PasteToolStripMenuItem.Enabled = False
			UndoToolStripMenuItem.Enabled = False
			RedoToolStripMenuItem.Enabled = False
			Return
		End If
		' These two flags are cleared before the IsClosing and UKFormsStandAlone checks, so they
		' end up False even when one of those checks makes the method return.
		addingMotorStarter = False
		UnderAutoLCGenerator = False
		If Me.IsClosing = True Then Return
		If GlobalData.UKFormsStandAlone = True Then Return
		InsertJBInbetweenToolStripMenuItem.Visible = True
		ToolStripMenuItemRecconectOrph.Visible = False

		' The floating item is reset to disabled, with the deactivate text and the remove_supply
		' image. prepare_floating_menu_item, called near the end, works on top of this reset.
		FloatingToolStripMenuItem.Enabled = False
		FloatingToolStripMenuItem.Text = FloatingDeactivateText
		FloatingToolStripMenuItem.Image = My.Resources.remove_supply
		TreeView1.UnderTreeNodeDragDrop = False
		' Cleared so that it holds only an entry found during this call: the schematic selection's
		' "Activate supply" entry, or a "Create new supply", "Activate supply" or "Activate
		' Circuit" entry of the schematic dropdown.
		SchematicToolStripItem = Nothing
		ΑποθήκευσηΣτοιχείουToolStripMenuItem.Visible = True
		ActivateSupplyToolStripMenuItem.Visible = False
		ActivateSupplyToolStripSeparator.Visible = False
		ActivateSupplyToolStripMenuItem.Enabled = False

		ToolStripMenuItemActivateCircuit.Visible = False
		ToolStripMenuItemActivateCircuit.Enabled = False
		' Captured before par is replaced by its root, so par_as_layout still refers to the node
		' that was passed in. Near the end it is used to block insertion into a busbar trunking
		' section that reports it cannot accept one.
		Dim par_as_layout As db = TryCast(par, db)

		Dim ThreePhase As Boolean = False
		Dim BarCan As Boolean = False
		If DrawingModeEnabled = True Then
			DrawingModeEnabled = False
		End If
		TreeView1.EndUpdate()

		If fromTree = True Then
			'Start
			ΣχηματικόToolStripMenuItem.DropDownItems.Clear()
			' The dropdown is emptied first, so the visibility check below counts only the entries
			' present after the handler call. The call is made only when the selected node is an
			' element, db or supply; for a spare or an empty selection the dropdown stays empty
			' and is hidden together with its separator.
			If Not TreeView1.SelectedNode Is Nothing Then
				If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.element OrElse TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.db OrElse TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.supply Then
					_schematics_control._ptr_root.Treenode_to_Circuit_ClickHandler(New System.Drawing.Point(-1, -1), right_click)
				End If
			End If

			'Proepiskopisi Decoupling items
			If ΣχηματικόToolStripMenuItem.DropDownItems.Count > 0 Then
				ΣχηματικόToolStripMenuItem.Visible = True
				ToolStripSeparatorSchematicsMenu.Visible = True
			Else
				ΣχηματικόToolStripMenuItem.Visible = False
				ToolStripSeparatorSchematicsMenu.Visible = False
			End If
		End If

		'Prepare
		StreetlightingToolStripMenuItem.Enabled = False
		' Baseline: the insertion and command items are disabled here, and the node-kind branches
		' below turn back on only those that apply. Because later passes copy some of these states
		' into other items, this reset has to come before every one of them.
		StreetLighting_3PhToolStripMenuItem.Enabled = False
		StreetLighting_1PhToolStripMenuItem.Enabled = False
		ConverterToolStripMenuItem.Enabled = False
		ACToDC3PHToolStripMenuItem.Enabled = False
		PhACToDC1PhToolStripMenuItem.Enabled = False
		Inverter1PhToolStripMenuItem.Enabled = False
		BusbarTrunkingSystemToolStripMenuItem.Enabled = False
		BTS1phToolStripMenuItem.Enabled = False
		BTS3phToolStripMenuItem.Enabled = False

		ΓρήγορηΕκτύπωσηΑναφοράςToolStripMenuItem.Enabled = False
		ΕστίασηΣτοΚύκλωμαToolStripMenuItem.Enabled = False
		ΥπολογισμοίToolStripMenuItem1.Enabled = False
		ΑλλαγήΦάσηςToolStripMenuItem.Enabled = False
		ΣυντελεστέςΕτεροχρονισμούToolStripMenuItem.Enabled = False
		ΑποθήκευσηΣτοιχείουToolStripMenuItem.Enabled = False
		SupplyToolStripMenuItem.Enabled = False
		GeneratorToolStripMenuItem.Enabled = False
		DBToolStripMenuItem.Enabled = False
		ΕπιμέρουςΠίνακαςΔιανομήςToolStripMenuItem.Enabled = False
		ActivateSupplyToolStripMenuItem.Visible = False
		ActivateSupplyToolStripSeparator.Visible = False
		' ToolStripMenuItem1 starts enabled on each call, and ContextMenuStrip1 is attached to the
		' tree again. The branches for an element, an occupied spare, a trunking section that
		' refuses insertion, a trunking system and a non-db parent turn it back off.
		ToolStripMenuItem1.Enabled = True
		TreeView1.ContextMenuStrip = ContextMenuStrip1
		isOkForReporting = False
		JB_1PhNToolStripMenuItem1.Enabled = False
		JB_3PhNToolStripMenuItem.Enabled = False
		UPSToolStripMenuItem.Enabled = False
		UPS1PhToolStripMenuItem.Enabled = False
		UPS3PhToolStripMenuItem.Enabled = False
		TRSWITCH_1PhNToolStripMenuItem5.Enabled = False
		TRSWITCH_3PhNToolStripMenuItem4.Enabled = False
		TRANSOFRMER_1PhNToolStripMenuItem7.Enabled = False
		TRANSOFRMER_3PhNToolStripMenuItem6.Enabled = False
		MOTORSTARTER_1PhNToolStripMenuItem9.Enabled = False
		MOTORSTARTER_3PhNToolStripMenuItem8.Enabled = False
		ΣύνδεσηToolStripMenuItem.Enabled = False
		ΚουτίΣύνδεσηςToolStripMenuItem.Enabled = False
		ΜεταγωγικόςΔιακόπτηςToolStripMenuItem.Enabled = False
		ΜετασχηματιστήςToolStripMenuItem.Enabled = False
		ΕκκινητήςΚινητήραToolStripMenuItem.Enabled = False
		SinglePhElementToolStripMenuItem.Enabled = False
		ThreePhElementToolStripMenuItem.Enabled = False
		SwitchBoardToolStripMenuItem.Enabled = False
		SB1PhNToolStripMenuItem1.Enabled = False
		SB3PhNToolStripMenuItem.Enabled = False

		ΕπιμέρουςΠίνακαςΔιανομήςToolStripMenuItem.Enabled = False
		EM3PhNToolStripMenuItem.Enabled = False
		EM1PhNToolStripMenuItem.Enabled = False
		ToolStripMenuItem8.Enabled = False
		ToolStripMenuItem9.Enabled = False
		ToolStripMenuItem10.Enabled = False
		PFCorrectionToolStripMenuItem.Enabled = False

		CutToolStripMenuItem.Enabled = False
		CopyToolStripMenuItem.Enabled = False
		TPNToolStripMenuItem.Enabled = False
		SPNToolStripMenuItem.Enabled = False
		ΠολλαπλήΕπικόλλησηToolStripMenuItem.Enabled = False
		DeleteToolStripMenuItem.Enabled = False
		If Not par Is Nothing Then
			' par is made the tree selection, with SkipTreeSelectEvent raised around the
			' assignment; nothing is assigned when par is already selected. From here on the code
			' reads TreeView1.SelectedNode rather than par, because par is replaced by its root
			' below.
			If Not TreeView1.SelectedNode Is par Then
				TreeView1.SkipTreeSelectEvent = True
				TreeView1.SelectedNode = par
				TreeView1.SkipTreeSelectEvent = False
			End If
		End If
		If TypeOf TreeView1.SelectedNode Is db Then
			Dim trunkingSystem = DirectCast(TreeView1.SelectedNode, db).BusBarTrunkingSystem
		End If
		' Tree path: a node was given. The Else branch further down handles a call with par
		' Nothing, working from the schematic control's selection instead.
		If par Is Nothing = False Then
			ΕστίασηΣτοΚύκλωμαToolStripMenuItem.Enabled = True
			ToolStripMenuItem2.ToolTipText = ""
			TreeView1.ContextMenuStrip.Enabled = True
			' Moves par up to the top-level node of its tree; the loop stops at the first node
			' whose Parent is Nothing. Example: for an element under a db under a supply, par ends
			' as that supply.
			Do While par.Parent Is Nothing = False
				If par.Parent IsNot Nothing Then
					par = par.Parent
				End If

			Loop

			'This checks if selected is active or not
			If par Is Nothing = False Then
				' Editing is allowed when the root is the active supply, or whenever the tree
				' permits several sources. Otherwise ToolStripMenuItem2 is disabled with a tooltip
				' in the current language, unless the selected node is itself a supply, in which
				' case it stays enabled.
				If par Is ActiveSupply OrElse TreeView1.AllowMultiTreeSources = True Then
					ToolStripMenuItem2.ToolTipText = ""
					ToolStripMenuItem2.Enabled = True
					do_tree_prepare = True
				Else
					If TreeView1.SelectedNode IsNot Nothing AndAlso Not TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.supply Then
						If lang = "_en" Then
							ToolStripMenuItem2.ToolTipText = "Activate the main supply for editing"
						Else
							ToolStripMenuItem2.ToolTipText = "Θέστε σε λειτουργία την κεντρική παροχή για διαμόρφωση"
						End If
						ToolStripMenuItem2.Enabled = False
					Else
						ToolStripMenuItem2.Enabled = True
					End If
					do_tree_prepare = False
				End If
			End If
			' If par was given but nothing is selected after the assignment, the Else at the end
			' of this test returns at once, skipping every later pass.
			If TreeView1.SelectedNode Is Nothing = False Then
				' The calculation, phase-change and factor items are enabled only when
				' do_tree_prepare holds. ThreePhase is also set only inside this block, from the
				' node's DC flag, so on an inactive tree or for a supply it stays False; later
				' that disables the transformer and UPS items.
				If do_tree_prepare = True Then
					If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.supply Then
						ΥπολογισμοίToolStripMenuItem1.Enabled = True
						ΑλλαγήΦάσηςToolStripMenuItem.Enabled = True
						ΣυντελεστέςΕτεροχρονισμούToolStripMenuItem.Enabled = True
					ElseIf TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.db Then
						Dim dbnode = DirectCast(TreeView1.SelectedNode, db)
						' ThreePhase is the inverse of DC, and is forced back to False when
						' _TransformerDC is set. Example: DC False with _TransformerDC False gives
						' True; DC False with _TransformerDC True gives False.
						ThreePhase = Not DirectCast(TreeView1.SelectedNode, db).DC

						ΥπολογισμοίToolStripMenuItem1.Enabled = True

						If DirectCast(TreeView1.SelectedNode, db)._TransformerDC = True Then
							ThreePhase = False
						End If
						' Phase change is offered for a db only when its parent is also a db, and
						' not when it sits directly under a supply.
						If dbnode.Parent.TreeNodeType = TreeNode.EnumTreeNodeType.db Then
							ΑλλαγήΦάσηςToolStripMenuItem.Enabled = True
						End If
						' kind is compared as a number only after IsNumeric accepts it, so a
						' non-numeric kind skips the test instead of failing. Example: "45"
						' enables the factor item, while "103" or a non-numeric kind leaves it
						' off.
						If IsNumeric(dbnode.kind) Then
							If dbnode.kind < 100 Then
								ΣυντελεστέςΕτεροχρονισμούToolStripMenuItem.Enabled = True
							End If
						End If

					ElseIf TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.element Then
						ThreePhase = Not DirectCast(TreeView1.SelectedNode, element).DC

						Dim elem = DirectCast(TreeView1.SelectedNode, element)
						ΥπολογισμοίToolStripMenuItem1.Enabled = True
						' For an element, phase change is withheld when its TypeElement reports
						' IsPFC.
						If elem.TypeElement.IsPFC = False Then
							ΑλλαγήΦάσηςToolStripMenuItem.Enabled = True
						End If

					ElseIf TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.spare Then
						' The same spare node is cast to element to read DC and to spare to read
						' OccupiedBySwitchboard. Calculations and multi-paste are enabled only
						' when slot 0 of Functions._MainForm.paste holds something. Any exception
						' from that lookup is swallowed before either item is enabled.
						ThreePhase = Not DirectCast(TreeView1.SelectedNode, element).DC
						Try
							If Functions._MainForm.paste(0) Is Nothing = False Then
								ΥπολογισμοίToolStripMenuItem1.Enabled = True
								If Not DirectCast(TreeView1.SelectedNode, spare).OccupiedBySwitchboard Then
									ΠολλαπλήΕπικόλλησηToolStripMenuItem.Enabled = True
								End If

							End If
						Catch ex As Exception

						End Try
					End If
				End If
				' Second pass, run whether or not do_tree_prepare holds: it sets the edit and
				' insertion items by node kind. The do_tree_prepare block after it switches the
				' insertion items off again for an inactive tree.
				If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.element Then
					ΑποθήκευσηΣτοιχείουToolStripMenuItem.Enabled = True
					' For an element, ToolStripMenuItem1 and both element insertion items are off.
					' Delete, cut, copy and ToolStripMenuItem8 to 10 are on.
					ToolStripMenuItem1.Enabled = False
					ThreePhElementToolStripMenuItem.Enabled = False
					SinglePhElementToolStripMenuItem.Enabled = False
					DeleteToolStripMenuItem.Enabled = True
					CutToolStripMenuItem.Enabled = True
					CopyToolStripMenuItem.Enabled = True
					ToolStripMenuItem8.Enabled = True
					ToolStripMenuItem9.Enabled = True
					ToolStripMenuItem10.Enabled = True

				ElseIf TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.spare Then
					' A spare not OccupiedBySwitchboard gets the 1PhN set of insertion items. An
					' occupied spare keeps the baseline, and near the end its paste and tree items
					' are also locked.
					If DirectCast(TreeView1.SelectedNode, spare).OccupiedBySwitchboard = False Then
						ToolStripMenuItem1.Enabled = True
						SupplyToolStripMenuItem.Enabled = False
						TPNToolStripMenuItem1.Enabled = False
						SPNToolStripMenuItem1.Enabled = False
						GeneratorToolStripMenuItem.Enabled = False
						PhNToolStripMenuItem2.Enabled = False
						PhNToolStripMenuItem3.Enabled = False
						DBToolStripMenuItem.Enabled = False
						ThreePhElementToolStripMenuItem.Enabled = False
						PFCorrectionToolStripMenuItem.Enabled = False
						DeleteToolStripMenuItem.Enabled = False
						SwitchBoardToolStripMenuItem.Enabled = True
						ΣύνδεσηToolStripMenuItem.Enabled = True
						ΚουτίΣύνδεσηςToolStripMenuItem.Enabled = True
						UPSToolStripMenuItem.Enabled = True
						ΜεταγωγικόςΔιακόπτηςToolStripMenuItem.Enabled = True
						ΜετασχηματιστήςToolStripMenuItem.Enabled = True
						ΕκκινητήςΚινητήραToolStripMenuItem.Enabled = True
						DBToolStripMenuItem.Enabled = True
						ΕπιμέρουςΠίνακαςΔιανομήςToolStripMenuItem.Enabled = True

						SPNToolStripMenuItem.Enabled = True
						EM1PhNToolStripMenuItem.Enabled = True
						SB1PhNToolStripMenuItem1.Enabled = True
						JB_1PhNToolStripMenuItem1.Enabled = True
						UPS1PhToolStripMenuItem.Enabled = True
						TRSWITCH_1PhNToolStripMenuItem5.Enabled = True
						TRANSOFRMER_1PhNToolStripMenuItem7.Enabled = True
						MOTORSTARTER_1PhNToolStripMenuItem9.Enabled = True
						SinglePhElementToolStripMenuItem.Enabled = True

						' The 3PhN set is added only when the parent db has type 3 and either the
						' spare's Color is Color.Sienna or the parent is a _TransformerInverter or
						' a _TransformerDC. Example: a spare of another colour under a plain type
						' 3 db keeps only the 1PhN items. PFC correction additionally needs the
						' parent not to be DC; for a parent of any other type it depends on DC
						' alone.
						If DirectCast(TreeView1.SelectedNode.Parent, db).type = 3 Then
							If DirectCast(TreeView1.SelectedNode, spare).Color = Color.Sienna OrElse DirectCast(TreeView1.SelectedNode.Parent, db)._TransformerInverter OrElse DirectCast(TreeView1.SelectedNode.Parent, db)._TransformerDC Then
								TPNToolStripMenuItem.Enabled = True
								EM3PhNToolStripMenuItem.Enabled = True
								SB3PhNToolStripMenuItem.Enabled = True
								JB_3PhNToolStripMenuItem.Enabled = True
								UPS3PhToolStripMenuItem.Enabled = True
								TRSWITCH_3PhNToolStripMenuItem4.Enabled = True
								TRANSOFRMER_3PhNToolStripMenuItem6.Enabled = True
								MOTORSTARTER_3PhNToolStripMenuItem8.Enabled = True
								ThreePhElementToolStripMenuItem.Enabled = True
								If Not DirectCast(TreeView1.SelectedNode.Parent, db).DC Then PFCorrectionToolStripMenuItem.Enabled = True

							End If

						Else
							If Not DirectCast(TreeView1.SelectedNode.Parent, db).DC Then PFCorrectionToolStripMenuItem.Enabled = True
						End If
						' Under an isSplitDB parent, the ΕπιμέρουςΠίνακαςΔιανομής and both EM
						' items are withdrawn again after the lines above enabled them.
						If DirectCast(TreeView1.SelectedNode.Parent, db).isSplitDB Then
							ΕπιμέρουςΠίνακαςΔιανομήςToolStripMenuItem.Enabled = False
							EM3PhNToolStripMenuItem.Enabled = False
							EM1PhNToolStripMenuItem.Enabled = False
						End If
					End If
				ElseIf TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.db Then

					' Computed once for the selected db. AndAlso binds tighter than OrElse, so
					' this reads: type 3 AndAlso ((IsUPS AndAlso isUPS3phTo1ph) OrElse
					' _TransformerDC). Example: type 3 with _TransformerDC True gives True even
					' when IsUPS is False.
					isUPs1Ph3phTo1Ph = DirectCast(TreeView1.SelectedNode, db).type = 3 AndAlso (DirectCast(TreeView1.SelectedNode, db).IsUPS AndAlso DirectCast(TreeView1.SelectedNode, db).isUPS3phTo1ph OrElse DirectCast(TreeView1.SelectedNode, db)._TransformerDC)
					ΑποθήκευσηΣτοιχείουToolStripMenuItem.Enabled = True
					ToolStripMenuItem1.Enabled = True
					' Supply and generator creation items are off when a db is selected.
					SupplyToolStripMenuItem.Enabled = False
					TPNToolStripMenuItem1.Enabled = False
					SPNToolStripMenuItem1.Enabled = False
					GeneratorToolStripMenuItem.Enabled = False
					PhNToolStripMenuItem2.Enabled = False
					PhNToolStripMenuItem3.Enabled = False
					ΣύνδεσηToolStripMenuItem.Enabled = True

					DeleteToolStripMenuItem.Enabled = True
					CutToolStripMenuItem.Enabled = True
					CopyToolStripMenuItem.Enabled = True

					' ToolStripMenuItem8 to 10 are enabled only when the selected db's parent is
					' itself a db.
					If TreeView1.SelectedNode.Parent.TreeNodeType = TreeNode.EnumTreeNodeType.db Then
						ToolStripMenuItem8.Enabled = True
						ToolStripMenuItem9.Enabled = True
						ToolStripMenuItem10.Enabled = True
					End If
					' A switchboard is handled by its kind string. Kind "103" turns off every
					' insertion into the node. Kinds "100", "102" and "104" enable switchboard,
					' db, JB and UPS insertion, with the element items off at first; "100" and
					' "102" turn them back on further down. Kind "101" allows everything. A db
					' that is not one of these switchboards falls to the final Else branch. The
					' non-short-circuit And and Or evaluate every kind comparison.
					If DirectCast(TreeView1.SelectedNode, db).isSwitchboard = True And DirectCast(TreeView1.SelectedNode, db).kind = "103" Then
						ΣύνδεσηToolStripMenuItem.Enabled = False
						SwitchBoardToolStripMenuItem.Enabled = False
						DBToolStripMenuItem.Enabled = False
						ΚουτίΣύνδεσηςToolStripMenuItem.Enabled = False
						ThreePhElementToolStripMenuItem.Enabled = False
						SinglePhElementToolStripMenuItem.Enabled = False

					ElseIf DirectCast(TreeView1.SelectedNode, db).isSwitchboard = True And _
							(DirectCast(TreeView1.SelectedNode, db).kind = "100" Or DirectCast(TreeView1.SelectedNode, db).kind = "101" Or _
							DirectCast(TreeView1.SelectedNode, db).kind = "104" Or DirectCast(TreeView1.SelectedNode, db).kind = "102") Then
						If DirectCast(TreeView1.SelectedNode, db).kind = "100" Or DirectCast(TreeView1.SelectedNode, db).kind = "102" Or DirectCast(TreeView1.SelectedNode, db).kind = "104" Then

							SwitchBoardToolStripMenuItem.Enabled = True
							DBToolStripMenuItem.Enabled = True

							ΚουτίΣύνδεσηςToolStripMenuItem.Enabled = True
							UPSToolStripMenuItem.Enabled = True

							ThreePhElementToolStripMenuItem.Enabled = False
							SinglePhElementToolStripMenuItem.Enabled = False

							' Pattern used for each insertion group in the db branch: type 1 or
							' isUPs1Ph3phTo1Ph enables only the 1PhN variants, unless the node is
							' a _TransformerInverter, which gets both variants. Any other type
							' gets both variants.
							If DirectCast(TreeView1.SelectedNode, db).type = 1 OrElse isUPs1Ph3phTo1Ph Then
								If DirectCast(TreeView1.SelectedNode, db)._TransformerInverter = False Then
									SB1PhNToolStripMenuItem1.Enabled = True
									SB3PhNToolStripMenuItem.Enabled = False
									JB_1PhNToolStripMenuItem1.Enabled = True
									JB_3PhNToolStripMenuItem.Enabled = False
									UPS1PhToolStripMenuItem.Enabled = True
									UPS3PhToolStripMenuItem.Enabled = False
									TPNToolStripMenuItem.Enabled = False
									SPNToolStripMenuItem.Enabled = True
									TRANSOFRMER_1PhNToolStripMenuItem7.Enabled = True
									TRANSOFRMER_3PhNToolStripMenuItem6.Enabled = False
									ThreePhElementToolStripMenuItem.Enabled = False
								Else
									SB1PhNToolStripMenuItem1.Enabled = True
									SB3PhNToolStripMenuItem.Enabled = True
									JB_1PhNToolStripMenuItem1.Enabled = True
									JB_3PhNToolStripMenuItem.Enabled = True
									UPS3PhToolStripMenuItem.Enabled = True
									UPS1PhToolStripMenuItem.Enabled = True
									TPNToolStripMenuItem.Enabled = True
									SPNToolStripMenuItem.Enabled = True
									TRANSOFRMER_1PhNToolStripMenuItem7.Enabled = True
									TRANSOFRMER_3PhNToolStripMenuItem6.Enabled = True
								End If
							Else
								SB1PhNToolStripMenuItem1.Enabled = True
								SB3PhNToolStripMenuItem.Enabled = True
								JB_1PhNToolStripMenuItem1.Enabled = True
								JB_3PhNToolStripMenuItem.Enabled = True
								UPS3PhToolStripMenuItem.Enabled = True
								UPS1PhToolStripMenuItem.Enabled = True
								TPNToolStripMenuItem.Enabled = True
								SPNToolStripMenuItem.Enabled = True
								TRANSOFRMER_1PhNToolStripMenuItem7.Enabled = True
								TRANSOFRMER_3PhNToolStripMenuItem6.Enabled = True
							End If
							ΜεταγωγικόςΔιακόπτηςToolStripMenuItem.Enabled = True
							If DirectCast(TreeView1.SelectedNode, db).type = 1 OrElse isUPs1Ph3phTo1Ph Then
								If Not DirectCast(TreeView1.SelectedNode, db)._TransformerInverter Then
									TRSWITCH_1PhNToolStripMenuItem5.Enabled = True
									TRSWITCH_3PhNToolStripMenuItem4.Enabled = False
								Else
									TRSWITCH_1PhNToolStripMenuItem5.Enabled = True
									TRSWITCH_3PhNToolStripMenuItem4.Enabled = True
								End If
							Else
								TRSWITCH_1PhNToolStripMenuItem5.Enabled = True
								TRSWITCH_3PhNToolStripMenuItem4.Enabled = True

							End If
							' An inverter-transformer switchboard also gets both AC/DC inverter
							' items here. They are recomputed from the converter items near the
							' end, and then set again for a _TransformerInverter db.
							If DirectCast(TreeView1.SelectedNode, db)._TransformerInverter Then
								ToolStripMenuItemACDCInverterSP.Enabled = True
								ToolStripMenuItemACDCInverterTP.Enabled = True
							End If

							' Only kinds "100" and "102" get transformer and motor-starter
							' insertion. The element items come back on, but the 3Ph variants are
							' withheld for type 1, for the 3ph-to-1ph UPS case, for _TransformerDC
							' and for _TransformerInverter.
							If DirectCast(TreeView1.SelectedNode, db).kind = "102" OrElse DirectCast(TreeView1.SelectedNode, db).kind = "100" Then
								ΜετασχηματιστήςToolStripMenuItem.Enabled = True
								ΕκκινητήςΚινητήραToolStripMenuItem.Enabled = True
								If DirectCast(TreeView1.SelectedNode, db).type = 1 OrElse isUPs1Ph3phTo1Ph OrElse DirectCast(TreeView1.SelectedNode, db)._TransformerDC OrElse DirectCast(TreeView1.SelectedNode, db)._TransformerInverter Then
									ThreePhElementToolStripMenuItem.Enabled = False
									SinglePhElementToolStripMenuItem.Enabled = True
									MOTORSTARTER_1PhNToolStripMenuItem9.Enabled = True
									MOTORSTARTER_3PhNToolStripMenuItem8.Enabled = False
									TRANSOFRMER_1PhNToolStripMenuItem7.Enabled = True
									TRANSOFRMER_3PhNToolStripMenuItem6.Enabled = False
								Else
									ThreePhElementToolStripMenuItem.Enabled = True
									SinglePhElementToolStripMenuItem.Enabled = True
									MOTORSTARTER_1PhNToolStripMenuItem9.Enabled = True
									MOTORSTARTER_3PhNToolStripMenuItem8.Enabled = True
									TRANSOFRMER_1PhNToolStripMenuItem7.Enabled = True
									TRANSOFRMER_3PhNToolStripMenuItem6.Enabled = True

								End If
							End If
						ElseIf DirectCast(TreeView1.SelectedNode, db).kind = "101" Then
							ThreePhElementToolStripMenuItem.Enabled = True
							SinglePhElementToolStripMenuItem.Enabled = True
							SwitchBoardToolStripMenuItem.Enabled = True
							DBToolStripMenuItem.Enabled = True
							ΚουτίΣύνδεσηςToolStripMenuItem.Enabled = True
							ΜεταγωγικόςΔιακόπτηςToolStripMenuItem.Enabled = True
							ΜετασχηματιστήςToolStripMenuItem.Enabled = True
							UPSToolStripMenuItem.Enabled = True
							ΕκκινητήςΚινητήραToolStripMenuItem.Enabled = True
							If DirectCast(TreeView1.SelectedNode, db).type = 1 OrElse isUPs1Ph3phTo1Ph Then
								If DirectCast(TreeView1.SelectedNode, db)._TransformerInverter = False Then
									ThreePhElementToolStripMenuItem.Enabled = False
									SinglePhElementToolStripMenuItem.Enabled = True
									SB1PhNToolStripMenuItem1.Enabled = True
									SB3PhNToolStripMenuItem.Enabled = False
									JB_1PhNToolStripMenuItem1.Enabled = True
									JB_3PhNToolStripMenuItem.Enabled = False
									TPNToolStripMenuItem.Enabled = False
									SPNToolStripMenuItem.Enabled = True
									UPS1PhToolStripMenuItem.Enabled = True
									UPS3PhToolStripMenuItem.Enabled = False
									TRSWITCH_1PhNToolStripMenuItem5.Enabled = True
									TRSWITCH_3PhNToolStripMenuItem4.Enabled = False
									TRANSOFRMER_1PhNToolStripMenuItem7.Enabled = True
									TRANSOFRMER_3PhNToolStripMenuItem6.Enabled = False
									MOTORSTARTER_1PhNToolStripMenuItem9.Enabled = True
									MOTORSTARTER_3PhNToolStripMenuItem8.Enabled = False
								Else
									ThreePhElementToolStripMenuItem.Enabled = True
									SinglePhElementToolStripMenuItem.Enabled = True
									SB1PhNToolStripMenuItem1.Enabled = True
									SB3PhNToolStripMenuItem.Enabled = True
									JB_1PhNToolStripMenuItem1.Enabled = True
									JB_3PhNToolStripMenuItem.Enabled = True
									TPNToolStripMenuItem.Enabled = True
									SPNToolStripMenuItem.Enabled = True
									UPS1PhToolStripMenuItem.Enabled = True
									UPS3PhToolStripMenuItem.Enabled = True
									TRSWITCH_1PhNToolStripMenuItem5.Enabled = True
									TRSWITCH_3PhNToolStripMenuItem4.Enabled = True
									TRANSOFRMER_1PhNToolStripMenuItem7.Enabled = True
									TRANSOFRMER_3PhNToolStripMenuItem6.Enabled = True
									MOTORSTARTER_1PhNToolStripMenuItem9.Enabled = True
									MOTORSTARTER_3PhNToolStripMenuItem8.Enabled = True
								End If
							Else
								ThreePhElementToolStripMenuItem.Enabled = True
								SinglePhElementToolStripMenuItem.Enabled = True
								SB1PhNToolStripMenuItem1.Enabled = True
								SB3PhNToolStripMenuItem.Enabled = True
								JB_1PhNToolStripMenuItem1.Enabled = True
								JB_3PhNToolStripMenuItem.Enabled = True
								TPNToolStripMenuItem.Enabled = True
								SPNToolStripMenuItem.Enabled = True
								UPS1PhToolStripMenuItem.Enabled = True
								UPS3PhToolStripMenuItem.Enabled = True
								TRSWITCH_1PhNToolStripMenuItem5.Enabled = True
								TRSWITCH_3PhNToolStripMenuItem4.Enabled = True
								TRANSOFRMER_1PhNToolStripMenuItem7.Enabled = True
								TRANSOFRMER_3PhNToolStripMenuItem6.Enabled = True
								MOTORSTARTER_1PhNToolStripMenuItem9.Enabled = True
								MOTORSTARTER_3PhNToolStripMenuItem8.Enabled = True
							End If

						End If
						' PFC correction on a switchboard is limited to kinds "100" and "101", and
						' to nodes that are neither DC nor StreetLight.
						If DirectCast(TreeView1.SelectedNode, db).kind = "100" Or DirectCast(TreeView1.SelectedNode, db).kind = "101" Then
							If Not (DirectCast(TreeView1.SelectedNode, db).DC Or DirectCast(TreeView1.SelectedNode, db).StreetLight) Then
								PFCorrectionToolStripMenuItem.Enabled = True
							End If
						End If

					Else
						' Branch for a db that is not a switchboard of kind "100" to "104". PFC
						' follows DC, the insertion groups follow the same type and inverter
						' pattern as above, and then isSplitDB narrows the set.
						If Not DirectCast(TreeView1.SelectedNode, db).DC Then PFCorrectionToolStripMenuItem.Enabled = True


						ΕπιμέρουςΠίνακαςΔιανομήςToolStripMenuItem.Enabled = True
						SwitchBoardToolStripMenuItem.Enabled = True
						ΚουτίΣύνδεσηςToolStripMenuItem.Enabled = True
						ΜεταγωγικόςΔιακόπτηςToolStripMenuItem.Enabled = True
						ΜετασχηματιστήςToolStripMenuItem.Enabled = True
						UPSToolStripMenuItem.Enabled = True
						ΕκκινητήςΚινητήραToolStripMenuItem.Enabled = True
						If DirectCast(TreeView1.SelectedNode, db).type = 1 OrElse isUPs1Ph3phTo1Ph Then
							If DirectCast(TreeView1.SelectedNode, db)._TransformerInverter = False Then
								SB1PhNToolStripMenuItem1.Enabled = True
								SB3PhNToolStripMenuItem.Enabled = False
								JB_1PhNToolStripMenuItem1.Enabled = True
								JB_3PhNToolStripMenuItem.Enabled = False

								UPS1PhToolStripMenuItem.Enabled = True
								UPS3PhToolStripMenuItem.Enabled = False
								TRSWITCH_1PhNToolStripMenuItem5.Enabled = True
								TRSWITCH_3PhNToolStripMenuItem4.Enabled = False
								TRANSOFRMER_1PhNToolStripMenuItem7.Enabled = True
								TRANSOFRMER_3PhNToolStripMenuItem6.Enabled = False
								MOTORSTARTER_1PhNToolStripMenuItem9.Enabled = True
								MOTORSTARTER_3PhNToolStripMenuItem8.Enabled = False

							Else
								SB1PhNToolStripMenuItem1.Enabled = True
								SB3PhNToolStripMenuItem.Enabled = True
								JB_1PhNToolStripMenuItem1.Enabled = True
								JB_3PhNToolStripMenuItem.Enabled = True
								UPS1PhToolStripMenuItem.Enabled = True
								UPS3PhToolStripMenuItem.Enabled = True
								TRSWITCH_1PhNToolStripMenuItem5.Enabled = True
								TRSWITCH_3PhNToolStripMenuItem4.Enabled = True
								TRANSOFRMER_1PhNToolStripMenuItem7.Enabled = True
								TRANSOFRMER_3PhNToolStripMenuItem6.Enabled = True
								MOTORSTARTER_1PhNToolStripMenuItem9.Enabled = True
								MOTORSTARTER_3PhNToolStripMenuItem8.Enabled = True
							End If
						Else
							SB1PhNToolStripMenuItem1.Enabled = True
							SB3PhNToolStripMenuItem.Enabled = True
							JB_1PhNToolStripMenuItem1.Enabled = True
							JB_3PhNToolStripMenuItem.Enabled = True
							UPS1PhToolStripMenuItem.Enabled = True
							UPS3PhToolStripMenuItem.Enabled = True
							TRSWITCH_1PhNToolStripMenuItem5.Enabled = True
							TRSWITCH_3PhNToolStripMenuItem4.Enabled = True
							TRANSOFRMER_1PhNToolStripMenuItem7.Enabled = True
							TRANSOFRMER_3PhNToolStripMenuItem6.Enabled = True
							MOTORSTARTER_1PhNToolStripMenuItem9.Enabled = True
							MOTORSTARTER_3PhNToolStripMenuItem8.Enabled = True
						End If
						' A split db keeps JB, UPS, switch, transformer and motor-starter
						' insertion, but loses the switchboard, db, TPN and SPN items. It gets
						' ToolStripMenuItem8 to 10 whatever its parent is.
						If DirectCast(TreeView1.SelectedNode, db).isSplitDB Then
							SwitchBoardToolStripMenuItem.Enabled = False
							ΣύνδεσηToolStripMenuItem.Enabled = True
							ΚουτίΣύνδεσηςToolStripMenuItem.Enabled = True
							UPSToolStripMenuItem.Enabled = True
							ΜεταγωγικόςΔιακόπτηςToolStripMenuItem.Enabled = True
							ΜετασχηματιστήςToolStripMenuItem.Enabled = True
							ΕκκινητήςΚινητήραToolStripMenuItem.Enabled = True
							DBToolStripMenuItem.Enabled = False
							TPNToolStripMenuItem.Enabled = False
							SPNToolStripMenuItem.Enabled = False

							If Not DirectCast(TreeView1.SelectedNode, element).DC Then PFCorrectionToolStripMenuItem.Enabled = True

							ToolStripMenuItem8.Enabled = True
							ToolStripMenuItem9.Enabled = True
							ToolStripMenuItem10.Enabled = True
						Else
							' A db that is not split also gets the EM items by the same type
							' pattern. If it is a switchboard, the EM and ΕπιμέρουςΠίνακαςΔιανομής
							' items are withdrawn again.
							SinglePhElementToolStripMenuItem.Enabled = True
							DBToolStripMenuItem.Enabled = True
							SwitchBoardToolStripMenuItem.Enabled = True
							ΣύνδεσηToolStripMenuItem.Enabled = True
							ΚουτίΣύνδεσηςToolStripMenuItem.Enabled = True
							UPSToolStripMenuItem.Enabled = True
							ΜεταγωγικόςΔιακόπτηςToolStripMenuItem.Enabled = True
							ΜετασχηματιστήςToolStripMenuItem.Enabled = True
							ΕκκινητήςΚινητήραToolStripMenuItem.Enabled = True
							If DirectCast(TreeView1.SelectedNode, db).type = 1 OrElse isUPs1Ph3phTo1Ph Then
								If DirectCast(TreeView1.SelectedNode, db)._TransformerInverter = False Then
									SB1PhNToolStripMenuItem1.Enabled = True
									SB3PhNToolStripMenuItem.Enabled = False
									JB_1PhNToolStripMenuItem1.Enabled = True
									JB_3PhNToolStripMenuItem.Enabled = False
									UPS1PhToolStripMenuItem.Enabled = True
									UPS3PhToolStripMenuItem.Enabled = False
									TRSWITCH_1PhNToolStripMenuItem5.Enabled = True
									TRSWITCH_3PhNToolStripMenuItem4.Enabled = False
									TRANSOFRMER_1PhNToolStripMenuItem7.Enabled = True
									TRANSOFRMER_3PhNToolStripMenuItem6.Enabled = False
									MOTORSTARTER_1PhNToolStripMenuItem9.Enabled = True
									MOTORSTARTER_3PhNToolStripMenuItem8.Enabled = False

									EM3PhNToolStripMenuItem.Enabled = False
									EM1PhNToolStripMenuItem.Enabled = True
									TPNToolStripMenuItem.Enabled = False
									SPNToolStripMenuItem.Enabled = True
								Else
									SB1PhNToolStripMenuItem1.Enabled = True
									SB3PhNToolStripMenuItem.Enabled = True
									JB_1PhNToolStripMenuItem1.Enabled = True
									JB_3PhNToolStripMenuItem.Enabled = True
									UPS1PhToolStripMenuItem.Enabled = True
									UPS3PhToolStripMenuItem.Enabled = True
									TRSWITCH_1PhNToolStripMenuItem5.Enabled = True
									TRSWITCH_3PhNToolStripMenuItem4.Enabled = True
									TRANSOFRMER_1PhNToolStripMenuItem7.Enabled = True
									TRANSOFRMER_3PhNToolStripMenuItem6.Enabled = True
									MOTORSTARTER_1PhNToolStripMenuItem9.Enabled = True
									MOTORSTARTER_3PhNToolStripMenuItem8.Enabled = True
									EM3PhNToolStripMenuItem.Enabled = True
									EM1PhNToolStripMenuItem.Enabled = True
									ThreePhElementToolStripMenuItem.Enabled = True
									TPNToolStripMenuItem.Enabled = True
									SPNToolStripMenuItem.Enabled = True
								End If
							Else
								SB1PhNToolStripMenuItem1.Enabled = True
								SB3PhNToolStripMenuItem.Enabled = True
								JB_1PhNToolStripMenuItem1.Enabled = True
								JB_3PhNToolStripMenuItem.Enabled = True
								UPS1PhToolStripMenuItem.Enabled = True
								UPS3PhToolStripMenuItem.Enabled = True
								TRSWITCH_1PhNToolStripMenuItem5.Enabled = True
								TRSWITCH_3PhNToolStripMenuItem4.Enabled = True
								TRANSOFRMER_1PhNToolStripMenuItem7.Enabled = True
								TRANSOFRMER_3PhNToolStripMenuItem6.Enabled = True
								MOTORSTARTER_1PhNToolStripMenuItem9.Enabled = True
								MOTORSTARTER_3PhNToolStripMenuItem8.Enabled = True
								EM3PhNToolStripMenuItem.Enabled = True
								EM1PhNToolStripMenuItem.Enabled = True
								ThreePhElementToolStripMenuItem.Enabled = True
								TPNToolStripMenuItem.Enabled = True
								SPNToolStripMenuItem.Enabled = True
							End If
							If DirectCast(TreeView1.SelectedNode, db).isSwitchboard Then
								ΕπιμέρουςΠίνακαςΔιανομήςToolStripMenuItem.Enabled = False
								EM3PhNToolStripMenuItem.Enabled = False
								EM1PhNToolStripMenuItem.Enabled = False
							End If


							' ToolStripMenuItem8 to 10 are enabled here only when the parent is a
							' db.
							If TreeView1.SelectedNode.Parent.TreeNodeType <> TreeNode.EnumTreeNodeType.supply AndAlso TreeView1.SelectedNode.Parent.TreeNodeType = TreeNode.EnumTreeNodeType.db Then
								ToolStripMenuItem8.Enabled = True
								ToolStripMenuItem9.Enabled = True
								ToolStripMenuItem10.Enabled = True
							End If
						End If
					End If

				ElseIf TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.supply Then
					ΑποθήκευσηΣτοιχείουToolStripMenuItem.Enabled = True

					' Activate supply is offered only for a supply that is not already
					' ActiveSupply. BarCan records that it was shown, so an "Activate Circuit"
					' entry met later can hide it again.
					If ActiveSupply Is TreeView1.SelectedNode Then
						ActivateSupplyToolStripMenuItem.Visible = False
						ActivateSupplyToolStripSeparator.Visible = False
					Else
						ActivateSupplyToolStripMenuItem.Visible = True
						ActivateSupplyToolStripSeparator.Visible = True
						BarCan = True
					End If

					ToolStripMenuItem1.Enabled = True

					CutToolStripMenuItem.Enabled = True
					CopyToolStripMenuItem.Enabled = True
					ThreePhElementToolStripMenuItem.Enabled = False
					SinglePhElementToolStripMenuItem.Enabled = False
					SupplyToolStripMenuItem.Enabled = True
					TPNToolStripMenuItem1.Enabled = True
					SPNToolStripMenuItem1.Enabled = True
					GeneratorToolStripMenuItem.Enabled = True
					PhNToolStripMenuItem2.Enabled = True
					PhNToolStripMenuItem3.Enabled = True
					DBToolStripMenuItem.Enabled = True

					' TPN or SPN insertion follows the supply's type: type 1 offers SPN only, and
					' any other type offers TPN only. isUPs1Ph3phTo1Ph is False in this branch,
					' because it is set only when a db is selected.
					If DirectCast(TreeView1.SelectedNode, supply).type = 1 OrElse isUPs1Ph3phTo1Ph Then
						TPNToolStripMenuItem.Enabled = False
						SPNToolStripMenuItem.Enabled = True
					Else
						TPNToolStripMenuItem.Enabled = True
						SPNToolStripMenuItem.Enabled = False

					End If
					' Once a supply has at least one child, the switchboard, connection, JB,
					' switch, transformer, motor-starter, UPS, db, TPN and SPN items are off. An
					' empty supply offers a switchboard, JB or switch in the variant matching its
					' type. Example: a type 3 supply enables SB3PhN, JB_3PhN and TRSWITCH_3PhN
					' only.
					If TreeView1.SelectedNode.Nodes.Count >= 1 Then
						SwitchBoardToolStripMenuItem.Enabled = False
						ΣύνδεσηToolStripMenuItem.Enabled = False
						ΚουτίΣύνδεσηςToolStripMenuItem.Enabled = False
						ΜεταγωγικόςΔιακόπτηςToolStripMenuItem.Enabled = False
						ΜετασχηματιστήςToolStripMenuItem.Enabled = False
						ΕκκινητήςΚινητήραToolStripMenuItem.Enabled = False
						UPSToolStripMenuItem.Enabled = False
						' Nodes(0) is read only after the Count test above guarantees that it
						' exists.
						If TreeView1.SelectedNode.Nodes(0).TreeNodeType = TreeNode.EnumTreeNodeType.db Then

							If DirectCast(TreeView1.SelectedNode.Nodes(0), db).isSwitchboard Then
								isOkForReporting = False
								isokForReportingblts = isOkForReporting Or isokForReportingblts
							End If
						End If
						DBToolStripMenuItem.Enabled = False
						TPNToolStripMenuItem.Enabled = False
						SPNToolStripMenuItem.Enabled = False


					Else
						SwitchBoardToolStripMenuItem.Enabled = True
						ΣύνδεσηToolStripMenuItem.Enabled = True
						ΚουτίΣύνδεσηςToolStripMenuItem.Enabled = True
						UPSToolStripMenuItem.Enabled = False
						ΜεταγωγικόςΔιακόπτηςToolStripMenuItem.Enabled = True
						ΜετασχηματιστήςToolStripMenuItem.Enabled = False
						ΕκκινητήςΚινητήραToolStripMenuItem.Enabled = False
						If DirectCast(TreeView1.SelectedNode, supply).type = 1 OrElse isUPs1Ph3phTo1Ph Then
							SB1PhNToolStripMenuItem1.Enabled = True
							SB3PhNToolStripMenuItem.Enabled = False
							JB_1PhNToolStripMenuItem1.Enabled = True
							JB_3PhNToolStripMenuItem.Enabled = False

							TRSWITCH_1PhNToolStripMenuItem5.Enabled = True
							TRSWITCH_3PhNToolStripMenuItem4.Enabled = False
						Else
							SB1PhNToolStripMenuItem1.Enabled = False
							SB3PhNToolStripMenuItem.Enabled = True

							JB_1PhNToolStripMenuItem1.Enabled = False
							JB_3PhNToolStripMenuItem.Enabled = True

							TRSWITCH_1PhNToolStripMenuItem5.Enabled = False
							TRSWITCH_3PhNToolStripMenuItem4.Enabled = True
						End If

					End If
					If TreeView1.Nodes.Count <= 1 Then
						DeleteToolStripMenuItem.Enabled = True
					Else
						DeleteToolStripMenuItem.Enabled = True
					End If
				End If
			Else
				Return
			End If
		Else
			'Edw mpainei an tipota den einai selected
			Dim st = _schematics_control._ptr_root
			Dim cauxs = st._selection
			If TypeOf cauxs Is FeederOM Then
				cauxs = DirectCast(cauxs, FeederOM).Group
			End If
			If TypeOf cauxs Is SingleSourceOM AndAlso TypeOf st._selection Is SingleSourceOM Then
				If st.Atoms.IndexOf(st._selection) <> -1 Then
					ActivateSupplyToolStripMenuItem.Visible = True
					ActivateSupplyToolStripSeparator.Visible = True
					ActivateSupplyToolStripMenuItem.Enabled = True
					BarCan = True
					For Each cc In ΣχηματικόToolStripMenuItem.DropDownItems
						If cc.Text = "Activate supply" Then
							SchematicToolStripItem = cc
							Exit For
						End If
					Next
				End If
			End If

			' The tree selection is cleared and the active document is redrawn. With nothing
			' selected, the supply and generator creation items are offered, while the element,
			' db, delete and ToolStripMenuItem2 items are off.
			TreeView1.SelectedNode = Nothing
			_schematics_control.ActiveDoc.Redraw(True)
			ToolStripMenuItem1.Enabled = True
			ToolStripMenuItem2.Enabled = False
			DeleteToolStripMenuItem.Enabled = False
			SupplyToolStripMenuItem.Enabled = True
			TPNToolStripMenuItem1.Enabled = True
			SPNToolStripMenuItem1.Enabled = True
			ThreePhElementToolStripMenuItem.Enabled = False
			GeneratorToolStripMenuItem.Enabled = True
			PhNToolStripMenuItem2.Enabled = True
			PhNToolStripMenuItem3.Enabled = True
			DBToolStripMenuItem.Enabled = False
		End If

		' Inactive tree: after the node-kind passes, the insertion, calculation, paste, factor and
		' ToolStripMenuItem8 to 10 items are switched off. Delete and cut are then allowed only
		' for a supply or a spare selection; for any other selected kind they are turned off.
		If do_tree_prepare = False Then
			ΥπολογισμοίToolStripMenuItem1.Enabled = False
			ΑλλαγήΦάσηςToolStripMenuItem.Enabled = False
			ΣυντελεστέςΕτεροχρονισμούToolStripMenuItem.Enabled = False
			ToolStripMenuItem8.Enabled = False
			ToolStripMenuItem9.Enabled = False
			ToolStripMenuItem10.Enabled = False
			DBToolStripMenuItem.Enabled = False
			SwitchBoardToolStripMenuItem.Enabled = False

			ΕπιμέρουςΠίνακαςΔιανομήςToolStripMenuItem.Enabled = False
			ThreePhElementToolStripMenuItem.Enabled = False
			SinglePhElementToolStripMenuItem.Enabled = False
			PFCorrectionToolStripMenuItem.Enabled = False

			PasteToolStripMenuItem.Enabled = False
			PasteSpecialToolStripMenuItem.Enabled = False

			JB_1PhNToolStripMenuItem1.Enabled = False
			JB_3PhNToolStripMenuItem.Enabled = False
			TRSWITCH_1PhNToolStripMenuItem5.Enabled = False
			TRSWITCH_3PhNToolStripMenuItem4.Enabled = False
			TRANSOFRMER_1PhNToolStripMenuItem7.Enabled = False
			TRANSOFRMER_3PhNToolStripMenuItem6.Enabled = False
			MOTORSTARTER_1PhNToolStripMenuItem9.Enabled = False
			MOTORSTARTER_3PhNToolStripMenuItem8.Enabled = False
			UPS1PhToolStripMenuItem.Enabled = False
			UPS3PhToolStripMenuItem.Enabled = False
			UPSToolStripMenuItem.Enabled = False
			ΣύνδεσηToolStripMenuItem.Enabled = False
			ΚουτίΣύνδεσηςToolStripMenuItem.Enabled = False
			ΜεταγωγικόςΔιακόπτηςToolStripMenuItem.Enabled = False
			ΜετασχηματιστήςToolStripMenuItem.Enabled = False
			ΕκκινητήςΚινητήραToolStripMenuItem.Enabled = False
			If TreeView1.SelectedNode IsNot Nothing Then
				If TreeView1.SelectedNode.TreeNodeType <> TreeNode.EnumTreeNodeType.supply AndAlso TreeView1.SelectedNode.TreeNodeType <> TreeNode.EnumTreeNodeType.spare Then
					DeleteToolStripMenuItem.Enabled = False
					CutToolStripMenuItem.Enabled = False
				Else
					DeleteToolStripMenuItem.Enabled = True
					CutToolStripMenuItem.Enabled = True
				End If
			End If
			TPNToolStripMenuItem.Enabled = False
			SPNToolStripMenuItem.Enabled = False
			EM1PhNToolStripMenuItem.Enabled = False
			EM3PhNToolStripMenuItem.Enabled = False
		End If

		Try

			' Paste reads slot 0 of Functions._MainForm.paste. An empty slot disables both paste
			' items. Otherwise Paste special is on, and Paste is on for an empty tree, for no
			' selection, or for a selected node whose Name does not start with "RCD". If the
			' lookup throws, both items keep the state set before this block.
			If Functions._MainForm.paste(0) Is Nothing Then
				PasteToolStripMenuItem.Enabled = False
				PasteSpecialToolStripMenuItem.Enabled = False

			Else
				PasteSpecialToolStripMenuItem.Enabled = True
				If TreeView1.Nodes.Count = 0 Then
					PasteToolStripMenuItem.Enabled = True

				ElseIf TreeView1.SelectedNode Is Nothing Then
					PasteToolStripMenuItem.Enabled = True

				Else
					If TreeView1.SelectedNode.Name.StartsWith("RCD") = False Then
						PasteToolStripMenuItem.Enabled = True
					Else
						PasteToolStripMenuItem.Enabled = False
					End If
				End If

			End If
		Catch ex As Exception

		End Try
		' Quick report printing needs an ActiveSupply with at least one child, and a selected
		' supply, db, or element whose TypeElement is not a spare.
		If TreeView1.SelectedNode Is Nothing = False AndAlso ActiveSupply Is Nothing = False Then

			If ActiveSupply.Nodes.Count > 0 Then

				If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.supply Then
					ΓρήγορηΕκτύπωσηΑναφοράςToolStripMenuItem.Enabled = True

				ElseIf TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.db Then
					ΓρήγορηΕκτύπωσηΑναφοράςToolStripMenuItem.Enabled = True
				ElseIf TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.element Then
					If Not DirectCast(TreeView1.SelectedNode, element).TypeElement.IsSpare Then
						ΓρήγορηΕκτύπωσηΑναφοράςToolStripMenuItem.Enabled = True

					End If
				End If
			End If
		End If
		' A VDFTypes.Device shown in the property grid enables delete whatever the tree selection
		' is, and no later line in this method turns delete off again.
		If PropertyGrid.SelectedObject Is Nothing = False Then
			If TypeOf PropertyGrid.SelectedObject Is PropertyElement Then
				If TypeOf DirectCast(PropertyGrid.SelectedObject, PropertyElement).OriginalObject Is VDFTypes.Device Then
					DeleteToolStripMenuItem.Enabled = True
				End If
			End If

		End If

		' Once the tree has any node, the supply and generator creation items are off. A "Create
		' new supply" entry in the schematic dropdown turns the supply items back on in the loop
		' below.
		If TreeView1.Nodes.Count > 0 Then
			SupplyToolStripMenuItem.Enabled = False
			GeneratorToolStripMenuItem.Enabled = False
			SPNToolStripMenuItem1.Enabled = False
			TPNToolStripMenuItem1.Enabled = False
		End If

		' Dropdown entries with these exact texts are hidden and surfaced as top-level items.
		' "Create new supply" hides the schematic dropdown and its separator at this point, and
		' "Activate supply" shows ActivateSupplyToolStripMenuItem. "Activate Circuit" shows the
		' circuit item and hides Activate supply when BarCan is already set.
		' SchematicToolStripItem keeps the last matching entry. Every entry is typed as
		' ToolStripMenuItem by the loop.
		For Each item As ToolStripMenuItem In ΣχηματικόToolStripMenuItem.DropDownItems
			If item.Text = "Create new supply" Then
				item.Visible = False
				SchematicToolStripItem = item
				ΣχηματικόToolStripMenuItem.Visible = False
				ToolStripSeparatorSchematicsMenu.Visible = False
				SupplyToolStripMenuItem.Enabled = True
				TPNToolStripMenuItem1.Enabled = True
				SPNToolStripMenuItem1.Enabled = True
			ElseIf item.Text = "Activate supply" Then
				item.Visible = False
				ActivateSupplyToolStripMenuItem.Visible = True
				ActivateSupplyToolStripSeparator.Visible = True
				ActivateSupplyToolStripMenuItem.Enabled = True
				SchematicToolStripItem = item
				BarCan = True
			ElseIf item.Text = "Activate Circuit" Then
				item.Visible = False
				ToolStripMenuItemActivateCircuit.Visible = True
				ToolStripMenuItemActivateCircuit.Visible = True
				ToolStripMenuItemActivateCircuit.Enabled = True
				ActivateSupplyToolStripSeparator.Visible = True
				SchematicToolStripItem = item
				If BarCan Then
					ActivateSupplyToolStripMenuItem.Visible = False
					ActivateSupplyToolStripSeparator.Visible = False
					ActivateSupplyToolStripMenuItem.Enabled = False

				End If
			End If
		Next

		' For a spare whose property grid shows a PropertyElement wrapping
		' SymbolPropertySchematicItems, cut, copy and delete are enabled.
		If TreeView1.SelectedNode Is Nothing = False Then
			If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.spare Then
				If Not PropertyGrid.SelectedObject Is Nothing Then

					If TypeOf PropertyGrid.SelectedObject Is PropertyElement AndAlso TypeOf PropertyGrid.SelectedObject.OriginalObject Is SymbolPropertySchematicItems Then
						CutToolStripMenuItem.Enabled = True
						CopyToolStripMenuItem.Enabled = True
						DeleteToolStripMenuItem.Enabled = True
					End If
				End If
			End If
		End If
		' Lower-case texts of the dropdown entries that move into the "Switchboard functions"
		' popup, each mapped to the icon it will get. The keys must stay lower case because
		' lookups use item.Text.ToLower, and a duplicate key would make Add throw.
		Dim dc = New Dictionary(Of String, Image)
		dc.Add("install power supply", My.Resources.install_power_supply)
		dc.Add("tie", My.Resources.coupling)
		dc.Add("couple", My.Resources.coupling)
		dc.Add("couple after from selection...", My.Resources.coupling)
		dc.Add("couple before from selection...", My.Resources.coupling)
		dc.Add("coupling", My.Resources.coupling)
		dc.Add("make closed", My.Resources.make_close)
		dc.Add("make open", My.Resources.coupling)
		dc.Add("remove supply", My.Resources.remove_supply)
		dc.Add("remove and replace supply", My.Resources.remove_replace_supply)
		dc.Add("available tie switching...", My.Resources.coupling)
		dc.Add("remove tie connection", My.Resources.remove_supply)
		dc.Add("install couple section after", My.Resources.coupling)
		dc.Add("install couple section before", My.Resources.coupling)
		dc.Add("activate all inactive ways", My.Resources.close_all)

		Dim list As New List(Of ToolStripItem)
		' The popup and separators from the previous call carry the "_sep_schem_" Tag. They are
		' collected first and removed afterwards, because a collection cannot change while it is
		' being enumerated; without this step each refresh would add one more popup.
		For Each t As ToolStripItem In ContextMenuStrip1.Items
			If t.Tag = "_sep_schem_" Then
				list.Add(t)
			End If
		Next
		For Each item In list
			ContextMenuStrip1.Items.Remove(item)
		Next
		Dim items_in_schematics_menu = New List(Of ToolStripItem)
		' Matching ignores case, because the entry text is lower-cased before the key lookup.
		For Each item As ToolStripMenuItem In ΣχηματικόToolStripMenuItem.DropDownItems
			If dc.ContainsKey(item.Text.ToLower) Then
				items_in_schematics_menu.Add(item)
			End If
		Next
		Dim add_schematic_menu As Boolean = True
		' Under a StreetLight db, entries whose text is exactly "tie", "make closed" or "make
		' open" are deleted from both the dropdown and the list. For a Floating element, the popup
		' is not built and the matching entries are only removed from the dropdown.
		If TypeOf TreeView1.SelectedNode Is db AndAlso DirectCast(TreeView1.SelectedNode, db).StreetLight = True Then
			Dim removed_texts = New String() {"tie", "make closed", "make open"}
			For Each ccc In (From c In items_in_schematics_menu Where removed_texts.Contains(c.Text)).ToList
				ΣχηματικόToolStripMenuItem.DropDownItems.Remove(ccc)
				items_in_schematics_menu.Remove(ccc)
			Next
		ElseIf TypeOf TreeView1.SelectedNode Is element Then
			If DirectCast(TreeView1.SelectedNode, element).Floating = True Then
				add_schematic_menu = False
			End If
		End If
		If items_in_schematics_menu.Count > 0 Then

			If add_schematic_menu Then
				' The popup goes right after ToolStripSeparatorSchematicsMenu. The tagged
				' separator is inserted at that index first; the popup is then inserted at the
				' same index and pushes the separator down. Example: with the separator at 5, the
				' popup lands at 6 and the new separator at 7. If the separator is not in
				' ContextMenuStrip1, IndexOf gives -1 and both go to the top.
				Dim index_of_decoupling As Integer = ContextMenuStrip1.Items.IndexOf(ToolStripSeparatorSchematicsMenu) + 1
				Dim switchboard_popup As ToolStripMenuItem
				If lang = "_en" Then
					switchboard_popup = New ToolStripMenuItem("Switchboard functions", My.Resources.swb)
				Else
					switchboard_popup = New ToolStripMenuItem("Λειτουργίες Switchboard", My.Resources.swb)
				End If

				switchboard_popup.Tag = "_sep_schem_"

				Dim toolstripSepar = New ToolStripSeparator
				toolstripSepar.Tag = "_sep_schem_"
				ContextMenuStrip1.Items.Insert(index_of_decoupling, toolstripSepar)
				ContextMenuStrip1.Items.Insert(index_of_decoupling, switchboard_popup)

				' Entries are moved in reverse, each one inserted at position 0 ahead of its own
				' separator, so the popup keeps the dropdown order. Example: entries A, B give [B,
				' sep] and then [A, sep, B, sep]. Each moved entry gets its icon from dc at
				' natural size; the lookup cannot miss, because the list was filtered with the
				' same key.
				For i = items_in_schematics_menu.Count - 1 To 0 Step -1
					Dim citem = items_in_schematics_menu.Item(i)
					ΣχηματικόToolStripMenuItem.DropDownItems.Remove(citem)
					Dim toolstripSepar2 = New ToolStripSeparator
					toolstripSepar2.Tag = "_sep_schem_"
					switchboard_popup.DropDownItems.Insert(0, toolstripSepar2)
					switchboard_popup.DropDownItems.Insert(0, citem)
					citem.ImageScaling = ToolStripItemImageScaling.None
					citem.Image = dc(citem.Text.ToLower)
				Next
			Else
				For i = items_in_schematics_menu.Count - 1 To 0 Step -1
					Dim citem = items_in_schematics_menu.Item(i)
					ΣχηματικόToolStripMenuItem.DropDownItems.Remove(citem)
				Next
			End If

		End If

		'BIS

		Dim bisdc = New Dictionary(Of String, Image)
		' The two "start from side" keys map to Nothing, so those entries are moved into the BTS
		' popup with their image cleared.
		bisdc.Add("alternate sides", My.Resources.move_incomer)
		bisdc.Add("add new bts section", My.Resources.bts_section_extension)
		bisdc.Add("add section in-between", My.Resources.bts_in_add_22)
		bisdc.Add("remove section in-between", My.Resources.bts_in_remove_22)
		bisdc.Add("start from side one", Nothing)
		bisdc.Add("start from side two", Nothing)
		Dim bislist As New List(Of ToolStripItem)
		For Each t As ToolStripItem In ContextMenuStrip1.Items
			' A separate Tag value lets the BTS popup be cleared on its own, independently of the
			' switchboard popup's cleanup.
			If t.Tag = "_sep_schem_bts_" Then
				bislist.Add(t)
			End If
		Next
		For Each item In bislist
			ContextMenuStrip1.Items.Remove(item)
		Next
		If Not fromTree Or True Then
			' Collects dropdown entries whose lower-cased text is a bisdc key; the dropdown has
			' already lost the entries moved into the switchboard popup.
			Dim bitems_in_schematics_menu = New List(Of ToolStripItem)
			For Each item As ToolStripMenuItem In ΣχηματικόToolStripMenuItem.DropDownItems
				If bisdc.ContainsKey(item.Text.ToLower) Then

					bitems_in_schematics_menu.Add(item)
				End If
			Next
			If bitems_in_schematics_menu.Count > 0 Then
				' The index is read after the switchboard popup was inserted, so the BTS popup
				' lands directly after ToolStripSeparatorSchematicsMenu, ahead of the switchboard
				' popup.
				Dim index_of_decoupling = ContextMenuStrip1.Items.IndexOf(ToolStripSeparatorSchematicsMenu) + 1
				Dim schematic_popup As ToolStripMenuItem
				If lang = "_en" Then
					schematic_popup = New ToolStripMenuItem("BTS functions", My.Resources.bts_functions)
				Else
					schematic_popup = New ToolStripMenuItem("Λειτουργίες BTS", My.Resources.bts_functions)
				End If

				schematic_popup.Tag = "_sep_schem_bts_"
				schematic_popup.ImageScaling = ToolStripItemImageScaling.None

				Dim toolstripSepar = New ToolStripSeparator
				toolstripSepar.Tag = "_sep_schem_bts_"
				ContextMenuStrip1.Items.Insert(index_of_decoupling, toolstripSepar)
				ContextMenuStrip1.Items.Insert(index_of_decoupling, schematic_popup)

				' Same reverse insertion as for the switchboard popup: the entries keep their
				' order, each followed by a tagged separator, and each gets its bisdc icon.
				For i = bitems_in_schematics_menu.Count - 1 To 0 Step -1
					Dim citem = bitems_in_schematics_menu.Item(i)
					ΣχηματικόToolStripMenuItem.DropDownItems.Remove(citem)
					Dim toolstripSepar2 = New ToolStripSeparator
					toolstripSepar2.Tag = "_sep_schem_bts_"
					schematic_popup.DropDownItems.Insert(0, toolstripSepar2)
					schematic_popup.DropDownItems.Insert(0, citem)
					citem.ImageScaling = ToolStripItemImageScaling.None
					citem.Image = bisdc(citem.Text.ToLower)
				Next
			End If
		End If
		Dim restore_to_schematic_text As String = "Restore to schematic"
		Dim force_display_text As String = "Force display"

		Dim found_items() As ToolStripItem
		' Restore and Force display items from the previous call are found by Name across all
		' child items and removed. The items created below set Name to the same text so that the
		' next call can find them.
		found_items = ContextMenuStrip1.Items.Find(restore_to_schematic_text, True)
		If found_items.Length > 0 Then
			For Each t In found_items
				ContextMenuStrip1.Items.Remove(t)
			Next
		End If
		found_items = ContextMenuStrip1.Items.Find(force_display_text, True)
		If found_items.Length > 0 Then
			For Each t In found_items
				ContextMenuStrip1.Items.Remove(t)
			Next
		End If
		Dim last_node = TreeView1.SelectedNode
		If last_node Is Nothing = False Then
			' Only a node that is neither db nor supply, whose ExtendedTag is a CircuitOM with a
			' Group, gets these items. ExtendedTag on such nodes must be a CircuitOM or Nothing
			' for the DirectCast to succeed.
			If Not TypeOf last_node Is db AndAlso Not TypeOf last_node Is supply Then
				Dim clayout = DirectCast(last_node.ExtendedTag, CircuitOM)

				If clayout Is Nothing = False Then
					Dim clay = clayout.Group
					If clay Is Nothing = False Then
						' "Restore to schematic" appears for a circuit marked
						' _hidden_for_normal_mode when its group is not in CompactedMode. "Force
						' display" appears for a circuit not yet forced when the group is in
						' CompactedMode. Either item is inserted at the top of ContextMenuStrip1.
						If clayout._hidden_for_normal_mode = True And clay.CompactedMode = False Then
							Dim restore_to_schematic As New ToolStripMenuItem(restore_to_schematic_text)
							restore_to_schematic.Name = restore_to_schematic_text
							AddHandler restore_to_schematic.Click, AddressOf Me.restore_to_schematic
							restore_to_schematic.Image = My.Resources.display_schematic
							ContextMenuStrip1.Items.Insert(0, restore_to_schematic)

						ElseIf clayout._forced_display = False AndAlso clay.CompactedMode = True Then
							If TreeView1.EnableMultiSelections AndAlso TreeView1.HasMultiSelections Then


								' With several tree nodes selected, the click forces display of
								' this node's circuit and of every other selected element node
								' whose ExtendedTag is a CircuitOM. The list is built now and
								' captured by the lambda, so it reflects the selection at this
								' refresh.
								Dim forcedisplay_multi_list As New List(Of CircuitOM)
								forcedisplay_multi_list.Add(clayout)
								For Each sel_nodes In TreeView1.SelectedNodeList()
									If sel_nodes IsNot last_node AndAlso sel_nodes.TreeNodeType = TreeNode.EnumTreeNodeType.element AndAlso sel_nodes.ExtendedTag IsNot Nothing AndAlso TypeOf sel_nodes.ExtendedTag Is CircuitOM Then
										forcedisplay_multi_list.Add(sel_nodes.ExtendedTag)
									End If
								Next
								Dim restore_to_schematic As New ToolStripMenuItem(force_display_text)
								restore_to_schematic.Name = force_display_text
								AddHandler restore_to_schematic.Click, Sub() forcedisplay_multiple(forcedisplay_multi_list)
								restore_to_schematic.Image = My.Resources.display_schematic
								ContextMenuStrip1.Items.Insert(0, restore_to_schematic)
							Else
								Dim restore_to_schematic As New ToolStripMenuItem(force_display_text)
								restore_to_schematic.Name = force_display_text
								AddHandler restore_to_schematic.Click, AddressOf Me.forcedisplay
								restore_to_schematic.Image = My.Resources.display_schematic
								ContextMenuStrip1.Items.Insert(0, restore_to_schematic)
							End If
						End If
					End If
				End If
			End If
		End If

		' Visibility of the schematic dropdown is decided again after the moves above, since
		' entries were removed from it. Count includes entries that the loop above hid.
		If ΣχηματικόToolStripMenuItem.DropDownItems.Count > 0 Then
			ΣχηματικόToolStripMenuItem.Visible = True
			ToolStripSeparatorSchematicsMenu.Visible = True
		Else
			ΣχηματικόToolStripMenuItem.Visible = False
			ToolStripSeparatorSchematicsMenu.Visible = False
		End If
		' An occupied spare locks paste, ToolStripMenuItem1 and ToolStripMenuItem2, overriding the
		' clipboard and active-tree results.
		If TypeOf TreeView1.SelectedNode Is spare Then
			If DirectCast(TreeView1.SelectedNode, spare).OccupiedBySwitchboard = True Then

				PasteToolStripMenuItem.Enabled = False
				ToolStripMenuItem2.Enabled = False
				ToolStripMenuItem1.Enabled = False
			End If
		End If
		If TypeOf par_as_layout Is db Then
			If TypeOf par_as_layout.Tag Is TrunkingOM Then
				' Uses the node originally passed in, not its root. Insertion is blocked when that
				' db's Tag is a TrunkingOM, it is a BusBarTrunkingSection, and its ExtendedTag
				' reports _can_accept_insertion False.
				If par_as_layout.BusBarTrunkingSection Then
					If DirectCast(par_as_layout.ExtendedTag, BusBarTrunkingSectionOM)._can_accept_insertion() = False Then
						ToolStripMenuItem1.Enabled = False
					End If
				End If
			End If
		End If
		If TypeOf TreeView1.SelectedNode Is db Then
			' A DC db never keeps PFC correction, whatever the earlier branches decided; the db
			' node is read through the element cast.
			If DirectCast(TreeView1.SelectedNode, element).DC = True Then
				PFCorrectionToolStripMenuItem.Enabled = False
			End If
		End If

		' BTS items mirror the switchboard items, copying the switchboard host and phase
		' decisions, so this copy has to follow them.
		BusbarTrunkingSystemToolStripMenuItem.Enabled = SwitchBoardToolStripMenuItem.Enabled
		BTS1phToolStripMenuItem.Enabled = SB1PhNToolStripMenuItem1.Enabled
		BTS3phToolStripMenuItem.Enabled = SB3PhNToolStripMenuItem.Enabled

		If TypeOf TreeView1.SelectedNode Is db Then
			' A db that is itself a BusBarTrunkingSystem loses every insertion item listed here,
			' including ToolStripMenuItem1.
			If DirectCast(TreeView1.SelectedNode, db).BusBarTrunkingSystem Then
				BusbarTrunkingSystemToolStripMenuItem.Enabled = False
				BTS1phToolStripMenuItem.Enabled = False
				BTS3phToolStripMenuItem.Enabled = False
				ToolStripMenuItem1.Enabled = False
				SwitchBoardToolStripMenuItem.Enabled = False
				DBToolStripMenuItem.Enabled = False
				ΕπιμέρουςΠίνακαςΔιανομήςToolStripMenuItem.Enabled = False
				BusbarTrunkingSystemToolStripMenuItem.Enabled = False
				ThreePhElementToolStripMenuItem.Enabled = False
				SinglePhElementToolStripMenuItem.Enabled = False
				PFCorrectionToolStripMenuItem.Enabled = False
				ΣύνδεσηToolStripMenuItem.Enabled = False
			End If
		End If

		DCSourceToolStripMenuItem.Visible = True
		ConverterToolStripMenuItem.Visible = True

		' Converter follows JB_1PhN, and the two AC-to-DC items also need ThreePhase. Example: for
		' a db with DC False and JB_3PhN enabled, ACToDC3PH is on; the same db with DC True leaves
		' it off.
		ConverterToolStripMenuItem.Enabled = JB_1PhNToolStripMenuItem1.Enabled
		ACToDC3PHToolStripMenuItem.Enabled = JB_3PhNToolStripMenuItem.Enabled And ThreePhase
		PhACToDC1PhToolStripMenuItem.Enabled = JB_1PhNToolStripMenuItem1.Enabled And ThreePhase
		' For a supply, Inverter1Ph follows its _TransformerDC flag. For anything else it needs
		' JB_1PhN enabled and ThreePhase False, which holds for DC nodes, _TransformerDC dbs, or
		' when ThreePhase was never set.
		If TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.supply Then
			Inverter1PhToolStripMenuItem.Enabled = DirectCast(TreeView1.SelectedNode, supply)._TransformerDC
		Else
			Inverter1PhToolStripMenuItem.Enabled = JB_1PhNToolStripMenuItem1.Enabled And Not ThreePhase

		End If
		ΜετασχηματιστήςToolStripMenuItem.Enabled = ThreePhase
		' The transformer and UPS groups follow ThreePhase alone, overriding the per-kind results.
		' Later passes for DC, inverter, motor-starter and street-light nodes adjust them again.
		UPSToolStripMenuItem.Enabled = ThreePhase
		If TypeOf TreeView1.SelectedNode Is db Then
			' A _TransformerDC or isUPS3phTo1ph db loses every 3Ph, UPS and PFC item. Inverter1Ph
			' is enabled exactly when _TransformerDC is set.
			If DirectCast(TreeView1.SelectedNode, db)._TransformerDC = True OrElse DirectCast(TreeView1.SelectedNode, db).isUPS3phTo1ph = True Then
				SB3PhNToolStripMenuItem.Enabled = False
				BTS3phToolStripMenuItem.Enabled = False
				JB_3PhNToolStripMenuItem.Enabled = False
				MOTORSTARTER_3PhNToolStripMenuItem8.Enabled = False
				TPNToolStripMenuItem.Enabled = False
				EM3PhNToolStripMenuItem.Enabled = False
				ThreePhElementToolStripMenuItem.Enabled = False
				PFCorrectionToolStripMenuItem.Enabled = False
				TRSWITCH_3PhNToolStripMenuItem4.Enabled = False
				UPSToolStripMenuItem.Enabled = False
				UPS1PhToolStripMenuItem.Enabled = False
				UPS3PhToolStripMenuItem.Enabled = False
				TRANSOFRMER_3PhNToolStripMenuItem6.Enabled = False
				Inverter1PhToolStripMenuItem.Enabled = DirectCast(TreeView1.SelectedNode, db)._TransformerDC
			End If

		End If
		' SPD follows PFC. For a selected element or db whose own db (the node itself, or else its
		' parent) is DC or IsRectifier, SPD is enabled even when PFC is off.
		ToolStripMenuItemSPD.Enabled = PFCorrectionToolStripMenuItem.Enabled
		If TreeView1.SelectedNode IsNot Nothing Then
			If TypeOf (TreeView1.SelectedNode) Is element Then
				Dim edb As db = Nothing
				If TypeOf TreeView1.SelectedNode Is db Then
					edb = TreeView1.SelectedNode
				ElseIf TypeOf TreeView1.SelectedNode.Parent Is db Then
					edb = TreeView1.SelectedNode.Parent
				End If
				If edb Is Nothing = False Then
					If CBool(edb.DC) Or edb.IsRectifier = True Then
						ToolStripMenuItemSPD.Enabled = True
					End If
				End If
			End If
		End If

		' Street lighting mirrors the JB items, so it must come after every JB decision. A supply
		' or StreetLight db selection overrides it below.
		StreetlightingToolStripMenuItem.Enabled = ΚουτίΣύνδεσηςToolStripMenuItem.Enabled
		StreetLighting_3PhToolStripMenuItem.Enabled = JB_3PhNToolStripMenuItem.Enabled
		StreetLighting_1PhToolStripMenuItem.Enabled = JB_1PhNToolStripMenuItem1.Enabled
		Dim showMenu3ph As Boolean = False
		Dim showMenu1ph As Boolean = False
		Try
			' For a db this is True when it is a switchboard with a numeric kind below 100, or
			' when it is neither a switchboard nor _isSplitDB. CDbl runs first, so a non-numeric
			' kind throws and the Catch leaves the flag False. Example: a switchboard of kind "0"
			' gives True; one of kind "101" gives False.
			showMenu3ph = TreeView1.SelectedNode IsNot Nothing AndAlso TypeOf TreeView1.SelectedNode Is db AndAlso ((CDbl(DirectCast(TreeView1.SelectedNode, db).kind) < 100 AndAlso DirectCast(TreeView1.SelectedNode, db).isSwitchboard = True) OrElse (DirectCast(TreeView1.SelectedNode, db).isSwitchboard = False AndAlso DirectCast(TreeView1.SelectedNode, db)._isSplitDB = False))
		Catch ex As Exception

		End Try
		Try
			' True only when showMenu3ph is False and the node is an element node (TreeNodeType
			' element) whose kind is not "1000". The comparison showMenu3ph = False is evaluated
			' before AndAlso.
			showMenu1ph = showMenu3ph = False AndAlso TreeView1.SelectedNode IsNot Nothing AndAlso TypeOf TreeView1.SelectedNode Is element AndAlso DirectCast(TreeView1.SelectedNode, element).TreeNodeType = TreeNode.EnumTreeNodeType.element AndAlso DirectCast(TreeView1.SelectedNode, element).kind <> "1000"
		Catch ex As Exception

		End Try
		If (TypeOf TreeView1.SelectedNode Is db) Then
			Dim cdb = DirectCast(TreeView1.SelectedNode, db)
			' Busbar trunking sections and systems never get the conversion item, whatever their
			' kind.
			If cdb.BusBarTrunkingSection OrElse cdb.BusBarTrunkingSystem Then
				showMenu3ph = False
			End If
		End If

		ΜετατροπήΣεΠίνακαΔιανομήςToolStripMenuItem.Visible = If(showMenu3ph, True, showMenu1ph)
		' The one conversion item carries switchboard/db text when showMenu3ph holds, and
		' fixed/floating text when showMenu1ph holds, in the language given by lang. The text
		' names the opposite of the node's current state.
		If showMenu3ph = True Then
			If lang = "_en" Then
				If DirectCast(TreeView1.SelectedNode, db).isSwitchboard = True Then

					ΜετατροπήΣεΠίνακαΔιανομήςToolStripMenuItem.Text = "Convert Switchboard to Distribution Board"
				Else
					ΜετατροπήΣεΠίνακαΔιανομήςToolStripMenuItem.Text = "Convert Distribution Board to Switchboard"
				End If
			Else
				If DirectCast(TreeView1.SelectedNode, db).isSwitchboard = True Then

					ΜετατροπήΣεΠίνακαΔιανομήςToolStripMenuItem.Text = "Μετατροπή Switchboard σε Πίνακα Διανομής"
				Else
					ΜετατροπήΣεΠίνακαΔιανομήςToolStripMenuItem.Text = "Μετατροπή Πίνακα Διανομής σε Switchboard"
				End If
			End If
		ElseIf showMenu1ph Then
			If lang = "_en" Then
				If DirectCast(TreeView1.SelectedNode, element).Floating = True Then
					ΜετατροπήΣεΠίνακαΔιανομήςToolStripMenuItem.Text = "Convert to fixed element"
				Else
					ΜετατροπήΣεΠίνακαΔιανομήςToolStripMenuItem.Text = "Convert to floating element"
				End If
			Else
				If DirectCast(TreeView1.SelectedNode, element).Floating = True Then
					ΜετατροπήΣεΠίνακαΔιανομήςToolStripMenuItem.Text = "Μετατροπή σε σταθερό στοιχείο"
				Else
					ΜετατροπήΣεΠίνακαΔιανομήςToolStripMenuItem.Text = "Μετατροπή σε μετακινούμενο στοιχείο"
				End If
			End If

		End If
		' Cut and copy stay enabled when the schematic control holds several selected items, even
		' if the tree selection disabled them.
		CutToolStripMenuItem.Enabled = CutToolStripMenuItem.Enabled OrElse _schematics_control.HasMultiSelections()
		CopyToolStripMenuItem.Enabled = CopyToolStripMenuItem.Enabled OrElse _schematics_control.HasMultiSelections()
		prepare_floating_menu_item()

		If TreeView1.SelectedNode IsNot Nothing Then
			If TypeOf TreeView1.SelectedNode Is supply Then
				StreetlightingToolStripMenuItem.Enabled = False
				StreetLighting_3PhToolStripMenuItem.Enabled = False
				StreetLighting_1PhToolStripMenuItem.Enabled = False
			ElseIf TypeOf TreeView1.SelectedNode Is db AndAlso DirectCast(TreeView1.SelectedNode, db).StreetLight Then
				BusbarTrunkingSystemToolStripMenuItem.Enabled = False
				BTS1phToolStripMenuItem.Enabled = False
				BTS3phToolStripMenuItem.Enabled = False
				MOTORSTARTER_3PhNToolStripMenuItem8.Enabled = False
				MOTORSTARTER_1PhNToolStripMenuItem9.Enabled = False
				PFCorrectionToolStripMenuItem.Enabled = False
				ToolStripMenuItemSPD.Enabled = True
				ΕκκινητήςΚινητήραToolStripMenuItem.Enabled = False
				ΜετασχηματιστήςToolStripMenuItem.Enabled = False
				UPSToolStripMenuItem.Enabled = False
				ΜεταγωγικόςΔιακόπτηςToolStripMenuItem.Enabled = False
				TRSWITCH_1PhNToolStripMenuItem5.Enabled = False
				TRSWITCH_3PhNToolStripMenuItem4.Enabled = False
				UPSToolStripMenuItem.Enabled = False
				UPS1PhToolStripMenuItem.Enabled = False
				UPS3PhToolStripMenuItem.Enabled = False
				ConverterToolStripMenuItem.Enabled = False
				TRANSOFRMER_3PhNToolStripMenuItem6.Enabled = False
				TRANSOFRMER_1PhNToolStripMenuItem7.Enabled = False
				Inverter1PhToolStripMenuItem.Enabled = False
			End If
		End If
		If TreeView1.SelectedNode IsNot Nothing AndAlso TypeOf TreeView1.SelectedNode Is element Then
			' A DC element, or a _TransformerDC db, is given the transformer item, restricted to
			' the 1PhN variant.
			If DirectCast(TreeView1.SelectedNode, element).DC OrElse (TypeOf TreeView1.SelectedNode Is db AndAlso DirectCast(TreeView1.SelectedNode, db)._TransformerDC) Then
				ΜετασχηματιστήςToolStripMenuItem.Enabled = True
				TRANSOFRMER_1PhNToolStripMenuItem7.Enabled = True
				TRANSOFRMER_3PhNToolStripMenuItem6.Enabled = False
			End If
			' Phase change is withdrawn for any element-typed node whose parent db is a UPS with
			' isUPS3phTo1ph.
			If TreeView1.SelectedNode.Parent IsNot Nothing AndAlso TypeOf TreeView1.SelectedNode.Parent Is db Then
				Dim spaDb = DirectCast(TreeView1.SelectedNode.Parent, db)
				If spaDb.IsUPS AndAlso spaDb.isUPS3phTo1ph Then
					ΑλλαγήΦάσηςToolStripMenuItem.Enabled = False
				End If
			End If
		End If
		' A UPS db always offers single-phase elements and the 1PhN transformer. The 3Ph variants
		' need type 3 and isUPs1Ph3phTo1Ph False. Example: a type 3 UPS with isUPS3phTo1ph makes
		' isUPs1Ph3phTo1Ph True, so both 3Ph items are off.
		If TreeView1.SelectedNode IsNot Nothing AndAlso TypeOf TreeView1.SelectedNode Is db AndAlso DirectCast(TreeView1.SelectedNode, db).IsUPS Then
			SinglePhElementToolStripMenuItem.Enabled = True
			ThreePhElementToolStripMenuItem.Enabled = DirectCast(TreeView1.SelectedNode, db).type = 3 AndAlso Not isUPs1Ph3phTo1Ph
			TRANSOFRMER_1PhNToolStripMenuItem7.Enabled = True
			TRANSOFRMER_3PhNToolStripMenuItem6.Enabled = DirectCast(TreeView1.SelectedNode, db).type = 3 AndAlso Not isUPs1Ph3phTo1Ph
		End If
		If isUPs1Ph3phTo1Ph Then

			ThreePhElementToolStripMenuItem.Enabled = False
		End If

		' The floating final-circuit item is enabled when either element item is. The
		' motor-starter and inverter passes below can change it again.
		FCFloatingToolStripMenuItem.Enabled = SinglePhElementToolStripMenuItem.Enabled OrElse ThreePhElementToolStripMenuItem.Enabled
		' Add spare ways is shown only for a switchboard db of kind "0" that is neither a trunking
		' system nor a trunking section.
		AddSpareWaysToolStripMenuItem.Visible = (TypeOf TreeView1.SelectedNode Is db AndAlso DirectCast(TreeView1.SelectedNode, db).isSwitchboard AndAlso DirectCast(TreeView1.SelectedNode, db).kind = "0" AndAlso DirectCast(TreeView1.SelectedNode, db).BusBarTrunkingSystem = False AndAlso DirectCast(TreeView1.SelectedNode, db).BusBarTrunkingSection = False)

		' A motor-starter db gets JB, connection and floating items back, in the 1Ph variant for
		' type 1 or isUPs1Ph3phTo1Ph and in the 3Ph variant otherwise. Unknown network, UPS,
		' converter and transformer are off.
		If TreeView1.SelectedNode IsNot Nothing AndAlso TypeOf TreeView1.SelectedNode Is db AndAlso DirectCast(TreeView1.SelectedNode, db).IsMotorStarter Then
			ΣύνδεσηToolStripMenuItem.Enabled = True
			ToolStripMenuItemJBMenu.Enabled = True
			ΚουτίΣύνδεσηςToolStripMenuItem.Enabled = True
			FCFloatingToolStripMenuItem.Enabled = True
			If DirectCast(TreeView1.SelectedNode, element).type = 1 OrElse isUPs1Ph3phTo1Ph Then
				JB_1PhNToolStripMenuItem1.Enabled = True
				SinglePhElementToolStripMenuItem.Enabled = True
				SPhToolStripMenuItemFloaring.Enabled = True
			Else
				JB_3PhNToolStripMenuItem.Enabled = True
				ThreePhElementToolStripMenuItem.Enabled = True
				TPNPhToolStripMenuItemFloating.Enabled = True
			End If
			UnknownNetworkToolStripMenuItem.Enabled = False
			UPSToolStripMenuItem.Enabled = False
			ConverterToolStripMenuItem.Enabled = False
			ΜετασχηματιστήςToolStripMenuItem.Enabled = False
		End If
		If TreeView1.SelectedNode IsNot Nothing AndAlso TypeOf TreeView1.SelectedNode Is db Then
			If DirectCast(TreeView1.SelectedNode, db).BusBarTrunkingSection Then
				ΑποθήκευσηΣτοιχείουToolStripMenuItem.Enabled = False
			End If
		End If
		' Insert JB in between is shown for any selected node except a spare or a supply, and is
		' hidden again for a trunking section.
		InsertJBInbetweenToolStripMenuItem.Visible = TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.TreeNodeType <> TreeNode.EnumTreeNodeType.spare AndAlso TreeView1.SelectedNode.TreeNodeType <> TreeNode.EnumTreeNodeType.supply
		If TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.db AndAlso DirectCast(TreeView1.SelectedNode, db).BusBarTrunkingSection Then
			InsertJBInbetweenToolStripMenuItem.Visible = False
		End If
		Dim removeJBvisible As Boolean = False
		' Remove JB is shown only when _jb_for_removal returns a node whose parent's ExtendedTag
		' is a LayoutOM and that layout's late-bound _can_remove_jb_between returns True. An
		' exception from the call hides the item.
		Dim fromJb = _jb_for_removal(TreeView1.SelectedNode)
		If fromJb IsNot Nothing Then
			If fromJb.Parent IsNot Nothing Then

				If TypeOf fromJb.Parent.ExtendedTag Is LayoutOM Then
					Try
						removeJBvisible = fromJb.Parent.ExtendedTag._can_remove_jb_between(fromJb)
					Catch ex As Exception
						removeJBvisible = False
					End Try
				End If
			End If
		End If
		RemoveJBInbetweenToolStripMenuItem.Visible = removeJBvisible

		' The AC/DC inverter items copy the converter items, and DC-to-DC starts off before the
		' checks below.
		ToolStripMenuItemACDCInverterSP.Enabled = PhACToDC1PhToolStripMenuItem.Enabled
		ToolStripMenuItemACDCInverterTP.Enabled = ACToDC3PHToolStripMenuItem.Enabled
		DCtoDCToolStripMenuItem.Enabled = False
		If TreeView1.SelectedNode IsNot Nothing AndAlso TypeOf TreeView1.SelectedNode Is element Then
			Dim sen = DirectCast(TreeView1.SelectedNode, element)
			' DC-to-DC is enabled for a DC node that is not a plain element node, or for an AC db
			' with IsRectifierACtoDC. In both cases the transformer item is turned off.
			If sen.DC AndAlso sen.TreeNodeType <> TreeNode.EnumTreeNodeType.element Then
				DCtoDCToolStripMenuItem.Enabled = True
				ΜετασχηματιστήςToolStripMenuItem.Enabled = False
			ElseIf Not sen.DC AndAlso sen.TreeNodeType = TreeNode.EnumTreeNodeType.db AndAlso DirectCast(sen, db).IsRectifierACtoDC = True Then
				DCtoDCToolStripMenuItem.Enabled = True
				ΜετασχηματιστήςToolStripMenuItem.Enabled = False
			End If
		End If
		' A _TransformerInverter db gets both inverter and both transformer variants and loses
		' DC-to-DC, overriding every earlier decision for these items.
		If TreeView1.SelectedNode IsNot Nothing AndAlso TypeOf TreeView1.SelectedNode Is db AndAlso DirectCast(TreeView1.SelectedNode, db)._TransformerInverter Then
			ToolStripMenuItemACDCInverterSP.Enabled = True
			ToolStripMenuItemACDCInverterTP.Enabled = True
			TRANSOFRMER_1PhNToolStripMenuItem7.Enabled = True
			TRANSOFRMER_3PhNToolStripMenuItem6.Enabled = True
			ΜετασχηματιστήςToolStripMenuItem.Enabled = True
			DCtoDCToolStripMenuItem.Enabled = False
		End If

		If TreeView1.SelectedNode IsNot Nothing AndAlso TypeOf TreeView1.SelectedNode Is element Then
			' An InverterLoad element hides the 3Ph element items, relabels the 1Ph element items
			' "Solar PV string", and turns off most insertion items. Any other element restores
			' the visibility and the texts in the current language. The labels are reset only when
			' such an element is selected, so other selections keep whatever labels were last set.
			If DirectCast(TreeView1.SelectedNode, element).InverterLoad Then
				SwitchBoardToolStripMenuItem.Enabled = False
				DBToolStripMenuItem.Enabled = False
				ΕπιμέρουςΠίνακαςΔιανομήςToolStripMenuItem.Enabled = False
				BusbarTrunkingSystemToolStripMenuItem.Enabled = False
				ThreePhElementToolStripMenuItem.Visible = False
				ToolStripMenuItemFCMenu3PH.Visible = False
				TPNPhToolStripMenuItemFloating.Visible = False
				SinglePhElementToolStripMenuItem.Text = "Solar PV string"
				ToolStripMenuItemFCMenu1PH.Text = "Solar PV string"
				FCFloatingToolStripMenuItem.Text = "Floating Solar PV string"
				SPhToolStripMenuItemFloaring.Text = "Solar PV string"
				ConverterToolStripMenuItem.Enabled = False
				UPSToolStripMenuItem.Enabled = False
				UPS1PhToolStripMenuItem.Enabled = False
				UPS3PhToolStripMenuItem.Enabled = False
				TRSWITCH_1PhNToolStripMenuItem5.Enabled = False
				TRSWITCH_3PhNToolStripMenuItem4.Enabled = False
				TRANSOFRMER_1PhNToolStripMenuItem7.Enabled = False
				TRANSOFRMER_3PhNToolStripMenuItem6.Enabled = False
				MOTORSTARTER_1PhNToolStripMenuItem9.Enabled = False
				MOTORSTARTER_3PhNToolStripMenuItem8.Enabled = False
				StreetlightingToolStripMenuItem.Enabled = False
				UnknownNetworkToolStripMenuItem.Enabled = False
				ΜεταγωγικόςΔιακόπτηςToolStripMenuItem.Enabled = False
				ΜετασχηματιστήςToolStripMenuItem.Enabled = False
				ΕκκινητήςΚινητήραToolStripMenuItem.Enabled = False
			Else
				ThreePhElementToolStripMenuItem.Visible = True
				ToolStripMenuItemFCMenu3PH.Visible = True
				TPNPhToolStripMenuItemFloating.Visible = True
				SPhToolStripMenuItemFloaring.Text = "1Ph"
				If lang = "_en" Then

					SinglePhElementToolStripMenuItem.Text = "Final circuit 1Ph"
					ToolStripMenuItemFCMenu1PH.Text = "Final circuit 1Ph"
					FCFloatingToolStripMenuItem.Text = "Floating Load"
				Else
					SinglePhElementToolStripMenuItem.Text = "Τελικό κύκλωμα 1Ph"
					ToolStripMenuItemFCMenu1PH.Text = "Τελικό κύκλωμα 1Ph"
					FCFloatingToolStripMenuItem.Text = "Μετακινούμενο τελικό κύκλωμα"
				End If
			End If
		End If

		' An IsInverter db takes no final circuits or 1Ph inverter, but enables every UPS item.
		If TreeView1.SelectedNode IsNot Nothing AndAlso TypeOf TreeView1.SelectedNode Is db AndAlso DirectCast(TreeView1.SelectedNode, db).IsInverter Then
			SinglePhElementToolStripMenuItem.Enabled = False
			ToolStripMenuItemFCMenu1PH.Enabled = False
			FCFloatingToolStripMenuItem.Enabled = False
			ToolStripMenuItemFCMenu3PH.Enabled = False
			ThreePhElementToolStripMenuItem.Enabled = False
			TPNPhToolStripMenuItemFloating.Enabled = False
			Inverter1PhToolStripMenuItem.Enabled = False
			UPSToolStripMenuItem.Enabled = True
			UPS1PhToolStripMenuItem.Enabled = True
			UPS3PhToolStripMenuItem.Enabled = True
		End If

		' Under a parent that is a trunking section or trunking system, ToolStripMenuItem8 to 10
		' are off.
		If TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.Parent IsNot Nothing AndAlso TreeView1.SelectedNode.Parent.TreeNodeType = TreeNode.EnumTreeNodeType.db Then
			Dim s = DirectCast(TreeView1.SelectedNode.Parent, db)
			If s.BusBarTrunkingSection OrElse s.BusBarTrunkingSystem Then
				ToolStripMenuItem8.Enabled = False
				ToolStripMenuItem9.Enabled = False
				ToolStripMenuItem10.Enabled = False
			End If
		End If


		If ReplaceMenu IsNot Nothing Then
			' The replace menu is enabled for any selected node other than a supply or a spare.
			ReplaceMenu.Enabled = If(TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.TreeNodeType <> TreeNode.EnumTreeNodeType.supply AndAlso Not TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.spare, True, False)

			If TreeView1.SelectedNode IsNot Nothing Then
				If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.db OrElse TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.element Then
					If TreeView1.SelectedNode.Parent IsNot Nothing Then
						' The parent's type is read through the supply cast or the db cast, chosen
						' by the parent's TreeNodeType. Example: a type 1 parent enables only the
						' 1ph replacements and disables all 3ph ones.
						Dim supply_phase = If(TreeView1.SelectedNode.Parent.TreeNodeType = TreeNode.EnumTreeNodeType.supply, DirectCast(TreeView1.SelectedNode.Parent, supply).type, DirectCast(TreeView1.SelectedNode.Parent, db).type)
						If supply_phase = 1 Then

							For Each selmenu As ToolStripMenuItem In ReplaceMenu3ph
								selmenu.Enabled = False
							Next
							For Each selmenu As ToolStripMenuItem In ReplaceMenu1ph
								selmenu.Enabled = True
							Next
						Else
							' 3ph replacements are allowed when the parent is a supply or a
							' switchboard, when the node has type 3, or when its Color is
							' Color.Sienna. 1ph replacements are allowed unless the parent is a
							' supply.
							Dim visible_3ph = TreeView1.SelectedNode.Parent.TreeNodeType = TreeNode.EnumTreeNodeType.supply OrElse DirectCast(TreeView1.SelectedNode.Parent, db).isSwitchboard OrElse DirectCast(TreeView1.SelectedNode, element).type = 3 OrElse DirectCast(TreeView1.SelectedNode, element).Color = Color.Sienna
							For Each selmenu As ToolStripMenuItem In ReplaceMenu3ph
								selmenu.Enabled = visible_3ph
							Next
							For Each selmenu As ToolStripMenuItem In ReplaceMenu1ph
								selmenu.Enabled = If((TreeView1.SelectedNode.Parent.TreeNodeType <> TreeNode.EnumTreeNodeType.supply), True, False)
							Next

						End If
						' These two loops only narrow the current state of each entry: FC
						' replacements need a parent that is not a supply, and EM replacements
						' need a db parent that is neither a switchboard nor _isSplitDB.
						For Each selmenu As ToolStripMenuItem In ReplaceMenuFCs
							selmenu.Enabled = selmenu.Enabled AndAlso TreeView1.SelectedNode.Parent.TreeNodeType <> TreeNode.EnumTreeNodeType.supply
						Next
						For Each selmenu As ToolStripMenuItem In ReplaceMenuEMs
							selmenu.Enabled = selmenu.Enabled AndAlso TreeView1.SelectedNode.Parent.TreeNodeType = TreeNode.EnumTreeNodeType.db AndAlso Not DirectCast(TreeView1.SelectedNode.Parent, db).isSwitchboard AndAlso Not DirectCast(TreeView1.SelectedNode.Parent, db)._isSplitDB
						Next

					End If
				End If

			End If
		End If
		' In multi-source trees, a supply whose only child is a spare gets Activate supply. With
		' more than one top-level node, item 9 needs Index > 0 and item 10 needs Index below the
		' last. Example: with three supplies, Index 0 gives 9 off and 10 on, and Index 2 gives 9
		' on and 10 off.
		If _schematics_control._ptr_root.AllowMultiTreeSources Then

			If TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.supply AndAlso TreeView1.SelectedNode.Nodes.Count = 1 AndAlso TreeView1.SelectedNode.Nodes(0).TreeNodeType = TreeNode.EnumTreeNodeType.spare Then
				ActivateSupplyToolStripMenuItem.Visible = True
				ActivateSupplyToolStripMenuItem.Enabled = True
				ActivateSupplyToolStripSeparator.Visible = True
			End If
			If TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.supply AndAlso TreeView1.Nodes.Count > 1 Then
				ToolStripMenuItem8.Enabled = True
				ToolStripMenuItem9.Enabled = If(DirectCast(TreeView1.SelectedNode, supply).Index > 0, True, False)
				ToolStripMenuItem10.Enabled = If(DirectCast(TreeView1.SelectedNode, supply).Index < TreeView1.Nodes.Count - 1, True, False)
			End If
		End If

		' Final phase-change rule: off for a _TransformerDC supply, and off for any other selected
		' node whose DC is set. Non-supply nodes are read through the element cast.
		If TreeView1.SelectedNode IsNot Nothing Then
			If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.supply Then
				If DirectCast(TreeView1.SelectedNode, supply)._TransformerDC Then
					ΑλλαγήΦάσηςToolStripMenuItem.Enabled = False
					Return
				End If
			ElseIf DirectCast(TreeView1.SelectedNode, element).DC Then
				ΑλλαγήΦάσηςToolStripMenuItem.Enabled = False
			End If
		End If
	End Sub

End Class
