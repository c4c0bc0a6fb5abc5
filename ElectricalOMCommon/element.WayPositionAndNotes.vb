' Builds the way position label shown for a circuit, and handles the property-grid edits of its
' notes, description and plan prefix. getWayPosition first returns fixed words for coupled or tie
' feeds, or a custom label, and may defer to a parent motor board. Otherwise it joins a way number
' with phase labels or phase colour codes, in the order set by the global way style.
' fix_way_for_split_db counts a circuit's position across a board, treating the children of a
' split sub-board as ways of the board itself. Each property-grid setter brackets its change with
' begin and end undo calls on the tree view. It then updates the main form's editors, marks the
' project changed and redraws the schematic.
Imports System.ComponentModel
Imports MiviTro.Geometry
Imports ElectricalOMCommon.Tree
Imports System.Drawing.Design
Imports System.Runtime.Serialization.Formatters
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Text.Json.Serialization
Partial Public Class element '							element

	Inherits ElectricalOMCommon.Tree.TreeNode

	''' <summary>
	''' Checks in order of precedence: coupled or tie words, then a custom label unless
	''' force_auto_way is set, then a computed label. For example, with next_way 3 and the _1L style
	''' the result is "3." plus the L1 label, while _C1 with the red scheme gives "R.3".
	''' </summary>
	Public Function getWayPosition(Optional inc_phase As Boolean = True, Optional force_auto_way As Boolean = False) As String
		' These checks run before the custom label, so a custom label cannot replace "Coupled" or
		' "Tie".
		If Me.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB AndAlso Me.isFedThroughCoupler Then
			Return "Coupled"
		ElseIf (Me.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Spare AndAlso Me.isOpenTie) _
			OrElse (Me.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB AndAlso Me.isFedThroughTie) Then
			Return "Tie"
		End If

		If force_auto_way = False Then
			Dim custom_way_label = Me.getCustomWayLabel
			If custom_way_label IsNot Nothing Then Return custom_way_label
		End If

		If Me.TreeNodeType = EnumTreeNodeType.DB Then
			With DirectCast(Me, db)
				' A switchboard that is not in a tree view borrows the custom label of its auto
				' spare node, but only when that spare is in a tree view.
				If .isSwitchboard AndAlso .IsMotorStarter = False AndAlso .BusBarTrunkingSection = False AndAlso .BusBarTrunkingSystem = False _
					AndAlso .TreeView Is Nothing AndAlso .Tag IsNot Nothing AndAlso .Tag.AutoSpareNode IsNot Nothing AndAlso CType(.Tag.AutoSpareNode, ElectricalOMCommon.Tree.TreeNode).TreeView IsNot Nothing Then
					Dim tmp_label = .Tag.AutoSpareNode.getCustomWayLabel
					If tmp_label IsNot Nothing Then Return tmp_label
				End If
			End With
		End If

		Dim parent_db As db = Nothing
		If Me.Parent IsNot Nothing AndAlso Me.Parent.TreeNodeType = EnumTreeNodeType.DB Then
			Dim parentBoard = DirectCast(Me.Parent, db)
			parent_db = parentBoard							'pare ParentDB may change											'2refparentdb10
			' A lone child of the same type under a motor connection or starter takes the parent's
			' way, so both show the same position.
			If Me.type = parentBoard.type AndAlso parentBoard.Nodes.Count = 1 Then
				If parentBoard.IsMotorConnection() OrElse parentBoard.IsMotorStarter Then Return parentBoard.getWayPosition(inc_phase, force_auto_way)
			End If
		End If

		' This writes the field as well, so a way of 0 or below is stored as 1 from here on.
		If next_way <= 0 Then next_way = 1

		Dim ph As String = ""
		Dim ph_col As String = ""
		' For single-phase nodes, a phase-to-phase circuit under a switchboard or under a
		' non-split-phase single-phase board gets the phase-pair string. It then jumps past the
		' colour selection, so ph_col stays empty.
		If Me.type = 1 Then
			If IsPhPh() AndAlso parent_db IsNot Nothing Then
				If parent_db.isSwitchboard OrElse parent_db.type = 1 Then
					If parent_db.isSwitchboard OrElse parent_db.IsSplitPhase() = False Then
						ph = PhPhString()
						If TypeOf Me Is db AndAlso DirectCast(Me, db).IsSplitPhase3W() Then
							ph = "L1NL2"
						End If
						GoTo 1212
					End If
				End If
			End If
			' The node colour picks the phase: Sienna is L1, Black is L2 and Gray is L3. The
			' literal set first is replaced at once by the phase-label call. Any other colour
			' leaves both strings empty, except White on an auto spare, which gets all three
			' phases.
			Select Case Me.Color
				Case Color.Sienna
					ph = "L1"
					ph = PhaseLabelL1(Me, False)
					If GlobalData.ColorScheme = EnumColorScheme.BrownBlackGray Then
						ph_col = "Br"
					Else
						ph_col = "R"
					End If
				Case Color.Black
					ph = "L2"
					ph = PhaseLabelL2(Me, False)
					If GlobalData.ColorScheme = EnumColorScheme.BrownBlackGray Then
						ph_col = "Bl"
					Else
						ph_col = "Y"
					End If
				Case Color.Gray
					ph = "L3"
					ph = PhaseLabelL3(Me, False)
					If GlobalData.ColorScheme = EnumColorScheme.BrownBlackGray Then
						ph_col = "Gr"
					Else
						ph_col = "B"
					End If
				Case Color.White
					If Me.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Spare AndAlso DirectCast(Me, spare)._auto_node Then
						ph = PhaseLabelL1(Me, False) & "," & PhaseLabelL2(Me, False) & "," & PhaseLabelL3(Me, False)
						If GlobalData.ColorScheme = EnumColorScheme.BrownBlackGray Then
							ph_col = "BrBlGr"
						Else
							ph_col = "RYB"
						End If
					End If
			End Select
		ElseIf Me.type = 3 Then
			' Three-phase nodes list all three phase labels, with colour codes BrBlGr or RYB
			' depending on the scheme.
			ph = PhaseLabelL1(Me, False) & "," & PhaseLabelL2(Me, False) & "," & PhaseLabelL3(Me, False)
			If GlobalData.ColorScheme = EnumColorScheme.BrownBlackGray Then
				ph_col = "BrBlGr"
			Else
				ph_col = "RYB"
			End If
			' A two-phase final circuit rebuilds both strings from the digits in _TwoPhaseType.
			' For example, "12" gives the L1 and L2 labels joined by a comma, with ph_col "RY" or
			' "BrBl".
			If Me.TreeNodeType = EnumTreeNodeType.FC AndAlso Me._internal_is_2ph() Then
				ph = ""
				ph_col = ""
				If Me._TwoPhaseType.Contains("1") Then
					ph &= PhaseLabelL1(Me, False)
					If GlobalData.ColorScheme = EnumColorScheme.BrownBlackGray Then
						ph_col &= "Br"
					Else
						ph_col &= "R"
					End If
				End If
				If Me._TwoPhaseType.Contains("2") Then
					If ph.Length > 0 Then ph &= ","
					ph &= PhaseLabelL2(Me, False)
					If GlobalData.ColorScheme = EnumColorScheme.BrownBlackGray Then
						ph_col &= "Bl"
					Else
						ph_col &= "Y"
					End If
				End If
				If Me._TwoPhaseType.Contains("3") Then
					ph &= "," & PhaseLabelL3(Me, False)
					If GlobalData.ColorScheme = EnumColorScheme.BrownBlackGray Then
						ph_col &= "Gr"
					Else
						ph_col &= "B"
					End If
				End If
			End If
		End If

1212:
		' The integer way is converted to text here, so later steps can prefix it or replace it
		' with other values.
		Dim str_way As String = Me.next_way
		If Me.TreeNodeType <> EnumTreeNodeType.Spare Then
			If ParentForSchedules() IsNot Nothing AndAlso TypeOf ParentForSchedules() Is db Then
				With DirectCast(ParentForSchedules, db)
					If .isSplitDB Then
						Dim temp = .getCustomWayLabel
						' In a split board whose EditWaysPosition is empty, the board's own way is
						' placed in front. For example, board way 4 and child way 2 give "4.2".
						If .EditWaysPosition = "" Then str_way = .next_way & "." & str_way
					ElseIf .BusBarTrunkingSection Then
						' Busbar trunking sections number their ways by sibling position starting
						' at 1, ignoring next_way.
						str_way = MyBase.Index + 1
					ElseIf .isSwitchboard AndAlso ParentForSchedules.Tag IsNot Nothing Then
						' A switchboard asks its Tag for the circuit's way; a result of -1 falls
						' back to the 1-based sibling index.
						str_way = ParentForSchedules.Tag._way_of_circuit_in_switchboard(Tag, .type, .SwitchboardDBWayStyle)
						If str_way = -1 Then str_way = MyBase.Index + 1
					End If
				End With
			End If
		Else
			'spare in split db
			If ParentForSchedules() IsNot Nothing AndAlso TypeOf ParentForSchedules() Is db Then
				With DirectCast(ParentForSchedules, db)
					If .isSplitDB Then
						If .EditWaysPosition = "" Then str_way = .next_way & "." & str_way
					End If
				End With
			End If
		End If
		If inc_phase = False Then
			Return str_way
		Else
			' DC circuits get ".dc" under every way style, and the phase strings are ignored.
			If Me.DC Then
				Return str_way & ".dc"
			Else
				' Any style not listed falls through to the same order as _1L: number, then phase
				' label.
				If GlobalData.WayStyle = GlobalData.WayStyleEnum._1L Then
					Return str_way & "." & ph
				ElseIf GlobalData.WayStyle = GlobalData.WayStyleEnum._L1 Then
					Return ph & "." & str_way
				ElseIf GlobalData.WayStyle = GlobalData.WayStyleEnum._1C Then
					Return str_way & "." & ph_col
				ElseIf GlobalData.WayStyle = GlobalData.WayStyleEnum._C1 Then
					Return ph_col & "." & str_way
				Else
					Return str_way & "." & ph
				End If
			End If
		End If
	End Function

	''' <summary>
	''' Returns the 1-based position of this element under the board. Each split sub-board is
	''' replaced by its own children in order. For example, children A, split S{x, y}, B give A=1,
	''' x=2, y=3, B=4. If this element is not found, or no board is found, it returns the Integer
	''' default 0.
	''' </summary>
	Public Function fix_way_for_split_db() As Integer
		Dim parent_db As db = Nothing
		If TypeOf Me.Parent Is db Then
			parent_db = DirectCast(Me.Parent, db)
			' When the direct parent is a split board inside another board, counting runs over the
			' outer board, so ways continue across split sections.
			If DirectCast(Me.Parent, db).isSplitDB AndAlso TypeOf Me.Parent.Parent Is db Then
				parent_db = DirectCast(Me.Parent.Parent, db)
			End If
		End If
		If parent_db IsNot Nothing Then
			Dim w As Integer = 0
			For Each el As element In parent_db.Nodes
				If TypeOf el Is db AndAlso DirectCast(el, db).isSplitDB Then
					For Each ss_el As element In el.Nodes
						w += 1
						If Me Is ss_el Then
							Return w
						End If
					Next
				Else
					w += 1
					If Me Is el Then
						Return w
					End If
				End If
			Next
		End If
	End Function


#Region "Notes for circuit"
	''' <summary>
	''' Only a differing value, or a Nothing field, leads to any work. The value is stored, saved
	''' and redrawn only when the main form exists, but the undo calls still run either way.
	''' </summary>
	<Browsable(True)>
	<Editor(GetType(MultiLinePGTextBox), GetType(UITypeEditor))>
	<Category("[General]")>
	<DefaultValue("")> <Description("Set notes for schematic")> <DisplayName("Notes")>
	Public Property NotesForSchematicPropertyGridOption As String
		Get
			Return _NotesForSchematic
		End Get
		Set(ByVal Value As String)
			If _NotesForSchematic Is Nothing OrElse _NotesForSchematic <> Value Then
				Dim TV = DirectCast(MyBase.TreeView, ElectricalOMCommon.Tree.TreeView)
				Dim flag_undo As Integer
				' The same flag_undo is handed to the matching end call, so both calls belong to
				' one undo step.
				If TV IsNot Nothing Then TV._RaiseNeedsBeginUndo("Notes for schematic", False, flag_undo)
				Dim mainForm = ___main

				If mainForm IsNot Nothing Then
					Me.NotesForSchematic = Value
					'am changed
					mainForm.is_save()
					mainForm.RedrawSchematic()
				End If
				If TV IsNot Nothing Then TV._RaiseNeedsEndUndo(flag_undo)
			End If
		End Set
	End Property


	''' <summary>
	''' The previous value is recorded as an undo action before it is overwritten. Calculations are
	''' then reapplied using the main form's refresh-calcs toggle.
	''' </summary>
	Public Property NotesForSchematic As String
		Get
			Return _NotesForSchematic
		End Get
		Set(ByVal Value As String)
			If _NotesForSchematic Is Nothing OrElse _NotesForSchematic <> Value Then
				_add_undo_item(New ProperyUndoAction(Me, "NotesForSchematic", _NotesForSchematic))
				_NotesForSchematic = Value
				Dim mainForm = ___main
				If Not mainForm Is Nothing Then
					Me.ApplyCalcs(CBool(mainForm.ToolStripButtonRefreshCalcs.Checked))
				End If
			End If
		End Set
	End Property
#End Region


	<Browsable(True)> <Category("[General]")>
	<DefaultValue("")> <Description("Set the description of the circuit")> <DisplayName("Description")>
	Public Property DescriptionForPropertyGrid As String
		Get
			Return _Description
		End Get
		Set(ByVal Value As String)
			' Backslash-H sequences in either case become slash-H, and the text is then cut to 30
			' characters.
			If Value IsNot Nothing AndAlso Value.Length > 0 AndAlso (Value.Contains("\H") Or Value.Contains("\h")) Then
				Value = Value.Replace("\H", "/H").Replace("\h", "/h")
			End If
			If Value IsNot Nothing AndAlso Value.Length > 30 Then Value = Value.Substring(0, 30)

			Dim m_change As Boolean = False

			Dim TV = DirectCast(MyBase.TreeView, ElectricalOMCommon.Tree.TreeView)
			Dim flag_undo As Integer
			If TV IsNot Nothing Then TV._RaiseNeedsBeginUndo("Label edit", False, flag_undo)

			Dim mainForm = ___main
			If Not mainForm Is Nothing Then
				' This comparison runs before DescriptionNoPrefix is assigned, so it compares the
				' old description with the new one.
				If _Description <> Value Then m_change = True

				Me.DescriptionNoPrefix = Value

				Me.ApplyCalcs(CBool(mainForm.ToolStripButtonRefreshCalcs.Checked))

				If TypeOf Me Is db Then
					Dim savedFlagLoad As Integer = mainForm.DBCircuitEditor1.flag_load
					' flag_load is cleared while the text box is written and then restored to its
					' saved value, leaving the editor's flag as it was.
					mainForm.DBCircuitEditor1.flag_load = 0
					mainForm.DBCircuitEditor1.TextBox1.Text = _Description

					mainForm.dbloads.TextBox.Text = Me.Description
					mainForm.VoltageDropInfoPanel.TextBox.Text = Me.Description
					mainForm.DBCircuitEditor1.flag_load = savedFlagLoad
				Else
					Dim savedFlagLoad As Integer = mainForm.FinalCircuitEditor1.flag_load
					mainForm.FinalCircuitEditor1.flag_load = 0
					mainForm.FinalCircuitEditor1.TextBox1.Text = _Description
					mainForm.FinalCircuitEditor1.flag_load = savedFlagLoad

					mainForm.VoltageDropInfoPanel.TextBox.Text = Me.Description
				End If
				mainForm.RedrawSchematic()

				' The tree node text is reset and the project marked changed only for a real
				' change, while the redraw above runs every time.
				If m_change Then
					_set_node_text(Me, False)
					mainForm.is_save()
				End If
			End If
			If TV IsNot Nothing Then TV._RaiseNeedsEndUndo(flag_undo)
		End Set
	End Property

	'circuit prefix - use with my door
	<Browsable(True)> <Category("[General]")>
	<DefaultValue("")> <Description("Set the prefix of the circuit. Used in conjunction with Plan Design Addon for common marking between symbols and circuits")> <DisplayName("Circuit Prefix")>
	Public Property PlanPrefixForPropertyGrid As String
		Get
			Return _PlanPrefix
		End Get
		Set(ByVal Value As String)
			' The prefix gets the same backslash-H replacement as the description, but no length
			' limit.
			If Value IsNot Nothing AndAlso Value.Length > 0 AndAlso (Value.Contains("\H") Or Value.Contains("\h")) Then
				Value = Value.Replace("\H", "/H").Replace("\h", "/h")
			End If

			Dim m_change As Boolean = False

			Dim TV = DirectCast(MyBase.TreeView, ElectricalOMCommon.Tree.TreeView)
			Dim flag_undo As Integer
			If TV IsNot Nothing Then TV._RaiseNeedsBeginUndo("Label prefix edit", False, flag_undo)

			Dim mainForm = ___main
			If Not mainForm Is Nothing Then
				' A Nothing prefix counts as a change even if the new value is also empty.
				If _PlanPrefix Is Nothing OrElse _PlanPrefix <> Value Then m_change = True
				Me.PlanPrefix = Value

				Me.ApplyCalcs(CBool(mainForm.ToolStripButtonRefreshCalcs.Checked))

				If TypeOf Me Is db Then
					Dim savedFlagLoad As Integer = mainForm.DBCircuitEditor1.flag_load
					mainForm.DBCircuitEditor1.flag_load = 0
					mainForm.DBCircuitEditor1.TextBoxPrefix.Text = Me.PlanPrefix

					mainForm.dbloads.TextBox.Text = Me.Description
					mainForm.VoltageDropInfoPanel.TextBox.Text = Me.Description

					mainForm.DBCircuitEditor1.flag_load = savedFlagLoad
				Else
					Dim savedFlagLoad As Integer = mainForm.FinalCircuitEditor1.flag_load
					mainForm.FinalCircuitEditor1.flag_load = 0
					mainForm.FinalCircuitEditor1.TextBoxPrefix.Text = Me.PlanPrefix

					mainForm.FinalCircuitEditor1.flag_load = savedFlagLoad

					mainForm.VoltageDropInfoPanel.TextBox.Text = Me.Description

				End If
				mainForm.RedrawSchematic()

				If m_change Then
					_set_node_text(Me, False)
					mainForm.is_save()
				End If
			End If

			If TV IsNot Nothing Then TV._RaiseNeedsEndUndo(flag_undo)
		End Set
	End Property

End Class 'element
