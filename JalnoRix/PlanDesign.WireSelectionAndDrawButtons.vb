' Turns picked plan symbols or polylines into wire entities, and draws walls, rectangular columns
' and named spaces on the active document. WireSelection is the core routine: it links consecutive
' symbols with three-vertex polylines, wraps each in a wire built by WiringProperties.getWire and
' adds it to the model. The wiring buttons prepare the tool panel and the document lock mode,
' collect the user's pick, then call WireSelection or DrawWiring. Every drawing handler brackets
' its edits in a named undo group. Lock-mode changes are made with undo recording disabled so they
' never land in the user's undo history.
Imports CustomVDFObjects
Imports MiviTro
Imports MiviTro.Actions
Imports MiviTro.Geometry
Imports MiviTro.Professional
Imports MiviTro.Professional.ActionUtilities
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries

Partial Public Class PlanDesign
    Inherits System.Windows.Forms.UserControl
    Implements ElectricalOMCommon.IViewportHost

    ''' <summary>
    ''' Chains the symbols in selection order and draws one wire from each symbol to the next, so N
    ''' usable symbols give N-1 wires. The loop body runs at most once because sel is set to Nothing
    ''' at its end. The chosen root symbol is handed to scir before wiring and to grou afterwards,
    ''' and any pending action is removed on exit.
    ''' </summary>
    Public Sub WireSelection(sel As List(Of Plan.GeneralSymbol))
        Dim therootSymbol As Plan.GeneralSymbol = Nothing
        ' Nothing happens for a null list or a list of fewer than two symbols, apart from the
        ' final ActionRemoveAll.
        While sel IsNot Nothing AndAlso sel.Count > 1
            Dim sel2 As List(Of Plan.GeneralSymbol) = New List(Of Plan.GeneralSymbol)
            For i As Integer = 0 To sel.Count - 1 Step 1
                ' Existing wires are skipped, so only non-wire symbols become wire endpoints.
                If TypeOf sel(i) Is Plan.GeneralSymbol AndAlso Not TypeOf sel(i) Is Plan.WireLine Then
                    Dim symb As Plan.GeneralSymbol = sel(i)
                    sel2.Add(symb)
                    ' Root choice: the first "Distribution" symbol is taken only while no root
                    ' exists, and any other symbol always overwrites the root. For [D1, A, D2, B]
                    ' the root goes D1, A, A, B, so it ends as B. With only Distribution symbols
                    ' it stays the first one.
                    If CType(symb, Plan.BaseSymbol).Insert.Block.XProperties("Category") = "Distribution" Then
                        If therootSymbol Is Nothing Then
                            therootSymbol = symb
                        End If
                    Else
                        therootSymbol = symb
                    End If
                End If
            Next
            If sel2.Count > 1 Then
                ' Circuits are repopulated before SetElement so that the root is set against
                ' current data, and getGroupName below reads the group from scir.
                scir.PopulateCircuits()
                If therootSymbol IsNot Nothing Then scir.SetElement(therootSymbol)
                ActiveDoc.UndoHistory.ClearRedoStack()
                ' All wires from this call form one undo group, closed after the loop.
                ActiveDoc.UndoHistory.StoreUndoGroup(True, "WireSelection")
                For i As Integer = 1 To sel2.Count - 1 Step 1
                    Dim pol = New Vertexes
                    ' Each wire starts as start-centre, midpoint, end-centre, using bounding-box
                    ' midpoints of the two inserts. The middle vertex is what the curved and
                    ' corner branches below move.
                    pol.Add(CType(sel2(i - 1), Plan.BaseSymbol).Insert.BoundingBox.MidPoint)
                    pol.Add(gPoint.MidPoint(CType(sel2(i - 1), Plan.BaseSymbol).Insert.BoundingBox.MidPoint, (CType(sel2(i), Plan.BaseSymbol).Insert.BoundingBox.MidPoint)))
                    pol.Add(CType(sel2(i), Plan.BaseSymbol).Insert.BoundingBox.MidPoint)

                    ' Curved mode pushes the middle vertex sideways by the target block's height
                    ' times offsetDir, and the spline fitting set further down turns the three
                    ' points into an arc.
                    If WiringProperties.CheckBoxCurved.Checked Then
                        Dim offsetDir As Vector
                        ' Wall-snapping target symbols take their offset from their block's
                        ' upper-left-to-min bounding-box corner vector, rotated by the negative of
                        ' the insert rotation.
                        If CType(sel2(i), Plan.BaseSymbol).Insert.Block.XProperties("DefaultSnapToWall") IsNot Nothing AndAlso CType(sel2(i), Plan.BaseSymbol).Insert.Block.XProperties("DefaultSnapToWall") = True Then
                            Dim corner1 As gPoint = CType(sel2(i), Plan.BaseSymbol).Insert.Block.BoundingBox().UpperLeft
                            Dim corner2 As gPoint = CType(sel2(i), Plan.BaseSymbol).Insert.Block.BoundingBox().Min
                            offsetDir = New Vector(corner1, corner2)
                            Dim angle As Double = -1.0 * CType(sel2(i), Plan.BaseSymbol).Insert.Rotation
                            Dim mat As Matrix = New Matrix()
                            mat.RotateAboutAxis(offsetDir, angle)
                            mat.SetToViewDirection(New Vector(0.0, 0.0, 1.0), angle)
                            Dim dirPt As gPoint = New gPoint(offsetDir.x, offsetDir.y)
                            mat.TransformPt(dirPt, dirPt)
                            offsetDir = New Vector(dirPt.x, dirPt.y, dirPt.z)
                        Else
                            Dim startPt As gPoint = CType(pol(0).AsgPoint().Clone(), gPoint)
                            Dim endPt As gPoint = CType(pol(2).AsgPoint().Clone(), gPoint)
                            ' Other targets use the start-to-end vector turned 90 degrees as (-y,
                            ' x). The vector is not normalised, so the bulge grows with distance.
                            ' For start (0,0), end (4,0) and block height 2, the direction is
                            ' (0,4) and the middle vertex moves from (2,0) to (2,8).
                            offsetDir = New Vector(startPt, endPt)
                            offsetDir = New Vector(-offsetDir.y, offsetDir.x, 0.0)
                        End If
                        pol(pol.Count - 2) = New Vertex(pol(1).AsgPoint() + CType(sel2(i), Plan.BaseSymbol).Insert.Block.BoundingBox().Height * offsetDir)
                    ElseIf pol(0).x <> pol(1).x Or pol(0).y <> pol(1).y Then
                        Dim hLine As vdLine = New vdLine(ActiveDoc, pol(0).AsgPoint(), pol(2).AsgPoint())
                        hLine.EndPoint.y = pol(0).y
                        hLine.Update()
                        Dim vLine As vdLine = New vdLine(ActiveDoc, pol(2).AsgPoint(), pol(0).AsgPoint())
                        vLine.EndPoint.x = pol(2).x
                        vLine.Update()
                        Dim inters As gPoints = New gPoints
                        vLine.IntersectWith(hLine, VdConstInters.VdIntExtendBoth, inters)
                        ' The midpoint is replaced only when exactly one intersection is found;
                        ' otherwise the straight midpoint stays.
                        If inters.Count = 1 Then
                            pol(1) = New Vertex(inters(0))
                        End If
                    End If

                    Dim poli As vdPolyline = New vdFigures.vdPolyline(ActiveDoc, pol)
                    ZeroPolyline(poli)
                    If WiringProperties.CheckBoxCurved.Checked Then
                        poli.SPlineFlag = VdConstSplineFlag.SFlagFITTING
                    Else
                        poli.SPlineFlag = VdConstSplineFlag.SFlagSTANDARD
                    End If
                    ' Without a configured block the wire gets an empty insert. Otherwise the
                    ' block is inserted at the origin, scaled by UnitFactor in X and Y.
                    Dim inss As vdFigures.vdInsert = New vdFigures.vdInsert(ActiveDoc)
                    If WiringProperties.Block IsNot Nothing Then
                        inss = New vdFigures.vdInsert(ActiveDoc, WiringProperties.Block, New gPoint(), 0, UnitFactor, UnitFactor, 1.0)
                    End If
                    ' The label text comes from the prefix box, with a height of 0.25 ×
                    ' UnitFactor.
                    Dim tex = New vdFigures.vdMText(ActiveDoc, WiringProperties.TextBoxPrefix.Text, New gPoint(), 0.25 * UnitFactor)
                    Dim wire = WiringProperties.getWire(inss, tex, poli, scir.getGroupName())
                    wire.CurvedWiring = WiringProperties.CheckBoxCurved.Checked
                    Dim s = TryCast(sel2(i - 1), Plan.GeneralSymbol)
                    If s IsNot Nothing AndAlso TypeOf s Is Plan.GeneralSymbol Then
                        Dim sf = TryCast(s, Plan.GeneralSymbol)
                        wire.SetStratEndSymbols()
                        ' The start drop is the absolute elevation gap between wire and start
                        ' symbol, and its direction is Up when the wire sits higher. For a wire at
                        ' 2.5 and a symbol at 1.2: StartLength 1.3, Up. Equal elevations give 0
                        ' and Down.
                        wire.StartLength = Math.Abs(CType(wire, Plan.BaseSymbol).Elevation - CType(sf, Plan.BaseSymbol).Elevation)
                        If CType(wire, Plan.BaseSymbol).Elevation > CType(sf, Plan.BaseSymbol).Elevation Then
                            wire.StartDirection = Plan.WireLine.EnumWireDirection.Up
                        Else
                            wire.StartDirection = Plan.WireLine.EnumWireDirection.Down
                        End If
                    End If
                    Dim s2 = TryCast(sel2(i), Plan.GeneralSymbol)
                    If s2 IsNot Nothing AndAlso TypeOf s2 Is Plan.GeneralSymbol Then
                        Dim sf = TryCast(s2, Plan.GeneralSymbol)
                        wire.SetStratEndSymbols()
                        ' The end drop is computed from the next symbol the same way.
                        wire.EndLength = Math.Abs(CType(wire, Plan.BaseSymbol).Elevation - CType(sf, Plan.BaseSymbol).Elevation)
                        If CType(wire, Plan.BaseSymbol).Elevation > CType(sf, Plan.BaseSymbol).Elevation Then
                            wire.EndDirection = Plan.WireLine.EnumWireDirection.Up
                        Else
                            wire.EndDirection = Plan.WireLine.EnumWireDirection.Down
                        End If
                    End If
                    ActiveDoc.Model.Entities.AddItem(wire)
                Next
                ActiveDoc.UndoHistory.StoreUndoGroup(False, "WireSelection")
                ActiveDoc.Redraw(True)
            End If
            sel = Nothing
        End While
        ' The root is also passed to grou, but only when one was found.
        If therootSymbol IsNot Nothing Then grou.setElement(therootSymbol)
        ActiveDoc.ActionRemoveAll(True)
    End Sub

    ''' <summary>
    ''' Lets the user pick symbols, then wires them in selection order through WireSelection.
    ''' Existing grip selections are cleared first, and the wiring panel and symbol tab are shown.
    ''' </summary>
    Private Sub ButtonWiringSelection_Click(sender As Object, e As EventArgs) _
        Handles ButtonWiringSelection.Click
        _DrawingCommands.LastItem = sender
        symbolAwait = False
        NoMenu = True
        ActiveDoc.ActionRemoveAll(True)

        Dim sels As List(Of vdFigure) = New List(Of vdFigure)
        _DrawingCommands.GetGripSelection(False, sels)
        _DrawingCommands.ClearSelections()

        SplitContainerElectricalTools.Panel1Collapsed = False
        SplitContainerElectricalTools.Panel2Collapsed = True
        InitProperties({WiringProperties}, False)

        If TabControl1.SelectedTab IsNot TabPageSymbolCommand Then _
            TabControl1.SelectedTab = TabPageSymbolCommand

        ' This global flag stays True only for the duration of the pick and is reset once it ends.
        ElectricalOMCommon.DrawingFunctions.DrawingFunctions.ACTION_UNDER_WIRING_SELECTION = True
        ' The lock method is changed with undo recording suspended so it adds no undo entry.
        ' PushEnable/PopEnable must stay paired.
        ActiveDoc.UndoHistory.PushEnable(False)
        ActiveDoc.LockLayerMethod = CType(69, vdDocument.LockLayerMethodEnum)
        ActiveDoc.UndoHistory.PopEnable()
        ContextMenuOpened = False
        ' Runs the interactive selection. The picked set is then read back from the document
        ' selection named "VDRAW_PREVIOUS_SELSET".
        vdCommandAction.SelectEx(ActiveDoc)
        If ActiveDoc IsNot Nothing Then
            Dim selset As vdSelection = ActiveDoc.Selections.FindName("VDRAW_PREVIOUS_SELSET")
            Dim sel2 As List(Of Plan.GeneralSymbol) = New List(Of Plan.GeneralSymbol)
            If selset IsNot Nothing Then
                For Each f As vdFigure In selset
                    ' The filter matches WireSelection's own: wires are dropped, so two existing
                    ' wires plus one symbol do not trigger wiring.
                    If TypeOf f Is Plan.GeneralSymbol AndAlso Not TypeOf f Is Plan.WireLine Then
                        sel2.Add(CType(f, Plan.GeneralSymbol))
                    End If
                Next
            End If
            If sel2.Count >= 2 Then
                ActiveDoc.UndoHistory.ClearRedoStack()
                ' Undo is forced on for the call, and this outer group encloses WireSelection's
                ' own group.
                ActiveDoc.UndoHistory.PushEnable(True)
                ActiveDoc.UndoHistory.StoreUndoGroup(True, "WireSelection")
                WireSelection(sel2)
                ActiveDoc.UndoHistory.StoreUndoGroup(False, "WireSelection")
                ActiveDoc.UndoHistory.PopEnable()
            End If

            If ActiveDoc IsNot Nothing Then
                ActiveDoc.UndoHistory.PushEnable(False)
                ' Lock mode is set back to EnableGetObjectSnap once the pick is over.
                ActiveDoc.LockLayerMethod = vdDocument.LockLayerMethodEnum.EnableGetObjectSnap
                ActiveDoc.UndoHistory.PopEnable()
                ElectricalOMCommon.DrawingFunctions.DrawingFunctions.ACTION_UNDER_WIRING_SELECTION = False
                SplitContainerElectricalTools.Panel1Collapsed = False
                SplitContainerElectricalTools.Panel2Collapsed = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' Builds a wire from one clicked polyline. The polyline can sit directly in the model or
    ''' inside an external reference, in which case a transformed clone is used.
    ''' </summary>
    Private Sub ButtonWiringFigure_Click(sender As Object, e As EventArgs) _
        Handles ButtonWireFromFigure.Click
        _DrawingCommands.LastItem = sender
        symbolAwait = False
        NoMenu = True
        ActiveDoc.ActionRemoveAll(True)

        Dim sels As List(Of vdFigure) = New List(Of vdFigure)
        _DrawingCommands.GetGripSelection(False, sels)
        _DrawingCommands.ClearSelections()

        SplitContainerElectricalTools.Panel1Collapsed = False
        SplitContainerElectricalTools.Panel2Collapsed = True
        InitProperties({WiringProperties}, False)

        If TabControl1.SelectedTab IsNot TabPageSymbolCommand Then _
            TabControl1.SelectedTab = TabPageSymbolCommand

        ActiveDoc.UndoHistory.PushEnable(False)
        ActiveDoc.LockLayerMethod = CType(69, vdDocument.LockLayerMethodEnum)
        ActiveDoc.UndoHistory.PopEnable()
        ContextMenuOpened = False
        Dim ent As vdPrimaries.vdFigure = Nothing
        Dim pt As gPoint = New gPoint
        ' Anything other than a successful pick of an entity skips straight to the panel and
        ' lock-mode reset at the end.
        If ActiveDoc.ActionUtility.getUserEntityOneClick(ent, pt, vdDocument.LockLayerMethodEnum.Default, True) = StatusCode.Success _
            AndAlso ent IsNot Nothing Then
            If TypeOf ent Is vdFigures.vdPolyline Then
                DrawWiring(CType(ent, vdFigures.vdPolyline))
            ElseIf TypeOf ent Is vdFigures.vdInsert AndAlso CType(ent, vdFigures.vdInsert).Block IsNot Nothing _
                AndAlso CType(ent, vdFigures.vdInsert).Block.IsXref Then
                ' External references are searched in screen space, so the picked world point is
                ' converted to GDI pixel coordinates.
                Dim pi = ActiveDoc.World2PixelMatrix.Transform2GDIPoint(pt)
                Dim lay = ent.Layer
                Dim laylock As Boolean = lay.Lock
                ' The xref's layer is unlocked for the inner-entity search with undo off, and the
                ' saved lock state is restored afterwards.
                If lay.Lock Then
                    ActiveDoc.UndoHistory.PushEnable(False)
                    lay.Lock = False
                    ActiveDoc.UndoHistory.PopEnable()
                End If
                Dim fi As MiviTro.Generics.vdArray(Of vdFigure) = Nothing
                Dim am As MiviTro.Generics.vdArray(Of Matrix) = Nothing
                ' Returns nested figures near the pixel (tolerance 10), together with a parallel
                ' list of matrices that place each figure in world space.
                ActiveDoc.Model.GetInnerEntitiesListFromPoint(ActiveDoc.Model.Entities, pi, 10, fi, am, True)
                Dim i = 0
                ' i tracks the index into am, so am(i) is the matrix of the current figure. Only
                ' the first polyline found is used.
                For Each f As vdPrimaries.vdFigure In fi
                    If TypeOf f Is vdFigures.vdPolyline Then
                        Dim mat = am(i)
                        ' A clone is transformed so the xref's own polyline keeps its geometry.
                        Dim poli = CType(f.Clone(ActiveDoc), vdFigures.vdPolyline)
                        poli.Transformby(mat)
                        DrawWiring(poli)
                        Exit For
                    End If
                    i += 1
                Next
                ActiveDoc.UndoHistory.PushEnable(False)
                lay.Lock = laylock
                ActiveDoc.UndoHistory.PopEnable()
            End If
        End If
        If ActiveDoc IsNot Nothing Then
            SetPropertyGrid()
            ActiveDoc.ActionRemoveAll(True)
            ActiveDoc.UndoHistory.PushEnable(False)
            ActiveDoc.LockLayerMethod = vdDocument.LockLayerMethodEnum.EnableGetObjectSnap
            ActiveDoc.UndoHistory.PopEnable()
            SplitContainerElectricalTools.Panel1Collapsed = False
            SplitContainerElectricalTools.Panel2Collapsed = True
        End If
    End Sub

    ''' <summary>
    ''' Draws a wall as a user-drawn polyline plus an offset copy one wall width away. Any open
    ''' offset line is extended to meet the original's end vertices.
    ''' </summary>
    Private Sub ButtonDrawWall_Click(sender As Object, e As EventArgs) _
            Handles ButtonDrawWall.Click
        _DrawingCommands.LastItem = sender
        ElectricalOMCommon.DrawingFunctions.DrawingFunctions.ACTION_UNDER_WALL = True
        ACTION_POLYLINE = Nothing
        ActiveDoc.UndoHistory.ClearRedoStack()
        ' The polyline command, the offset creation and the closing fix-ups are all one "DrawWall"
        ' undo step.
        ActiveDoc.UndoHistory.StoreUndoGroup(True, "DrawWall")

        Try
            ' The polyline the user finished is exposed through ACTION_POLYLINE, which is cleared
            ' before and after so stale geometry is not reused.
            If ActiveDoc.CommandAction.CmdPolyLine("USER") Then
                OnActionGeneral = False
                Dim pol As vdPolyline = ACTION_POLYLINE

                If pol IsNot Nothing AndAlso pol.VertexList.Count > 1 Then

                    ' The wall width is stored on the source polyline under "Wall".
                    pol.XProperties("Wall") = NumericUpDownWallWidth.Value

                    Dim pol2 As vdPolyline = Nothing
                    Try
                        Dim elementColl As vdCurves
                        ' Top justification offsets by +width, any other value by -width, which puts
                        ' the second wall line on the opposite side.
                        If ElectricalOMCommon.DrawingFunctions.DrawingFunctions.ACTION_WALL_JUSTIFICATION = VdConstMultilineJustification.Top Then
                            ' The arguments 20 and 1e-7 are passed to the offset routine
                            ' unchanged.
                            elementColl = pol.getOffsetCurveEx(System.Convert.ToDouble(NumericUpDownWallWidth.Value), 20, 0.0000001)
                        Else
                            elementColl = pol.getOffsetCurveEx(System.Convert.ToDouble(-1 * NumericUpDownWallWidth.Value), 20, 0.0000001)
                        End If
                        ' Offset failures are reported in a message box, and the handler then
                        ' carries on with whatever pol2 holds.
                        For Each fig As vdCurve In elementColl
                            ' Each offset curve is bound to this document and given its default
                            ' properties before being added to the model. If several polylines
                            ' come back, pol2 ends up as the last one.
                            CType(fig, vdBaseObject).SetUnRegisterDocument(ActiveDoc)
                            fig.setDocumentDefaults()
                            ActiveDoc.Model.Entities.Add(fig)
                            If TypeOf fig Is vdPolyline Then pol2 = CType(fig, vdPolyline)
                        Next
                    Catch ex As Exception
                        MessageBox.Show("Wall error " & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                    ' An offset polyline with more than three vertices whose first and last
                    ' vertices coincide within 1e-5 is flagged closed, and the joining step below
                    ' is skipped.
                    If pol2 IsNot Nothing AndAlso pol2.VertexList.Count > 3 AndAlso pol2.VertexList(0).AreEqual(pol2.VertexList.Last(), 0.00001) AndAlso pol2.Flag <> VdConstPlineFlag.PlFlagCLOSE Then
                        pol2.Flag = VdConstPlineFlag.PlFlagCLOSE
                    End If
                    ' An open offset gets the original's last vertex appended and its first vertex
                    ' prepended, so the two lines join at the ends. For a wall from (0,0) to
                    ' (10,0) the offset line becomes (0,0), offset start, offset end, (10,0).
                    If pol2 IsNot Nothing AndAlso pol2.Flag <> VdConstPlineFlag.PlFlagCLOSE Then
                        pol2.VertexList.Add(pol.VertexList.Last.Clone())
                        pol2.VertexList.InsertAt(0, CType(pol.VertexList(0).Clone(), Geometry.Vertex))
                    End If
                    ActiveDoc.Redraw(True)
                End If
            End If
        Catch ex As Exception
            ActiveDoc.Redraw(True)
        End Try
        ' The wall flag and ACTION_POLYLINE are reset after the Try, and the undo group is closed
        ' afterwards, so a failed draw still leaves both consistent.
        ElectricalOMCommon.DrawingFunctions.DrawingFunctions.ACTION_UNDER_WALL = False
        ACTION_POLYLINE = Nothing
        ActiveDoc.UndoHistory.StoreUndoGroup(False, "DrawWall")
    End Sub

    ''' <summary>
    ''' Draws a rectangle and marks it as a column: solid light-gray fill and pen, plus a "Column"
    ''' extended property holding the NumericUpDownSpaceHeight value.
    ''' </summary>
    Private Sub ButtonDrawRectColumn_Click(sender As Object, e As EventArgs) _
        Handles ButtonDrawRectColumn.Click
        _DrawingCommands.LastItem = sender

        ActiveDoc.UndoHistory.ClearRedoStack()
        ActiveDoc.UndoHistory.StoreUndoGroup(True, "DrawRectColumn")
        ElectricalOMCommon.DrawingFunctions.DrawingFunctions.ACTION_UNDER_RECCOLUMN = True
        ACTION_RECTANGLE = Nothing
        ' ACTION_RECTANGLE is filled in by the rectangle command when it succeeds, and is cleared
        ' beforehand.
        If ActiveDoc.CommandAction.CmdRect("USER", "USER") Then
            With ACTION_RECTANGLE
                .HatchProperties = New vdObjects.vdHatchProperties(VdConstFill.VdFillModeSolid)
                .HatchProperties.FillColor.SystemColor = System.Drawing.Color.LightGray
                .PenColor.SystemColor = System.Drawing.Color.LightGray
                .XProperties("Column") = NumericUpDownSpaceHeight.Value
                .Update()
            End With
            ActiveDoc.Redraw(True)
        End If
        ElectricalOMCommon.DrawingFunctions.DrawingFunctions.ACTION_UNDER_RECCOLUMN = False
        ActiveDoc.UndoHistory.StoreUndoGroup(False, "DrawRectColumn")
    End Sub

    ''' <summary>
    ''' Draws a closed room outline and adds a centred label showing the room name and its area in
    ''' square metres. The outline and label reference each other by handle.
    ''' </summary>
    Private Sub ButtonDrawSpace_Click(sender As Object, e As EventArgs) Handles ButtonDrawSpace.Click
        _DrawingCommands.LastItem = sender

        ActiveDoc.UndoHistory.ClearRedoStack()
        ActiveDoc.UndoHistory.StoreUndoGroup(True, "DrawSpace")
        ElectricalOMCommon.DrawingFunctions.DrawingFunctions.ACTION_UNDER_ROOM = True
        ACTION_POLYLINE = Nothing
        If ActiveDoc.CommandAction.CmdPolyLine("USER") Then
            If ACTION_POLYLINE IsNot Nothing Then
                With ACTION_POLYLINE
                    .Flag = VdConstPlineFlag.PlFlagCLOSE
                    .PenColor.SystemColor = System.Drawing.Color.Fuchsia
                    ' The default style is a fuchsia outline with no fill and 25
                    ' transparency/alpha. When SpaceHatch is enabled, the chosen colour and a
                    ' solid fill are used instead.
                    .HatchProperties = New vdObjects.vdHatchProperties(VdConstFill.VdFillModeNone)
                    .HatchProperties.FillColor.SystemColor = System.Drawing.Color.Fuchsia
                    .HatchProperties.Solid2dTransparency = CByte(25)
                    .HatchProperties.FillBkColor.AlphaBlending = CByte(25)
                    .HatchProperties.FillBkColor.SystemColor =
                        System.Drawing.Color.Fuchsia
                    If SpaceHatch IsNot Nothing AndAlso SpaceHatch.CheckBoxUse.Checked Then
                        .PenColor.SystemColor = SpaceHatch._Color
                        .HatchProperties.FillMode = VdConstFill.VdFillModeSolid
                        .HatchProperties.FillColor.SystemColor = SpaceHatch._Color
                        .HatchProperties.FillBkColor.SystemColor = SpaceHatch._Color
                    End If
                    ' Update comes before the label because the label reads .Area and .BoundingBox
                    ' from the refreshed figure.
                    .Update()
                    .XProperties("Space") = TextBoxSpaceName.Text
                    .XProperties("SpaceHeight") = NumericUpDownSpaceHeight.Value
                    ' Label text is the name, a line break, then the area rounded to two decimals.
                    ' The area is made non-negative with Math.Abs, so 12.3456 shows as "12.35 m²".
                    Dim tex As vdFigures.vdMText = New vdFigures.vdMText(ActiveDoc,
                                                                         .XProperties("Space") &
                                                                         " " &
                                                                         vbCrLf &
                                                                         Math.Abs(
                                                                             Math.Round(
                                                                                 CustomVDFObjects.Plan.PlanUnits _
                                                                                     .ToSquareMetres(
                                                                                         ActiveDoc, .Area),
                                                                                 2)) &
                                                                         " m²", .BoundingBox.MidPoint,
                                                                         0.25 * UnitFactor)
                    tex.HorJustify = VdConstHorJust.VdTextHorCenter
                    ' The label stores the polyline's handle under "Space", and the polyline
                    ' stores the label's handle under "SpaceText", linking the two entities both
                    ' ways.
                    tex.XProperties("Space") = ACTION_POLYLINE.Handle

                    ActiveDoc.Model.Entities.AddItem(tex)
                    .XProperties("SpaceText") = tex.Handle
                    Dim f As PolylineFigure = New PolylineFigure(ACTION_POLYLINE)
                    f.PrintSymbolColor = True
                    f.PrintSymbolLineWeight = True
                    Dim fa As TextFigure = New TextFigure(tex)
                    fa.PrintSymbolColor = True
                    fa.PrintSymbolLineWeight = True
                End With
                ActiveDoc.Redraw(True)
            End If
        End If
        ElectricalOMCommon.DrawingFunctions.DrawingFunctions.ACTION_UNDER_ROOM = False
        ActiveDoc.UndoHistory.StoreUndoGroup(False, "DrawSpace")
    End Sub

    ''' <summary>
    ''' Detaches the property grid from its current container and re-parents it to this control,
    ''' undocked, at 1×1 pixels and at (-10,-10), so it stays a live child but is not visible.
    ''' </summary>
    Friend Sub removePg()
        If PropertyGrid.Parent IsNot Nothing Then
            PropertyGrid.Parent.Controls.Remove(PropertyGrid)
        End If

        PropertyGrid.Dock = System.Windows.Forms.DockStyle.None
        PropertyGrid.Width = 1
        PropertyGrid.Height = 1
        Me.Controls.Add(PropertyGrid)
        PropertyGrid.Location = New Point(-10, -10)
    End Sub

End Class
