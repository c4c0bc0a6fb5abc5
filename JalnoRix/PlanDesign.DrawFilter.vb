' Decides how each figure of the drawing is painted on screen and in print. The OnDrawFigure
' handler runs for each figure drawn. It hides figures that are suppressed, filtered out or
' unprintable, and sends figures through CheckDrawBox so those too small to see become an outline
' or are skipped. For symbols and inserts it builds a locked pen from layer or figure colours and
' line weights, then draws the figure itself. CheckFilterDraw applies the toolbar filter to
' symbols using the circuit-name map and the selected tree node, and RenderInsert walks an
' insert's block entities recursively under the insert's matrix with the same small-box rule. The
' shared contract is the cancel flag: set means handled here, left False means the library draws
' the figure with its own properties.
Imports MiviTro.Professional.ActionUtilities
Imports MiviTro.Professional.PrdDataView
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.Control
Imports MiviTro.Professional.vdTables
Imports CustomVDFObjects.Plan


Imports MiviTro.Professional.Utilities
Imports MiviTro.Render
Imports MiviTro.Geometry
Imports MiviTro.Generics
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.Printing
Imports MiviTro.Professional.ThemedForms
Imports MiviTro.Professional.Actions
Imports CustomVDFObjects

Imports ElectricalOMCommon
Imports ElectricalOMCommon.Utilities

Partial Public Class PlanDesign
    Inherits UserControl
    Implements ElectricalOMCommon.IViewportHost

    ''' <summary>
    ''' Returns whether a symbol passes the filter chosen in the toolbar combo. Architecture symbols
    ''' and index 0 always pass, and an index outside 0 to 6 (including -1) keeps the default True.
    ''' A symbol's circuit is found by looking up its group name in scir.CircuitNameToNode, so
    ''' ungrouped symbols or names missing from the map count as outside every circuit.
    ''' </summary>
    Public Function CheckFilterDraw(ByVal s As BaseSymbol) As Boolean
        Dim visible As Boolean = True

        If ToolStripComboBoxFilters.SelectedIndex = 0 OrElse s.IsArchitectureSymbol() Then
            visible = True
        ElseIf ToolStripComboBoxFilters.SelectedIndex = 1 Then  'in circuit
            ' Index 1 shows only symbols whose circuit node is the selected tree node or its
            ' parent, so selecting a child node of a circuit still shows that circuit's symbols;
            ' with no node selected every non-architecture symbol is hidden.
            visible = False
            If Not (s.Group Is Nothing) Then
                If scir.CircuitNameToNode.ContainsKey(s.Group.Name) Then
                    Dim CircuitNode As System.Windows.Forms.TreeNode = scir.CircuitNameToNode.Item(s.Group.Name)
                    If Not (_main.Treeview1.Selectednode Is Nothing) AndAlso
                        (CircuitNode Is _main.Treeview1.SelectedNode OrElse CircuitNode Is _main.Treeview1.SelectedNode.Parent) Then
                        visible = True
                    End If
                End If
            End If

        ElseIf ToolStripComboBoxFilters.SelectedIndex = 2 Then 'under Active page
            ' Index 2 keeps symbols on other layers visible and hides those on the active layer
            ' unless their circuit node is exactly the selected node; a parent match is not enough
            ' here.
            visible = True
            If s.Layer Is ActiveDoc.ActiveLayer Then
                visible = False
                If Not (s.Group Is Nothing) Then
                    If scir.CircuitNameToNode.ContainsKey(s.Group.Name) Then
                        Dim CircuitNode As System.Windows.Forms.TreeNode = scir.CircuitNameToNode.Item(s.Group.Name)
                        If CircuitNode Is _main.Treeview1.selectednode Then
                            visible = True
                        End If
                    End If
                End If
            End If

        ElseIf ToolStripComboBoxFilters.SelectedIndex = 3 Then 'printable
            ' Indexes 3 and 4 split symbols on their Printable flag.
            visible = s.Printable
        ElseIf ToolStripComboBoxFilters.SelectedIndex = 4 Then ' not printable
            visible = Not s.Printable
        ElseIf ToolStripComboBoxFilters.SelectedIndex = 5 Or ToolStripComboBoxFilters.SelectedIndex = 6 Then
            ' Indexes 5 and 6 are complements: a symbol counts as assigned when it has a non-empty
            ' group whose name is a known circuit; 5 shows only assigned symbols and 6 only the
            ' rest.
            If (Not s.Group Is Nothing) AndAlso s.Group.Count > 0 AndAlso scir.CircuitNameToNode.ContainsKey(s.Group.Name) Then
                If ToolStripComboBoxFilters.SelectedIndex = 5 Then
                    visible = True
                Else
                    visible = False
                End If
            Else
                If ToolStripComboBoxFilters.SelectedIndex = 5 Then
                    visible = False
                Else
                    visible = True
                End If
            End If
        End If
        Return visible
    End Function

    ''' <summary>
    ''' On screen only, returns True with cancel set when the figure needs no normal drawing: an
    ''' empty bounding box hides it, a box covering under 0.005% of the control's pixel area is
    ''' drawn as an outline, and a box under 0.00001 drawing units in both width and height is
    ''' hidden. When printing it returns False and leaves cancel alone.
    ''' </summary>
    Public Function CheckDrawBox(ByVal fig As vdFigure, ByVal render As vdRender, ByRef cancel As Boolean, ByVal FromInsert As Boolean) As Boolean

        'bounding box
        If Not isPrinting(render) Then

            If Not fig.BoundingBox.IsEmpty Then

                ' The ratio is measured in pixels, so the box is taken into pixel space with
                ' World2PixelMatrix before its width times height is compared with the control's
                ' pixel area.
                Dim clonedBox As New MiviTro.Geometry.Box(fig.BoundingBox)
                clonedBox.TransformBy(ActiveDoc.World2PixelMatrix)
                Dim BoxArea As Double = clonedBox.Width * clonedBox.Height
                Dim DrawingArea As Integer = BaseControl.Bounds.Width * BaseControl.Bounds.Height

                Dim AreaPercent As Double = BoxArea / DrawingArea


                ' Example: on a 1000 by 800 pixel control the limit is 0.00005 * 800000 = 40
                ' square pixels, so a figure spanning 6 by 6 pixels (36) is drawn only as its
                ' outline.
                If AreaPercent < 0.00005 Then
                    ' Entities reached through RenderInsert draw a vdRect from the box's minimum
                    ' corner, under the insert matrix already pushed there; top-level figures use
                    ' the render's bound-box drawing plus the selection highlight.
                    If FromInsert Then
                        Dim rectTmp As New vdRect(ActiveDoc, fig.BoundingBox.Min, fig.BoundingBox.Width, fig.BoundingBox.Height, 0.0)
                        rectTmp.Draw(render)
                    Else

                        render.DrawBoundBox(ActiveDoc, fig.BoundingBox)
                        _selHighlightBox(fig, render)

                    End If
                    cancel = True
                    Return True
                Else
                    ' A figure that is large on screen but tiny in drawing units in both
                    ' directions is skipped without drawing anything.
                    If fig.BoundingBox.Width < 0.00001 AndAlso fig.BoundingBox.Height < 0.00001 Then
                        cancel = True
                        Return True
                    End If
                End If
            Else
                ' Figures with an empty bounding box are never drawn on screen.
                cancel = True
                Return True
            End If


        End If
        Return False
        'bounding box check end
    End Function

    ''' <summary>
    ''' Draws an insert's block by hand: pushes the insert's ECS matrix so block entities land at
    ''' the insert's position, recurses into nested inserts, and skips entities that are hidden, on
    ''' frozen or off layers, or have empty boxes. The same ps pen is reused for each entity with
    ''' only its LineType changed, and is locked on the render for one draw at a time. The final
    ''' PopMatrix must match the push.
    ''' </summary>
    Public Sub RenderInsert(ByVal s As vdInsert, ByVal render As vdRender, ByRef cancel As Boolean, ByVal ps As vdGdiPenStyle)
        render.PushMatrix(s.ECSMatrix)
        For Each fig As vdFigure In s.Block.Entities
            If Not fig.BoundingBox.IsEmpty AndAlso (fig.visibility = vdFigure.VisibilityEnum.Visible AndAlso (Not fig.Layer.Frozen) AndAlso fig.Layer.On) Then
                If TypeOf fig Is vdInsert Then
                    RenderInsert(fig, render, cancel, ps)
                Else
                    ' FromInsert True makes tiny entities draw as a rectangle in insert space
                    ' rather than through the bound-box call.
                    If Not CheckDrawBox(fig, render, cancel, True) Then
                        ps.LineType = fig.LineType.GetgrLineType
                        render.LockPenStyle = ps
                        fig.Draw(render)
                        render.LockPenStyle = Nothing
                    End If
                End If

            End If

        Next
        render.PopMatrix()

    End Sub
    ''' <summary>
    ''' Setting cancel means this handler has drawn or hidden the figure. Leaving it False lets
    ''' MiviTro draw the figure with its own properties.
    ''' </summary>
    Private Sub ActiveDoc_OnDrawFigure(ByVal sender As Object, ByVal render As vdRender, ByRef cancel As Boolean) Handles ActiveDoc.OnDrawFigure
        ' During display-list creation the figure is left to the library's own drawing.
        If render.IsCreatingList Then
            Exit Sub
        End If

        ' While a change from the layers tree is in progress every figure is suppressed.
        If LayersTree1.ChangeFromTree Then cancel = True : Exit Sub

        Dim drawnFigure As vdFigure = CType(sender, vdFigure)
        ' Figures marked HiddenInSubPages are hidden whenever their layer is on but not active;
        ' CBool of a missing property gives False, so unmarked figures pass.
        If drawnFigure.Layer IsNot ActiveDoc.ActiveLayer AndAlso drawnFigure.Layer.On AndAlso CBool(drawnFigure.XProperties("HiddenInSubPages")) Then
            cancel = True
            Exit Sub
        End If


        ' Inserts whose block name starts with DXF_BLOCK_ are wrapped in a ReferenceFigure, and
        ' its ShowHatches setting is pushed to the block's external reference when the two differ.
        If TypeOf sender Is vdInsert AndAlso CType(sender, vdInsert).Block.Name.StartsWith("DXF_BLOCK_") Then

            Dim refFig As ReferenceFigure = New ReferenceFigure(CType(sender, vdInsert))


            ' For these inserts, except _underXrefLayers, printing hides them when Printable is
            ' False, and on screen, unless highlighting is skipped, they are highlighted and left
            ' to the library; every other case continues to the general branches below.
            If Not sender Is _underXrefLayers Then
                Dim insref As vdInsert = CType(sender, vdInsert)
                If Not insref.Block.ExternalReference Is Nothing Then

                    If Not insref.Block.ExternalReference.ShowHatches = refFig.ShowHatches Then
                        insref.Block.ExternalReference.ShowHatches = refFig.ShowHatches
                    End If

                End If

                If isPrinting(render) Then
                    If Not insref.XProperties("Printable") Is Nothing AndAlso insref.XProperties("Printable") = False Then
                        cancel = True : Exit Sub
                    End If
                Else
                    If Not _selSkipHighlight(render) Then
                        ElectricalOMCommon.DrawingFunctions.DrawingFunctions.HighlightSelectedFigure(sender, render, _lastSelection)
                        Exit Sub
                    End If
                End If
            End If

        ElseIf TypeOf sender Is vdInsert AndAlso CType(sender, vdInsert).Block.Name.StartsWith("_frame_box") Then

            ' Frame-box inserts show only on the active layer; there they are drawn here with
            ' entity draw events frozen between a balanced Push and Pop.
            If drawnFigure.Layer IsNot ActiveDoc.ActiveLayer Then
                cancel = True
                Exit Sub
            End If

            ' cancel is set before drawing so the library does not draw the frame a second time.
            cancel = True
            ActiveDoc.FreezeEntityDrawEvents.Push(True)
            drawnFigure.Draw(render)
            ActiveDoc.FreezeEntityDrawEvents.Pop()
            Exit Sub

        ElseIf TypeOf sender Is vdMultiline Then
        ElseIf TypeOf sender Is vdInsert OrElse TypeOf sender Is BaseSymbol OrElse TypeOf sender Is vdPolyface Then
            ' Multilines skip the small-box test; inserts, symbols and polyfaces that CheckDrawBox
            ' outlined or hid stop here.
            If CheckDrawBox(drawnFigure, render, cancel, False) Then
                Exit Sub
            End If
        End If

        'symbol check start

        If TypeOf sender Is BaseSymbol Then 'BaseSymbol
            ' Symbols always end this branch with cancel True, so a symbol that is filtered out or
            ' unprintable simply disappears; ByBlock-coloured symbols that should show jump to
            ' add1 and are drawn by the library.
            Dim s As BaseSymbol = CType(sender, BaseSymbol)
            ' A symbol whose bounding box is NaN is hidden.
            If s.BoundingBox.IsNaN Then
                cancel = True
                Exit Sub
            End If
            ' legeneralld decides whether the symbol is drawn at all: printing sets it from
            ' Printable, the screen from CheckFilterDraw.
            Dim legeneralld As Boolean = True
            Dim penColor As vdColor
            Dim LineWeight As VdConstLineWeight
            Dim Printing As Boolean = False
            If isPrinting(render) Then
                Printing = True
                ' Print colour comes from the active layer's PrintColor when the symbol has
                ' ActivePageColor and the active layer defines one, otherwise from the symbol's
                ' own layer, and may stay Nothing. Only the presence of ActivePageColor matters
                ' here, not its value.
                If Not ActiveDoc.ActiveLayer.XProperties("PrintColor") Is Nothing Then
                    penColor = CType(If(Not s.XProperties("ActivePageColor") Is Nothing, ActiveDoc.ActiveLayer.XProperties("PrintColor"), s.Layer.XProperties("PrintColor")), vdColor)
                Else
                    penColor = CType(s.Layer.XProperties("PrintColor"), vdColor)
                End If
                If penColor IsNot Nothing Then
                    penColor.SetUnRegisterDocument(ActiveDoc)
                End If

                ' Print weight is the active layer's PrintWeight whenever that layer has one,
                ' regardless of ActivePageColor.
                If Not ActiveDoc.ActiveLayer.XProperties("PrintWeight") Is Nothing Then
                    LineWeight = CType(ActiveDoc.ActiveLayer.XProperties("PrintWeight"), VdConstLineWeight)
                Else
                    LineWeight = CType(s.Layer.XProperties("PrintWeight"), VdConstLineWeight)
                End If

                ' With no layer print colour, or when the symbol prints its own colour, the screen
                ' colour is used: ByBlock symbols go to the library if printable and are hidden if
                ' not, and ByLayer or foreground colours resolve to the active or own layer's pen
                ' colour.
                If penColor Is Nothing OrElse s.PrintSymbolColor Then
                    If s.Pencolor.ByBlock Then
                        If Not s.Printable Then
                            cancel = True
                            Exit Sub
                        Else
                            GoTo add1
                        End If
                    Else

                        If s.Pencolor.ByLayer OrElse s.Pencolor.IsForGround Then
                            penColor = If(Not s.XProperties("ActivePageColor") Is Nothing, ActiveDoc.ActiveLayer.PenColor, s.Layer.PenColor)
                        Else
                            penColor = s.Pencolor
                        End If
                    End If

                End If

                If s.PrintSymbolLineWeight Then
                    LineWeight = s.LineWeight
                End If

                If Not s.Printable Then
                    legeneralld = False
                End If
            Else
                ' On screen the filter result decides visibility; ByBlock symbols are left to the
                ' library when they pass and hidden when they do not.
                legeneralld = CheckFilterDraw(s)
                If s.Pencolor.ByBlock Then
                    If Not legeneralld Then
                        cancel = True
                        Exit Sub
                    Else
                        GoTo add1
                    End If
                End If
                If s.Pencolor.ByLayer Then
                    penColor = If(Not s.XProperties("ActivePageColor") Is Nothing, ActiveDoc.ActiveLayer.PenColor, s.Layer.PenColor)
                Else
                    penColor = s.Pencolor
                End If
                ' Weights that defer to block, layer or document resolve to the active layer's
                ' weight, not to the symbol's own layer.
                If s.LineWeight = VdConstLineWeight.LW_BYBLOCK Or s.LineWeight = VdConstLineWeight.LW_BYLAYER Or s.LineWeight = VdConstLineWeight.LW_DOCUMENTDEFAULT Then
                    LineWeight = ActiveDoc.ActiveLayer.LineWeight
                Else
                    LineWeight = s.LineWeight
                End If
            End If
            If legeneralld Then
                ' Reached while printing by a ByBlock symbol that had a layer print colour and no
                ' PrintSymbolColor; it is handed to the library.
                If s.Pencolor.ByBlock Then
                    GoTo add1
                End If
                Dim c As Drawing.Color = penColor.SystemColor
                ' On paper foreground colour prints black, whether it comes from the resolved pen,
                ' the symbol's own colour, or its layer's pen colour through ByLayer.
                If Printing Then
                    If penColor.IsForGround Then
                        c = Color.Black
                    End If
                    If s.Pencolor.IsForGround Then
                        c = Color.Black
                    ElseIf s.Pencolor.ByLayer AndAlso s.Layer.PenColor.IsForGround Then
                        c = Color.Black
                    End If
                End If

                Dim pen As New vdGdiPenStyle(c, penColor.AlphaBlending)
                pen.LineType = s.LineType.GetgrLineType()
                pen.LineTypeScale = s.LineTypeScale
                pen.SetLwWidth(LineWeight, New DoubleArray(New Double() {CDbl(penColor.ColorIndex), CDbl(s.Layer.XProperties("PrintWeight"))}))

                ' Highlighting is skipped when lastSelectionCount exceeds 20000.
                If Not isPrinting(render) AndAlso lastSelectionCount <= 20000 Then

                    If Not _selSkipHighlight(render) Then
                        ElectricalOMCommon.DrawingFunctions.DrawingFunctions.HighlightSelectedFigure(sender, render, _lastSelection)
                    End If
                End If
                ' The pen is locked for this single Draw and released straight after so following
                ' figures are not drawn with it; events stay frozen between the matching Push and
                ' Pop.
                ActiveDoc.FreezeEntityDrawEvents.Push(True)
                render.LockPenStyle = pen
                s.Draw(render)
                render.LockPenStyle = Nothing
                ActiveDoc.FreezeEntityDrawEvents.Pop()
            End If

            cancel = True
            Exit Sub

        ElseIf isPrinting(render) Then 'printing
            Dim fig As vdFigure = CType(sender, vdFigure)
            ' A figure labelled printing_frame is printed by the library with its own properties.
            If fig.Label = "printing_frame" Then
                Exit Sub
            End If
            If Not fig.XProperties("Printable") Is Nothing AndAlso fig.XProperties("Printable") = False Then
                cancel = True
                Exit Sub
            End If


            ' ByBlock inserts sitting directly in the entities of a GeneralSymbol that prints its
            ' own colour are left to the library, as are figures carrying a Space property.
            If Not (fig.PenColor.ByBlock AndAlso (TypeOf fig Is vdInsert) AndAlso (TypeOf fig.Owner Is vdEntities) AndAlso (
                        TypeOf CType(fig.Owner, vdEntities).Owner Is GeneralSymbol AndAlso CType(CType(fig.Owner, vdEntities).Owner, BaseSymbol).PrintSymbolColor)) Then

                If fig.XProperties("Space") Is Nothing Then

                    ' When the figure prints its own colour, inserts other than GeneralSymbol get
                    ' a pen from their own or layer pen colour and are drawn here, with ByBlock
                    ' going to the library; other figures except MText go to the library, while
                    ' MText and GeneralSymbol fall through to the layer print colour code below.
                    If CBool(If(Not fig.XProperties("PrintSymbolColor") Is Nothing AndAlso
                         CBool(fig.XProperties("PrintSymbolColor")), True, False)) Then

                        If Not TypeOf fig Is GeneralSymbol Then
                            If TypeOf fig Is vdInsert Then
                                Dim insPenColor As vdColor
                                If (fig.PenColor.ByLayer) Then
                                    insPenColor = If(Not fig.XProperties("ActivePageColor") Is Nothing AndAlso CBool(fig.XProperties("ActivePageColor")), ActiveDoc.ActiveLayer.PenColor, fig.Layer.PenColor)
                                Else
                                    If fig.PenColor.ByBlock Then
                                        GoTo add1
                                    End If
                                    insPenColor = fig.PenColor
                                End If
                                Dim insColor As Drawing.Color = insPenColor.SystemColor
                                If insPenColor.IsForGround Then
                                    insColor = Color.Black
                                End If
                                Dim insLineWeight As VdConstLineWeight
                                ' Insert weight defaults to the layer's PrintWeight and switches
                                ' to the insert's own weight when PrintSymbolLineWeight is True.
                                insLineWeight = CType(fig.Layer.XProperties("PrintWeight"), VdConstLineWeight)
                                If Not fig.XProperties("PrintSymbolLineWeight") Is Nothing AndAlso CBool(fig.XProperties("PrintSymbolLineWeight")) Then
                                    insLineWeight = fig.LineWeight
                                End If

                                Dim insPen As New vdGdiPenStyle(insColor, insPenColor.AlphaBlending)
                                insPen.LineType = fig.LineType.GetgrLineType()
                                insPen.LineTypeScale = fig.LineTypeScale
                                insPen.SetLwWidth(insLineWeight, New DoubleArray(New Double() {CDbl(insPenColor.ColorIndex), CDbl(fig.Layer.XProperties("PrintWeight"))}))

                                ActiveDoc.FreezeEntityDrawEvents.Push(True)
                                render.LockPenStyle = insPen
                                fig.Draw(render)
                                render.LockPenStyle = Nothing
                                ActiveDoc.FreezeEntityDrawEvents.Pop()

                                cancel = True
                                Exit Sub
                            ElseIf Not TypeOf fig Is vdMText Then
                                GoTo add1
                            End If


                        End If

                    ElseIf Not fig.IsDocumentRegister AndAlso (TypeOf fig.Owner Is vdEntities) AndAlso (TypeOf fig.Owner.Owner Is vdFigure) Then
                        'from inside insert 
                        Dim OwnerFig As vdFigure = CType(fig.Owner.Owner, vdFigure)

                        ' For an unregistered figure inside an owning figure, an owner that prints
                        ' its own colour and is not a GeneralSymbol makes the library draw the
                        ' child unchanged; otherwise the child continues to the layer print colour
                        ' below.
                        If CBool(If(Not OwnerFig.XProperties("PrintSymbolColor") Is Nothing AndAlso CBool(OwnerFig.XProperties("PrintSymbolColor")), True, False)) Then

                            If Not TypeOf OwnerFig Is GeneralSymbol Then Exit Sub

                        End If

                    ElseIf (fig.PenColor.ByBlock AndAlso TypeOf fig Is vdInsert) Then
                        GoTo add1
                    End If


                    ' Multilines and figures whose layer has no PrintColor print with their own
                    ' properties.
                    If TypeOf sender Is vdMultiline Then GoTo add1
                    If fig.Layer.XProperties("PrintColor") Is Nothing Then GoTo add1

                    Dim penColor As vdColor = CType(fig.Layer.XProperties("PrintColor"), vdColor)
                    Dim LineWeight As VdConstLineWeight
                    LineWeight = CType(fig.Layer.XProperties("PrintWeight"), VdConstLineWeight)

                    ' PrintSymbolColor replaces the layer print colour with the figure's colour,
                    ' resolving ByLayer and ByBlock to the active or own layer pen colour; here
                    ' ActivePageColor must be present and True to pick the active layer.
                    If Not fig.XProperties("PrintSymbolColor") Is Nothing AndAlso CBool(fig.XProperties("PrintSymbolColor")) Then

                        If (fig.PenColor.ByLayer OrElse fig.PenColor.ByBlock) Then
                            penColor = If(Not fig.XProperties("ActivePageColor") Is Nothing AndAlso CBool(fig.XProperties("ActivePageColor")), ActiveDoc.ActiveLayer.PenColor, fig.Layer.PenColor)
                        Else
                            penColor = fig.PenColor
                        End If
                    End If
                    penColor.SetUnRegisterDocument(ActiveDoc)
                    If Not fig.XProperties("PrintSymbolLineWeight") Is Nothing AndAlso CBool(fig.XProperties("PrintSymbolLineWeight")) Then
                        LineWeight = fig.LineWeight
                    End If
                    Dim c As Drawing.Color = penColor.SystemColor

                    If penColor.IsForGround Then
                        c = Color.Black
                    End If

                    Dim pen As New vdGdiPenStyle(c, penColor.AlphaBlending)
                    pen.LineType = fig.LineType.GetgrLineType()
                    pen.LineTypeScale = fig.LineTypeScale
                    pen.SetLwWidth(LineWeight, New DoubleArray(New Double() {CDbl(penColor.ColorIndex), CDbl(fig.Layer.XProperties("PrintWeight"))}))

                    ActiveDoc.FreezeEntityDrawEvents.Push(True)
                    render.LockPenStyle = pen
                    fig.Draw(render)
                    render.LockPenStyle = Nothing
                    ActiveDoc.FreezeEntityDrawEvents.Pop()

                    cancel = True
                    Exit Sub
                End If
            End If


        Else 'show
            ' On screen only inserts get a pen built here: non-ByBlock inserts use their own
            ' colour or the active or own layer pen colour, and deferred line weights take the
            ' active layer's weight; other figures keep cancel False and are drawn by the library.
            If TypeOf sender Is vdInsert Then
                Dim figuro As vdFigure = CType(sender, vdInsert)
                If figuro.PenColor.ByBlock Then
                    GoTo add1
                End If
                Dim penColor As vdColor
                If figuro.PenColor.ByLayer Or figuro.PenColor.ByBlock Then
                    penColor = If(Not figuro.XProperties("ActivePageColor") Is Nothing AndAlso CBool(figuro.XProperties("ActivePageColor")), ActiveDoc.ActiveLayer.PenColor, figuro.Layer.PenColor)
                Else
                    penColor = figuro.PenColor
                End If

                Dim LineWeight As VdConstLineWeight = figuro.LineWeight
                If figuro.LineWeight = VdConstLineWeight.LW_BYBLOCK Or figuro.LineWeight = VdConstLineWeight.LW_BYLAYER Or figuro.LineWeight = VdConstLineWeight.LW_DOCUMENTDEFAULT Then
                    LineWeight = ActiveDoc.ActiveLayer.LineWeight
                End If
                Dim pen As New vdGdiPenStyle(penColor.SystemColor, penColor.AlphaBlending)
                pen.LineType = figuro.LineType.GetgrLineType()
                pen.LineTypeScale = figuro.LineTypeScale


                pen.SetLwWidth(LineWeight, New DoubleArray(New Double() {CDbl(penColor.ColorIndex), CDbl(figuro.Layer.XProperties("PrintWeight"))}))

                ActiveDoc.FreezeEntityDrawEvents.Push(True)
                render.LockPenStyle = pen
                sender.draw(render)
                render.LockPenStyle = Nothing
                ActiveDoc.FreezeEntityDrawEvents.Pop()

                cancel = True
            End If

            ' Each screen figure reaching this point gets the selection highlight, under the same
            ' 20000-item limit.
            If Not isPrinting(render) AndAlso lastSelectionCount <= 20000 AndAlso Not _selSkipHighlight(render) Then
                ElectricalOMCommon.DrawingFunctions.DrawingFunctions.HighlightSelectedFigure(sender, render, _lastSelection)
            End If

        End If

' Jumping here leaves cancel unchanged, so MiviTro draws the figure itself.
add1:
    End Sub

    Private Sub Expandpg()

    End Sub

End Class
