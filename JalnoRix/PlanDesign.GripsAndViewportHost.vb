' Handles user interaction on the plan canvas. Menu and toolbar commands insert a polyline vertex,
' replace blocks with library symbols, add legends and open dialogs, while document event hooks
' adjust grips, erasing, osnap markers and selection preview. A snap grid tied to space figures is
' shared state: _prev_fig_space holds the space under the cursor. CheckEnterSnapModeFromSpaceHatch
' sets it on mouse enter, and ClearHatchGrid clears it and restores grid spacing and pick size
' from the registry; while it is set, osnap markers are hidden. The IViewportHost functions read
' the layers tree, whose node tags hold page layers, and select nodes in it so viewport code can
' switch to a page and later restore the previous one. Document edits are wrapped in named undo
' groups, while temporary changes to snap or spline settings are made with undo recording
' disabled.
Imports ElectricalOMCommon
Imports MiviTro.Actions
Imports MiviTro.Generics
Imports MiviTro.Geometry
Imports MiviTro.Professional.ActionUtilities
Imports MiviTro.Professional.Actions
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.Control
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render

Partial Public Class PlanDesign
    Inherits System.Windows.Forms.UserControl
    Implements MidaTraCommon.IViewportHost

    ''' <summary>
    ''' Inserts a vertex into the single selected wire line or polyline at a point the user picks,
    ''' then starts a grip move on that vertex so it can be dragged at once.
    ''' </summary>
    Private Sub InsertVertexToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertVertexToolStripMenuItem.Click

        ' Stays False when there is no selection, when more than one item is selected, or when the
        ' item is neither a wire line nor a polyline; in those cases the warning at the end is
        ' shown.
        Dim _b_lineFound As Boolean = False

        If _lastSelection IsNot Nothing Then
            If _lastSelection.Count = 1 Then
                For Each fig As vdFigure In _lastSelection
                    If TypeOf fig Is CustomVDFObjects.Plan.WireLine OrElse TypeOf fig Is vdPolyline Then

                        _b_lineFound = True

                        ' ACTION_POINT is tested after the pick, so it is cleared first to tell a
                        ' new pick from an old one; the flag marks that a vertex insertion is in
                        ' progress while the pick runs.
                        ACTION_POINT = Nothing
                        DrawingFunctions.DrawingFunctions.ACTION_UNDER_VERTEXINSETION = True

                        ' The point pick runs with undo recording off, so the temporary point
                        ' figure it creates is not recorded.
                        ActiveDoc.UndoHistory.PushEnable(False)

                        Dim rr3 As Boolean = ActiveDoc.CommandAction.CmdPoint("USER")

                        ActiveDoc.UndoHistory.PopEnable()

                        If rr3 AndAlso ACTION_POINT IsNot Nothing Then

                            ' The picked point exists as an entity in the model; it is removed,
                            ' and only its insertion point is used from here on.
                            ActiveDoc.Model.Entities.RemoveItem(ACTION_POINT)

                            Dim _poly As vdPolyline
                            If TypeOf fig Is CustomVDFObjects.Plan.WireLine Then
                                _poly = CType(fig, CustomVDFObjects.Plan.WireLine).Polyline
                            Else
                                _poly = CType(fig, vdPolyline)
                            End If

                            Dim p As MiviTro.Geometry.gPoint = _poly.getClosestPointTo(ACTION_POINT.InsertionPoint)
                            Dim tmp_spline As Integer = -1
                            ' The segment lookup works on the unsplined polyline, so any spline
                            ' flag is turned off for the lookup and saved in tmp_spline, where -1
                            ' means there is nothing to restore.
                            If _poly.SPlineFlag <> VdConstSplineFlag.SFlagSTANDARD Then
                                tmp_spline = _poly.SPlineFlag
                                ActiveDoc.UndoHistory.PushEnable(False)
                                _poly.SPlineFlag = VdConstSplineFlag.SFlagSTANDARD
                                ActiveDoc.UndoHistory.PopEnable()
                            End If
                            If p IsNot Nothing Then


                                ' p only locates the segment within tolerance VD_ZERO6; the vertex
                                ' actually stored is the picked point itself. Inserting at i + 1
                                ' puts it right after vertex i, so for i = 1 it becomes the third
                                ' vertex.
                                Dim i As Integer = _poly.SegmentIndexFromPoint(p, MiviTro.Geometry.Globals.VD_ZERO6)

                                ' The spline flag is restored straight after the lookup and before
                                ' any edit, so the edited line keeps its original curve type.
                                If tmp_spline <> -1 Then
                                    ActiveDoc.UndoHistory.PushEnable(False)
                                    _poly.SPlineFlag = tmp_spline
                                    ActiveDoc.UndoHistory.PopEnable()
                                End If

                                ' A negative index means no segment matched, and the drawing is
                                ' left unchanged.
                                If i >= 0 Then

                                    Dim ret_poly As vdPolyline = Nothing

                                    If TypeOf fig Is CustomVDFObjects.Plan.WireLine Then

                                        ' For a wire line, a cloned polyline receives the new
                                        ' vertex and then replaces the wire's polyline inside the
                                        ' undo group, so undo brings the old polyline back as a
                                        ' whole.
                                        Dim new_PolyLine As vdPolyline = CType(_poly.Clone(ActiveDoc), vdPolyline)
                                        new_PolyLine.VertexList.InsertAt(i + 1, New Vertex(ACTION_POINT.InsertionPoint))
                                        new_PolyLine.Update()

                                        ' Clearing redo and recording one named group makes a
                                        ' single undo step reverse the whole insertion.
                                        ActiveDoc.UndoHistory.ClearRedoStack()
                                        ActiveDoc.UndoHistory.PushEnable(True)
                                        ActiveDoc.UndoHistory.StoreUndoGroup(True, "Insert vertex")

                                        CType(fig, CustomVDFObjects.Plan.WireLine).Polyline = new_PolyLine
                                        CType(fig, CustomVDFObjects.Plan.WireLine).Update()

                                        ActiveDoc.UndoHistory.StoreUndoGroup(False, "Insert vertex")
                                        ActiveDoc.UndoHistory.PopEnable()

                                        ret_poly = new_PolyLine

                                    Else

                                        ' For a plain polyline, the vertex list is cloned, edited,
                                        ' and then assigned back inside the undo group, so the
                                        ' list swap is the step that gets recorded.
                                        Dim new_Vertexes As Vertexes = CType(_poly.VertexList.Clone(), Vertexes)
                                        new_Vertexes.InsertAt(i + 1, New Vertex(ACTION_POINT.InsertionPoint))

                                        ActiveDoc.UndoHistory.ClearRedoStack()
                                        ActiveDoc.UndoHistory.PushEnable(True)
                                        ActiveDoc.UndoHistory.StoreUndoGroup(True, "Insert vertex")

                                        _poly.VertexList = new_Vertexes
                                        _poly.Update()

                                        ActiveDoc.UndoHistory.StoreUndoGroup(False, "Insert vertex")
                                        ActiveDoc.UndoHistory.PopEnable()

                                        ret_poly = _poly

                                    End If

                                    ActiveDoc.Redraw(True)

                                    ' A one-item selection and a small box around the picked point
                                    ' are built to find the grip of the new vertex for the move
                                    ' action.
                                    Dim _selection As vdSelection = New vdSelection
                                    _selection.SetUnRegisterDocument(ActiveDoc)

                                    Dim _box As Box = New Box
                                    _box.AddPoint(ActiveDoc.Model.View2WorldMatrix.Transform(ACTION_POINT.InsertionPoint))
                                    ' The width added is half the grip size converted from pixels
                                    ' to drawing units: a grip size of 10 at 0.02 units per pixel
                                    ' gives 0.1.
                                    _box.AddWidth((ActiveDoc.GlobalRenderProperties.GripSize * ActiveDoc.ActiveRender.PixelSize) / 2.0)

                                    _selection.AddItem(ret_poly, False, vdSelection.AddItemCheck.Nochecking, True)
                                    ' getGripIndexes returns the grips of ret_poly that fall
                                    ' inside the box; these are the grips the move action drags.
                                    Dim GripIndexes As Int32Array = ActiveDoc.Model.getGripIndexes(ret_poly, _box)
                                    Dim gripsIndexes As New vdArray(Of Int32Array)
                                    gripsIndexes.AddItem(GripIndexes)

                                    ' The grip move starts at the picked point, and WaitToFinish
                                    ' blocks until the user places the vertex, so the flags below
                                    ' are reset only afterward.
                                    Dim Action As BaseAction = New CmdMoveGripPoints(ACTION_POINT.InsertionPoint, ActiveDoc.ActiveLayOut, _selection, gripsIndexes)

                                    ActiveDoc.ActionAdd(Action)
                                    Action.WaitToFinish()
                                End If

                            Else
                                ' When no closest point is found, the spline flag still has to be
                                ' restored, because it was changed before the check.
                                If tmp_spline <> -1 Then
                                    ActiveDoc.UndoHistory.PushEnable(False)
                                    _poly.SPlineFlag = tmp_spline
                                    ActiveDoc.UndoHistory.PopEnable()
                                End If
                            End If

                        End If

                        DrawingFunctions.DrawingFunctions.ACTION_UNDER_VERTEXINSETION = False

                        ' Only the one selected figure is handled, so the loop ends here.
                        Exit For
                    End If
                Next
            End If
        End If

        If Not _b_lineFound Then
            MessageBox.Show("Please select a wire line first", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        ' Reset again on every path, including when no line was found, so a later pick is not read
        ' as a vertex insertion.
        ACTION_POINT = Nothing
        DrawingFunctions.DrawingFunctions.ACTION_UNDER_VERTEXINSETION = False

    End Sub
    ''' <summary>
    ''' Opens the symbols summary modally, handing it this plan through _plan before it is shown.
    ''' </summary>
    Private Sub ToolStripButtonSymbolsSummary_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButtonSymbolsSummary.Click
        Dim new_SymbolsSummary As SymbolsSummary = New SymbolsSummary
        new_SymbolsSummary._plan = Me
        new_SymbolsSummary.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' After the space fill dialog closes, the button colour shows the chosen fill colour when the
    ''' fill option is checked, and turns transparent otherwise.
    ''' </summary>
    Private Sub ButtonFillSpace_Click(sender As System.Object, e As System.EventArgs) Handles ButtonFillSpace.Click

        SpaceHatch.ShowDialog(Me)

        If SpaceHatch.CheckBoxUse.Checked Then
            ButtonFillSpace.BackColor = SpaceHatch._Color
        Else
            ButtonFillSpace.BackColor = Color.Transparent
        End If

    End Sub
    ''' <summary>
    ''' One handler serves four legend items. The first addLegend argument is True for the two
    ''' active-page items, and the second is True for the two with-counts items; for example,
    ''' ActivePageWithCounts gives True, True and AllPages gives False, False.
    ''' </summary>
    Private Sub PageSymbolsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles PageSymbolsToolStripMenuItem.Click, AllPagesToolStripMenuItem.Click, ActivePageWithCountsToolStripMenuItem.Click,
        AllPagesWithCountsToolStripMenuItem.Click

        If LayersTree1.TreeView1.SelectedNode IsNot Nothing Then
            addLegend(sender Is PageSymbolsToolStripMenuItem OrElse sender Is ActivePageWithCountsToolStripMenuItem,
                      sender Is ActivePageWithCountsToolStripMenuItem OrElse sender Is AllPagesWithCountsToolStripMenuItem, Nothing)
        Else
            MessageBox.Show("Select a page first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub
    ''' <summary>
    ''' For an insert whose block name starts with DXF_, the default grips are cancelled and
    ''' replaced by a single grip at the minimum corner of its bounding box.
    ''' </summary>
    Private Sub ActiveDoc_OnGetGripPoints(ByVal sender As Object, ByVal gripPoints As gPoints, ByRef cancel As Boolean) Handles ActiveDoc.OnGetGripPoints
        If TypeOf sender Is vdInsert Then
            If CType(sender, vdInsert).Block.Name.StartsWith("DXF_") Then
                cancel = True
                gripPoints.Add(New gPoint(CType(sender, vdInsert).BoundingBox.Min))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Moving that single grip moves the whole DXF_ insert by dx, dy and dz through a translation
    ''' matrix; cancel = True suppresses the default grip handling.
    ''' </summary>
    Private Sub ActiveDoc_OnMoveGripPointsAt(ByVal sender As Object, ByVal Indexes As MiviTro.Geometry.Int32Array, ByVal dx As Double,
                                            ByVal dy As Double, ByVal dz As Double, ByRef cancel As Boolean) Handles ActiveDoc.OnMoveGripPointsAt
        If TypeOf sender Is vdInsert Then
            If CType(sender, vdInsert).Block.Name.StartsWith("DXF_") Then
                cancel = True
                Dim _mat As New Matrix
                _mat.TranslateMatrix(dx, dy, dz)
                CType(sender, vdInsert).Transformby(_mat)
                CType(sender, vdInsert).Update()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Selection preview is off while the wheel turns and comes back on at hover or mouse up;
    ''' _underMouseWheel records whether a wheel move is in progress.
    ''' </summary>
    Private Sub BaseControl_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BaseControl.MouseWheel
        _underMouseWheel = True
        Me.ActiveDoc.GlobalRenderProperties.SelectionPreview = vdRenderGlobalProperties.SelectionPreviewFlags.OFF
    End Sub
    Private Sub BaseControl_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles BaseControl.MouseHover
        _underMouseWheel = False
        Me.ActiveDoc.GlobalRenderProperties.SelectionPreview = vdRenderGlobalProperties.SelectionPreviewFlags.ON
    End Sub
    Private Sub BaseControl_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BaseControl.MouseUp
        Me.ActiveDoc.GlobalRenderProperties.SelectionPreview = vdRenderGlobalProperties.SelectionPreviewFlags.ON
    End Sub
    Private Sub DefaultPropertiesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DefaultPropertiesToolStripMenuItem.Click
        ShowPlanDefaultProperties(Nothing)
    End Sub
    ''' <summary>
    ''' Replaces each selected block insert with a general symbol built on the block chosen in the
    ''' symbols library, keeping the position and, where the block allows, the pen colour, and then
    ''' selects the new symbols.
    ''' </summary>
    Private Sub ReplaceWithSelectedSymbolToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplaceWithSelectedSymbolToolStripMenuItem.Click

        ' When no library block is chosen, checking the symbol button opens the library so the
        ' user can pick one.
        If SymbolsLibraryControl.Block Is Nothing Then
            MessageBox.Show("Please select a symbol from the symbols library first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ShowSymbolButton.Checked = True
        Else

            Dim _selection As vdSelection = _DrawingCommands.GetGripSelection(False, Nothing)

            Dim GeneralSymbols As List(Of CustomVDFObjects.Plan.GeneralSymbol) = New List(Of CustomVDFObjects.Plan.GeneralSymbol)

            If _selection IsNot Nothing Then

                ' All replacements form one undo group, so a single undo restores the original
                ' inserts.
                ActiveDoc.UndoHistory.ClearRedoStack()
                ActiveDoc.UndoHistory.PushEnable(True)
                ActiveDoc.UndoHistory.StoreUndoGroup(True, "CovertBlockToSymbol")

                Dim _count_symbols As Integer = 0
                For Each _fig As vdFigure In _selection
                    If TypeOf _fig Is vdInsert Then

                        ' SelectionCustom is set only once an insert is found, and it is cleared
                        ' later under the same condition (at least one symbol created).
                        SelectionCustom = True

                        Dim _insert As vdInsert = CType(_fig, vdInsert)

                        ' The library block is copied into the drawing once; later inserts reuse
                        ' the copy found by name.
                        If ActiveDoc.Blocks.FindName(SymbolsLibraryControl.Block.Name) Is Nothing Then
                            ActiveDoc.Blocks.Add(CType(SymbolsLibraryControl.Block.Clone(ActiveDoc), vdBlock))
                        End If

                        ' The pen colour and the old block origin are captured before the block is
                        ' swapped, because later steps need the old values.
                        Dim _color As vdColor = CType(_fig.PenColor.Clone(), vdColor)

                        Dim Insert_LL As Object = _insert.Block.Origin.Clone()

                        _insert.Block = ActiveDoc.Blocks.FindName(SymbolsLibraryControl.Block.Name)
                        ' A unit factor other than 1 scales the insert in X and Y; for example, a
                        ' factor of 2 turns a scale of 1 into 2.
                        If UnitFactor <> 1.0 Then
                            _insert.Xscale *= UnitFactor
                            _insert.Yscale *= UnitFactor
                        End If
                        _insert.Update()

                        Dim NewLL As Object = _insert.Block.Origin.Clone()

                        ' The insertion point is shifted in X by the difference between the two
                        ' block origins: an old origin x of 5 and a new one of 2 move it 3 units
                        ' left.
                        _insert.InsertionPoint.x -= (Insert_LL.x - NewLL.x)

                        ' An empty label is placed at the insert's lower-right corner, with a
                        ' height of 0.25 scaled by the unit factor.
                        Dim mtext As New vdMText(ActiveDoc, "", _insert.BoundingBox.LowerRight, 0.25 * UnitFactor)
                        ' The symbol wraps a clone of the updated insert, so the original figure
                        ' is marked deleted rather than reused.
                        Dim generalSymbol As CustomVDFObjects.Plan.GeneralSymbol = New CustomVDFObjects.Plan.GeneralSymbol(ActiveDoc, CType(_insert.Clone(ActiveDoc), vdInsert), mtext, scir.getGroupName(), 1, 0, False, "")
                        _fig.Deleted = True
                        generalSymbol.refreshText(False)
                        generalSymbol.reset_text()

                        generalSymbol.ShowGrips = True

                        _count_symbols += 1

                        GeneralSymbols.Add(generalSymbol)

                        ' The old pen colour is carried over only when the block has a Monochrome
                        ' property set to False.
                        If _insert.Block.XProperties.FindName("Monochrome") IsNot Nothing Then
                            If _insert.Block.XProperties("Monochrome") = False Then
                                generalSymbol.Pencolor = _color
                            End If
                        End If

                        If _insert.Block.XProperties.FindName("PrintColour") IsNot Nothing Then
                            If _insert.Block.XProperties("PrintColour") = True Then
                                generalSymbol.PrintSymbolColor = True
                            End If
                        End If

                        ' Any error while reading the default print-colour option is ignored, and
                        ' the loop moves on to the next figure.
                        Try
                            Dim _value As Object = DefaultSymbolPropertiesPlan.getOption(DefaultSymbolPropertiesPlan.CADPlanDefaultSymbolOptions.CheckBoxPrintColor)
                            If _value IsNot Nothing AndAlso CBool(_value) = True Then
                                Dim new_item As SymbolFigureItem = New SymbolFigureItem(generalSymbol, SymbolsLibrary)
                                new_item.PrintSymbolColor = True
                            End If
                        Catch ex As Exception
                        End Try


                        ' The symbol is added inside the undo group, so undo removes it again.
                        ActiveDoc.Model.Entities.AddItem(generalSymbol)
                    End If
                Next

                ActiveDoc.UndoHistory.StoreUndoGroup(False, "CovertBlockToSymbol")
                ActiveDoc.UndoHistory.PopEnable()

                ' Selection changes made after the group closes run with undo recording off, so
                ' they stay out of the undo step.
                ActiveDoc.UndoHistory.PushEnable(False)

                If _count_symbols > 0 Then

                    ' The grip selection is refilled with only the new symbols while its events
                    ' are frozen. The selection-modified handler is then called once by hand for
                    ' the whole set.
                    Dim _selection1 As vdSelection = _DrawingCommands.GetGripSelection(True, Nothing)
                    _selection1.FreezeEvents = True
                    _selection1.RemoveAll()
                    For Each sym In GeneralSymbols
                        _selection1.Add(sym)
                    Next
                    _selection1.FreezeEvents = False

                    SelectionCustom = False

                    ActiveDoc_GripSelectionModified(ActiveDoc, ActiveDoc.ActiveLayOut, _selection1)
                End If

                ActiveDoc.UndoHistory.PopEnable()

                ActiveDoc.Redraw(True)

                If _count_symbols > 0 Then
                    MessageBox.Show(_count_symbols & " " & CType(SymbolsLibraryControl.Block, vdBlock).XProperties("Name") & " symbols created", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Please select one or more blocks in the drawing to convert them to symbols!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

            End If

        End If

    End Sub
    ''' <summary>
    ''' Draws a chain of lines from point to point until the user ends input, using polar tracking
    ''' in 1-degree steps. Each line is added to the action layout, and the snap angle follows the
    ''' direction of the last segment.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim Point As gPoint
        Dim NextPoint As gPoint

        With Me.ActiveDoc
            .Prompt("First Point:")
            Dim rr As StatusCode = .ActionUtility.getUserPoint(Point)
            .Prompt(Nothing)
            If rr = StatusCode.Success Then
                .UndoHistory.StoreUndoGroup(True)

                .PolarTrack = True
                .PolarTrackAngle = MiviTro.Geometry.Globals.DegreesToRadians(1)
                .PolarTrackLock = False
                .PolarTrackActionFlag = PolarTrackActionFlags.PlineAutoSnap

                ' The original snap angle is saved and restored after the loop, because every
                ' segment changes it.
                Dim Angle As Double = .SnapAngle

                Do Until rr <> StatusCode.Success
                    .Prompt("Next Point:")
                    NextPoint = .ActionUtility.getUserRefPoint(Point) 'Exit this Loop by Pressing the Enter
                    ' When the user ends input, no point is returned and the loop stops.
                    If NextPoint Is Nothing Then Exit Do
                    Dim _line As vdLine = New vdLine(Me.ActiveDoc, Point, NextPoint)
                    ' Points arrive in user coordinates, so each line is transformed into world
                    ' coordinates before it is added.
                    _line.Transformby(.User2WorldMatrix)
                    .ActionLayout.Entities.AddItem(_line)
                    .ActionDrawFigure(_line)
                    ' Aligning the snap angle with the last segment makes the next segment snap
                    ' relative to it.
                    .SnapAngle = Point.GetAngle(NextPoint)
                    Point = NextPoint
                Loop
                .SnapAngle = Angle
                .UndoHistory.StoreUndoGroup(False)
            End If
        End With

    End Sub
    ''' <summary>
    ''' During a purge, erasing is cancelled for any layer that carries a Type property, so those
    ''' layers survive.
    ''' </summary>
    Private Sub ActiveDoc_OnEraseObject(ByVal sender As Object, ByRef cancel As Boolean) Handles ActiveDoc.OnEraseObject
        If XrefSettings.UnderPurge = True Then
            If TypeOf sender Is vdLayer Then
                If CType(sender, vdLayer).XProperties("Type") IsNot Nothing Then
                    cancel = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' When the figure is a space with grid mode on and the space-grid snap button is checked, the
    ''' snap grid takes the space's spacing and origin, and pick size drops to 0. _prev_fig_space
    ''' remembers the space, so the same figure is not set up twice.
    ''' </summary>
    Public Sub CheckEnterSnapModeFromSpaceHatch(ByVal fig As vdFigure)


        If Me.isspacefig(fig) Then
            If _prev_fig_space IsNot fig Then
                Dim _space As New SpaceFigure(fig)
                If _space.GridMode AndAlso _DrawingCommands.ToolStripButtonSpaceGridSnap.Checked Then 'Add Snap mode from figure
                    _prev_fig_space = CType(fig, vdPolyline)
                    ActiveDoc.UndoHistory.PushEnable(False)
                    ActiveDoc.SnapMode = True
                    ActiveDoc.SnapSpaceX = _space.GridDistance
                    ActiveDoc.SnapSpaceY = _space.GridDistance
                    ActiveDoc.SnapBase = _space.GridOrigin
                    ActiveDoc.GlobalRenderProperties.PickSize = 0
                    ActiveDoc.UndoHistory.PopEnable()
                End If
            End If
        Else
            ' For a figure that is not a space, an earlier space grid is cleared only if the
            ' cursor has actually left that space.
            If _prev_fig_space IsNot Nothing Then
                CheckSnapModeFromSpaceHatch()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The space outline is sampled into points, and the cursor is converted from screen to drawing
    ''' coordinates and tested against it; when the cursor lies outside, the space grid is dropped.
    ''' </summary>
    Public Sub CheckSnapModeFromSpaceHatch()
        If _prev_fig_space IsNot Nothing Then
            Dim verts As gPoints = _prev_fig_space.VertexList.GetSamplePoints(0, 0)
            Dim point_CAD As gPoint = ActiveDoc.CursorPos(BaseControl.PointToClient(Cursor.Position))
            If Not verts.IsPointInside(point_CAD) Then
                ClearHatchGrid()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Restores normal snapping: snap mode follows the show-grid button, and pick size is 10 unless
    ''' registry value 9 overrides it. Snap spacing comes from registry value 8 scaled by the unit
    ''' factor, and the snap base returns to the origin.
    ''' </summary>
    Public Sub ClearHatchGrid()
        _prev_fig_space = Nothing
        ActiveDoc.UndoHistory.PushEnable(False)
        ActiveDoc.SnapMode = _DrawingCommands.ToolStripButtonShowGrid.Checked
        ActiveDoc.GlobalRenderProperties.PickSize = 10
        ' Registry errors are ignored; pick size then stays 10 and the snap spacing stays as it
        ' was.
        Try
            Dim _key As Microsoft.Win32.RegistryKey = MidaTraCommon.Functions.getRegistryKey("PlanDesign")
            If _key.GetValue(8) IsNot Nothing Then
                Dim _val As Double = CType(_key.GetValue(8), Double)
                ' For example, a stored spacing of 0.5 with a unit factor of 2 gives 1.0 in both X
                ' and Y.
                _val *= Me.UnitFactor
                ActiveDoc.SnapSpaceX = _val
                ActiveDoc.SnapSpaceY = _val
            End If
            If _key.GetValue(9) IsNot Nothing Then
                ActiveDoc.GlobalRenderProperties.PickSize = CType(_key.GetValue(9), Double)
            End If
        Catch ex As Exception
        End Try


        ActiveDoc.SnapBase = New gPoint
        _DrawingCommands.SetOsnaps()
        ActiveDoc.UndoHistory.PopEnable()
    End Sub
    Private Sub ActiveDoc_OnFigureMouseOver(ByVal sender As Object, ByVal args As vdFigure.FigureMouseEventArgs) Handles ActiveDoc.OnFigureMouseOver
        ' Space-grid snapping is active only when its button is checked and more than one overall
        ' action is running; otherwise any space grid still set is cleared.
        If _DrawingCommands.ToolStripButtonSpaceGridSnap.Checked AndAlso Me.ActiveDoc.ActionLayout.OverAllActiveAction IsNot Nothing AndAlso Me.ActiveDoc.ActionLayout.OverAllActiveActions.Count > 1 Then
            If Me.isspacefig(args.Entity) Then
                If args.MouseAction = vdFigure.FigureMouseEventArgs.FigureMouseAction.MouseEnter Then
                    CheckEnterSnapModeFromSpaceHatch(args.Entity)
                ElseIf args.MouseAction = vdFigure.FigureMouseEventArgs.FigureMouseAction.MouseLeave Then
                    ClearHatchGrid()
                End If
            End If
        Else
            If _prev_fig_space IsNot Nothing Then
                ClearHatchGrid()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Osnap markers are hidden while a space grid is active; otherwise, nearest-point markers are
    ''' hidden unless the nearest-point button is checked.
    ''' </summary>
    Private Sub ActiveDoc_OnActionDrawOsnap(ByVal sender As Object, ByVal mode As MiviTro.Geometry.OsnapMode, ByVal render As MiviTro.Render.vdRender, ByRef cancel As Boolean) Handles ActiveDoc.OnActionDrawOsnap
        If _prev_fig_space IsNot Nothing Then
            cancel = True
        Else
            If mode = OsnapMode.NEA AndAlso Not _DrawingCommands.ToolStripButtonNearestPoint.Checked Then
                cancel = True
            End If
        End If
    End Sub

#Region "IViewportHost Implementation"

    ''' <summary>
    ''' Walks the layers tree depth first and returns, in tree order, each node whose tag is a
    ''' non-deleted layer, paired with that node's text.
    ''' </summary>
    Private Function _vpLayerPages() As List(Of KeyValuePair(Of String, MiviTro.Professional.vdPrimaries.vdLayer)) _
        Implements MidaTraCommon.IViewportHost.ViewportPages
        Dim out As New List(Of KeyValuePair(Of String, vdLayer))
        ' The lambda is declared before it is assigned, so its body can call itself for child
        ' nodes.
        Dim _walk As Action(Of TreeNodeCollection) = Nothing
        _walk = Sub(nodes As TreeNodeCollection)
                    For Each node As TreeNode In nodes
                        Dim pg As vdLayer = TryCast(node.Tag, vdLayer)
                        If pg IsNot Nothing AndAlso Not pg.Deleted Then
                            out.Add(New KeyValuePair(Of String, vdLayer)(node.Text, pg))
                        End If
                        _walk(node.Nodes)
                    Next
                End Sub
        _walk.Invoke(LayersTree1.TreeView1.Nodes)
        Return out
    End Function

    Private Function _vpOpenPage() As vdLayer Implements MidaTraCommon.IViewportHost.ViewportOpenPage
        ' The null-conditional yields Nothing when no node is selected, and TryCast yields Nothing
        ' when the tag is not a layer.
        Return TryCast(LayersTree1.TreeView1.SelectedNode?.Tag, MiviTro.Professional.vdPrimaries.vdLayer)
    End Function

    Private Function _vpTargetLayer() As vdLayer Implements MidaTraCommon.IViewportHost.ViewportTargetLayer
        Return _vpOpenPage()
    End Function

    ''' <summary>
    ''' Selects the page's node and returns the previously selected node as restore state. It
    ''' returns Nothing when the page has no node or is already shown, and _vpRestorePage ignores
    ''' Nothing.
    ''' </summary>
    Private Function _vpShowPage(ByVal page As vdLayer) As Object _
        Implements MidaTraCommon.IViewportHost.ViewportShowPage
        Dim _prev_page As TreeNode = LayersTree1.TreeView1.SelectedNode
        Dim node As TreeNode = LayersTree1.FindPageNode(page)
        If node Is Nothing OrElse node Is _prev_page Then Return Nothing
        LayersTree1.TreeView1.SelectedNode = node
        Return _prev_page
    End Function

    Private Sub _vpRestorePage(ByVal state As Object) Implements MidaTraCommon.IViewportHost.ViewportRestorePage
        Dim node As TreeNode = TryCast(state, TreeNode)
        If node IsNot Nothing Then LayersTree1.TreeView1.SelectedNode = node
    End Sub

    Private Function _vpPageLayers(ByVal page As vdLayer) As IEnumerable(Of String) _
        Implements MidaTraCommon.IViewportHost.ViewportShownLayers
        Dim _out As New List(Of String)
        ' The page's own document is used when it has one, with ActiveDoc as the fallback.
        Dim doc As vdDocument = If(page.Document, ActiveDoc)
        If doc Is Nothing OrElse LayersTree1 Is Nothing Then Return _out
        For Each layer As vdLayer In doc.Layers
            ' A layer is listed by name only when it is not deleted and the layers tree reports it
            ' as shown with this page.
            If layer IsNot Nothing AndAlso Not layer.Deleted AndAlso LayersTree1.LayerShownWithPage(page, layer) Then
                _out.Add(layer.Name)
            End If
        Next
        Return _out
    End Function

    Private Function _vpPartLayers(ByVal page As vdLayer) As IEnumerable(Of String) _
        Implements MidaTraCommon.IViewportHost.ViewportPartLayers
        Return Nothing
    End Function

    Private Function _vpPageKey(ByVal page As vdLayer) As String Implements MidaTraCommon.IViewportHost.ViewportPageKey
        Return ""
    End Function

    Private Function _vpPageOfKey(ByVal key As String) As vdLayer Implements MidaTraCommon.IViewportHost.ViewportPageOfKey
        Return Nothing
    End Function

    Private Function _vpCanStart() As Boolean Implements MidaTraCommon.IViewportHost.ViewportCanStart
        ' Viewport work may start only when no general action is running and a page node is
        ' selected.
        Return Not OnActionGeneral AndAlso LayersTree1.TreeView1.SelectedNode IsNot Nothing
    End Function

    Private Sub _vpContentChanged() Implements MidaTraCommon.IViewportHost.ViewportContentChanged
        _planContentChanged()
    End Sub

    ''' <summary> Viewport entries shown in this plan's canvas context menu. </summary>
    Private Sub _viewportMenuItems(ByVal menu As ContextMenuStrip)
        ' No entries are added when the drawing commands hold no viewport commands.
        If _DrawingCommands.Viewports IsNot Nothing Then _DrawingCommands.Viewports.AddMenuItems(menu, _lastRightClick)
    End Sub

    ''' <summary>
    ''' Exports a viewport into the given document. Delegates to the
    ''' shared <see cref="MidaTraCommon.ViewportCommands"/> implementation.
    ''' </summary>
    Friend Sub ExportViewport(ByVal vp As CustomVDFObjects.Plan.PlanViewport, ByVal exportDoc As vdDocument)
        ViewportCommands.ExportViewport(vp, exportDoc, Nothing)
    End Sub

    ''' <summary>
    ''' Runs every time the document draws, so the xref colours are checked on each redraw.
    ''' </summary>
    Private Sub _xcOnDraw(ByVal sender As Object, ByVal render As MiviTro.Render.vdRender, ByRef cancel As Boolean) Handles ActiveDoc.OnDraw 'to check the xref colours
        EnsureXrefColours()
    End Sub

#End Region

End Class
