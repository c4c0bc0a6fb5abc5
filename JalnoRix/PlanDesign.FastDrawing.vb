' Speeds up plan drawing and selection feedback by hooking the document's events. On each model
' draw, the scene handler draws a cached list of figures that are not deleted and not on a frozen
' layer, narrowed by a spatial index query on the view rectangle where possible. The cache is
' rebuilt when `_dsDirty` is set or the layer snapshot no longer matches. During a
' transform-selection drag, the action's selection is swapped for an empty one and a prerendered
' bitmap or a dashed box is drawn instead. The original selection is put back when the action
' changes or ends. Rectangle-pick previews are searched on posted calls, throttled by how long the
' last search took, and several posted calls clear one-shot flags so bursts of work collapse into
' one run.
Imports System.Reflection
Imports MiviTro.Actions
Imports MiviTro.Generics
Imports MiviTro.Geometry
Imports MiviTro.Render
Imports MiviTro.Professional.CommandActions
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports ElectricalOMCommon

Partial Public Class PlanDesign
    Inherits UserControl
    Implements IViewportHost


    ''' <summary>
    ''' Changes the render mode with undo recording suspended, so the switch is not recorded as an
    ''' undo step. `PopEnable` sits in `Finally`, so the earlier undo state comes back even if a
    ''' setter throws.
    ''' </summary>
    Friend Sub ApplyFastDrawing()
        If ActiveDoc Is Nothing Then Return
        ActiveDoc.UndoHistory.PushEnable(False)
        Try
            If ActiveDoc.Model IsNot Nothing Then ActiveDoc.Model.RenderMode = vdRender.Mode.Wire2d
            ActiveDoc.RenderMode = vdRender.Mode.Wire2d
        Finally
            ActiveDoc.UndoHistory.PopEnable()
        End Try
        InvalidateDrawScene()
    End Sub

    ''' <summary>
    ''' Only raises the flag; the next `OnDrawScene` rebuilds the cached figure list.
    ''' </summary>
    Friend Sub InvalidateDrawScene()
        _dsDirty = True
    End Sub

    Private Sub _dsAfterAddItem(ByVal obj As Object) Handles ActiveDoc.OnAfterAddItem
        _dsDirty = True
    End Sub

    Private Sub _dsAfterModifyObject(ByVal sender As Object, ByVal propertyname As String) Handles ActiveDoc.OnAfterModifyObject
        ' Only these properties change which figures belong in the cache. Other edits are picked
        ' up because cached figures are drawn live.
        If propertyname = "Layer" OrElse propertyname = "Frozen" OrElse propertyname = "Deleted" Then _dsDirty = True
    End Sub

    ''' <summary>
    ''' Clears `PanUserFlag` for the current scroll and restores the saved value on a posted call
    ''' once pending messages are handled. `_dsPanRestore` keeps only one restore pending at a time.
    ''' </summary>
    Private Sub _dsScroll(ByVal sender As Object, ByRef cx As Double, ByRef cy As Double, ByRef cancel As Boolean) Handles ActiveDoc.OnScroll
        Dim GlobalProperties As vdRenderGlobalProperties
        Dim PanFlags As vdRenderGlobalProperties.PanUserFlags
        If ActiveDoc Is Nothing Then Return
        GlobalProperties = ActiveDoc.GlobalRenderProperties
        ' `BeginInvoke` needs a window handle, so without one the flag is left alone rather than
        ' cleared with no way to restore it.
        If GlobalProperties IsNot Nothing AndAlso GlobalProperties.PanUserFlag <> vdRenderGlobalProperties.PanUserFlags.None AndAlso Not _dsPanRestore AndAlso IsHandleCreated Then
            PanFlags = GlobalProperties.PanUserFlag
            GlobalProperties.PanUserFlag = vdRenderGlobalProperties.PanUserFlags.None
            _dsPanRestore = True
            BeginInvoke(New Action(Sub()
                                       GlobalProperties.PanUserFlag = PanFlags
                                       _dsPanRestore = False
                                   End Sub))
        End If
    End Sub

    ''' <summary>
    ''' An undo or redo store can touch any property, so the cache is rebuilt on the next draw.
    ''' </summary>
    Private Sub _dsAfterUndoStoreValue(ByVal sender As Object, ByVal isRedo As Boolean, ByVal propObject As Object, ByVal propName As String, ByVal value As Object) Handles ActiveDoc.OnAfterUndoStoreValue
        _dsDirty = True
    End Sub

    ''' <summary>
    ''' Returning early leaves `cancel` False, so the library draws the scene itself. Only the plain
    ''' model case is taken over here, and it ends by setting `cancel` True.
    ''' </summary>
    Private Sub _dsDrawScene(ByVal sender As Object, ByVal render As vdRender, ByVal entities As vdEntities, ByVal sections As vdSectionClips, ByVal lights As vdLights, ByVal FireMeterProgress As Boolean, ByRef status As vdRender.DrawStatus, ByRef cancel As Boolean) Handles ActiveDoc.OnDrawScene
        Dim d = ActiveDoc
        ' Only the model's own entity collection is handled; any other collection passed in goes
        ' to the default drawing.
        If d Is Nothing OrElse entities Is Nothing OrElse d.Model Is Nothing OrElse CObj(entities) IsNot d.Model.Entities Then Return
        If isPrinting(render) Then Return
        If d.ActiveView IsNot Nothing Then Return
        If render.SectionClips IsNot Nothing AndAlso render.SectionClips.Count > 0 Then Return
        ' The value is read by reflection from the document. If the field could not be found, or
        ' it holds anything, the default path runs.
        If _dsCheckFigureVisibilityEx Is Nothing OrElse _dsCheckFigureVisibilityEx.GetValue(d) IsNot Nothing Then Return
        Dim layers = d.Layers, lc = layers.Count
        ' The snapshot is stale if the layer count differs or any slot holds another layer or a
        ' changed Frozen value. For example, with 5 layers, freezing layer 3 turns `_dsFrozen(3)`
        ' False against `l.Frozen` True, so relayout is set.
        Dim relayout = _dsLayers Is Nothing OrElse _dsLayers.Length <> lc
        If Not relayout Then
            For Li = 0 To lc - 1
                Dim l = layers(Li)
                If l IsNot _dsLayers(Li) OrElse (l IsNot Nothing AndAlso l.Frozen <> _dsFrozen(Li)) Then
                    relayout = True
                    Exit For
                End If
            Next
        End If
        If _dsDirty OrElse relayout OrElse _dsList Is Nothing OrElse CObj(entities) IsNot _dsEntities OrElse entities.Count <> _dsCount Then
            ' With zero layers, `ReDim` to `-1` gives empty arrays, so the next draw compares a
            ' length of 0 with a count of 0.
            ReDim _dsLayers(lc - 1) : ReDim _dsFrozen(lc - 1)
            For Li = 0 To lc - 1
                Dim l = layers(Li) : _dsLayers(Li) = l : _dsFrozen(Li) = (l IsNot Nothing AndAlso l.Frozen)
            Next
            Dim ec = entities.Count, arr = New vdArray(Of vdFigure)()
            For i = 0 To ec - 1
                Dim f = entities(i)
                ' Null and deleted figures are left out. Figures with no layer are kept, and only
                ' a frozen layer excludes one.
                If f Is Nothing OrElse f.Deleted Then Continue For
                Dim l = f.Layer
                If l IsNot Nothing AndAlso l.Frozen Then Continue For
                arr.AddItem(f)
            Next
            ' The collection reference and count are stored too, so additions that raise no event
            ' still force a rebuild through the count check.
            _dsList = arr : _dsEntities = entities : _dsCount = ec : _dsDirty = False
        End If
        Dim hits As Integer() = Nothing, hitCount As Integer = 0
        ' Any exception in the index path sets `_dsIndexOff` for good. Drawing then scans the
        ' whole list, and the window and box tests below are skipped as well.
        If Not _dsIndexOff AndAlso PlanSceneIndex.Usable Then
            Try
                Dim vx1, vy1, vx2, vy2 As Double
                If PlanSceneIndex.ViewRect(render, vx1, vy1, vx2, vy2) Then
                    ' The index is rebuilt only when `Check` rejects it against the current list,
                    ' so an unchanged cache reuses the built index.
                    If _dsIndex Is Nothing OrElse Not _dsIndex.Check(_dsList) Then _dsIndex = PlanSceneIndex.Build(_dsList)
                    ' Only the first `hitCount` entries of `hits` are valid; `Figure(hits(k))`
                    ' maps each back to its figure.
                    hits = _dsIndex.Query(vx1, vy1, vx2, vy2, hitCount)
                End If
            Catch ex As Exception
                _dsIndexOff = True : _dsIndex = Nothing : hits = Nothing
            End Try
        End If
        ' When a window-select rectangle is active, figures whose box is not fully inside it are
        ' skipped, not drawn.
        Dim winSet As Boolean = False, wl As Double, wb As Double, wr As Double, wt As Double
        If Not _dsIndexOff Then winSet = PlanSceneIndex.WindowSelectRect(render, wl, wb, wr, wt)
        Dim bxSet As Boolean = False, bxl As Double, bxb As Double, bxr As Double, bxt As Double
        If Not _dsIndexOff Then bxSet = PlanSceneIndex.SelectBoxRect(render, bxl, bxb, bxr, bxt)
        Dim drawResult = vdRender.DrawStatus.Successed
        ' Collects the figures actually drawn, so the edge and blending passes touch only those.
        Dim ng = New vdArray(Of vdFigure)()
        If hits IsNot Nothing Then
            For k = 0 To hitCount - 1
                Dim ent = _dsIndex.Figure(hits(k))
                If ent Is Nothing OrElse ent.visibility = vdFigure.VisibilityEnum.Invisible OrElse Not ent.IsVisible() Then Continue For
                ' When input is waiting, drawing stops with Break so the view stays responsive;
                ' the library can then draw again. The visibility test runs first, so hidden
                ' figures never cause a break.
                If drawResult = vdRender.DrawStatus.Break OrElse Not render.IsMessageQueEmpty() Then drawResult = vdRender.DrawStatus.Break : Exit For
                If winSet AndAlso Not PlanSceneIndex.BoxInside(ent, wl, wb, wr, wt) Then Continue For
                ' A figure for which `IsXrefInBox` holds is handed to `SelectByBox` instead of
                ' being drawn, and that call's status becomes the running result.
                If bxSet AndAlso PlanSceneIndex.IsXrefInBox(ent, bxl, bxb, bxr, bxt) Then drawResult = PlanSceneIndex.SelectByBox(render, ent) : Continue For
                If Not render.IsBoundaryClip(ent.BoundingBox) Then Continue For
                ' The status of the latest draw carries forward: a `Break` returned here ends the
                ' loop at the next visible figure.
                drawResult = ent.Draw(render) : ng.AddItem(ent)
            Next
        Else
            ' Same per-figure steps as the index branch, but over the whole cached list.
            For Each ent As vdFigure In _dsList
                If ent Is Nothing OrElse ent.visibility = vdFigure.VisibilityEnum.Invisible OrElse Not ent.IsVisible() Then Continue For
                If drawResult = vdRender.DrawStatus.Break OrElse Not render.IsMessageQueEmpty() Then drawResult = vdRender.DrawStatus.Break : Exit For
                If winSet AndAlso Not PlanSceneIndex.BoxInside(ent, wl, wb, wr, wt) Then Continue For
                If bxSet AndAlso PlanSceneIndex.IsXrefInBox(ent, bxl, bxb, bxr, bxt) Then drawResult = PlanSceneIndex.SelectByBox(render, ent) : Continue For
                If Not render.IsBoundaryClip(ent.BoundingBox) Then Continue For
                drawResult = ent.Draw(render) : ng.AddItem(ent)
            Next
        End If
        ' Edge rendering, when the render starts it, redraws only the figures drawn above.
        If render.StartEdgeRender() Then
            For Each ent As vdFigure In ng
                ent.Draw(render)
            Next
            render.StopEdgeRender()
        End If
        If render.StartBlendingRender() Then
            ' Figures are sorted by z order, and each is drawn twice: first in blend mode, then
            ' normally.
            For Each ent As vdFigure In vdEntities.getSortedZorder(render, ng)
                render.SetBlendDrawMode(True) : ent.Draw(render) : render.SetBlendDrawMode(False) : ent.Draw(render)
            Next
            render.StopBlendingRender()
        End If
        ng.RemoveAll()
        status = drawResult
        ' Tells the library the scene is complete, so it skips its own entity pass.
        cancel = True
    End Sub

    ''' <summary>
    ''' Marks the project unsaved by setting `IsSave` to "*". Repeat calls within one message burst
    ''' return at once. A write within 1000 ms of the last one is also skipped when the reflected
    ''' getter still returns the value read right after that write.
    ''' </summary>
    Friend Sub MarkProjectChanged()
        If _main Is Nothing Then Return
        If _markBurst AndAlso _markOwner Is _main Then Return
        _markBurstBegin()
        If _markOwner IsNot _main Then
            ' A different `_main` resets the cached getter and timing, so the delegate is always
            ' bound to the current owner.
            _markOwner = _main : _markGet = Nothing : _markSeen = Nothing : _markTick = Long.MinValue
            Try
                Dim p = _main.GetType().GetProperty("isSave", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                Dim m = If(p Is Nothing, Nothing, p.GetGetMethod(True))
                ' The property is looked up case-insensitively at any visibility. It is used only
                ' if its getter returns `String`, and is then bound to `_main` as a `Func(Of
                ' String)`.
                If m IsNot Nothing AndAlso m.ReturnType Is GetType(String) Then _markGet = CType([Delegate].CreateDelegate(GetType(Func(Of String)), _main, m), Func(Of String))
            Catch
                _markGet = Nothing
            End Try
        End If
        ' Converts ticks to milliseconds. For example, a `Frequency` of 10,000,000 gives a divisor
        ' of 10,000, so 25,000,000 ticks become 2500.
        Dim now = Stopwatch.GetTimestamp() \ (Stopwatch.Frequency \ 1000)
        ' `_markSeen` is tested before the subtraction. It is Nothing whenever `_markTick` still
        ' holds `Long.MinValue`, so that start value is never subtracted.
        If _markGet IsNot Nothing AndAlso _markSeen IsNot Nothing AndAlso now - _markTick < 1000L Then
            Dim v As String = Nothing
            Try
                v = _markGet()
            Catch
            End Try
            If v = _markSeen Then Return
        End If
        _main.IsSave = "*"
        _markTick = now
        If _markGet IsNot Nothing Then
            Try
                _markSeen = _markGet()
            Catch
                _markSeen = Nothing
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Opens a burst that lasts until the posted call runs. The reset is posted before the flag is
    ''' set, so if `BeginInvoke` throws, the flag stays False and later calls are not suppressed
    ''' forever.
    ''' </summary>
    Private Sub _markBurstBegin()
        If Not IsHandleCreated Then Return
        Try
            BeginInvoke(New Action(Sub() _markBurst = False))
            _markBurst = True
        Catch
            _markBurst = False
        End Try
    End Sub

    Private Sub _dpActionDraw(ByVal sender As Object, ByVal action As Object, ByVal isHideMode As Boolean, ByRef cancel As Boolean) Handles ActiveDoc.OnActionDraw
        If isHideMode OrElse cancel OrElse _dpOff Then Return
        Dim a = TryCast(action, ActionGetTranfromSelection) : If a Is Nothing Then Return
        Try
            ' A new action instance starts a fresh drag; `_dpStart` decides whether the fast
            ' preview applies.
            If CObj(a) IsNot _dpAction Then _dpStart(a)
            If Not _dragActive Then Return
            Dim i = a.Render, m = ActiveDoc.World2ViewMatrix, p = If(a.OrthoPoint, a.MouseLocation)
            If i Is Nothing OrElse m Is Nothing OrElse a.ReferencePoint Is Nothing OrElse p Is Nothing Then Return
            ' The drag offset is measured in view coordinates, from the reference point to the
            ' ortho point, or to the mouse when no ortho point is set.
            Dim r = m.Transform(a.ReferencePoint), q = m.Transform(p), dx = q.x - r.x, dy = q.y - r.y
            If _dpBoxOnly Then
                Dim vw = ActiveDoc.View2WorldMatrix
                ' Mapping both the origin and the offset through `View2World` and subtracting
                ' cancels the translation part, leaving a world displacement for the box.
                Dim o = vw.Transform(New gPoint(0, 0, 0)), d = vw.Transform(New gPoint(dx, dy, 0))
                Dim box = New Box(_dpSelBox), tr = New Matrix() : tr.TranslateMatrix(d.x - o.x, d.y - o.y, d.z - o.z) : box.TransformBy(tr)
                Dim rc = New vdPolyline(ActiveDoc) : rc.VertexList.Add(box.Min) : rc.VertexList.Add(box.UpperLeft) : rc.VertexList.Add(box.Max) : rc.VertexList.Add(box.LowerRight)
                rc.Flag = VdConstPlineFlag.PlFlagCLOSE : rc.LineType = ActiveDoc.LineTypes.DPIDash : rc.PenColor = New vdColor(i.GlobalProperties.GripColor) : rc.Update() : rc.Draw(i)
            Else
                If _dpImage Is Nothing Then Return
                ' The bitmap's view box is moved by the offset, so the image follows the cursor.
                Dim t = New Matrix() : t.TranslateMatrix(_dragViewBox.Min.x + dx, _dragViewBox.Min.y + dy, 0)
                i.PushPenstyle(New vdGdiPenStyle(Color.White, 255)) : i.PushToViewMatrix() : i.PushMatrix(t) : i.DrawImage(_dpImage, _dpImage, _dragViewBox.Width, _dragViewBox.Height) : i.PopMatrix() : i.PopMatrix() : i.PopPenstyle()
            End If
        Catch ex As Exception
            ' Any failure turns the preview off for this control and gives the action back its
            ' original selection.
            _dpOff = True : _dpRestore() : _dpFree()
        End Try
    End Sub

    Private Sub _dpStart(ByVal a As ActionGetTranfromSelection)
        _dpRestore() : _dpFree() : _dpAction = a
        ' The fast preview runs only when the reflected parameter field reads 0 and the selection
        ' has figures. The render must also have a positive size, no perspective and a view
        ' direction along Z.
        If _dpSelField Is Nothing OrElse _dpParamField Is Nothing OrElse CInt(_dpParamField.GetValue(a)) <> 0 Then Return
        Dim s = TryCast(_dpSelField.GetValue(a), vdSelection) : If s Is Nothing OrElse s.Count = 0 Then Return
        Dim r = ActiveDoc.ActiveRender : If r Is Nothing OrElse r.Width <= 0 OrElse r.Height <= 0 OrElse r.PerspectiveMod = vdRender.VdConstPerspectiveMod.PerspectON Then Return
        Dim vd = r.ViewDir : If vd Is Nothing OrElse Math.Abs(vd.x) > 1.0E-9R OrElse Math.Abs(vd.y) > 1.0E-9R Then Return
        ' More than `DragPictureLimit` figures falls back to the dashed bounding box.
        _dpSelBox = s.GetBoundingBox() : _dpBoxOnly = (s.Count > DragPictureLimit)
        If Not _dpBoxOnly Then
            ' The bitmap gets half a view of margin on every side. For example, an 800×600 render
            ' gives margins of 400 and 300 and a 1600×1200 bitmap.
            Dim w = r.Width, h = r.Height, marginX = w \ 2, marginY = h \ 2, bw = w + 2 * marginX, bh = h + 2 * marginY
            Dim t = Color.FromArgb(255, 1, 2, 3)
            Dim b = New Bitmap(bw, bh, BitmapWrapper.DefaultPixelFormat), g = Graphics.FromImage(b)
            Try
                ' `ViewSize` is scaled by `bh/h`, which is 2 here, so the larger bitmap keeps the
                ' screen's scale.
                Dim mr = New MultiRender() : mr.RenderMode = vdRender.Mode.Wire2d : mr.MatchProperties(r) : mr.Display = vdRender.DisplayMode.SCREEN : mr.UpperLeft = New Point(0, 0) : mr.Width = bw : mr.Height = bh : mr.ViewSize = ActiveDoc.ViewSize * bh / h : mr.ViewCenter = New gPoint(ActiveDoc.ViewCenter) : mr.Palette = ActiveDoc.Palette.AsSystemPalette() : mr.MemoryBitmap = b : mr.graphics = g : mr.Init()
                mr.StartDraw(True)
                If mr.Started Then
                    mr.Clear(t) : _dpDrawing = True
                    Try
                        s.Draw(mr, ActiveDoc.Lights)
                    Finally
                        _dpDrawing = False
                    End Try
                    mr.EndDraw()
                End If
                mr.Refresh(g, 0, 0) : mr.graphics = Nothing
            Finally
                g.Dispose()
            End Try
            ' The clear colour `t` is set as the transparency, so only the drawn figures show over
            ' the scene.
            Dim im = New ImageBind() : im.SelectImage(b) : im.Transparency = t : im.InterpolationMode = ImageBind.ImageInterpolationMode.NearestNeighbor : _dpImage = im
            ' Maps the pixel rectangle, margins included, to view coordinates for placing the
            ' image.
            Dim v = r.Pixel2ViewMatrix : _dragViewBox = New Box(v.Transform(New gPoint(-marginX, -marginY, 0)), v.Transform(New gPoint(w + marginX, h + marginY, 0)))
        End If
        ' The action's selection is replaced by an empty, unregistered one, and the original is
        ' kept for `_dpRestore`.
        Dim sel = New vdSelection() : sel.SetUnRegisterDocument(ActiveDoc) : _dpSelField.SetValue(a, sel) : _dpSelOriginal = s : _dragActive = True
    End Sub

    ''' <summary>
    ''' Errors while restoring are swallowed, and the drag state is cleared either way.
    ''' </summary>
    Private Sub _dpRestore()
        Try
            If _dpAction IsNot Nothing AndAlso _dpSelOriginal IsNot Nothing AndAlso _dpSelField IsNot Nothing Then _dpSelField.SetValue(_dpAction, _dpSelOriginal)
        Catch
        End Try
        _dpSelOriginal = Nothing : _dragActive = False
    End Sub

    Private Sub _dpFree()
        If _dpImage IsNot Nothing Then
            Try
                _dpImage.Dispose()
            Catch
            End Try
            _dpImage = Nothing
        End If
    End Sub

    Private Sub _dpActionEnd(ByVal sender As Object, ByVal actionName As String) Handles ActiveDoc.ActionEnd
        If _dpAction Is Nothing Then Return
        ' An ending action clears the drag only when the overall active action is no longer the
        ' dragged one.
        If ActiveDoc Is Nothing OrElse ActiveDoc.ActionLayout Is Nothing OrElse CObj(ActiveDoc.ActionLayout.OverAllActiveAction) IsNot _dpAction Then _dpRestore() : _dpFree() : _dpAction = Nothing
    End Sub

    ''' <summary>
    ''' Coalesces redraw requests into one posted redraw. Without a window handle, it redraws at
    ''' once.
    ''' </summary>
    Friend Sub RedrawLater()
        If _redrawLaterPosted OrElse Not IsHandleCreated Then
            If Not IsHandleCreated Then ActiveDoc.Redraw(True)
        Else
            _redrawLaterPosted = True
            BeginInvoke(New Action(Sub()
                                       _redrawLaterPosted = False
                                       If ActiveDoc IsNot Nothing Then ActiveDoc.Redraw(True)
                                   End Sub))
        End If
    End Sub

    Private Sub _pvActionDraw(ByVal sender As Object, ByVal action As Object, ByVal isHideMode As Boolean, ByRef cancel As Boolean) Handles ActiveDoc.OnActionDraw
        ' `_pvBusy` stops the handler from re-entering itself while it runs.
        If isHideMode OrElse cancel OrElse _pvOff OrElse _pvBusy Then Return
        Dim a = TryCast(action, ActionGetRectFromPointSelectDCS) : If a Is Nothing Then Return
        _pvBusy = True
        Try
            If CObj(a) IsNot _pvAction Then _pvAction = a : _previewSelection = Nothing : _pvKey = Nothing : _pvLastMs = 0.0R
            Dim key = _pvWindowKey(a) : If key Is Nothing Then Return
            ' The last found preview is drawn on every frame, even while a new search is pending.
            If _previewSelection IsNot Nothing AndAlso _previewSelection.Count > 0 Then _pvDraw(a.Render, _previewSelection)
            If Not _pvSameKey(key, _pvKey) AndAlso Not _pvRedrawing AndAlso IsHandleCreated Then
                ' After a slow search, searching waits until the window has been still for the
                ' rest interval. Otherwise one search is posted, unless one is already pending.
                If _pvLastMs > PvSlowMs Then
                    _pvPending = a : _pvRestartRestTimer()
                ElseIf _pvPending Is Nothing Then
                    _pvPending = a : BeginInvoke(New Action(AddressOf _pvSearch))
                End If
            End If
        Catch ex As Exception
            _pvOff = True : _previewSelection = Nothing
        Finally
            _pvBusy = False
        End Try
    End Sub

    Private Sub _pvSearch()
        Dim a = _pvPending : _pvPending = Nothing
        If a Is Nothing OrElse _pvOff OrElse ActiveDoc Is Nothing Then Return
        Try
            If ActiveDoc.ActionLayout Is Nothing OrElse CObj(ActiveDoc.ActionLayout.OverAllActiveAction) IsNot a Then Return
            ' `_pvRedrawing` is set while the action redraws, so the draw events it raises do not
            ' schedule another search. The elapsed time drives the throttle above.
            Dim sw As Stopwatch = Stopwatch.StartNew() : _pvSelection(a) : _pvRedrawing = True
            Try
                a.Draw()
            Finally
                _pvRedrawing = False
            End Try
            _pvLastMs = sw.Elapsed.TotalMilliseconds
        Catch ex As Exception
            _pvOff = True : _previewSelection = Nothing
        End Try
    End Sub

    Private Sub _pvRestartRestTimer()
        ' The timer and its handler are created once; `Stop` then `Start` restarts the countdown
        ' on each window change.
        If _pvRestTimer Is Nothing Then _pvRestTimer = New Timer() With {.Interval = PvRestMs} : AddHandler _pvRestTimer.Tick, AddressOf RunPendingSearch
        _pvRestTimer.Stop() : _pvRestTimer.Start()
    End Sub

    ''' <summary>
    ''' The rest timer's tick: the window has been still for PvRestMs, so the pending search runs once.
    ''' </summary>
    Private Sub RunPendingSearch(ByVal sender As Object, ByVal e As EventArgs)
        ' Stopped first, so the search runs once per rest and not again on later ticks.
        _pvRestTimer.Stop()
        _pvSearch()
    End Sub

End Class
