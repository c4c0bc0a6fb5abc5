' Handles two document events for the plan editor: drawing on each frame of an interactive action,
' and checking objects as the document adds them. The draw handler first highlights a symbol under
' the cursor while wire grips are moved or wiring is active. It then runs one preview branch,
' chosen by the action flags and the action type, for walls, multiline scaling, rooms, curved
' polylines, wires, rectangular symbol arrays or wall-snapped symbol insertion. In drafting mode
' it finally overlays length and angle dimensions. The add handler cancels unwanted objects, moves
' figures onto a typed layer, and captures the polyline, rectangle or point being created into
' shared ACTION_ fields.
Imports ElectricalOMCommon
Imports CustomVDFObjects.Plan
Imports ElectricalOMCommon.DrawingFunctions
Imports ElectricalOMCommon.Library
Imports MiviTro.Actions
Imports MiviTro.Advanced
Imports MiviTro.Generics
Imports MiviTro.Geometry
Imports MiviTro.Professional
Imports MiviTro.Professional.ActionUtilities
Imports MiviTro.Professional.CommandActions
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render
Imports MiviTro.Render.CmdRotateView
Imports MiviTro.Serialize
Imports MiviTro.Professional.vdObjects
Imports ElectricalOMCommon.Plan
Imports MiviTro.Professional.ComponentModel
Imports MiviTro.Professional.Printing
Imports CustomVDFObjects.Plan.PlanFunctions
Imports ElectricalOMCommon.ComboBoxes
Imports ElectricalOMCommon.ControlsMethods

Partial Public Class PlanDesign
    Inherits UserControl
    Implements ElectricalOMCommon.IViewportHost
#Region "PROPERTIES"
    ' Under Clean Drawing Action On Level Up

#End Region

#Region "ACTION PROPERTIES"

    'General Action's Properties as symbol length,symbols height and fontheight ect.
    'Dimensions For Rectangle Actions

    'Action PolyLine For Live Objects trace
#End Region

#Region "ACTIVE DOC,SYMBOLCONTROL,LAYERCONTROL,SPACESCONTROL"
#End Region

#Region "GRIP PROPERTIES"
#End Region

#Region "SPACES PROPERTIES"

#End Region

#Region "SYMBOLS & WIRE GRIP PROPERTIES"
#End Region

#Region "PLAN DRAWING METHODS"

    ''' <summary>
    ''' Runs on every redraw of an action in progress and returns at once while the plan tree is
    ''' being rebuilt. The If/ElseIf chain below runs at most one branch, so its order matters. For
    ''' example, wall mode with a multiline action never reaches the unit-scaling branch.
    ''' </summary>
    Private Sub ActiveDoc_OnActionDraw(sender As Object, action As Object, isHideMode As Boolean, ByRef cancel As Boolean) Handles ActiveDoc.OnActionDraw
        If PlanFunctions.underPlanRebuildTree Then
            Exit Sub
        End If
        'FIX WIRE SELECTION OF SYMBOLS DURING COMMAND MOVE GRIP
        If Not ActiveWireFigureOnMoveGrips Is Nothing Then
            ' Only a grip-move action is handled here. The symbol found under the mouse within a
            ' pick aperture of 10 is highlighted through a one-item selection on the action's
            ' render.
            If TypeOf (action) Is CmdMoveGripPoints Then
                Dim gripAction = DirectCast(action, CmdMoveGripPoints)
                Dim FigureFromPoint As vdPrimaries.vdFigure = ActiveDoc.Model.GetEntityFromPoint(gripAction.GdiMousePos, 10, True)
                If Not (FigureFromPoint Is Nothing) Then
                    ' Wires are excluded explicitly, so a figure that is also a WireLine is never
                    ' highlighted, even if it passes the GeneralSymbol test.
                    If TypeOf (FigureFromPoint) Is GeneralSymbol And Not TypeOf (FigureFromPoint) Is WireLine Then
                        Dim selection As New vdSelection
                        selection.Add(FigureFromPoint)
                        DrawingFunctions.HighlightSelectedFigure(FigureFromPoint, gripAction.Render, selection)
                    End If
                End If
            End If

        End If
        ' Gives the same highlight for any action while wiring. It reads GdiMousePos and Render
        ' late-bound, so the action's concrete type is not checked.
        If ACTION_UNDER_WIRING Then
            Dim MyPoint As Point = action.GdiMousePos
            Dim FigureFromPoint As vdPrimaries.vdFigure = ActiveDoc.Model.GetEntityFromPoint(MyPoint, 10, True)
            If Not (FigureFromPoint Is Nothing) Then
                If TypeOf (FigureFromPoint) Is GeneralSymbol And Not TypeOf (FigureFromPoint) Is WireLine Then
                    Dim selection As New vdSelection
                    selection.Add(FigureFromPoint)
                    DrawingFunctions.HighlightSelectedFigure(FigureFromPoint, action.Render, selection)
                End If
            End If
        End If

        If ACTION_UNDER_WALL AndAlso TypeOf (action) Is ActionMultiline Then
            Dim ml As vdFigures.vdMultiline = DirectCast(DirectCast(action, ActionMultiline).Entity, vdFigures.vdMultiline)
            ' Multiline width is the wall thickness scaled to the drawing units; for example,
            ' thickness 0.2 with UnitFactor 100 gives ScaleFactor 20.
            ml.ScaleFactor = DrawingFunctions.ACTION_WALL_THICKNESS * UnitFactor

            ml.Justification = DrawingFunctions.ACTION_WALL_JUSTIFICATION

        ElseIf TypeOf (action) Is ActionMultiline AndAlso UnitFactor <> 1 Then
            Dim ml As vdFigures.vdMultiline = DirectCast(DirectCast(action, ActionMultiline).Entity, vdFigures.vdMultiline)
            If Not ml Is Nothing Then
                ' Only a multiline still at the default scale 1 is rescaled, so a ScaleFactor
                ' already set on an earlier frame or by the user is left as it is.
                If ml.ScaleFactor = 1 Then
                    ml.ScaleFactor = UnitFactor
                End If
            End If

        ElseIf ACTION_UNDER_WALL AndAlso TypeOf action Is ActionPolyLine Then
            Dim PolyAction As ActionPolyLine = DirectCast(action, ActionPolyLine)
            Dim ActPoly As vdPolyline = DirectCast(PolyAction.Entity, vdPolyline)
            ' The last vertex is the rubber-band mouse point, so the first vertex is compared with
            ' the second-to-last one to detect a click back on the start. With more than three
            ' vertices and a match within 1e-5, the polyline is closed, the action is removed, and
            ' the rest of this frame is skipped.
            If ActPoly.VertexList.Count > 3 AndAlso ActPoly.VertexList(0).AreEqual(ActPoly.VertexList(ActPoly.VertexList.Count - 2), 0.00001) Then
                ActPoly.Flag = VdConstPlineFlag.PlFlagCLOSE
                ActiveDoc.ActionRemoveLast(False)
                OnActionGeneral = False
                Exit Sub
            End If
            ' Previews the wall's second face by offsetting the path by the width from the numeric
            ' box. Any exception from the offset is caught, so the polyline itself is still drawn
            ' below.
            Try
                Dim rect As vdCurves
                Dim newWidth As Double
                ' Top justification offsets to one side by the wall width. Any other justification
                ' offsets the same distance to the opposite side.
                If DrawingFunctions.ACTION_WALL_JUSTIFICATION = VdConstMultilineJustification.Top Then
                    newWidth = CDbl(NumericUpDownWallWidth.Value)
                    rect = ActPoly.getOffsetCurveEx(newWidth, 20, 0.0000001)
                Else

                    newWidth = CDbl(-1 * NumericUpDownWallWidth.Value)
                    rect = ActPoly.getOffsetCurveEx(newWidth, 20, 0.0000001)
                End If

                For Each rectF As vdFigures.vdCurve In rect
                    ' Each offset curve is linked to the document only so that setDocumentDefaults
                    ' can apply its defaults; the curves are drawn as a transient preview and
                    ' never added.
                    rectF.SetUnRegisterDocument(ActiveDoc)
                    rectF.setDocumentDefaults()
                    rectF.Draw(PolyAction.Render)
                Next
            Catch ex As Exception

            End Try

            ActPoly.Draw(PolyAction.Render)

        ElseIf ACTION_UNDER_ROOM AndAlso TypeOf action Is ActionPolyLine Then
            Dim PolyAction As ActionPolyLine = DirectCast(action, ActionPolyLine)
            Dim ActPoly As vdPolyline = DirectCast(PolyAction.Entity, vdPolyline)
            ' The room outline is fuchsia by default. When the space hatch panel exists and is
            ' enabled, it takes the hatch colour with a solid fill at 25 transparency. Otherwise
            ' the fill is set explicitly to none each frame, so a hatch from an earlier frame does
            ' not stay on the live polyline.
            ActPoly.PenColor.SystemColor = Color.Fuchsia
            If Not Me.SpaceHatch Is Nothing Then
                If Me.SpaceHatch.CheckBoxUse.Checked Then
                    ActPoly.PenColor.SystemColor = Me.SpaceHatch._Color
                    ActPoly.HatchProperties = New vdObjects.vdHatchProperties(VdConstFill.VdFillModeSolid)
                    ActPoly.HatchProperties.Solid2dTransparency = 25
                    ActPoly.HatchProperties.FillBkColor.AlphaBlending = 25
                    ActPoly.HatchProperties.FillColor.SystemColor = Me.SpaceHatch._Color
                    ActPoly.HatchProperties.FillBkColor.SystemColor = Me.SpaceHatch._Color
                Else
                    ActPoly.HatchProperties = New vdObjects.vdHatchProperties(VdConstFill.VdFillModeNone)
                End If
            Else
                ActPoly.HatchProperties = New vdObjects.vdHatchProperties(VdConstFill.VdFillModeNone)
            End If
            ' The live label sits at the bounding-box centre and shows the name, a line break and
            ' the area in square metres, rounded to two places. Abs makes the area positive for
            ' either winding direction; for example, -12.346 shows as 12.35m².
            Dim MName As New vdFigures.vdMText(ActiveDoc, Me.TextBoxSpaceName.Text & " " & vbNewLine & Math.Abs(Math.Round(PlanUnits.ToSquareMetres(ActiveDoc, ActPoly.Area), 2)) & "m²", ActPoly.BoundingBox.MidPoint, 0.25 * UnitFactor)
            MName.HorJustify = VdConstHorJust.VdTextHorCenter
            MName.Draw(PolyAction.Render)
        ElseIf DrawingFunctions.ACTION_POLYLINE_LINETYPE_CURVE AndAlso TypeOf (action) Is ActionPolyLine Then
            Dim polyAct As ActionPolyLine = DirectCast(action, ActionPolyLine)
            Dim poly As vdPolyline = DirectCast(polyAct.Entity, vdPolyline)
            ' The spline flag is switched only when it differs, and Update then recomputes the
            ' fitted curve before drawing.
            If Not poly.SPlineFlag = VdConstSplineFlag.SFlagFITTING Then
                poly.SPlineFlag = VdConstSplineFlag.SFlagFITTING
                poly.Update()
            End If
            poly.Draw(polyAct.Render)
        ElseIf ACTION_UNDER_WIRING AndAlso TypeOf action Is ActionPolyLine Then
            Dim polyAct As ActionPolyLine = DirectCast(action, ActionPolyLine)
            Dim apoly As vdPolyline = DirectCast(polyAct.Entity, vdPolyline)
            'SETTING VIRTUAL FIELDS FOR THE CALCULATION OF THE WIRE LENGTH
            If apoly.VertexList.Count > 1 Then
                Dim Legth As Double = Math.Round(PlanUnits.ToMetres(ActiveDoc, apoly.Length), 2)
                If Not grou._Symbol Is Nothing Then
                    grou.LabelLength.Text = CStr(Math.Round(grou.TotalLength, 2) + Legth)
                Else
                    grou.LabelLength.Text = CStr(Legth)
                End If
            End If

            ' The loop skips the first and last vertices and creates a wiring-block insert on each
            ' odd inner vertex, scaled by UnitFactor. With five vertices, inserts are made at
            ' vertices 1 and 3, and the variable keeps the one at vertex 3 for getWire.
            Dim oldinsert As New vdInsert
            If Not WiringProperties.Block Is Nothing Then
                For w As Integer = 1 To apoly.VertexList.Count - 2
                    If w Mod 2 <> 0 Then
                        oldinsert = New vdFigures.vdInsert(ActiveDoc, WiringProperties.Block, apoly.VertexList(w).AsgPoint(), 0, UnitFactor, UnitFactor, 1)
                    End If
                Next w
            End If
            Dim tekst As New vdMText
            ' The prefix text is created at the origin, with height 0.25 scaled by UnitFactor, and
            ' is handed to getWire together with the insert.
            tekst = New vdFigures.vdMText(ActiveDoc, WiringProperties.TextBoxPrefix.Text, New gPoint, 0.25 * UnitFactor)
            ZeroPolyline(apoly)
            If WiringProperties.CheckBoxCurved.Checked Then
                apoly.SPlineFlag = VdConstSplineFlag.SFlagFITTING
            Else
                apoly.SPlineFlag = VdConstSplineFlag.SFlagSTANDARD
            End If
            apoly.Update()
            ' getWire receives a clone of the polyline, so the wire preview built, updated and
            ' drawn on this frame does not share the action's live entity.
            Dim c As WireLine = WiringProperties.getWire(oldinsert, tekst, DirectCast(apoly.Clone(ActiveDoc), vdFigures.vdPolyline), scir.getGroupName)
            c.Update()
            c.Draw(polyAct.Render)
        ElseIf ACTION_UNDER_RECTARRAY AndAlso TypeOf (action) Is ActionRect AndAlso SymbolsLibraryControl.Block IsNot Nothing Then
            Dim rectAct As ActionRect = DirectCast(action, ActionRect)
            ' Spreads n columns across the rectangle so that the end symbols sit on its edges,
            ' which gives a step of width/(n-1). For example, width 12 with 4 columns gives step
            ' 4, placing symbols at 0, 4, 8 and 12. A single column or row keeps step 0.
            Dim box As Box = DirectCast(rectAct.Entity, vdRect).BoundingBox
            Dim stepX As Double = 0
            Dim stepY As Double = 0
            If DrawingFunctions.ACTION_RECTARRAY_X > 1 Then
                stepX = box.Width / (DrawingFunctions.ACTION_RECTARRAY_X - 1)
            End If
            If DrawingFunctions.ACTION_RECTARRAY_Y > 1 Then
                stepY = box.Height / (DrawingFunctions.ACTION_RECTARRAY_Y - 1)
            End If
            ' The grid starts at the upper-left corner and moves right in x and down in y. A
            ' single column or row is centred on the box midpoint instead.
            Dim pt As gPoint = box.UpperLeft
            If ACTION_RECTARRAY_X = 1 Then
                pt.x = box.MidPoint.x
            End If
            If ACTION_RECTARRAY_Y = 1 Then
                pt.y = box.MidPoint.y
            End If

            For y As Integer = 0 To DrawingFunctions.ACTION_RECTARRAY_Y - 1
                Dim MultiCut As Boolean = False
                For x As Integer = 0 To DrawingFunctions.ACTION_RECTARRAY_X - 1
                    Dim pt1 As gPoint = DirectCast(pt.Clone, gPoint)
                    pt1.x += x * stepX
                    pt1.y -= y * stepY
                    Dim b As vdBlock = SymbolsLibraryControl.Block
                    Dim mypeaker1 As vdFigures.vdInsert = New vdFigures.vdInsert(ActiveDoc, b, pt1, 0, UnitFactor, UnitFactor, 1)
                    mypeaker1.Draw(rectAct.Render)
                    ' From the second column on, a three-point wire runs back to the previous
                    ' column. Its middle point lies half a step back, raised by an eighth of the
                    ' row step when curved, and its end lies a full step back.
                    If x > 0 Then
                        Dim vrtxs = New Vertexes
                        vrtxs.Add(mypeaker1.BoundingBox.MidPoint)
                        vrtxs.Add(mypeaker1.BoundingBox.MidPoint)
                        If WiringProperties.CheckBoxCurved.Checked Then
                            vrtxs(1).x -= stepX / 2
                            vrtxs(1).y += stepY / 8
                        Else
                            vrtxs(1).x -= stepX / 2
                        End If
                        vrtxs.Add(mypeaker1.BoundingBox.MidPoint)
                        vrtxs(2).x -= stepX

                        'Draw Wire
                        If ArrayProperties.CheckBoxWiring.Checked = True Then
                            Dim av = New vdFigures.vdPolyline(ActiveDoc, vrtxs)
                            If WiringProperties.CheckBoxCurved.Checked = True Then av.SPlineFlag = VdConstSplineFlag.SFlagFITTING
                            av.Draw(rectAct.Render)
                        End If
                    End If
                    ' MultiCut allows one vertical link per row, on the first column only, from
                    ' the second row on. It joins the symbol to the one a row above, so rows
                    ' connect at their left end.
                    If MultiCut = False AndAlso y > 0 Then
                        MultiCut = True
                        Dim vrtxs = New Vertexes
                        vrtxs.Add(mypeaker1.BoundingBox.MidPoint)
                        vrtxs.Add(mypeaker1.BoundingBox.MidPoint)
                        If WiringProperties.CheckBoxCurved.Checked = True Then
                            vrtxs(1).x -= stepX / 8
                            vrtxs(1).y += stepY / 2
                        Else
                            vrtxs(1).y += stepY / 2
                        End If
                        vrtxs.Add(mypeaker1.BoundingBox.MidPoint)
                        vrtxs(2).y += stepY
                        'Draw Wire
                        If ArrayProperties.CheckBoxWiring.Checked = True Then
                            Dim av = New vdFigures.vdPolyline(ActiveDoc, vrtxs)
                            If WiringProperties.CheckBoxCurved.Checked = True Then av.SPlineFlag = VdConstSplineFlag.SFlagFITTING
                            av.Draw(rectAct.Render)
                        End If
                    End If
                Next
            Next y

        ElseIf symbolAwait AndAlso TypeOf action Is ActionGetPoint AndAlso Me.InsertProperties.CheckBoxSnapToWall.Checked Then
            ' Wall-snapped insertion preview: the insertion point and angle are reset to the mouse
            ' location and 0 on every frame. Unless the mouse wheel is in use, the innermost
            ' figure under the cursor is passed to SetAlightToFigure. The insert is then drawn
            ' with whatever ACTION_BlockInsertionPoint and ACTION_BlockAngleInOut hold.
            Dim MyAction1 As BaseAction = action
            Dim b As vdBlock
            If underElectricalSymbol Then
                b = SymbolsLibraryControl.Block
            Else
                b = SymbolsLibraryControl.Block
            End If


            ACTION_BlockAngleInOut = 0
            ACTION_BlockInsertionPoint = MyAction1.MouseLocation

            If Not _underMouseWheel Then
                Dim fig As vdPrimaries.vdFigure = Nothing
                Dim mat As Matrix = Nothing
                ActiveDoc.Model.GetInnerEntityFromPoint(mat, fig, MyAction1.GdiMousePos, 10, True)
                If Not fig Is Nothing Then
                    SetAlightToFigure(MyAction1, b, fig)
                End If
            End If
            Dim mypeaker1 As vdFigures.vdInsert = New vdFigures.vdInsert(ActiveDoc, b, ACTION_BlockInsertionPoint, ACTION_BlockAngleInOut, UnitFactor, UnitFactor, 1)
            mypeaker1.Draw(MyAction1.Render)
        End If
        ' Draft Model
        If DraftingModelButton.Checked Then
            ' Runs after the preview chain and independently of it. Polyline and multiline actions
            ' measure their last segment, from the second-to-last vertex to the rubber-band point,
            ' while line actions measure start to end. A polyline or multiline with fewer than two
            ' vertices gets no dimensions.
            If TypeOf (action) Is ActionPolyLine OrElse TypeOf (action) Is ActionLine OrElse TypeOf (action) Is ActionMultiline Then
                Dim gP1 As gPoint = Nothing
                Dim gp2 As gPoint = Nothing
                If TypeOf (action) Is ActionPolyLine Then
                    Dim apoly As vdPolyline = action.Entity
                    If apoly.VertexList.Count > 1 Then
                        gP1 = New gPoint(apoly.VertexList(apoly.VertexList.Count - 2))
                        gp2 = New gPoint(apoly.VertexList(apoly.VertexList.Count - 1))
                    End If
                ElseIf TypeOf (action) Is ActionMultiline Then
                    Dim apoly As vdMultiline = action.Entity
                    If apoly.VertexList.Count > 1 Then
                        gP1 = New gPoint(apoly.VertexList(apoly.VertexList.Count - 2))
                        gp2 = New gPoint(apoly.VertexList(apoly.VertexList.Count - 1))
                    End If
                ElseIf TypeOf (action) Is ActionLine Then
                    Dim apoly As vdLine = action.Entity
                    gP1 = New gPoint(apoly.StartPoint)
                    gp2 = New gPoint(apoly.EndPoint)
                End If
                If Not gP1 Is Nothing Then
                    ' The aligned length dimension has nearly invisible arrows, and its dimension
                    ' line sits at the segment midpoint.
                    Dim dm1 As vdDimension = New vdDimension(ActiveDoc)
                    dm1.DefPoint1 = New gPoint(gP1)
                    dm1.DefPoint2 = New gPoint(gp2)
                    dm1.ArrowSize = 0.0001
                    dm1.PenColor.AlphaBlending = 100
                    dm1.LinePosition = gPoint.MidPoint(dm1.DefPoint1, dm1.DefPoint2)
                    dm1.PenColor.SystemColor = System.Drawing.Color.LightSeaGreen
                    dm1.Draw(action.Render)

                    ' A dashed horizontal line from the start point, as long as the segment, marks
                    ' the zero-angle baseline that the angular dimension refers to.
                    Dim lin As New vdLine(ActiveDoc, gP1, New gPoint(dm1.DefPoint1.x + gPoint.Distance2D(dm1.DefPoint1, dm1.DefPoint2), dm1.DefPoint1.y))
                    lin.LineType = ActiveDoc.LineTypes.FindName("HIDDEN")
                    lin.LineTypeScale = 0.35 * UnitFactor
                    lin.PenColor.AlphaBlending = GripLimit
                    lin.PenColor.SystemColor = System.Drawing.Color.LightSeaGreen
                    lin.Draw(action.Render)

                    Dim dm As vdDimension = New vdDimension(ActiveDoc)
                    dm.dimType = VdConstDimType.dim_Angular
                    dm.AngularType = VdConstDimAngularType.Angle
                    dm.PenColor.AlphaBlending = 100
                    dm.DefPoint1 = New gPoint(gP1)
                    dm.DefPoint2 = New gPoint(gp2)
                    dm.DefPoint3 = New gPoint(gp2)
                    ' The fourth definition point is gP1 moved one unit along +X, so the angle is
                    ' taken between the segment and the positive X direction.
                    dm.DefPoint4 = New gPoint(1, 0, 0) + gP1
                    dm.LinePosition = dm1.DefPoint2
                    dm.ExtLineVisible = False
                    dm.PenColor.SystemColor = System.Drawing.Color.LightSeaGreen
                    dm.Draw(action.Render)
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' Checks each object before the document adds it; setting Cancel rejects the object. All
    ''' checks are skipped during clean drawing, symbol initialisation or block addition.
    ''' </summary>
    Private Sub ActiveDoc_OnAddItem(ByVal obj As Object, ByRef Cancel As Boolean) Handles ActiveDoc.OnAddItem
        If _underCleanDrawing OrElse __under_init_symbols OrElse __under_adding_block Then
            Exit Sub
        End If
        If TypeOf obj Is vdInsert Then
            If Not CType(obj, vdInsert).Block Is Nothing Then
                If CType(obj, vdInsert).Block.IsXref Then
                Else
                End If
            Else
                ' An insert that has no block is rejected.
                Cancel = True
                Exit Sub
            End If
        End If

        '' Layers With No Type Property will be Canceled
        If TypeOf obj Is vdLayer Then
            Dim lay As vdLayer = CType(obj, vdLayer)
            ' Any layer other than "0" needs a "Type" extended property. A layer without one is
            ' hidden from forms and rejected.
            If lay.Name <> "0" Then
                If lay.XProperties.FindName("Type") Is Nothing Then
                    CType(obj, vdLayer).VisibleOnForms = False
                    Cancel = True
                    Exit Sub
                End If
            End If
        Else
            ' A figure with no layer, or on a non-"0" layer without "Type", is moved to the active
            ' layer.
            If TypeOf obj Is vdFigure AndAlso CType(obj, vdFigure).Layer Is Nothing Then
                CType(obj, vdFigure).Layer = ActiveDoc.ActiveLayer
            ElseIf TypeOf obj Is vdFigure AndAlso CType(obj, vdFigure).Layer.Name <> "0" Then
                If CType(obj, vdFigure).Layer.XProperties.FindName("Type") Is Nothing Then
                    CType(obj, vdFigure).Layer = ActiveDoc.ActiveLayer
                End If
            End If
            ' Get The polyline for visualization of live Objects
            If (ACTION_UNDER_ROOM Or ACTION_UNDER_WIRING Or ACTION_UNDER_WALL) AndAlso ACTION_POLYLINE Is Nothing AndAlso TypeOf obj Is vdPolyline Then
                ACTION_POLYLINE = obj
            End If
            If (ACTION_UNDER_RECCOLUMN Or ACTION_UNDER_RECTARRAY) AndAlso TypeOf obj Is vdRect Then
                ACTION_RECTANGLE = obj
            End If
            ' Text tagged with a "Space" extended property is accepted only in room mode; in any
            ' other mode it is rejected.
            If Not ACTION_UNDER_ROOM AndAlso TypeOf obj Is vdMText AndAlso CType(obj, vdMText).XProperties.Item("Space") IsNot Nothing Then
                Cancel = True
            End If
            If ACTION_UNDER_VERTEXINSETION AndAlso TypeOf obj Is vdPoint Then
                ACTION_POINT = obj
            End If

        End If
    End Sub

#End Region

End Class
