Imports System.ComponentModel
Imports System.IO
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports MiviTro.Actions
Imports MiviTro.Geometry
Imports MiviTro.Professional.ActionUtilities
Imports MiviTro.Professional.CADToolsInterfaces
Imports MiviTro.Professional.CADToolsLayerControl
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.dxfCodes
Imports MiviTro.Professional.Utilities
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Serialize
Imports vdPropertyGrid
Imports MiviTro.Render
Imports ElectricalOMCommon.DefaultSymbolPropertiesPlan
Imports MiviTro.Professional.ObjectListView.Aggregates
Imports System.Runtime.CompilerServices
Imports MiviTro.Professional.ObjectListView
Imports CustomVDFObjects.Plan
Imports MiviTro.Professional.XtraDock

Partial Public Class PlanDesign
    Inherits System.Windows.Forms.UserControl
    Implements ElectricalOMCommon.IViewportHost

    Public WithEvents ToolStripComboBoxFilters As ToolStripComboBox

#Region "Selection"
    ' Spatial index covering the whole drawing model, used to hit-test a click
    ' / crossing window instead of walking every entity through Contains().
    ' A recent index build failed - fall back to the linear hit-test until the
    ' next successful build instead of rebuilding every mouse move.
    ' Suppresses highlights while the selection core draws itself.
    ' Last selection _pvSelection produced.
    ' Key of the window and view that produced _previewSelection.
    ' Past the grip cap we both stop drawing grips and tell the model to stop
    ' drawing them, so boundingbox and enumerateGrips skip the whole set.
    ' The grip set has been switched off past GripLimit; re-enable the grips
    ' once the selection shrinks below the limit again.
    ' Lazy bounding box of the last selection.  Recomputed only when the
    ' selection or its figures actually change, not on every overlay paint.
    ' Figures currently drawn highlighted and the selection box drawn - read
    ' back by _selRepaint so a highlight cleanup can erase exactly the area we
    ' drew instead of invalidating the whole view.
    ' _selGripOff annexes every figure whose grips are switched off here, so a
    ' batch switch does not rebuild the redraw area on every grip.
#End Region

#Region "Undo session"
    ' Collects the stored undo values into batches.
    ' Once a burst caused this many figure edits, the view is repainted
    ' entirely in place instead of through further overlays.
#End Region

#Region "UnitState"
    ' wallWidthFieldMm mirrors which increment step the wall-width widget uses:
    ' true = whole mm, false = 2-decimal m.
    ' The document-level units were just changed here for a new plan.
#End Region


    Private Function _pvWindowKey(ByVal action As ActionGetRectFromPointSelectDCS) As Double()
        ' Returning Nothing makes the caller use the stock hit-test.
        If _dsIndexOff OrElse _dsIndex Is Nothing OrElse Not PlanSceneIndex.Usable Then Return Nothing
        If action.Render Is Nothing OrElse action.ReferencePoint Is Nothing OrElse action.MouseLocation Is Nothing Then Return Nothing
        ' Perspective views get no key and use the stock path.
        If CType(action.Render, WrapperRender).PerspectiveMod = vdRender.VdConstPerspectiveMod.PerspectON Then Return Nothing

        Dim v2 As Matrix = ActiveDoc.World2ViewMatrix
        If v2 Is Nothing Then Return Nothing
        Dim p1 As gPoint = v2.Transform(action.ReferencePoint)
        Dim p2 As gPoint = v2.Transform(action.MouseLocation)
        ' Center and zoomfactor change only when the view does, so the view
        ' state belongs in the selection key.
        Dim center As gPoint = ActiveDoc.ViewCenter
        ' Key layout: 0-3 are the two window corners in view space, 4 is the crossing flag (1 or
        ' 0), 5 is the view size, 6-7 are the view center, and 8 is the entity count. The entity
        ' count makes an added or deleted entity change the key. _pvSelection reads 0-4 by
        ' position.
        Return New Double() {p1.x, p1.y, p2.x, p2.y, If(action.IsCrossing, 1.0, 0.0), ActiveDoc.ViewSize, center.x, center.y, ActiveDoc.Model.Entities.Count}
    End Function

    Private Shared Function _pvSameKey(ByVal left As Double(), ByVal right As Double()) As Boolean
        If left Is Nothing OrElse right Is Nothing OrElse left.Length <> right.Length Then Return False
        For i As Integer = 0 To left.Length - 1
            ' Exact comparison, so a single moved coordinate gives a different key. A missing key
            ' never matches.
            If left(i) <> right(i) Then Return False
        Next
        Return True
    End Function

    Private Function _pvSelection(ByVal action As ActionGetRectFromPointSelectDCS) As MiviTro.Professional.vdCollections.vdSelection
        Dim key As Double() = _pvWindowKey(action)
        ' Key and preview are reset before any early return, so a failed key never leaves an old
        ' preview in place.
        _pvKey = key
        _previewSelection = Nothing
        If key Is Nothing Then Return Nothing

        Dim p1 As New gPoint(key(0), key(1), 0.0)
        Dim p2 As New gPoint(key(2), key(3), 0.0)
        Dim crossing As Boolean = key(4) <> 0.0
        ' A degenerate window would degrade the window selection to a point pick
        ' or a full-drawing scan; let the caller fall back to the stock path.
        If Math.Abs(p2.x - p1.x) < 0.000000001 OrElse Math.Abs(p2.y - p1.y) < 0.000000001 Then Return Nothing

        Dim w2 As Matrix = ActiveDoc.View2WorldMatrix
        If w2 Is Nothing Then Return Nothing
        ' All four corners are mapped back, so the min/max world box still encloses the window if
        ' the view matrix rotates.
        Dim c1 As gPoint = w2.Transform(New gPoint(p1.x, p1.y, 0.0))
        Dim c2 As gPoint = w2.Transform(New gPoint(p2.x, p1.y, 0.0))
        Dim c3 As gPoint = w2.Transform(New gPoint(p1.x, p2.y, 0.0))
        Dim c4 As gPoint = w2.Transform(New gPoint(p2.x, p2.y, 0.0))
        Dim wMinX As Double = Math.Min(Math.Min(c1.x, c2.x), Math.Min(c3.x, c4.x))
        Dim wMaxX As Double = Math.Max(Math.Max(c1.x, c2.x), Math.Max(c3.x, c4.x))
        Dim wMinY As Double = Math.Min(Math.Min(c1.y, c2.y), Math.Min(c3.y, c4.y))
        Dim wMaxY As Double = Math.Max(Math.Max(c1.y, c2.y), Math.Max(c3.y, c4.y))

        Dim res As MiviTro.Professional.vdCollections.vdSelection = Nothing
        ' More than 20000 figures in the window means no preview set is built, and the caller uses
        ' the stock path.
        If _dsIndex.CountIn(wMinX, wMinY, wMaxX, wMaxY, Not crossing, 20000) > 20000 Then Return Nothing

        res = New MiviTro.Professional.vdCollections.vdSelection()
        ' The temporary set raises no events while it is filled.
        res.SetUnRegisterDocument(Me.ActiveDoc)
        res.FreezeEvents = True
        Dim pts As New gPoints()
        pts.AddRange(New MiviTro.Geometry.Box(p1, p2))
        res.Select(If(crossing, MiviTro.Render.RenderSelect.SelectingMode.CrossingWindowRectangle, MiviTro.Render.RenderSelect.SelectingMode.WindowRectangle), pts)
        ' The real result is capped again at the same 20000.
        If res.Count() > 20000 Then Return Nothing

        ' Under wiring selection only symbols are selectable; text and
        ' dimensions must not light up.
        If ElectricalOMCommon.DrawingFunctions.DrawingFunctions.ACTION_UNDER_WIRING_SELECTION Then
            Dim symsOnly As New MiviTro.Professional.vdCollections.vdSelection()
            symsOnly.SetUnRegisterDocument(Me.ActiveDoc)
            symsOnly.FreezeEvents = True
            For Each vf As MiviTro.Professional.vdPrimaries.vdFigure In res
                ' Kept: general symbols that are neither wire lines nor architecture symbols.
                If TypeOf vf Is CustomVDFObjects.Plan.GeneralSymbol AndAlso
                   Not TypeOf vf Is CustomVDFObjects.Plan.WireLine AndAlso
                   Not CType(vf, CustomVDFObjects.Plan.BaseSymbol).IsArchitectureSymbol() Then
                    symsOnly.AddItem(vf)
                End If
            Next
            res = symsOnly
        End If
        _previewSelection = res
        Return res
    End Function

    ' Draws the selection on top of the pan/zoom-safe render.
    Private Sub _pvDraw(ByVal render As MiviTro.Render.vdRender, ByVal sel As MiviTro.Professional.vdCollections.vdSelection)
        ' Always a solid line - the model's SELECTION color and pen style may
        ' make the highlight unreadable (bright background, dashed layer line
        ' type), so both are overridden here.
        Dim lt As MiviTro.Professional.vdPrimaries.vdLineType = Me.ActiveDoc.LineTypes.FindName("SOLID")
        Dim pen As New MiviTro.Render.vdGdiPenStyle(Color.RoyalBlue, 100)
        If lt IsNot Nothing Then pen.LineType = lt.GetgrLineType()
        pen.SetLwWidth(158)

        ' DXF-derived instances: a translucent solid bounding box instead of
        ' the real picture.
        Dim noPictPen As New MiviTro.Render.vdGdiPenStyle(Color.RoyalBlue, 100)
        If lt IsNot Nothing Then noPictPen.LineType = lt.GetgrLineType()
        noPictPen.SetLwWidth(158)
        noPictPen.AlphaBlending = GripLimit

        ' Entity draw events are frozen while the highlight pass draws.
        Me.ActiveDoc.FreezeEntityDrawEvents.Push(True)
        Try
            For Each tmp As MiviTro.Professional.vdPrimaries.vdFigure In sel
                ' Missing or deleted figures are not drawn.
                If tmp Is Nothing OrElse tmp.Deleted Then Continue For
                ' A DXF-derived instance is drawn as a solid bounding box: its
                ' whole block can hold thousands of entities, which is both
                ' confusing and far too slow to re-draw on every selection.
                Dim isoff As MiviTro.Professional.vdFigures.vdInsert = TryCast(tmp, MiviTro.Professional.vdFigures.vdInsert)
                Dim dxfSym As Boolean = isoff IsNot Nothing AndAlso isoff.Block IsNot Nothing AndAlso
                    isoff.Block.Name.StartsWith("DXF_")
                ' The pen lock is cleared after every figure, so it never reaches a later normal
                ' draw.
                render.LockPenStyle = If(dxfSym, noPictPen, pen)
                Try
                    If dxfSym Then
                        render.DrawSolidBoundBox(Nothing, tmp.BoundingBox)
                    Else
                        tmp.Draw(render)
                    End If
                Finally
                    render.LockPenStyle = Nothing
                End Try
            Next
        Finally
            Me.ActiveDoc.FreezeEntityDrawEvents.Pop()
        End Try
    End Sub

    ' A grip selection set always carries the VDGRIPSET_ name while the plain
    ' selection set keeps its own.
    Private Shared Function _selIsGripSet(ByVal sel As MiviTro.Professional.vdCollections.vdSelection) As Boolean
        Return sel IsNot Nothing AndAlso sel.Name IsNot Nothing AndAlso sel.Name.StartsWith("VDGRIPSET_")
    End Function

    ' Switches a figure's grips off and annexes its box to the redraw area so
    ' the former grips are erased right away.
    Private Sub _selGripOff(ByVal f As MiviTro.Professional.vdPrimaries.vdFigure)
        ' A figure whose grips are already off adds nothing, so repeated calls do not grow the
        ' redraw area.
        If f Is Nothing OrElse Not f.ShowGrips Then Return
        f.ShowGrips = False
        Dim b As MiviTro.Geometry.Box = f.BoundingBox
        ' Empty or infinite boxes are not annexed.
        If b IsNot Nothing AndAlso Not b.IsEmpty AndAlso Not b.IsInfinity Then
            If _selGripArea Is Nothing Then _selGripArea = New MiviTro.Geometry.Box()
            _selGripArea.AddBox(b)
        End If
    End Sub

    ' OnFilterFigure fires for the grips the VDGRIPSET_ selection set draws.
    ' From GripLimit on the figure's grips are switched off; when the count is
    ' exactly GripLimit the grips of the whole set are switched off at once.
    Private Sub _selFilterFigure(ByVal sender As Object, ByVal JobId As MiviTro.Professional.Constants.VdConstFilterFig, ByVal fig As MiviTro.Professional.vdPrimaries.vdFigure, ByRef cancel As Boolean) Handles ActiveDoc.OnFilterFigure
        If cancel OrElse fig Is Nothing OrElse CInt(JobId) <> 200 Then Return
        Dim sel As MiviTro.Professional.vdCollections.vdSelection = TryCast(sender, MiviTro.Professional.vdCollections.vdSelection)
        ' Below GripLimit the filter leaves grips alone.
        If Not _selIsGripSet(sel) OrElse sel.Count < GripLimit Then Return
        If fig.ShowGrips Then fig.ShowGrips = False
        ' Only at exactly GripLimit is the whole set walked. Above it only the figure at hand is
        ' switched off, so the full walk does not repeat per figure.
        If sel.Count = GripLimit Then
            For Each f As MiviTro.Professional.vdPrimaries.vdFigure In sel
                _selGripOff(f)
            Next
        End If
        ' Lets _selGripLimit switch the grips back on once the selection shrinks.
        _selGripsHidden = True
    End Sub

    ' Applies the grip cap to a selection: past GripLimit every figure's grips
    ' are switched off, otherwise grips hidden earlier are switched back on.
    Private Sub _selGripLimit(ByVal sel As MiviTro.Professional.vdCollections.vdSelection)
        ' Marked dirty even for a missing selection, since any new selection voids the cached box.
        _selBoxDirty = True
        If sel Is Nothing Then Return
        ' Strictly above GripLimit; a selection of exactly GripLimit goes to the restore branch.
        If sel.Count > GripLimit Then
            ' Switch them off so boundingbox and enumerateGrips skip the whole set.
            For Each f As MiviTro.Professional.vdPrimaries.vdFigure In sel
                _selGripOff(f)
            Next
            _selGripsHidden = True
            Return
        End If
        ' Restored grips are annexed to the redraw area too, so they appear without a full redraw.
        If _selGripsHidden Then
            For Each f As MiviTro.Professional.vdPrimaries.vdFigure In sel
                If f IsNot Nothing AndAlso Not f.ShowGrips Then
                    f.ShowGrips = True
                    Dim b As MiviTro.Geometry.Box = f.BoundingBox
                    If b IsNot Nothing AndAlso Not b.IsEmpty AndAlso Not b.IsInfinity Then
                        If _selGripArea Is Nothing Then _selGripArea = New MiviTro.Geometry.Box()
                        _selGripArea.AddBox(b)
                    End If
                End If
            Next
            _selGripsHidden = False
        End If
    End Sub

    ' True when the figure count reaches the property grid's
    ' MaxSelectedObjectDisplay, so the grid shows only the count.
    Private Function _selGridShowsCountOnly(ByVal sel As MiviTro.Professional.vdCollections.vdSelection) As Boolean
        If PropertyGrid Is Nothing OrElse sel Is Nothing Then Return False
        Dim n As Integer = PropertyGrid.MaxSelectedObjectDisplay
        ' A limit of zero or less never switches the grid to count only.
        Return n > 0 AndAlso sel.Count >= n
    End Function

    ' No highlight while the selection core draws itself, nor on action and
    ' selection renders.
    Friend Function _selSkipHighlight(ByVal render As MiviTro.Render.vdRender) As Boolean
        Return _dpDrawing OrElse TypeOf render Is MiviTro.Actions.ActionWrapperRender OrElse
            TypeOf render Is MiviTro.Render.RenderSelect
    End Function

    Private Sub _selHighlightBox(ByVal fig As MiviTro.Professional.vdPrimaries.vdFigure, ByVal render As MiviTro.Render.vdRender)
        If Not _selHighlighted OrElse _selSkipHighlight(render) OrElse isPrinting(render) Then Return
        ' Only figures of the current selection get a halo.
        If Not _lastSelection.FindItem(fig) Then Return

        Dim pen As New MiviTro.Render.vdGdiPenStyle(Color.RoyalBlue, 100)
        Dim lt As MiviTro.Professional.vdPrimaries.vdLineType = Me.ActiveDoc.LineTypes.FindName("SOLID")
        If lt IsNot Nothing Then pen.LineType = lt.GetgrLineType()
        pen.SetLwWidth(158)
        render.LockPenStyle = pen
        Try
            render.DrawBoundBox(ActiveDoc, fig.BoundingBox)
        Finally
            render.LockPenStyle = Nothing
        End Try
    End Sub

    ' A selection too large gets no halos; it shows a selection box instead.
    Private ReadOnly Property _selHighlighted() As Boolean
        Get
            ' Exactly 20000 figures still get halos. The test reads lastSelectionCount, not the
            ' set's Count.
            Return _lastSelection IsNot Nothing AndAlso Not lastSelectionCount > 20000
        End Get
    End Property

    Private Sub _selRepaint()
        ' Filter modes 1 and 2 redraw the whole view.
        Dim filterMode As Integer = ToolStripComboBoxFilters.SelectedIndex
        Dim newShown As New System.Collections.Generic.HashSet(Of MiviTro.Professional.vdPrimaries.vdFigure)()
        If _selHighlighted Then
            For Each fig As MiviTro.Professional.vdPrimaries.vdFigure In _lastSelection
                If fig IsNot Nothing Then newShown.Add(fig)
            Next
        End If
        ' Only a selection too large for a highlight gets the selection box.
        Dim newBox As MiviTro.Geometry.Box = Nothing
        If _lastSelection IsNot Nothing AndAlso Not _selHighlighted AndAlso _lastSelection.Count > 0 Then newBox = _selSelectionBox()
        ' Only the area this code itself draws (highlights, selection box,
        ' switched-off grips) needs an erase; a full redraw stays for the
        ' filter modes or when the erase area covers most of the view.
        Dim [erase] As New MiviTro.Geometry.Box()
        Dim f As MiviTro.Professional.vdPrimaries.vdFigure
        For Each f In _selShown
            ' Only figures added to or dropped from the highlight are erased. Figures in both the
            ' old and new sets keep their halo and need no repaint.
            If Not newShown.Contains(f) Then _selAddFigureBox([erase], f)
        Next
        For Each f In newShown
            If Not _selShown.Contains(f) Then _selAddFigureBox([erase], f)
        Next
        ' Both the old and new selection boxes are erased, so a shrinking box leaves no stale
        ' outline.
        If _selShownBox IsNot Nothing AndAlso Not _selShownBox.IsEmpty Then [erase].AddBox(_selShownBox)
        If newBox IsNot Nothing AndAlso Not newBox.IsEmpty Then [erase].AddBox(newBox)
        ' Grip positions the caller switched off are erased too.
        If _selGripArea IsNot Nothing Then [erase].AddBox(_selGripArea)
        ' The grip area is consumed once per repaint.
        _selGripArea = Nothing
        ' State is stored before the redraw, so _selDrawAfter and the next repaint see the new
        ' sets.
        _selShown = newShown
        _selShownBox = newBox
        If filterMode = 1 OrElse filterMode = 2 Then
            ActiveDoc.Redraw(False)
        ElseIf Not [erase].IsEmpty Then
            Dim r As vdRender = ActiveDoc.ActiveRender
            ' With no active render the area cannot be measured, so the whole view is redrawn.
            If r Is Nothing OrElse _selAreaIsMostOfView(r, [erase]) Then
                ActiveDoc.Redraw(False)
            Else
                ' The erase area is widened by half a grip plus a margin, since
                ' grips can extend slightly beyond the figure box.
                ActiveDoc.Invalidate([erase], r.PixelSize * (r.GlobalProperties.GripSizeScaled / 2.0 + 16.0))
            End If
        End If
    End Sub

    ' True when the area covers at least half of the view, so a full Redraw
    ' pays off.  A view without a pixel matrix or size counts as covered.
    Private Shared Function _selAreaIsMostOfView(ByVal r As MiviTro.Render.vdRender, ByVal area As MiviTro.Geometry.Box) As Boolean
        Dim w2p As Matrix = r.World2Pixelmatrix
        If w2p Is Nothing OrElse r.Width <= 0 OrElse r.Height <= 0 Then Return True
        Dim xs(3) As Double
        Dim ys(3) As Double
        Dim pts() As gPoint = New gPoint() {New gPoint(area.Min.x, area.Min.y, 0.0), New gPoint(area.Max.x, area.Min.y, 0.0),
                                            New gPoint(area.Min.x, area.Max.y, 0.0), New gPoint(area.Max.x, area.Max.y, 0.0)}
        For i As Integer = 0 To 3
            Dim p As gPoint = w2p.Transform(pts(i))
            xs(i) = p.x
            ys(i) = p.y
        Next
        ' The area is clipped to the view rectangle before it is measured.
        Dim xMin As Double = Math.Max(0.0, xs.Min())
        Dim xMax As Double = Math.Min(CDbl(r.Width), xs.Max())
        Dim yMin As Double = Math.Max(0.0, ys.Min())
        Dim yMax As Double = Math.Min(CDbl(r.Height), ys.Max())
        ' A NaN corner counts as covering the view.
        If Double.IsNaN(xMin) OrElse Double.IsNaN(xMax) OrElse Double.IsNaN(yMin) OrElse Double.IsNaN(yMax) Then Return True
        ' An area wholly outside the view does not force a full redraw.
        If xMax <= xMin OrElse yMax <= yMin Then Return False
        ' For example, an 800 x 600 view has half an area of 240000 px². A clipped 600 x 400 area
        ' equals that and returns True.
        Return (xMax - xMin) * (yMax - yMin) >= 0.5 * r.Width * r.Height
    End Function

    Private Shared Sub _selAddFigureBox(ByVal area As MiviTro.Geometry.Box, ByVal f As MiviTro.Professional.vdPrimaries.vdFigure)
        Dim b As MiviTro.Geometry.Box = f.BoundingBox
        If b IsNot Nothing AndAlso Not b.IsEmpty AndAlso Not b.IsInfinity Then area.AddBox(b)
    End Sub

    ' Union of the bounding boxes of the selected, not deleted figures.
    ' Rebuilt only when the selection or its figures change.
    Private Function _selSelectionBox() As MiviTro.Geometry.Box
        ' An empty or deleted-only selection yields an empty box, never Nothing.
        If _selBoxDirty OrElse _selBox Is Nothing Then
            Dim bx As New MiviTro.Geometry.Box()
            If _lastSelection IsNot Nothing Then
                For Each f As MiviTro.Professional.vdPrimaries.vdFigure In _lastSelection
                    If f IsNot Nothing AndAlso Not f.Deleted Then
                        Dim r As MiviTro.Geometry.Box = f.BoundingBox
                        If r IsNot Nothing AndAlso Not r.IsEmpty AndAlso Not r.IsInfinity Then bx.AddBox(r)
                    End If
                Next
            End If
            _selBox = bx
            _selBoxDirty = False
        End If
        Return _selBox
    End Function

    Private Sub _selAfterModifyObject(ByVal sender As Object, ByVal propertyname As String) Handles ActiveDoc.OnAfterModifyObject
        ' ShowGrips never moves the bounding box and would void the cache every
        ' grip operation.
        If propertyname <> "ShowGrips" Then _selBoxDirty = True
    End Sub
    Private Sub _selAfterUndoStoreValue(ByVal sender As Object, ByVal isRedo As Boolean, ByVal propObject As Object, ByVal propName As String, ByVal value As Object) Handles ActiveDoc.OnAfterUndoStoreValue
        ' An undo store may move a figure, so the cached box is voided.
        _selBoxDirty = True
    End Sub

    Private Sub _selDrawAfter(ByVal sender As Object, ByVal render As MiviTro.Render.vdRender) Handles ActiveDoc.OnDrawAfter
        ' Nothing is drawn on the printing render.
        If render Is Nothing OrElse isPrinting(render) Then Return
        ' Only a selection too large for halos gets this box; halos cover the rest.
        If _lastSelection Is Nothing OrElse _selHighlighted OrElse _lastSelection.Count = 0 Then Return
        Dim bx As MiviTro.Geometry.Box = _selSelectionBox()
        If bx Is Nothing OrElse bx.IsEmpty Then Return
        ' Recorded, so the next _selRepaint erases the box drawn here.
        _selShownBox = bx
        ' A temporary outline drawn straight into the render and not added to the model entities
        ' here.
        Dim pl As New MiviTro.Professional.vdFigures.vdPolyline(ActiveDoc)
        pl.VertexList.Add(bx.Min)
        pl.VertexList.Add(bx.UpperLeft)
        pl.VertexList.Add(bx.Max)
        pl.VertexList.Add(bx.LowerRight)
        pl.Flag = MiviTro.Professional.Constants.VdConstPlineFlag.PlFlagCLOSE
        pl.LineType = ActiveDoc.LineTypes.DPIDash
        pl.PenColor = New MiviTro.Professional.vdObjects.vdColor(render.GlobalProperties.GripColor)
        pl.Update()
        pl.Draw(render)
    End Sub
    Private Sub _undoBatchStoreValue(ByVal sender As Object, ByVal isRedo As Boolean, ByVal propObject As Object, ByVal propName As String, ByVal value As Object, ByRef Cancel As Boolean) Handles ActiveDoc.OnUndoStoreValue
        ' Nothing is batched while underInit is set.
        If underInit Then Return
        ' Changes made by the layer tree or a plan tree rebuild are not batched,
        ' unless an undo action is being saved.
        If Not (Functions._UnderSaveUndoAction OrElse
                (Not LayersTree1.ChangeFromTree AndAlso Not LayersTree1.UnderTreeSelect AndAlso Not CustomVDFObjects.Plan.PlanFunctions.underPlanRebuildTree)) Then Return
        ' View, zoom and snap mode changes are not batched.
        Dim pn As String = If(propName, "").ToLower()
        If pn.Contains("view") OrElse pn.Contains("zoom") OrElse
           pn = "snapmode" OrElse pn = "orthomode" OrElse pn = "osnapmode" Then Return
        ' Neither are the IsDirty and Way extended properties.
        Dim xp As MiviTro.Professional.vdObjects.vdXProperty = TryCast(propObject, MiviTro.Professional.vdObjects.vdXProperty)
        If xp IsNot Nothing AndAlso (xp.Name = "IsDirty" OrElse xp.Name = "Way") Then Return
        ' Cancel is passed on by reference, so the batcher decides whether the store is cancelled.
        _undoBatch.StoreValue(ActiveDoc, isRedo, propObject, propName, value, Cancel)
    End Sub
    Private Sub _undoBurstStore(ByVal sender As Object, ByVal isRedo As Boolean, ByVal propObject As Object, ByVal propName As String, ByVal value As Object) Handles ActiveDoc.OnAfterUndoStoreValue
        _undoBurstBegin()
        _undoBurstCount += 1
        ' Once a burst reached UndoBurstWholeView figure edits, repaint the
        ' whole view in place, so an entity whose re-draw no overlay covers
        ' leaves no stale picture.
        If _undoBurstCount = UndoBurstWholeView Then
            Try
                ActiveDoc?.ActiveRender?.Invalidate(Drawing.Rectangle.Empty, False)
            Catch
            End Try
        End If
    End Sub
    ' Opens the burst once, and posts the close to the message queue: every
    ' command and mini-command handler runs synchronously through the whole
    ' work, so none of its figure edits gets between the posted close and the
    ' end of this iteration of the pump.
    Private Sub _undoBurstBegin()
        ' The burst is opened once per pump iteration. Later stored values only add to the count
        ' until the posted close runs.
        If _undoBurstOpen Then Return
        _undoBurstOpen = True
        _undoBurstCount = 0
        If IsHandleCreated Then
            BeginInvoke(New Action(Sub() _undoBurstEnd()))
        Else
            ' With no window handle no close can be posted, so the burst is not left open. The
            ' count then restarts at every stored value and never reaches UndoBurstWholeView.
            _undoBurstOpen = False
        End If
    End Sub
    Private Sub _undoBurstEnd()
        ' All burst state is reset here, and a deferred refresh runs once. Its failures are
        ' swallowed.
        _undoBurstOpen = False
        _undoBurstCount = 0
        _undoBurstRefreshed = False
        If _undoBurstRefreshLater Then
            _undoBurstRefreshLater = False
            Try
                _DrawingCommands?.refreshUndoRedo()
            Catch
            End Try
        End If
    End Sub
    ' refreshUndoRedo enables the undo button and rebuilds the whole undo menu.
    ' Inside a burst the button states are kept current by one refreshUndoRedo
    ' with the first step and one at the burst end.
    Private Sub RefreshUndoRedoInBurst()
        ' Outside a burst every call refreshes. Inside one, the first call refreshes at once and
        ' the rest are folded into the single refresh at the burst end.
        If Not _undoBurstOpen Then
            _DrawingCommands.refreshUndoRedo()
        ElseIf Not _undoBurstRefreshed Then
            _undoBurstRefreshed = True
            _DrawingCommands.refreshUndoRedo()
        Else
            _undoBurstRefreshLater = True
        End If
    End Sub
    Public ReadOnly Property UnitFactor() As Double
        Get
            Return PlanUnits.Factor(ActiveDoc)
        End Get
    End Property

    ' Relabels the unit dependent UI and switches the wall width field
    ' between whole mm and 2-decimal m.
    Friend Sub RefreshUnitUI()
        If ActiveDoc Is Nothing Then Return
        Dim mm As Boolean = PlanUnits.IsMm(ActiveDoc)
        Dim u As String = PlanUnits.UnitName(ActiveDoc)
        Label6.Text = "Wall width(" & u & ")"
        ColumnPlanLength.HeaderText = "Line len.(" & u & ")"
        RefreshUnitsStatusButton()
        ' The value is only rescaled when the mode actually changes, so repeated calls never scale
        ' it twice.
        If mm <> _wallWidthFieldMm Then
            Dim v As Decimal = NumericUpDownWallWidth.Value
            If mm Then
                ' Decimal places and increment are set before the value, so the new value is shown
                ' with the new precision.
                NumericUpDownWallWidth.DecimalPlaces = 0
                NumericUpDownWallWidth.Increment = 10
                ' For example, 0.25 m becomes 250 mm.
                v = Decimal.Round(v * 1000)
            Else
                NumericUpDownWallWidth.DecimalPlaces = 2
                NumericUpDownWallWidth.Increment = 0.1D
                ' Decimal.Round rounds half to even, so 125 mm becomes 0.12 m.
                v = Decimal.Round(v / 1000, 2)
            End If
            ' Clamped because NumericUpDown throws when Value is set outside Minimum..Maximum.
            NumericUpDownWallWidth.Value = Math.Max(NumericUpDownWallWidth.Minimum, Math.Min(NumericUpDownWallWidth.Maximum, v))
            _wallWidthFieldMm = mm
        End If
    End Sub

    ' Applies the stored grid snap distance, scaled to drawing units.
    Friend Sub ApplyGridSnapDistance()
        If ActiveDoc Is Nothing Then Return
        ' 0.1 is used when the registry value is missing or cannot be read.
        Dim d As Double = 0.1
        Try
            Dim reg As RegistryKey = ElectricalOMCommon.Functions.getRegistryKey("PlanDesign")
            If reg.GetValue(CStr(8)) IsNot Nothing Then d = CDbl(reg.GetValue(CStr(8)))
        Catch ex As Exception
        End Try
        ' With a factor of 1000, a stored 0.1 becomes a snap spacing of 100.
        ActiveDoc.SnapSpaceX = d * UnitFactor
        ActiveDoc.SnapSpaceY = d * UnitFactor
    End Sub

    ' Scales the unit dependent drawing defaults (cloud distance, fillet
    ' radius, grid snap) to the current unit.
    Private Sub ApplyUnitDefaults()
        Dim f As Double = UnitFactor
        ' With a factor of 1000, the cloud distance is 250 and the fillet radius is 100.
        ActiveDoc.CloudDistance = 0.25 * f
        ActiveDoc.FilletRadius = 0.1 * f
        ApplyGridSnapDistance()
    End Sub

    ' A freshly opened drawing gets its unit from the data it was saved in.
    Friend Sub ApplyUnitsAfterOpen()
        PlanUnits.ApplyStored(ActiveDoc)
        ' Defaults are rescaled for mm plans, or once after ApplyUnitsForNewPlan. The flag is
        ' cleared so a later open does not reuse it.
        If PlanUnits.IsMm(ActiveDoc) OrElse _newPlanUnitsApplied Then ApplyUnitDefaults()
        _newPlanUnitsApplied = False
        RefreshUnitUI()
    End Sub

    ' A new drawing gets the configured unit.
    Friend Sub ApplyUnitsForNewPlan()
        If NewProjectUnitsMm() Then
            ConvertUnits(True, False, Nothing)
            ' Read and cleared by ApplyUnitsAfterOpen.
            _newPlanUnitsApplied = True
        End If
    End Sub
End Class
