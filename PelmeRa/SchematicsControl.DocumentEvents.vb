' Handles the schematic document's draw, undo and action-start events to control how figures look
' and which commands may run. The draw handler works out a colour and opacity for each figure from
' its electrical tree data, the colouring mode and whether the render is printing. It then draws
' the figure itself under a locked pen and sets cancel so the default draw is skipped. The undo
' handlers keep view and layer changes out of the history in drawing mode and report each stored
' step on the prompt line. The action-start handler blocks printing when a watermark is set and,
' outside drawing mode, cancels actions other than pan, zoom, symbol or polyline work unless
' multi-select is on.
Imports System.Drawing.Printing
Imports System.Resources
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window
Imports System.Xml.Serialization
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Professional
Imports MiviTro.Professional.Actions
Imports MiviTro.Professional.ActionUtilities
Imports MiviTro.Professional.PropertiesUtilities
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render


Partial Public Class SchematicsControl
    Inherits System.Windows.Forms.UserControl
    Implements ElectricalOMCommon.IViewportHost
    ''' <summary>
    ''' Read in ActionStart: while set, actions outside drawing mode are not cancelled.
    ''' </summary>
    Public underSymbolFunction As Boolean
    ''' <summary>
    ''' Passed to HighlightSelectedFigure as the selection to highlight in drawing mode.
    ''' </summary>
    Private _lastSelection As vdSelection
    ''' <summary>
    ''' When a feeder or final circuit being drawn is this shape, it gets an orange overlay in
    ''' addition to its normal drawing.
    ''' </summary>
    Friend __tmp__selected__figure__supply_selection As BaseShape
    ''' <summary>
    ''' Set to True while ActiveDoc_OnUndoStoreValue builds the prompt text for an undo step, and
    ''' back to False when the handler finishes.
    ''' </summary>
    Public UnderUndoStrore As Boolean
    ''' <summary>
    ''' Set when the pan action starts outside drawing mode; ActionStart returns at once after
    ''' setting it, so the pan is never cancelled.
    ''' </summary>
    Public underPan As Boolean
    ''' <summary>
    ''' While True, ActionStart skips both the osnap setup and the filtering of non-drawing actions.
    ''' </summary>
    Public UnderPrintCommand As Boolean
    ''' <summary>
    ''' Used to refresh the undo/redo state after a value is stored and to set osnaps when a drawing
    ''' action starts.
    ''' </summary>
    Public WithEvents _DrawingCommands As DrawingCommands

    Private Sub ActiveDoc_OnDrawFigure(ByVal sender As Object, ByVal render As vdRender, ByRef cancel As Boolean) Handles ActiveDoc.OnDrawFigure
        ' Nothing is overridden while the render is building a list, so the colour rules below
        ' apply only to real drawing passes.
        If render.IsCreatingList Then Exit Sub

        If TypeOf (sender) Is MiviTro.Professional.vdFigures.vdInsert Then
            Dim ins As MiviTro.Professional.vdFigures.vdInsert = sender
            ' Only inserts that sit directly in the model's entities are handled; nested inserts
            ' are skipped. Their block must carry a "Texts" extended property. Cancel is not set
            ' here, so the insert is still drawn normally afterwards.
            If ins.Block Is Nothing = False AndAlso ins.Owner Is ActiveDoc.Model.Entities Then
                If CType(ins.Block, MiviTro.Professional.vdObjects.vdPrimary).XProperties("Texts") Is Nothing = False Then
                    get_fixed_block_text(ins, render, Nothing)
                End If
            End If
        End If

        ' All colour overrides and highlights are skipped during print preview, so the preview
        ' shows figures with their own pens.
        If _print_preview = False Then
            ' While incomers are being moved, a shape marked with _indication is drawn piece by
            ' piece with an opaque pen in its own colour. Inserts inside it are exploded one more
            ' level, and cancel stops the default draw.
            If _ptr_root._performing_move_incomers_action Then
                Dim ShapeSender As BaseShape = TryCast(sender, BaseShape)
                If Not ShapeSender Is Nothing AndAlso ShapeSender._indication Then
                    Dim flag As New vdGdiPenStyle(CType(sender, vdPrimaries.vdFigure).PenColor.SystemColor, 255)
                    Dim LstEntities As vdEntities = ShapeSender.Explode
                    render.LockPenStyle = flag
                    For Each obj As vdPrimaries.vdFigure In LstEntities
                        If TypeOf obj Is vdInsert Then
                            For Each fig As vdPrimaries.vdFigure In CType(obj, vdInsert).Explode
                                fig.Draw(render)
                            Next
                        Else
                            obj.Draw(render)
                        End If
                    Next
                    ' The pen lock is cleared so figures drawn after this one are not forced into
                    ' this colour.
                    render.LockPenStyle = Nothing
                    flag = Nothing
                    cancel = True
                    Exit Sub
                End If
            End If

            ' A selected custom figure outside drawing mode gets each figure of its user group
            ' drawn in red. Each figure is cloned and moved by the figure's ECS matrix so the
            ' highlight lands where the figure is placed, and the group's own figures are left
            ' untouched. Figures whose bounding box is NaN are skipped.
            If (Root._selection_base_shape Is sender) = True AndAlso _
                TypeOf sender Is VDFTypes.CustomFigure AndAlso DrawingMode = False Then
                Dim oCusFig As VDFTypes.CustomFigure = CType(sender, VDFTypes.CustomFigure)
                If oCusFig._user_group Is Nothing = False Then
                    For Each vfig As MiviTro.Professional.vdPrimaries.vdFigure In oCusFig._user_group
                        If vfig.BoundingBox.IsNaN = False Then
                            Dim user_fig As MiviTro.Professional.vdPrimaries.vdFigure = vfig.Clone(ActiveDoc)
                            user_fig.Transformby(oCusFig.ECSMatrix)
                            ElectricalOMCommon.DrawingFunctions.DrawingFunctions.HighlightSelectedSingleFigure(user_fig, render, System.Drawing.Color.Red)
                        End If
                    Next
                End If
            ElseIf Not _user_figures_custom_figure Is Nothing AndAlso sender Is _user_figures_custom_figure AndAlso DrawingMode Then
                ElectricalOMCommon.DrawingFunctions.DrawingFunctions.HighlightSelectedSingleFigure(_user_figures_custom_figure, render, System.Drawing.Color.Red)
            End If


            ' For feeders and final circuits the tree object behind the shape decides the colour.
            ' The branches below are tried in order, and the first one that draws sets cancel and
            ' returns.
            If TypeOf sender Is CustomFeeder OrElse TypeOf sender Is FinalCircuit Then
                Dim treeobj As CircuitOM = CType(sender, BaseShape).ref
                ' A figure still on layer "0" is moved to the active layer the first time it is
                ' drawn. A feeder also moves its devices.
                If CType(sender, MiviTro.Professional.vdPrimaries.vdFigure).Layer.Name = "0" AndAlso Not ActiveDoc.ActiveLayer Is Nothing Then
                    CType(sender, MiviTro.Professional.vdPrimaries.vdFigure).Layer = ActiveDoc.ActiveLayer
                    If TypeOf sender Is CustomFeeder Then
                        CType(sender, CustomFeeder).fixDevicesLayer()
                    End If
                End If

                Dim coloringValiade As Boolean = False
                ' coloringValiade becomes True when the active supply accepts this supply as a
                ' valid parallel source. Otherwise, for a power source, it becomes True when any
                ' other parallel non-identical source accepts it, provided that source is not the
                ' active one and has a MainDb. When True, inactive figures are drawn opaque (alpha
                ' 255) instead of at alpha 100.
                If Not treeobj Is Nothing AndAlso Not _ptr_root._active_supply Is Nothing AndAlso TypeOf treeobj.TreeNode Is ElectricalOMCommon.supply AndAlso _ptr_root._active_supply.IsParallelSourceValid(CType(treeobj.TreeNode, ElectricalOMCommon.supply)) Then
                    coloringValiade = True
                ElseIf Not treeobj Is Nothing AndAlso TypeOf treeobj.Internal Is PowerSource Then
                    ' This branch treats the tree node of any PowerSource as a supply.
                    Dim source As ElectricalOMCommon.supply = CType(treeobj.TreeNode, ElectricalOMCommon.supply)
                    For Each Item In source.ParallelNonIndenticalSources
                        If Not Item Is source AndAlso Not Item Is _ptr_root._active_supply AndAlso Not Item.MainDb Is Nothing _
                        AndAlso Item.IsParallelSourceValid(source) Then
                            coloringValiade = True : Exit For
                        End If
                    Next
                End If

                If Not treeobj Is Nothing AndAlso TypeOf treeobj.Internal Is MultiPowerSource Then
                    Dim src As MultiPowerSource = CType(treeobj.Internal, MultiPowerSource)
                    ' Inactive colours count as active when the source is a valid parallel source,
                    ' or when the schematic is printing and inactive sources are to print as
                    ' active.
                    src.FixInactiveColours(coloringValiade OrElse (ElectricalOMCommon.GlobalData.PrintInactiveSourcesAsActive AndAlso ElectricalOMCommon.GlobalData.UnderSchematicPrint), ElectricalOMCommon.GlobalData.UnderSchematicPrint, False)
                End If

                If Not __tmp__selected__figure__supply_selection Is Nothing AndAlso sender Is __tmp__selected__figure__supply_selection Then
                    'selection color
                    DrawBaseShape(__tmp__selected__figure__supply_selection, Color.Orange, 0.15, render)
                End If

                ' For an inactive tree node this branch is skipped only when inactive sources
                ' print as active and a schematic print is under way. In every other case the
                ' figure is redrawn here with a derived colour.
                If Not treeobj Is Nothing AndAlso isInactiveTreeNode(treeobj) Then
                    If ElectricalOMCommon.GlobalData.PrintInactiveSourcesAsActive = False OrElse ElectricalOMCommon.GlobalData.UnderSchematicPrint = False Then
                        Dim fig As vdPrimaries.vdFigure = CType(sender, vdPrimaries.vdFigure)
                        ' Colour precedence, from lowest to highest: the figure's own pen colour;
                        ' then black when printing and the pen is foreground, by-layer or white;
                        ' then the internal object's pen colour when neither pen is foreground;
                        ' then an equipment-tag or status colour, depending on the colouring mode.
                        Dim drawColor As System.Drawing.Color = fig.PenColor.SystemColor
                        If isPrinting(render) Then
                            If fig.PenColor.IsForGround OrElse fig.PenColor.ByLayer OrElse fig.PenColor.SystemColor = Color.White Then
                                drawColor = Color.Black
                            End If
                        End If
                        If fig.PenColor.IsForGround = False AndAlso treeobj.Internal._pen_vdcolor Is Nothing = False AndAlso treeobj.Internal._pen_vdcolor.IsForGround = False Then
                            drawColor = treeobj.Internal._pen_vdcolor.SystemColor
                        End If
                        If ColoringMethod = EnumColoringMethod.EquipmentTag AndAlso treeobj.TreeNode Is Nothing = False AndAlso treeobj.TreeNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Supply Then
                            Dim supplyNode As ElectricalOMCommon.supply = treeobj.TreeNode
                            If supplyNode._EqTag Is Nothing = False AndAlso supplyNode._EqTag.Length > 0 AndAlso supplyNode._EqTagColor <> 0 Then
                                ' Color.FromArgb(Integer) takes alpha from the top byte, so a
                                ' stored value such as &HFFFF0000 is opaque red while
                                ' &H00FF0000 is invisible. As in the element branch below, a
                                ' colour of 0 is left out here.
                                drawColor = Color.FromArgb(supplyNode._EqTagColor)
                            End If
                        ElseIf ColoringMethod = EnumColoringMethod.Status Then
                            Dim colorx As Color = StatusColor(treeobj.TreeNode)
                            If colorx.IsEmpty = False Then drawColor = colorx
                        End If
                        ' Example: an inactive supply that is not a valid parallel source gets
                        ' alpha 100. The same supply accepted by the active supply gets alpha 255.
                        Dim penStyle As vdGdiPenStyle
                        If coloringValiade Then
                            penStyle = New vdGdiPenStyle(drawColor, 255)
                        Else
                            penStyle = New vdGdiPenStyle(drawColor, 100)
                        End If
                        ' The freeze push and pop bracket the nested Draw of the same figure. The
                        ' pop must run before returning so the stack stays balanced for the next
                        ' figure.
                        ActiveDoc.FreezeEntityDrawEvents.Push(True)
                        render.LockPenStyle = penStyle
                        ' When CheckDrawBox returns False the figure is drawn here under the
                        ' locked pen. Either way cancel ends up True, so the default draw is
                        ' skipped.
                        If CheckDrawBox(fig, render, cancel, False) = False Then
                            fig.Draw(render)
                        End If
                        render.LockPenStyle = Nothing
                        penStyle = Nothing
                        ActiveDoc.FreezeEntityDrawEvents.Pop()
                        cancel = True
                        Exit Sub
                    End If
                End If

                ' In status mode a non-empty status colour overrides the pen through _draw_locked,
                ' which gets cancel and handles the drawing. An empty colour falls through to the
                ' element rules.
                If ColoringMethod = EnumColoringMethod.Status AndAlso Not coloringValiade AndAlso treeobj Is Nothing = False Then
                    Dim colorx As Color = StatusColor(treeobj.TreeNode)
                    If colorx.IsEmpty = False Then
                        _draw_locked(CType(sender, MiviTro.Professional.vdPrimaries.vdFigure), render, StatusColor(treeobj.TreeNode), cancel, True)
                        Exit Sub
                    End If
                End If

                If coloringValiade = False AndAlso treeobj Is Nothing = False AndAlso TypeOf treeobj.TreeNode Is element Then
                    Dim elem As element = treeobj.TreeNode
                    ' Load-type colouring applies only to distribution boards that allow spaces.
                    ' useDForPreDefineLoad picks the colour: 1 gives the predefined colour, 2
                    ' gives the load-density colour, and any other value keeps the sub-circuit
                    ' colour. For example, 2 draws the board in LoadTypeColorLoadDensity.
                    If ColoringMethod = EnumColoringMethod.LoadTypes AndAlso TypeOf elem Is DistributionBoard AndAlso CType(elem, DistributionBoard).AllowSpaces Then
                        Dim cct As DistributionBoard = treeobj.TreeNode
                        Dim drawColor As System.Drawing.Color = LoadTypeColorSubCircuit
                        If cct.useDForPreDefineLoad = 1 Then
                            drawColor = LoadTypeColorPredefined
                        ElseIf cct.useDForPreDefineLoad = 2 Then
                            drawColor = LoadTypeColorLoadDensity
                        End If
                        Dim penset As New vdGdiPenStyle(drawColor, 255)
                        Dim fig As vdPrimaries.vdFigure = CType(sender, vdPrimaries.vdFigure)
                        ActiveDoc.FreezeEntityDrawEvents.Push(True)
                        render.LockPenStyle = penset
                        If CheckDrawBox(fig, render, cancel, False) = False Then fig.Draw(render)
                        render.LockPenStyle = Nothing
                        ActiveDoc.FreezeEntityDrawEvents.Pop()
                        penset = Nothing
                        cancel = True
                        Exit Sub
                    ElseIf ColoringMethod = EnumColoringMethod.EquipmentTag AndAlso Not elem.EqTag Is Nothing AndAlso elem.EqTag.Length > 0 AndAlso elem.EqTagColor <> 0 Then
                        Dim drawColor As Color = Color.FromArgb(elem.EqTagColor)
                        Dim penset As New vdGdiPenStyle(drawColor, 255)
                        Dim fig As vdPrimaries.vdFigure = CType(sender, vdPrimaries.vdFigure)
                        ActiveDoc.FreezeEntityDrawEvents.Push(True)
                        render.LockPenStyle = penset
                        If CheckDrawBox(fig, render, cancel, False) = False Then fig.Draw(render)
                        render.LockPenStyle = Nothing
                        ActiveDoc.FreezeEntityDrawEvents.Pop()
                        penset = Nothing
                        cancel = True
                        Exit Sub
                    ElseIf elem.IsActive = False AndAlso CType(treeobj.Internal, BaseShape)._pen_vdcolor Is Nothing = False AndAlso _
                        CType(treeobj.Internal, BaseShape)._pen_vdcolor.IsForGround Then
                        If ElectricalOMCommon.GlobalData.PrintInactiveSourcesAsActive = False OrElse isPrinting(render) = False Then
                            Dim fig As vdPrimaries.vdFigure = CType(sender, vdPrimaries.vdFigure)
                            Dim penset As New vdGdiPenStyle(Color.Olive, 255)
                            ActiveDoc.FreezeEntityDrawEvents.Push(True)
                            render.LockPenStyle = penset
                            If CheckDrawBox(fig, render, cancel, False) = False Then fig.Draw(render)
                            render.LockPenStyle = Nothing
                            ActiveDoc.FreezeEntityDrawEvents.Pop()
                            penset = Nothing
                            cancel = True
                            Exit Sub
                        End If
                    End If
                    Dim fig1 As VDFTypes.CustomFigure = CType(sender, VDFTypes.CustomFigure)
                    ' When no rule above drew the element, CheckDrawBox is called with the last
                    ' argument True and its result is not used, so the drawing is left to it.
                    CheckDrawBox(CType(sender, VDFTypes.CustomFigure), render, cancel, True)
                ElseIf ColoringMethod = EnumColoringMethod.EquipmentTag AndAlso coloringValiade = False AndAlso Not treeobj Is Nothing AndAlso TypeOf treeobj.TreeNode Is ElectricalOMCommon.supply AndAlso _
                    Not CType(treeobj.TreeNode, ElectricalOMCommon.supply)._EqTag Is Nothing AndAlso CType(treeobj.TreeNode, ElectricalOMCommon.supply)._EqTag.Length > 0 AndAlso CType(treeobj.TreeNode, ElectricalOMCommon.supply)._EqTagColor <> 0 Then
                    Dim drawColor As System.Drawing.Color = Color.FromArgb(CType(treeobj.TreeNode, ElectricalOMCommon.supply)._EqTagColor)
                    Dim penset As New vdGdiPenStyle(drawColor, 255)
                    Dim fig As vdPrimaries.vdFigure = CType(sender, vdPrimaries.vdFigure)
                    ActiveDoc.FreezeEntityDrawEvents.Push(True)
                    render.LockPenStyle = penset
                    If CheckDrawBox(fig, render, cancel, False) = False Then fig.Draw(render)
                    render.LockPenStyle = Nothing
                    ActiveDoc.FreezeEntityDrawEvents.Pop()
                    penset = Nothing
                    cancel = True
                    Exit Sub
                Else
                    Dim fig As VDFTypes.CustomFigure = CType(sender, VDFTypes.CustomFigure)
                    CheckDrawBox(CType(sender, VDFTypes.CustomFigure), render, cancel, True)
                End If
            ElseIf TypeOf sender Is VDFTypes.CustomFigure Then
                Dim fig1 As VDFTypes.CustomFigure = sender
                ' A plain custom figure is overridden only when its stored pen has alpha below
                ' 255. It is then drawn with that alpha, using the same black-when-printing rule.
                ' The stored pen colour wins unless that pen is foreground or by-layer.
                If fig1._pen_vdcolor Is Nothing = False AndAlso fig1._pen_vdcolor.AlphaBlending < 255 Then
                    Dim drawColor As Color = CType(sender, vdPrimaries.vdFigure).PenColor.SystemColor
                    If isPrinting(render) Then
                        If fig1.PenColor.IsForGround OrElse fig1.PenColor.ByLayer OrElse fig1.PenColor.SystemColor = Color.White Then
                            drawColor = Color.Black
                        End If
                    End If
                    If fig1._pen_vdcolor.IsForGround = False AndAlso fig1._pen_vdcolor.ByLayer = False Then
                        drawColor = fig1._pen_vdcolor.SystemColor
                    End If

                    Dim penset As New vdGdiPenStyle(drawColor, fig1._pen_vdcolor.AlphaBlending)
                    ActiveDoc.FreezeEntityDrawEvents.Push(True)
                    render.LockPenStyle = penset
                    If CheckDrawBox(fig1, render, cancel, False) = False Then fig1.Draw(render)
                    render.LockPenStyle = Nothing
                    ActiveDoc.FreezeEntityDrawEvents.Pop()
                    cancel = True
                    Exit Sub
                End If
                ' Opaque custom figures fall through to CheckDrawBox with the last argument True.
                CheckDrawBox(CType(sender, VDFTypes.CustomFigure), render, cancel, True)
            ElseIf TypeOf sender Is PolyLine Then
                Dim railsender As PolyLine = sender
                ' Rails are coloured only when their circuit has a tree node. The checks run in
                ' this order: a node without a tree view is drawn at alpha 100, then the status
                ' colour applies, then the element rules. The element rules are the same as for
                ' shapes but draw the figure directly, without CheckDrawBox.
                If railsender.ref Is Nothing = False AndAlso railsender.ref.Circuit.Treenode Is Nothing = False Then
                    If railsender.ref.Circuit.Treenode.Treeview Is Nothing AndAlso isPrinting(render) = False Then
                        Dim fig As vdPrimaries.vdFigure = TryCast(sender, vdPrimaries.vdFigure)
                        Dim drawColor As System.Drawing.Color = fig.PenColor.SystemColor
                        If isPrinting(render) Then
                            If fig.PenColor.IsForGround OrElse fig.PenColor.ByLayer OrElse fig.PenColor.SystemColor = Color.White Then
                                drawColor = Color.Black
                            End If
                        End If
                        If railsender._pen_vdcolor Is Nothing = False AndAlso railsender._pen_vdcolor.IsForGround = False Then
                            drawColor = railsender._pen_vdcolor.SystemColor
                        End If

                        Dim railPenStyle As vdGdiPenStyle
                        If isPrinting(render) = False Then
                            railPenStyle = New vdGdiPenStyle(drawColor, 100)
                        Else
                            railPenStyle = New vdGdiPenStyle(drawColor, 255)
                        End If
                        ActiveDoc.FreezeEntityDrawEvents.Push(True)
                        render.LockPenStyle = railPenStyle
                        fig.Draw(render)
                        render.LockPenStyle = Nothing
                        ActiveDoc.FreezeEntityDrawEvents.Pop()
                        railPenStyle = Nothing
                        cancel = True
                        Exit Sub
                    ElseIf ColoringMethod = EnumColoringMethod.Status Then
                        Dim colorx As Color = StatusColor(TryCast(railsender.ref.Circuit.Treenode, ElectricalOMCommon.Tree.TreeNode))
                        If colorx.IsEmpty = False Then
                            _draw_locked(sender, render, StatusColor(TryCast(railsender.ref.Circuit.Treenode, ElectricalOMCommon.Tree.TreeNode)), cancel, False)
                            Exit Sub
                        End If
                    End If
                    If TypeOf railsender.ref.Circuit.Treenode Is element Then
                        Dim elem As element = railsender.ref.Circuit.Treenode
                        If ColoringMethod = EnumColoringMethod.LoadTypes AndAlso TypeOf elem Is DistributionBoard AndAlso CType(elem, DistributionBoard).AllowSpaces Then
                            Dim cct As DistributionBoard = elem
                            Dim drawColor As System.Drawing.Color = LoadTypeColorSubCircuit
                            If cct.useDForPreDefineLoad = 1 Then
                                drawColor = LoadTypeColorPredefined
                            ElseIf cct.useDForPreDefineLoad = 2 Then
                                drawColor = LoadTypeColorLoadDensity
                            End If
                            Dim penset As New vdGdiPenStyle(drawColor, 255)
                            Dim fig As vdPrimaries.vdFigure = CType(sender, vdPrimaries.vdFigure)
                            ActiveDoc.FreezeEntityDrawEvents.Push(True)
                            render.LockPenStyle = penset
                            fig.Draw(render)
                            render.LockPenStyle = Nothing
                            ActiveDoc.FreezeEntityDrawEvents.Pop()
                            penset = Nothing
                            cancel = True
                            Exit Sub
                        ElseIf ColoringMethod = EnumColoringMethod.EquipmentTag AndAlso Not elem.EqTag Is Nothing AndAlso elem.EqTag.Length > 0 AndAlso elem.EqTagColor <> 0 Then
                            Dim drawColor As Color = Color.FromArgb(elem.EqTagColor)
                            Dim penset As New vdGdiPenStyle(drawColor, 255)
                            Dim fig As vdPrimaries.vdFigure = CType(sender, vdPrimaries.vdFigure)
                            ActiveDoc.FreezeEntityDrawEvents.Push(True)
                            render.LockPenStyle = penset
                            fig.Draw(render)
                            render.LockPenStyle = Nothing
                            ActiveDoc.FreezeEntityDrawEvents.Pop()
                            penset = Nothing
                            cancel = True
                            Exit Sub
                        Else
                            'active etmemistir
                            If elem.IsActive = False Then
                                If ElectricalOMCommon.GlobalData.PrintInactiveSourcesAsActive = False OrElse isPrinting(render) = False Then
                                    Dim fig As vdPrimaries.vdFigure = CType(sender, vdPrimaries.vdFigure)
                                    Dim penset As New vdGdiPenStyle(Color.Olive, 255)
                                    ActiveDoc.FreezeEntityDrawEvents.Push(True)
                                    render.LockPenStyle = penset
                                    fig.Draw(render)
                                    render.LockPenStyle = Nothing
                                    ActiveDoc.FreezeEntityDrawEvents.Pop()
                                    penset = Nothing
                                    cancel = True
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If
                End If
            ElseIf DrawingMode Then
                ElectricalOMCommon.DrawingFunctions.DrawingFunctions.HighlightSelectedFigure(sender, render, _lastSelection)
            End If
        End If
    End Sub


    Private Sub ActiveDoc_OnUndoStoreValue(ByVal sender As Object, ByVal isRedo As Boolean, ByVal propObject As Object, ByVal propName As String, ByVal value As Object, ByRef Cancel As Boolean) Handles ActiveDoc.OnUndoStoreValue
        ' Outside drawing mode every undo value is cancelled, so nothing is recorded in the
        ' history.
        If DrawingMode Then
            ' Only top-level values stored during an undo action are reported. Otherwise the
            ' handler returns without changing Cancel.
            If ActiveDoc.UndoHistory.IsInAction AndAlso ActiveDoc.UndoHistory.GroupCount <= 0 Then
                ' propName is lowercased here, so the filter below and the name appended to the
                ' prompt are both lowercase. For example, "ActiveLayer" becomes "activelayer",
                ' contains "layer", and is not stored.
                propName = propName.ToLower
                If propName.Contains("layer") Or propName.Contains("view") Or propName = "snapmode" Or propName = "orthomode" Or _
                    propName = "osnapmode" Or propName = "zoom" Then
                    Cancel = True : Exit Sub
                End If
                UnderUndoStrore = True
                ' The message starts with a line break so it appears on its own line in the
                ' prompt.
                Dim desc As String = vbCrLf
                If isRedo Then
                    desc &= "Undo "
                Else
                    desc &= "Redo "
                End If
                Dim groupedUndo As UndoRedo.UndoGroup = TryCast(propObject, UndoRedo.UndoGroup)
                If groupedUndo Is Nothing = False Then
                    desc &= groupedUndo.Description
                    ' Undoing or redoing the grid toggle flips the panel's grid checkbox so it
                    ' matches the document's grid again.
                    If groupedUndo.Description = "Grid enabled" Then
                        _main.panGrid.Checked = Not _main.panGrid.Checked
                    End If
                Else
                    desc &= propObject.GetType.Name & " "
                    ' For the deleted flag, a value of True reads as "Deleted" and anything else
                    ' as "Added". For example, a vdLine whose deleted flag is True gives the type
                    ' name "vdLine" followed by "Deleted". Other properties append their
                    ' lowercased name.
                    If String.Compare(propName, "deleted", True) = 0 Then
                        If value.Equals(True) Then
                            desc &= "Deleted"
                        Else
                            desc &= "Added"
                        End If
                    Else
                        desc &= propName
                    End If
                End If
                ActiveDoc.Prompt(desc)
                ' The second Prompt call with Nothing follows the message right after it is shown.
                ActiveDoc.Prompt(Nothing)
            Else
                Exit Sub
            End If
        Else
            Cancel = True
        End If
        UnderUndoStrore = False
    End Sub


    Private Sub ActiveDoc_OnAfterUndoStoreValue(ByVal sender As Object, ByVal isRedo As Boolean, ByVal propObject As Object, ByVal propName As String, ByVal value As Object) Handles ActiveDoc.OnAfterUndoStoreValue
        If DrawingMode Then
            ' After a value is stored, the undo/redo state is refreshed, but only in drawing mode.
            _DrawingCommands.refreshUndoRedo()
        End If
    End Sub

    Private Sub ActiveDoc_ActionStart(ByVal sender As Object, ByVal actionName As String, ByRef cancel As Boolean) Handles ActiveDoc.ActionStart
        If DrawingMode Then
            ' Every action started in drawing mode turns off autosave.
            ElectricalOMCommon.Functions.DisableAutoSave = True
            ' Any action whose lowercased name contains "print" is cancelled with an error message
            ' while a watermark is set.
            If actionName.ToLower.Contains("print") AndAlso WaterMark.Length > 0 Then
                cancel = True
                MessageBox.Show("License restriction. Action denied.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                Exit Sub
            End If
        End If
        ' Outside drawing mode, and when no print command is running, only pan always passes.
        ' Other actions are cancelled unless multi-select is on or a zoom, symbol function or
        ' active polyline flag is set. For example, with multi-select off and all three flags
        ' False, every action except pan is cancelled.
        If UnderPrintCommand = False Then
            If DrawingMode Then
                _DrawingCommands.SetOsnaps()
            Else
                ' The pan action is matched by its exact name, with case kept.
                If actionName = "BaseAction_ActionPan" Then
                    underPan = True
                    Exit Sub
                End If
                If _ptr_root._multi_select = False Then
                    If Not (underZoomAction OrElse underSymbolFunction OrElse underActivePolyline) Then
                        cancel = True
                    End If
                End If
            End If
        End If
    End Sub


End Class
