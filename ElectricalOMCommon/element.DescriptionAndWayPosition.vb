' Holds an element's editable properties for showing page references, for the description text,
' for the phase pair and for the custom way labels on a board. The setters mostly share one
' pattern. They record a property undo action holding the old value, change the backing field, and
' then refresh labels, symbols or the drawing through the Tag or the main object, but only when
' the node is attached and events are enabled. A way-label edit goes through the parent board:
' EditWaysPosition opens an undo group, SetWayPossitionLabel writes custom text onto the board's
' way shapes, and afterwards the tree and the schematic are refreshed.
Partial Public Class element
	Inherits ElectricalOMCommon.Tree.TreeNode
	Implements System.Runtime.Serialization.ISerializable

	<System.ComponentModel.Browsable(True)>
	<System.ComponentModel.Category("[General]")>
	<System.ComponentModel.DefaultValue("")>
	<System.ComponentModel.TypeConverter(GetType(YesNoConverter))>
	<System.ComponentModel.Description("Show the page references when moving the elements on different pages")>
	<System.ComponentModel.DisplayName("Show Page ref.")>
	Public Property ShowPagesProb As Boolean
		Get
			Return ShowPages
		End Get
		Set(value As Boolean)
			Dim main As Object
			Dim undoId As Integer
			' Only a real change is handled, so setting the same value records no undo and causes
			' no redraw.
			If ShowPages <> value Then
				main = ___main
				' ShowPages is assigned inside this block, so if there is no main object, Tag or
				' tree view, or if events are suppressed, the new value is dropped entirely.
				If main IsNot Nothing AndAlso Tag IsNot Nothing AndAlso MyBase.TreeView IsNot Nothing AndAlso Not _no_events() Then
					' The undoId passed here is the one given to _RaiseNeedsEndUndo below, so the
					' two calls must stay paired.
					CType(MyBase.TreeView, Tree.TreeView)._RaiseNeedsBeginUndo("ShowPagesProb", False, undoId)
					_add_undo_item(New Tree.ProperyUndoAction(Me, "ShowPagesProb", ShowPages))
					ShowPages = value
					Dim redraw As Boolean = False
					If TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB OrElse Floating Then
						' Labels are rebuilt only when the element's layer differs from its
						' group's layer. Any exception from the recalculation or the rebuild is
						' swallowed and leaves redraw False, but the undo group is still closed.
						If Tag IsNot Nothing AndAlso Tag.Group IsNot Nothing AndAlso Tag.Layer IsNot Tag.Group.Layer Then
							Try
								' Whether calculations are refreshed follows the checked state of
								' the main object's refresh-calcs toolbar button.
								ApplyCalcs(CBool(main.ToolStripButtonRefreshCalcs.Checked))
								Tag._recreate_db_labels()
								redraw = True
							Catch ex As Exception
							End Try
						End If
					End If
					CType(MyBase.TreeView, Tree.TreeView)._RaiseNeedsEndUndo(undoId)
					main.is_save()
					If redraw Then
						main.RedrawSchematic()
					End If
				End If
			End If
		End Set
	End Property

	'*****************************************************************************************************
	'* METODO: DescriptionWithPrefixAndDisplayOptions
	'*****************************************************************************************************
	Public Function DescriptionWithPrefixAndDisplayOptions()
		' Builds the displayed text from the prefix, the description and the extra description. An
		' extra description counts only if it is longer than one character. For example, prefix
		' "P1" with description "Light" gives "P1-Light", and prefix "P1" with an empty
		' description and an empty extra gives just "P1".
		If _PlanPrefix IsNot Nothing Then
			If _PlanPrefix.Length > 0 Then
				If getExtraDescription(True).Length > 1 OrElse (_Description.Length > 0 AndAlso _Description <> " ") Then
					' For FC nodes of kind "888", a description of a single space is treated as
					' empty, so no dash is added. Other nodes test only the length, so " " yields
					' "P1- " followed by the extra description.
					If Me.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC AndAlso _kind = "888" Then
						If _Description.Length > 0 AndAlso _Description <> " " Then
							Return _PlanPrefix & "-" & _Description & getExtraDescription(True)
						Else
							Return _PlanPrefix & getExtraDescription(True)
						End If
					Else
						If _Description.Length > 0 Then
							Return _PlanPrefix & "-" & _Description & getExtraDescription(True)
						Else
							Return _PlanPrefix & getExtraDescription(True)
						End If
					End If
				Else
					Return _PlanPrefix
				End If
			End If
		End If
		' Reached when the prefix is Nothing or empty.
		Return _Description & getExtraDescription(True)
	End Function
	Public Overridable ReadOnly Property Description As String
		Get
			Return DescriptionWithPrefixAndDisplayOptions()
		End Get
	End Property
	Public Property DescriptionNoPrefix As String
		Get
			Return _Description
		End Get
		Set(value As String)
			If _Description <> value Then
				' The undo action stores the raw description without the prefix. The Tag's
				' description is refreshed only when the node is attached and events are enabled.
				_add_undo_item(New Tree.ProperyUndoAction(Me, "DescriptionNoPrefix", _Description))
				_description_internal(value)
				If Tag IsNot Nothing AndAlso MyBase.TreeView IsNot Nothing AndAlso Not _no_events() Then
					Tag.GeneralDescription()
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' Phase-pair codes are 1=L1L2, 2=L2L3 and 3=L3L1, matching PhPhString. Each helper reports
	''' whether its line belongs to the current pair, and any other code includes no line.
	''' </summary>
	Public Function PhPhHasL1() As Boolean
		Return _PhPh = 1 OrElse _PhPh = 3
	End Function
	Public Function PhPhHasL2() As Boolean
		Return _PhPh = 1 OrElse _PhPh = 2
	End Function
	Public Function PhPhHasL3() As Boolean
		Return _PhPh = 2 OrElse _PhPh = 3
	End Function
	Public Property PhPh As Integer
		Get
			Return _PhPh
		End Get
		Set(value As Integer)
			' Unlike the other setters, an undo item is recorded even when the value is unchanged.
			_add_undo_item(New Tree.ProperyUndoAction(Me, "PhPh", _PhPh))
			Dim oldPhPh As Integer = _PhPh
			_PhPh = value
			' The non-short-circuit And calls _no_events() even when Tag is Nothing. Phase
			' handling is skipped while the element is being loaded (fromOpen).
			If oldPhPh <> _PhPh AndAlso (Tag IsNot Nothing And Not _no_events()) AndAlso Not fromOpen Then
				Tag.ChangeOfPhaseHandler(ElectricalOMCommon.Elements.Phase.None)
				' When raising is disabled, the phase handler has already run, but only the
				' RaiseCableSymbolizatioRequired flag is set instead of calling
				' CableSymbolization.
				If DisableCableSymbolizationRaise Then
					RaiseCableSymbolizatioRequired = True
					Return
				End If
				Tag.CableSymbolization()
			End If
		End Set
	End Property
	Public Overridable Function IsPhPh() As Boolean
		' A phase pair applies only to non-DC elements of type 1 with a nonzero code.
		Return Not DC AndAlso type = 1 AndAlso _PhPh > 0
	End Function
	Public Overridable Function IsSplitPhase() As Boolean
		Return False
	End Function
	Public Function IsOnSplitPhaseBoard() As Boolean
		If type = 1 AndAlso Parent IsNot Nothing AndAlso Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB AndAlso CType(Parent, db).IsSplitPhase() Then
			Return True
		End If
		Return False
	End Function
	Public Function PhPhString() As String
		If _PhPh = 1 Then
			Return "L1L2"
		ElseIf _PhPh = 2 Then
			Return "L2L3"
		ElseIf _PhPh = 3 Then
			Return "L3L1"
		End If
		Return ""
	End Function
	Public Overridable ReadOnly Property isCoupledNode As Boolean
		Get
			Return False
		End Get
	End Property
	Public Overridable ReadOnly Property isFedThroughCoupler As Boolean
		Get
			Return False
		End Get
	End Property
	Public Overridable ReadOnly Property isFedThroughTie As Boolean
		Get
			Return False
		End Get
	End Property
	Public ReadOnly Property isOpenTie As Boolean
		Get
			' True only for an auto-created spare occupied by a switchboard whose _is_tie_end
			' converts to True. A failed conversion yields False.
			Dim spareNode As spare = TryCast(Me, spare)
			If spareNode Is Nothing OrElse Not spareNode._auto_node OrElse Not spareNode.OccupiedBySwitchboard OrElse spareNode.Switchboard Is Nothing Then
				Return False
			End If
			Try
				Return CBool(spareNode.Switchboard._is_tie_end)
			Catch ex As Exception
				Return False
			End Try
		End Get
	End Property
	<System.ComponentModel.Browsable(True)>
	<System.ComponentModel.Category("[General]")>
	<System.ComponentModel.DefaultValue("")>
	<System.ComponentModel.Description("The way position of the circuit")>
	<System.ComponentModel.DisplayName("Way position")>
	Public ReadOnly Property WaysPosition As String
		Get
			Return getWayPosition(True, False)
		End Get
	End Property
	<System.ComponentModel.Browsable(True)>
	<System.ComponentModel.Category("[General]")>
	<System.ComponentModel.DefaultValue("")>
	<System.ComponentModel.Description("The custom way position of the circuit")>
	<System.ComponentModel.DisplayName("Way position edit")>
	Public Property EditWaysPosition As String
		Get
			' Returns "" when no custom label exists, otherwise the same text as WaysPosition.
			If getCustomWayLabel() Is Nothing Then
				Return ""
			Else
				Return getWayPosition(True, False)
			End If
		End Get
		Set(value As String)
			' The value is silently ignored unless the parent is a DB node with a Tag and a main
			' object exists.
			If Parent IsNot Nothing AndAlso Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
				Try
					Dim board As db = CType(Parent, db)
					If board.Tag IsNot Nothing Then
						Dim main As Object = ___main
						If main IsNot Nothing Then
							Dim undo As Object = main.BeginUndo("Board custom way labels", False)
							Try
								' The old value is read through the getter, so undo restores ""
								' when there was no custom label before.
								_add_undo_item(New Tree.ProperyUndoAction(Me, "EditWaysPosition", EditWaysPosition))
								SetWayPossitionLabel(value, Me, board)
							Finally
								' EndUndo sits in Finally so the group closes even if the write
								' throws. The exception is then rethrown, so the tree and drawing
								' refresh is skipped.
								main.EndUndo(undo)
							End Try
							main.TreeView1.BeginUpdate()
							Try
								main.UpdateWayLabels(board)
							Finally
								main.TreeView1.EndUpdate()
							End Try
							main._schematics_control.ActiveDoc.Redraw(True)
						End If
					End If
				Catch ex As Exception
					Throw
				End Try
			End If
		End Set
	End Property
	''' <summary>
	''' The node index is mapped to a real way index. Side 0 holds the first _number_of_ways(0)
	''' positions, and higher indexes use side 1 with the index unchanged. For example, with 12 ways
	''' on side 0, index 12 reads WayShapes(12, 1).
	''' </summary>
	Public Shared Sub SetWayPossitionLabel(value As String, element As element, db As db)
		Dim internalObj As Object = db.Tag.Internal
		Dim dbTag As Object = db.Tag
		Dim index As Integer, side As Integer
		Dim wayShape As Object
		index = dbTag._find_real_index_from_node_index(element, db)
		side = 0
		If index > internalObj._number_of_ways(side) - 1 Then
			side = 1
		End If
		wayShape = internalObj.WayShapes(index, side)
		If wayShape IsNot Nothing Then
			Dim label As String = value
			' Type 3 elements occupy three consecutive way shapes: index, index+1 and index+2.
			If element.type = 3 Then
				' An empty value clears all three labels, while CustomWays stays as it was.
				If value = "" Then
					wayShape._customText = Nothing
					internalObj.WayShapes(index + 1, side)._customText = Nothing
					internalObj.WayShapes(index + 2, side)._customText = Nothing
					Return
				End If
				internalObj.CustomWays = True
				' For example, "1.1,2,3" puts "1.1" on the first shape and, using the prefix "1.",
				' "1.2" and "1.3" on the next two. If the text does not split into exactly three
				' parts, or if the board is Small3ph, the whole text goes on all three shapes.
				If label.Contains(",") AndAlso label.Split(",").Length = 3 AndAlso Not dbTag.Small3ph Then
					wayShape._customText = label.Split(",")(0)
					Dim prefix As String = ""
					If wayShape._customText.Contains(".") Then
						prefix = wayShape._customText.Split(".")(0) & "."
					End If
					internalObj.WayShapes(index + 1, side)._customText = prefix & label.Split(",")(1)
					internalObj.WayShapes(index + 2, side)._customText = prefix & label.Split(",")(2)
					Return
				End If
				wayShape._customText = label
				internalObj.WayShapes(index + 1, side)._customText = label
				internalObj.WayShapes(index + 2, side)._customText = label
				Return
			End If
			If value = "" Then
				wayShape._customText = Nothing
				Return
			End If
			internalObj.CustomWays = True
			wayShape._customText = label
		End If
	End Sub
	Public Function _internal_is_2ph() As Boolean
		Return _kind = "11" OrElse _kind = "12" OrElse _kind = "54150FBB2876A09D79FB8ECF"
	End Function

	''' <summary>
	''' Returns Nothing unless the parent is a DB node with a Tag; EditWaysPosition's getter turns
	''' that Nothing into "".
	''' </summary>
	Public Function getCustomWayLabel() As String
		If Parent IsNot Nothing AndAlso Parent.Tag IsNot Nothing AndAlso Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
			Return Parent.Tag._get_custom_way_label_from_node(Me)
		End If
		Return Nothing
	End Function
End Class
