' Draws the schematic's selection overlays and reacts to document events for a user control that
' has a schematic mode and a drawing mode. The OnDraw handler adds highlights on top of the normal
' render: boxes around multi-selected figures, segment-midpoint handles for the active polyline,
' and a filled box for the item picked in the tree. The AllowInSelection filters decide which
' figures count as selectable, and both OnDraw and other code call them. The modify handlers keep
' the background group and a cached entity list in step with edits, and they block view changes
' while the main form replays undo or redo. InsertSelection clones figures into the model and lets
' the user place them interactively.
Imports System.Collections.Generic
Imports MiviTro.Actions
Imports MiviTro.Professional.ApplicationServices
Imports MiviTro.Professional.CommandLineObjects
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdLayouts
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render
Imports MiviTro.Professional.Constants
Imports MiviTro.Geometry
Imports System.Windows.Forms
Imports ElectricalOMCommon
Imports PelmeRa.VDFTypes
Imports System.Windows.Input
Imports ElectricalOMCommon.DrawingFunctions
Imports PelmeRa.DrawingFunctions
Imports DevExpress.Utils.CommonDialogs
Imports System.Windows.Controls
Imports System.Drawing
Imports MiviTro.Professional.vdFigures.Lifespan
Imports ElectricalOMCommon.DrawingCommands
Imports System
Imports ElectricalOMCommon.Tree
Imports System.Runtime.CompilerServices
Imports MiviTro.WinMessages
Imports System.Numerics


Partial Public Class SchematicsControl
    Inherits UserControl
    Implements IViewportHost

#Region "Languages Initialization"

#Region "Global Variables"

    ''' <summary>
    ''' Tree whose selected node decides which element gets the fuchsia highlight in OnDraw.
    ''' </summary>
    Public TreeView As Tree.TreeView
    ''' <summary>
    ''' Group of user-drawn figures; a deleted figure found here while a custom figure is being
    ''' edited does not update the background group.
    ''' </summary>
    Public _user_figures As MiviTro.Professional.vdPrimaries.vdGroup

    ''' <summary>
    ''' Returns True for the bounding-box, screen-action, screen-select, action-highlight and
    ''' maximum-print display modes, so OnDraw adds no overlays during those passes.
    ''' </summary>
    Private Function isPrinting(ByVal render As vdRender) As Boolean
        Return render.Display = vdRender.DisplayMode.BOUNDINGBOX OrElse _
            render.Display = vdRender.DisplayMode.SCREEN_ACTION OrElse _
            render.Display = vdRender.DisplayMode.SCREEN_SELECT OrElse _
            render.Display = vdRender.DisplayMode.BOUNDINGBOX OrElse _
            render.Display = vdRender.DisplayMode.SCREEN_ACTION OrElse _
            render.Display = vdRender.DisplayMode.SCREEN_ACTION_HIGHLIGHT OrElse _
            render.Display = vdRender.DisplayMode.PRINT_MAX
    End Function
    ''' <summary>
    ''' A figure qualifies only when it is not deleted, is on the active layer, is visible and
    ''' belongs to a document. It must also match one of the six listed circuit or board types. The
    ''' inner test then rejects BusBarTrunkingSection and PowerSource even when the outer type test
    ''' passed.
    ''' </summary>
    Public Function AllowInSelection(ByVal f As vdFigure) As Boolean
        Dim res = (Not f.Deleted AndAlso f.Layer Is ActiveDoc.ActiveLayer AndAlso f.visibility = vdFigure.VisibilityEnum.Visible AndAlso Not f.Document Is Nothing)
        If res Then
            res = False
            If TypeOf f Is FinalCircuit _
    OrElse TypeOf f Is MixedFeeder _
    OrElse TypeOf f Is LeveledFeeder _
    OrElse TypeOf f Is FeederPair _
    OrElse TypeOf f Is BusBarTrunkingSystem _
    OrElse TypeOf f Is ExtensionBoard Then
                If Not TypeOf f Is BusBarTrunkingSection AndAlso Not TypeOf f Is PowerSource Then
                    res = True
                End If
            End If
        End If
        Return res
    End Function
    ''' <summary>
    ''' Applies the same rules as AllowInSelection, except that it does not require the figure to
    ''' belong to a document.
    ''' </summary>
    Public Function AllowInSelectioEquipmentType(ByVal f As vdFigure) As Boolean
        Dim res = (Not f.Deleted AndAlso f.Layer Is ActiveDoc.ActiveLayer AndAlso f.visibility = vdFigure.VisibilityEnum.Visible)
        If res Then
            res = False
            If TypeOf f Is FinalCircuit _
    OrElse TypeOf f Is MixedFeeder _
    OrElse TypeOf f Is LeveledFeeder _
    OrElse TypeOf f Is FeederPair _
    OrElse TypeOf f Is BusBarTrunkingSystem _
    OrElse TypeOf f Is ExtensionBoard Then
                If Not TypeOf f Is BusBarTrunkingSection AndAlso Not TypeOf f Is PowerSource Then
                    res = True
                End If
            End If
        End If
        Return res
    End Function
    Private Sub ActiveDoc_OnDraw(sender As Object, ByVal render As MiviTro.Render.vdRender, ByRef cancel As Boolean) Handles ActiveDoc.OnDraw

        ' Any one of these guards skips every overlay: a description or label move in progress, an
        ' excluded display mode, drawing mode with no custom figure under edit, redraw disabled,
        ' or print preview.
        If _ptr_root._performing_move_description_action Or _ptr_root._performing_move_label_action Then Exit Sub
        If isPrinting(render) = True Then Exit Sub
        If DrawingMode AndAlso _user_figures_custom_figure Is Nothing Then Exit Sub
        If ActiveDoc.DisableRedraw Then Exit Sub
        If _print_preview Then Exit Sub
        If Not Root Is Nothing AndAlso Not Root.DrawingMode AndAlso Not _multi_selections Is Nothing Then
            ' Pushes a blue pen with value 100 in the solid form, so each selected figure gets a
            ' filled box. The matching Pop after the loop restores the previous pen.
            render.PushPenstyle(Drawing.Color.Blue, True, 100)
            For Each f In _multi_selections
                If AllowInSelection(f) Then
                    Dim ff = f

                    ' The figure is treated as a CustomFigure. Its inner insert's bounding box,
                    ' transformed by the figure's ECS matrix, gives the outline in drawing
                    ' coordinates.
                    Dim cfc = DirectCast(ff, CustomFigure)
                    Dim b As New MiviTro.Geometry.Box(cfc._insert.BoundingBox)
                    b.TransformBy(cfc.ECSMatrix)
                    render.DrawSolidBoundBox(Nothing, b)
                End If
            Next
            render.PopPenstyle()
        End If


        If Not underSymbolFunction Then
            If Not _ptr_root._ActivePolyline Is Nothing Then
                If Not _ptr_root._ActivePolylineShape Is Nothing Then
                    Dim pl As vdPolyline = _ptr_root._ActivePolyline
                    Dim plcs As PolyLine = _ptr_root._ActivePolylineShape
                    ' The polyline's vertices are copied into the shape's coordinate system, so
                    ' the midpoint handles line up with the displayed shape.
                    Dim vl = New Vertexes(pl.VertexList.GetTransformCopy(plcs.ECSMatrix))
                    DrawingFunctions.HighlightSelectedSingleFigure(plcs, render, Drawing.Color.Red)
                    ' Handles appear only when the polyline has at least three vertices, which
                    ' means two or more segments.
                    If vl.Count > 2 Then
                        ' The loop stops at Count - 2, so v2 is always a valid index; segment i
                        ' joins vertex i to vertex i + 1.
                        For i = 0 To vl.Count - 2
                            Dim v1 = vl(i)
                            Dim v2 = vl(i + 1)
                            Dim mid = gPoint.MidPoint(v1.AsgPoint, v2.AsgPoint)
                            ' The handle is a 0.5 by 0.5 square centred on the segment midpoint.
                            ' For example, vertices (0,0) and (4,2) give midpoint (2,1) and a box
                            ' from (1.75,0.75) to (2.25,1.25).
                            Dim mid_box As Box = New Box(mid - New gPoint(0.25, 0.25),
                                                         mid + New gPoint(0.25, 0.25))
                            ' The segment closest to the cursor gets a red outline plus a red
                            ' fill, and every other segment gets only a blue outline.
                            If i = _ptr_root._ActivePolylineClosestIndex Then
                                render.PushPenstyle(Drawing.Color.Red, True)
                                render.DrawBoundBox(Nothing, mid_box)
                                render.PopPenstyle()
                                render.PushPenstyle(Drawing.Color.Red, True, 100)
                                render.DrawSolidBoundBox(Nothing, mid_box)
                                render.PopPenstyle()
                            Else
                                render.PushPenstyle(Drawing.Color.Blue, True)
                                render.DrawBoundBox(Nothing, mid_box)
                                render.PopPenstyle()
                            End If
                        Next

                    End If
                End If
            End If
        End If
        If Not TreeView Is Nothing AndAlso
            Not TreeView.SelectedNode Is Nothing Then
            Dim selected_node As Tree.TreeNode = TreeView.SelectedNode
            Dim effective_node As Tree.TreeNode = TreeView.SelectedNode
            ' In drawing mode, a selected "Spare" node is replaced by its parent, so the highlight
            ' falls on the real element.
            If DrawingMode AndAlso effective_node.Name.StartsWith("Spare") Then
                effective_node = effective_node.Parent
                selected_node = effective_node
            End If
            If Not selected_node.ExtendedTag Is Nothing Then
                ' A highlight appears only when the node's element lies on the layer currently
                ' chosen in the layer box.
                If Not _layers_box.SelectedItem Is Nothing AndAlso
                Not selected_node.ExtendedTag Is Nothing AndAlso
                selected_node.ExtendedTag.Layer Is _layers_box.SelectedItem.Tag Then
                    If effective_node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.normal Then
                        ' A normal node is highlighted if any of three cases holds: it is forced
                        ' to display, it is floating, or it is not hidden in normal mode and its
                        ' parent is not compacted.
                        If (CBool(effective_node.ExtendedTag._forced_display) OrElse
                                CType(effective_node, ElectricalOMCommon.element).Floating OrElse
                                (Not effective_node.ExtendedTag._hidden_for_normal_mode And
                                Not effective_node.Parent.ExtendedTag.CompactedMode)) Then
                            ' Elements of kind "1000" take their box from the parent's source
                            ' element, and all other kinds use their own box.
                            If CType(effective_node, ElectricalOMCommon.element)._kind <> "1000" Then
                                Dim box = CType(selected_node.ExtendedTag.Internal._BoxDB, Box)
                                If Not box Is Nothing Then
                                    ' Each highlight follows the same order: a fuchsia fill with
                                    ' value 30 first, then a red outline of width 0.075 drawn over
                                    ' it.
                                    render.PushPenstyle(Color.Fuchsia, True, 30)
                                    render.DrawSolidBoundBox(Nothing, box)
                                    render.PopPenstyle()
                                    render.PushPenstyle(Color.Red, 0.075)
                                    render.DrawBoundBox(Nothing, box)
                                    render.PopPenstyle()
                                End If
                            Else
                                Dim box = CType(selected_node.Parent.ExtendedTag.source.Internal._BoxDB, Box)
                                If Not box Is Nothing Then
                                    render.PushPenstyle(Color.Fuchsia, True, 30)
                                    render.DrawSolidBoundBox(Nothing, box)
                                    render.PopPenstyle()
                                    render.PushPenstyle(Color.Red, 0.075)
                                    render.DrawBoundBox(Nothing, box)
                                    render.PopPenstyle()
                                End If
                            End If

                        End If
                    ElseIf effective_node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                        Dim box = CType(selected_node.ExtendedTag.source.Internal._BoxDB, Box)
                        If Not box Is Nothing Then
                            render.PushPenstyle(Color.Fuchsia, True, 30)
                            render.DrawSolidBoundBox(Nothing, box)
                            render.PopPenstyle()
                            render.PushPenstyle(Color.Red, 0.075)
                            render.DrawBoundBox(Nothing, box)
                            render.PopPenstyle()
                        End If

                    ElseIf effective_node.Name.StartsWith("Supply") AndAlso selected_node.ExtendedTag.source._graphic.visibility = vdFigure.VisibilityEnum.Visible Then
                        Dim box = CType(selected_node.ExtendedTag.source.Internal._BoxDB, Box)
                        If Not box Is Nothing Then
                            render.PushPenstyle(Color.Fuchsia, True, 30)
                            render.DrawSolidBoundBox(Nothing, box)
                            render.PopPenstyle()
                            render.PushPenstyle(Color.Red, 0.075)
                            render.DrawBoundBox(Nothing, box)
                            render.PopPenstyle()
                        End If

                    End If
                End If
            End If
        End If


    End Sub
    ''' <summary>
    ''' Returns False both when the selection list is Nothing and when it is empty.
    ''' </summary>
    Function HasMultiSelections()
        Return Not _multi_selections Is Nothing AndAlso _multi_selections.Count > 0
    End Function
    Private Sub ActiveDoc_OnActionJobLoopEx(sender As Object, ByVal action As Object, ByVal msg As MessageManager.MSG, ByRef cancel As Boolean) Handles ActiveDoc.OnActionJobLoopEx
        ' Used only in drawing mode. When bit 128 of the action's value type is set and the
        ' document accepts the "grip" command, the current selections are cleared and the running
        ' action is finished.
        If Not DrawingMode Then Exit Sub
        Dim ba As BaseAction = TryCast(action, BaseAction)

        If (ba.ValueTypeProp And 128) = 128 Then
            If TryCast(sender, MiviTro.Professional.vdObjects.vdDocument).SendCommandActionString("grip") Then
                _DrawingCommands.ClearSelections()
                ba.FinishAction(ba)
            End If
        End If

    End Sub
    Private Sub ActiveDoc_GenericError(ByVal sender As Object, ByVal Membername As String, ByVal errormessage As String) Handles ActiveDoc.GenericError
        ' Writes document errors to the console only, with no other handling.
        Console.WriteLine("********" & sender.ToString & " Membername: " & _
                          Membername & "  errormessage:" & errormessage)

    End Sub

    Private Sub ActiveDoc_OnAfterModifyObject(sender As Object, ByVal propertyname As String) Handles ActiveDoc.OnAfterModifyObject


        ' Ignores modifications made while the library is initialising symbols.
        If Library.__under_init_symbols Then Exit Sub


        If DrawingMode Then
            If TypeOf sender Is vdFigure Then
                ' In drawing mode, only deletions of figures feed into the background group.
                ' Figures inside a block's entity list are excluded, and so are figures in the
                ' user-figure group while a custom figure is being edited.
                If propertyname = "Deleted" Then

                    Dim f As vdFigure = DirectCast(sender, vdFigure)

                    Dim allow_update_background_vdgroup = True
                    If Not f.Owner Is Nothing Then
                        If TypeOf f.Owner Is vdEntities AndAlso
                              Not f.Owner.Owner Is Nothing AndAlso
                              TypeOf f.Owner.Owner Is vdBlock Then
                            allow_update_background_vdgroup = False
                        End If

                    End If
                    If allow_update_background_vdgroup AndAlso
                        Not _user_figures_custom_figure Is Nothing AndAlso
                        Not _user_figures Is Nothing AndAlso
                        _user_figures.FindItem(f) Then
                        allow_update_background_vdgroup = False
                    End If

                    If allow_update_background_vdgroup Then
                        ' Passes whether the figure lies on layer "0" and whether it is now
                        ' deleted, so the background group can add or remove it.
                        Root._update_background_vdgroup(sender,
                                              f.Layer Is ActiveDoc.Layers.FindName("0"),
                                             f.Deleted)
                    End If
                ElseIf TypeOf sender Is vdImage Then
                    ' Returning on "Label" keeps the assignment below from being handled again if
                    ' setting Label raises this event. Any other image change copies the image
                    ' scale into its label.
                    If propertyname = "Label" Then Exit Sub
                    Dim img As vdImage = sender
                    img.Label = img.ImageScale
                End If
            End If
            Exit Sub


        End If
        ' Outside drawing mode, any change whose property name does not contain "view"
        ' (case-insensitive) drops the cached active-layer entity list, so it must be rebuilt on
        ' its next use.
        If Not propertyname.ToLower.Contains("view") Then
            Root._ActiveLayersEntities = Nothing
        End If
    End Sub
    Private Sub ActiveDoc_OnBeforeModifyObject(sender As Object, ByVal propertyname As String, ByVal newvalue As Object, ByRef cancel As Boolean) Handles ActiveDoc.OnBeforeModifyObject
        ' Cancels view-related property changes while the main form replays undo or redo in
        ' schematic mode. This keeps the replay from moving the view, and print preview is
        ' excluded.
        If (Not _print_preview AndAlso
            Not DrawingMode AndAlso
        Not _main Is Nothing AndAlso
        _main.mainUnderUndoRedo) AndAlso propertyname.ToLower.Contains("view") Then
            cancel = True
        End If

    End Sub

    Private Sub ActiveDoc_OnFigureMouseOver(ByVal sender As Object, args As vdFigure.FigureMouseEventArgs) Handles ActiveDoc.OnFigureMouseOver
        ' Hover is ignored while panning. For inserts of externally referenced blocks, hover is
        ' cancelled.
        If underPan Then Exit Sub
        If TypeOf args.Entity Is vdInsert Then
            Dim b As MiviTro.Professional.vdFigures.vdInsert
            b = CType(args.Entity, vdInsert)
            If Not b.Block Is Nothing AndAlso b.Block.IsXref Then
                args.Cancel = True
            End If
        End If
    End Sub

    Public Sub InsertSelection(ByVal s As MiviTro.Professional.vdCollections.vdSelection, ByVal scale As Double)
        ' The clone, scale and move steps all sit in one undo group named "PFC Panel", so a single
        ' undo reverts the insertion.
        Me.ActiveDoc.UndoHistory.StoreUndoGroup(True, "PFC Panel")
        Dim sel As New MiviTro.Professional.vdCollections.vdSelection
        Dim allbox As New MiviTro.Geometry.Box
        For Each f As MiviTro.Professional.vdPrimaries.vdFigure In s
            ' Each source figure is cloned into this document, placed on the background layer of
            ' the active layer, and added to the model. Its bounds are added to the overall box.
            Dim f1 As MiviTro.Professional.vdPrimaries.vdFigure = CType(f.Clone(ActiveDoc), MiviTro.Professional.vdPrimaries.vdFigure)
            f1.Layer = _ptr_root._find_background_from_layer(_ptr_root._active_layer)
            Me.ActiveDoc.Model.Entities.AddItem(f1)
            sel.Add(f1)
            allbox.AddBox(f1.BoundingBox)
        Next
        ' Widens the combined bounds by 2 units on every side. For example, content spanning (0,0)
        ' to (10,5) gives a frame at (-2,-2) that is 14 wide and 9 high.
        allbox.AddPoint(allbox.Min - New MiviTro.Geometry.gPoint(2, 2))
        allbox.AddPoint(allbox.Max + New MiviTro.Geometry.gPoint(2, 2))
        Dim rect As MiviTro.Professional.vdFigures.vdRect
        ' The frame rectangle joins the selection, so it is scaled and moved together with the
        ' cloned figures.
        rect = New MiviTro.Professional.vdFigures.vdRect(Me.ActiveDoc, allbox.Min, allbox.Width, allbox.Height, 0)
        rect.Layer = _ptr_root._find_background_from_layer(_ptr_root._active_layer)
        Me.ActiveDoc.Model.Entities.AddItem(rect)
        sel.Add(rect)
        ' Scales about the origin. With a scale of 2, the example frame becomes (-4,-4) with a
        ' width of 28 and a height of 18, and then the user drags it into place.
        Me.ActiveDoc.CommandAction.CmdScale(sel, New MiviTro.Geometry.gPoint, scale)
        ' If the interactive move does not complete, every inserted figure and the frame are
        ' marked deleted inside the same undo group.
        If Not Me.ActiveDoc.CommandAction.CmdMove(sel, New MiviTro.Geometry.gPoint, "USER") Then
            For Each f As MiviTro.Professional.vdPrimaries.vdFigure In sel
                f.Deleted = True
            Next
        End If
        Me.ActiveDoc.UndoHistory.StoreUndoGroup(False, "PFC Panel")
        Me.ActiveDoc.Redraw(True)
    End Sub

#End Region

#Region "Language Settings"
    Private Sub BaseControl_KeyUp(sender As Object, e As KeyEventArgs) Handles BaseControl.KeyUp
        ' Outside drawing mode, releasing any key resets the shift multi-select flag and both
        ' orthogonal-move flags.
        If DrawingMode OrElse Root Is Nothing Then Exit Sub
        Root._shift_for_multi_press = False
        Root._UnderOrthogonalMove = False
        Root._UnderOrthogonalMoveStarted = False
    End Sub
#End Region 'Language Settings

#End Region 'Languages Initialization

End Class
