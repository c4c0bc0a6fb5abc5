' Responds to events in the plan designer and arranges the property panels. When an item is added
' to the active document, the handler does several things: it remembers a pending symbol insert,
' applies the pending wall settings to a new multiline, labels a polyline that has a "Space"
' property with its area in square metres, adds symbols to their group and sets the print-colour
' flags. When a property-grid value changes, the selected figures are updated and the document is
' redrawn. InitProperties places each property control on a target panel and then shows or hides
' the navigation groups based on what those panels received.
Imports ElectricalOMCommon.DrawingFunctions
Imports ElectricalOMCommon.Library
Imports MiviTro.Generics
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports GridDemo.Utilities.FilterUi
Imports MiviTro.Serialize
Imports MiviTro.Professional.Utilities
Imports vdPropertyGrid
Imports ElectricalOMCommon
Imports System.Drawing.Drawing2D
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports MiviTro.Professional.vdCollections.StackObjects
Imports DevExpress.Drawing
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraRichEdit.TaskPane
Imports DevExpress.Data.Helpers
Imports DevExpress.Data.Printing
Imports System.Drawing.Text
Imports CustomVDFObjects.Plan

Partial Public Class PlanDesign
	Inherits System.Windows.Forms.UserControl
	Implements IViewportHost

	Private Sub ActiveDoc_OnAfterAddItem(obj As Object) Handles ActiveDoc.OnAfterAddItem
		' Bulk operations skip all of this handling, so cleaning the drawing, initialising symbols
		' or rebuilding the tree creates no labels, group entries or flags.
		If _underCleanDrawing Then Return
		If __under_init_symbols Then Return
		If underPlanRebuildTree Then Return
		' While a symbol is awaited, only the most recently added vdInsert is kept, and the wall
		' settings are not applied.
		If symbolAwait Then
			If TypeOf obj Is vdInsert Then
				LastInsert = obj
			End If
		Else
			' The wall flag is cleared after first use, so only the first multiline after a wall
			' action gets the justification and the thickness (scaled by UnitFactor).
			If ACTION_UNDER_WALL And (TypeOf obj Is vdMultiline) Then
				CType(obj, vdMultiline).Justification = ACTION_WALL_JUSTIFICATION
				CType(obj, vdMultiline).ScaleFactor = ACTION_WALL_THICKNESS * UnitFactor
				ACTION_UNDER_WALL = False
			Else
				If ACTION_UNDER_ROOM Then
				End If
			End If
		End If

		' ACTION_UNDER_ROOM stays True while the label is added, so handling that re-enters this
		' event during AddItem does not create another label.
		If ACTION_UNDER_ROOM = False Then
			If TypeOf obj Is vdPolyline Then
				If Not TryCast(obj, vdPolyline).XProperties("Space") Is Nothing Then
					ACTION_UNDER_ROOM = True
					Dim field As vdPolyline = TryCast(obj, vdPolyline)
					' Area is rounded before Abs, so an area of -12.346 becomes -12.35 and is
					' shown as "12.35 m²".
					Dim txt As New vdMText(ActiveDoc, field.XProperties("Space") & " " & vbCrLf & Math.Abs(Math.Round(ToSquareMetres(ActiveDoc, field.Area), 2)) & " m²", field.BoundingBox.MidPoint, 0.25 * UnitFactor)
					txt.HorJustify = VdConstHorJust.VdTextHorCenter
					txt.XProperties("Space") = field.Handle

					ActiveDoc.Model.Entities.AddItem(txt)
					' The polyline and its label store each other's handles, which links them in
					' both directions.
					field.XProperties("SpaceText") = txt.Handle
					ActiveDoc.Redraw(True)
					ACTION_UNDER_ROOM = False
				End If
			End If
		End If

		If TypeOf obj Is BaseSymbol Then
			Dim symb As BaseSymbol = CType(obj, BaseSymbol)
			If Not symb.NodeName Is Nothing Then
				Dim tmpGroup = symb.Group
				If Not tmpGroup Is Nothing Then
					' FindItem prevents the same symbol from being added to its group twice.
					If Not tmpGroup.FindItem(symb) Then
						tmpGroup.Add(symb)
					End If
				End If

			End If
		End If

		If TypeOf obj Is vdFigure Then
			' Undo recording is turned off so that setting the print flag is not an undoable step.
			' Because the Catch swallows errors, PopEnable is always reached.
			ActiveDoc.UndoHistory.PushEnable(False)
			Try
				Dim _printSymbolColor = DefaultSymbolPropertiesPlan.getOption(DefaultSymbolPropertiesPlan.CADPlanDefaultSymbolOptions.CheckBoxPrintColor)
				' A missing option or a False option leaves the figure unchanged. BaseSymbol
				' stores the flag in its own field; other figures store it in an XProperty.
				If _printSymbolColor IsNot Nothing AndAlso CBool(_printSymbolColor) Then

					If TypeOf obj Is BaseSymbol Then
						CType(obj, BaseSymbol)._PrintSymbolColor = True
					Else
						CType(obj, vdFigure).XProperties("PrintSymbolColor") = True
					End If
				End If
			Catch ex As Exception

			End Try
			ActiveDoc.UndoHistory.PopEnable()
		End If
	End Sub


	Private Sub grid_PropertyValueChanged(ByVal propertyName As String, ByRef OldValue As Object) Handles PropertyGrid.PropertyValueChanged
		For Each item As Object In PropertyGrid.Grid.SelectedObjects
			If TypeOf item Is BasePropertyFigureItem Then
				Dim newVal = CType(item, BasePropertyFigureItem)
				newVal.Figure.Update()
				' Updating a wire's start and end symbols keeps the attached symbols consistent
				' with the edited wire. There is only one redraw, after the loop.
				If TypeOf newVal.Figure Is WireLine Then
					Dim ln As WireLine = CType(newVal.Figure, WireLine)
					If ln.StartSymbol IsNot Nothing Then
						ln.StartSymbol.Update()
					End If
					If ln.EndSymbol IsNot Nothing Then
						ln.EndSymbol.Update()
					End If

				End If
			End If
		Next
		ActiveDoc.Redraw(True)
	End Sub
	Private Sub InitProperties(ByVal arr As Control(), Optional Measurments As Boolean = False)
		Dim prevTabButton As Control
		' Unless the call is for measurements, the tools splitter shows only Panel2.
		If Not Measurments Then
			SplitContainerElectricalTools.Panel1Collapsed = True
			SplitContainerElectricalTools.Panel2Collapsed = False
		End If

		For Each ctr In arr
			' Each Top is reset so that the stacking below starts from 0.
			ctr.Top = 0
		Next
		Dim FirsTime = True

		TabPageSymbolProperties.Controls.Clear()
		TabPageWiringProperties.Controls.Clear()
		For Each ctr In arr
			prevTabButton = SplitContainerElectricalTools.Panel2
			If TypeOf ctr Is SymbolCircuitProperties Then
				prevTabButton = NavBarGroupControlContainerReference
			End If
			If TypeOf ctr Is WiringProperties Then
				prevTabButton = TabPageWiringProperties
			ElseIf TypeOf ctr Is SymbolGeneralProperties Or TypeOf ctr Is SymbolInsertProperties Or TypeOf ctr Is SymbolArrayProperties Then
				prevTabButton = TabPageSymbolProperties
			End If
			' The two tabs were already cleared above. Only the first control's target is cleared
			' here, which matters when that target is Panel2 or the navigation container.
			If FirsTime Then
				FirsTime = False
				prevTabButton.Controls.Clear()
			End If
			prevTabButton.Controls.Add(ctr)
			If prevTabButton IsNot NavBarGroupControlContainerReference Then
				If prevTabButton.Controls.Count > 1 Then
					' Each added control is stacked 2 pixels below the previous one. For example,
					' a previous Top of 0 and Height of 120 gives a Top of 122.
					prevTabButton.Controls.Item(prevTabButton.Controls.Count - 1).Top = prevTabButton.Controls.Item(prevTabButton.Controls.Count - 2).Top + prevTabButton.Controls.Item(prevTabButton.Controls.Count - 2).Height + 2
				End If
			Else
				' A control in the navigation container fills its width and stays anchored as the
				' container resizes.
				ctr.Left = 0
				ctr.Top = 0
				ctr.Width = prevTabButton.Width
				ctr.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
			End If
		Next


		If TabPageWiringProperties.Controls.Count = 0 Then
			NavBarGroupWireProperites.Visible = False
		Else
			NavBarGroupWireProperites.Visible = True
		End If
		If TabPageSymbolProperties.Controls.Contains(InsertProperties) Then
			' Calling the checkbox handlers with Nothing brings the insert and array panels into
			' line with their wiring checkbox.
			InsertProperties.CheckBoxWiring_CheckedChanged(Nothing, Nothing)
		End If
		If TabPageSymbolProperties.Controls.Contains(ArrayProperties) Then
			ArrayProperties.CheckBoxWiring_CheckedChanged(Nothing, Nothing)
		End If

		' With no symbol controls, the symbol group is hidden and the wire group is expanded
		' instead.
		If TabPageSymbolProperties.Controls.Count = 0 Then
			NavBarGroupSymbolProperties.Visible = False
			NavBarGroupWireProperites.Expanded = True
		Else
			NavBarGroupSymbolProperties.Visible = True
			NavBarGroupSymbolProperties.Expanded = True
		End If
	End Sub

	Public Sub SetPropertyGrid()
		PropertyGrid.Refresh()
	End Sub
End Class
