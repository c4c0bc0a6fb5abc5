' Handles the plan viewports of a drawing: creating them, editing their source page, centre and
' scale, zooming one with Ctrl+wheel, offering their context menu, and exploding them into plain
' entities. Attach sets the shared PlanViewport resolvers and registers the instance in a static
' weak list, so a viewport can reach the host of its own document. Every command goes through _h,
' which is the assigned host or, when Host is unset, a fresh SingleDrawingHost over the attached
' document. Each edit is wrapped in one undo group and ends with a redraw and
' ViewportContentChanged. A 100 ms timer redraws whenever the selection or grip-drag state of
' viewports changes.
Option Strict On
Option Explicit On
Imports MiviTro.Geometry
Imports MiviTro.Actions
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.Control
Imports MiviTro.Professional.UndoRedo
Imports MiviTro.Professional.Actions
Imports MiviTro.Professional.ActionUtilities
Imports MiviTro.Professional.CommandActions
Imports CustomVDFObjects.Plan

Public Class ViewportCommands

    ''' <summary>
    ''' Used only to find a dialog owner form when the control has no form of its own.
    ''' </summary>
    Private ReadOnly _commands As DrawingCommands
    ''' <summary>
    ''' Optional host; when Nothing, _h supplies a SingleDrawingHost and _base_MouseUp shows the
    ''' context menu itself.
    ''' </summary>
    Private _host As IViewportHost
    ''' <summary>
    ''' Set by Attach and cleared by Detach; a Nothing value also makes _registry drop this instance
    ''' from the shared list.
    ''' </summary>
    Private WithEvents _doc As vdDocument
    Private WithEvents _base As MiviTroBaseControl
    ''' <summary>
    ''' Created on the first start and disposed only by Detach; a destroyed handle merely stops it
    ''' so a new handle can restart it.
    ''' </summary>
    Private WithEvents _fadeTimer As System.Windows.Forms.Timer
    ''' <summary>
    ''' The items this instance last inserted into a caller's menu, kept so the next AddMenuItems
    ''' call can remove and dispose them.
    ''' </summary>
    Private ReadOnly _menuOwnItems As New List(Of System.Windows.Forms.ToolStripItem)
    ''' <summary>
    ''' The last snapshot from _currentFadeState; the timer redraws only when a new snapshot differs
    ''' from it.
    ''' </summary>
    Private _fadeState As String = ""

    ' ===== Ctrl+wheel zoom of a selected viewport (about the cursor) =====
    Private _zoomLast As DateTime
    ''' <summary>
    ''' Zoom factor per wheel notch of 120 delta units, raised to the notch count in
    ''' _base_vdMouseWheel.
    ''' </summary>
    Private Const ZoomStep As Double = 1.1
    ''' <summary>
    ''' Prefix of the Xprop mark set on a zoom undo entry, followed by the viewport handle, so later
    ''' notches on the same viewport can be recognised as continuing it.
    ''' </summary>
    Private Const ZoomUndoTag As String = "ViewportZoom:"

    ''' <summary>
    ''' Weak references, so a registered instance that is no longer referenced elsewhere can still
    ''' be collected; lookups prune dead entries.
    ''' </summary>
    Private Shared ReadOnly _all As New List(Of WeakReference(Of ViewportCommands))

    Friend Sub New(commands As DrawingCommands)
        _commands = commands
    End Sub

    Public Property Host As IViewportHost
        Get
            Return _host
        End Get
        Set(value As IViewportHost)
            _host = value
        End Set
    End Property

    ''' <summary>
    ''' A new SingleDrawingHost is built on every access when no host is set, so no state survives
    ''' between calls through it.
    ''' </summary>
    Private ReadOnly Property _h As IViewportHost
        Get
            If _host IsNot Nothing Then Return _host
            Return New SingleDrawingHost(_doc)
        End Get
    End Property

    Friend Sub Attach(doc As vdDocument, base As MiviTroBaseControl)
        ' These resolvers are Shared on PlanViewport and are overwritten by every Attach; they
        ' stay correct for several documents because each resolver looks up the instance by the
        ' document of the page or viewport it receives.
        PlanViewport.VisibleLayersResolver =
            AddressOf ViewportCommands._shownLayersOf
        PlanViewport.PartLayersResolver =
            AddressOf ViewportCommands._partLayersOf
        PlanViewport.Exploder = AddressOf ExplodeViewport
        PlanViewport.PageResolver = AddressOf ViewportCommands._pageOfKey
        PlanViewport.PageKeyOf = AddressOf ViewportCommands._keyOfPage
        ' The document must be set before _register, because _registry treats an entry whose _doc
        ' is Nothing as detached and removes it.
        _doc = doc : _base = base
        ViewportCommands._register(Me)
        ' If the handle does not exist yet, _base_HandleCreated starts the timer later.
        If _base IsNot Nothing AndAlso _base.IsHandleCreated AndAlso Not _base.IsDisposed Then _startFadeTimer()
    End Sub

    Friend Sub Detach()
        _stopFadeTimer(True)
        ' Clearing _doc before calling _registry(Nothing) makes that call prune this instance from
        ' the shared list, along with any dead references; with a Nothing argument it returns no
        ' match.
        _doc = Nothing : _base = Nothing : _host = Nothing
        ViewportCommands._registry(Nothing)
    End Sub

    Private Sub _startFadeTimer()
        ' The timer is created once and reused across handle recreation; 100 ms sets how often the
        ' selection snapshot is polled.
        If _fadeTimer Is Nothing Then _fadeTimer = New System.Windows.Forms.Timer With {.Interval = 100}
        _fadeTimer.Start()
    End Sub

    Private Sub _stopFadeTimer(dispose As Boolean)
        If _fadeTimer IsNot Nothing Then
            _fadeTimer.Stop()
            ' Both statements belong to the single-line If: the timer is disposed and dropped only
            ' when dispose is True.
            If dispose Then _fadeTimer.Dispose() : _fadeTimer = Nothing
        End If
    End Sub

    Private Sub _base_HandleCreated(sender As Object, e As EventArgs) Handles _base.HandleCreated
        _startFadeTimer()
    End Sub

    Private Sub _base_HandleDestroyed(sender As Object, e As EventArgs) Handles _base.HandleDestroyed
        ' The timer is stopped but kept, so a recreated handle restarts the same timer.
        _stopFadeTimer(False)
    End Sub

    Private Sub _base_Disposed(sender As Object, e As EventArgs) Handles _base.Disposed
        Detach()
    End Sub

    ' =================================================================
    ' plan-viewport resolvers
    ' =================================================================

    Private Shared Sub _register(v As ViewportCommands)
        ' Adding the same instance twice is avoided: Attach may be called again on an attached
        ' instance, and a duplicate weak reference would only lengthen every lookup.
        SyncLock _all
            For Each wr As WeakReference(Of ViewportCommands) In _all
                Dim t As ViewportCommands = Nothing
                If wr.TryGetTarget(t) AndAlso t Is v Then Return
            Next
            _all.Add(New WeakReference(Of ViewportCommands)(v))
        End SyncLock
    End Sub

    Private Shared Function _registry(doc As vdDocument) As ViewportCommands
        Dim r As ViewportCommands = Nothing
        SyncLock _all
            ' Walks backwards so RemoveAt does not shift entries still to be visited; the first
            ' match met is the most recently registered instance for that document.
            For i As Integer = _all.Count - 1 To 0 Step -1
                Dim t As ViewportCommands = Nothing
                ' Entries whose target was collected or whose instance was detached are removed
                ' during every lookup.
                If Not _all(i).TryGetTarget(t) OrElse t._doc Is Nothing Then _all.RemoveAt(i) : Continue For
                If r Is Nothing AndAlso doc IsNot Nothing AndAlso t._doc Is doc Then r = t
            Next
        End SyncLock
        Return r
    End Function

    Private Shared Function _shownLayersOf(page As vdLayer) As IEnumerable(Of String)
        ' An empty list rather than Nothing is returned here, while _partLayersOf returns Nothing
        ' in the same cases.
        If page Is Nothing Then Return New List(Of String)
        Dim inst As ViewportCommands = _registry(page.Document)
        If inst Is Nothing Then Return New List(Of String)
        Return inst._h.ViewportShownLayers(page)
    End Function

    Private Shared Function _partLayersOf(page As vdLayer) As IEnumerable(Of String)
        If page Is Nothing Then Return Nothing
        Dim inst As ViewportCommands = _registry(page.Document)
        If inst Is Nothing Then Return Nothing
        Return inst._h.ViewportPartLayers(page)
    End Function

    Private Shared Function _pageOfKey(vp As PlanViewport) As vdLayer
        ' An empty key is rejected before any host lookup; SingleDrawingHost always gives an empty
        ' key, so its viewports never resolve a page through this path.
        If vp Is Nothing OrElse String.IsNullOrEmpty(vp.SourcePageKey) Then Return Nothing
        Dim inst As ViewportCommands = _registry(vp.Document)
        If inst Is Nothing Then Return Nothing
        Return inst._h.ViewportPageOfKey(vp.SourcePageKey)
    End Function

    Private Shared Function _keyOfPage(page As vdLayer) As String
        If page Is Nothing Then Return ""
        Dim inst As ViewportCommands = _registry(page.Document)
        If inst Is Nothing Then Return ""
        Return inst._h.ViewportPageKey(page)
    End Function

    ' ===== The settings / centre forms =====

    Private ReadOnly Property _owner As System.Windows.Forms.IWin32Window
        Get
            ' Prefers the form hosting the drawing control and otherwise falls back to the
            ' commands object; the result can still be Nothing, and ShowDialog then uses no
            ' explicit owner.
            Dim f As System.Windows.Forms.Form = Nothing
            If _base IsNot Nothing Then
                f = _base.FindForm()
            End If
            If f Is Nothing Then f = _commands.FindForm()
            Return f
        End Get
    End Property

    '''<summary> Adds a plan viewport onto the open sketch. The source page / layers come from the host. </summary>
    Public Sub AddViewport()
        Dim doc As vdDocument = _doc
        If doc Is Nothing Then Exit Sub
        Dim h As IViewportHost = _h
        ' Checked before the page list is read, so a host that refuses to start shows no dialog.
        If Not h.ViewportCanStart Then Exit Sub
        Dim openPage As vdLayer = h.ViewportOpenPage()
        Dim pages = h.ViewportPages()
        If pages.Count = 0 Then Exit Sub

        ' The dialog opens on the open page with shape 0, the rectangle, and scale 1.0 as the
        ' starting values.
        Dim dlg As New ViewportForm(pages, openPage, 0, 1.0, True)
        ' Cancelling disposes the dialog and leaves the drawing untouched; no undo group has been
        ' opened yet.
        If dlg.ShowDialog(_owner) <> Windows.Forms.DialogResult.OK Then dlg.Dispose() : Exit Sub
        Dim srcPage As vdLayer = dlg.Page
        Dim shape As Integer = dlg.Shape
        Dim scale As Double = dlg.ViewScale
        dlg.Dispose()
        If srcPage Is Nothing Then Exit Sub

        ' The source point is picked before the outline is drawn, so cancelling the pick ends the
        ' command with nothing added.
        Dim centre As gPoint = _pickCentre(srcPage, openPage)
        If centre Is Nothing Then Exit Sub

        Dim en As Boolean = (lang = "_en")
        ' The redo stack is cleared and one named group is opened, so the whole creation undoes as
        ' a single step.
        doc.UndoHistory.ClearRedoStack()
        doc.UndoHistory.StoreUndoGroup(True, "Viewport")
        Try
            ' Shape 1 is a circle, shape 2 a polygon, and any other value a rectangle; the same
            ' codes drive _drawOutline and _fromOutline.
            Select Case shape
                Case 1 : doc.Prompt(If(en, "Viewport: centre and radius of the circle", "Παράθυρο προβολής: κέντρο και ακτίνα του κύκλου"))
                Case 2 : doc.Prompt(If(en, "Viewport: the polygon's corners (Enter to finish)", "Παράθυρο προβολής: οι κορυφές του πολυγώνου (Enter για τέλος)"))
                Case Else : doc.Prompt(If(en, "Viewport: two corners of the rectangle", "Παράθυρο προβολής: δύο γωνίες του ορθογωνίου"))
            End Select
            Dim outline As vdFigure = _drawOutline(doc, shape)
            ' Clears the prompt once drawing ends, whether an outline came back or not.
            doc.Prompt(CType(Nothing, String))
            Dim vp As PlanViewport = Nothing
            If outline IsNot Nothing Then vp = _fromOutline(doc, outline, shape)
            If vp IsNot Nothing Then
                ' The viewport goes on the host's target layer when one is given, and otherwise
                ' keeps the layer it was created with.
                Dim target As vdLayer = h.ViewportTargetLayer()
                If target IsNot Nothing Then CType(vp, vdFigure).Layer = target
                ' Both the page name and the host's page key are stored; EditSettings compares by
                ' the name, while _pageOfKey resolves through the key.
                vp.SourcePage = srcPage.Name
                vp.SourcePageKey = h.ViewportPageKey(srcPage)
                vp.SourceCentre = centre
                vp.ShownScale = scale
                ' Update runs before the viewport is added so that it enters the model already
                ' computed from its new source settings.
                CType(vp, vdShape).Update()
                doc.Model.Entities.AddItem(CType(vp, vdFigure))
            End If
        Finally
            ' Closes the undo group even when drawing or building throws, so a group is never left
            ' open.
            doc.UndoHistory.StoreUndoGroup(False, "Viewport")
        End Try
        doc.Redraw(True)
        h.ViewportContentChanged()
    End Sub

    ''' <summary>
    ''' Lets the user draw the new viewport's outline: a two-corner rectangle, a
    ''' centre + radius circle, or a polygon of at least three points. Returns the
    ''' drawn figure (model space), or Nothing if cancelled / degenerate.
    ''' </summary>
    Private Shared Function _drawOutline(doc As vdDocument, shape As Integer) As vdFigure
        ' Circle: a picked centre, then a rubber-band circle whose result is either a radius or a
        ' point on the rim.
        If shape = 1 Then
            Dim c As gPoint = Nothing
            If doc.ActionUtility.getUserPoint(c) <> StatusCode.Success OrElse c Is Nothing Then Return Nothing
            Dim got = doc.ActionUtility.getUserActionEntity(New ActionCircle(c, doc.ActiveLayOut))
            Dim r As Double
            If TypeOf got Is Double Then
                r = CDbl(got)
            ElseIf TypeOf got Is gPoint Then
                ' Given a rim point, the radius is its plan distance from the centre: a centre at
                ' (0,0) and a rim point at (3,4) give 5.
                r = CType(got, gPoint).Distance2D(c)
            Else
                Return Nothing
            End If
            ' A zero or negative radius counts as degenerate and cancels the viewport.
            If r <= 0 Then Return Nothing
            Dim cir As New vdCircle
            ' The temporary figure is built with undo recording switched off so it leaves no undo
            ' entries; PopEnable in Finally restores the previous state.
            doc.UndoHistory.PushEnable(False)
            Try
                cir.SetUnRegisterDocument(doc)
                cir.setDocumentDefaults()
                ' The centre is turned from user to world coordinates; the radius is stored
                ' unchanged.
                cir.Center = doc.User2WorldMatrix.Transform(c)
                cir.Radius = r
            Finally
                doc.UndoHistory.PopEnable()
            End Try
            Return cir
        ElseIf shape = 2 Then
            Dim poly As vdPolyline = doc.CommandAction.getUserPolyline()
            ' Fewer than three vertices cannot enclose an area, so such a polyline is treated as
            ' cancelled.
            If poly Is Nothing OrElse poly.VertexList Is Nothing OrElse poly.VertexList.Count < 3 Then Return Nothing
            Return poly
        Else
            Dim c1 As gPoint = Nothing
            If doc.ActionUtility.getUserPoint(c1) <> StatusCode.Success OrElse c1 Is Nothing Then Return Nothing
            ' Rectangle: a first corner, then a rubber-band rectangle that returns either a Vector
            ' or the opposite corner.
            Dim got = doc.ActionUtility.getUserActionEntity(New ActionRect(c1, doc.ActionLayout, Nothing))
            Dim rot As Double, dx As Double, dy As Double
            If TypeOf got Is Vector Then
                Dim v As gPoint = CType(got, Vector)
                ' A Vector result carries rotation, width and height in its x, y and z; a point
                ' result gives an unrotated rectangle from the two corners.
                rot = v.x : dx = v.y : dy = v.z
            ElseIf TypeOf got Is gPoint Then
                Dim p2 As gPoint = CType(got, gPoint)
                dx = p2.x - c1.x : dy = p2.y - c1.y
            Else
                Return Nothing
            End If
            ' A side shorter than 1e-7 in either direction makes the rectangle degenerate; a
            ' corner at (1,1) and an opposite corner at (5,1) give dy = 0 and cancel.
            If Math.Abs(dx) < 0.0000001 OrElse Math.Abs(dy) < 0.0000001 Then Return Nothing
            Dim rect As New vdRect
            doc.UndoHistory.PushEnable(False)
            Try
                rect.SetUnRegisterDocument(doc)
                rect.setDocumentDefaults()
                rect.Rotation = rot
                ' The rectangle is built in user coordinates from the first corner and then moved
                ' into world space as a whole by the User2World transform.
                rect.InsertionPoint = c1
                rect.Width = dx : rect.Height = dy
                rect.Transformby(doc.User2WorldMatrix)
                rect.Update()
            Finally
                doc.UndoHistory.PopEnable()
            End Try
            Return rect
        End If
    End Function

    ''' <summary>
    ''' Builds the PlanViewport from a drawn model-space outline (rect / circle /
    ''' polygon): the origin is the outline's centre and the vertices are stored
    ''' relative to it.
    ''' </summary>
    Private Shared Function _fromOutline(doc As vdDocument, outline As vdFigure, shape As Integer) As PlanViewport
        ' The new viewport is bound to the document; the caller adds it to the model only when a
        ' non-Nothing result comes back.
        Dim r As New PlanViewport(doc)
        r.Shape = shape
        If shape = 1 Then
            Dim cir = CType(outline, vdCircle)
            Dim ctr As gPoint = cir.Center
            If cir.Radius <= 0 OrElse ctr Is Nothing Then Return Nothing
            ' The circle's centre becomes the viewport origin, flattened to z = 0.
            CType(r, vdShape).Origin = New gPoint(ctr.x, ctr.y, 0)
            r.Radius = cir.Radius
        Else
            Dim verts As New List(Of gPoint)
            Dim raw As New gPoints
            If TypeOf outline Is vdPolyline Then
                For Each v As Vertex In CType(outline, vdPolyline).VertexList
                    ' Polygon vertices are taken with z set to 0 and then passed through the
                    ' polyline's ECS matrix into world coordinates.
                    raw.Add(New gPoint(CType(v, gPoint).x, CType(v, gPoint).y, 0))
                Next
                CType(outline, vdPolyline).ECSMatrix.Transform(raw)
            Else
                ' A figure other than a polyline, such as the drawn rectangle, contributes the
                ' four corners of its bounding box.
                Dim bb As Box = outline.BoundingBox
                raw.Add(New gPoint(bb.Min.x, bb.Min.y, 0))
                raw.Add(New gPoint(bb.Max.x, bb.Min.y, 0))
                raw.Add(New gPoint(bb.Max.x, bb.Max.y, 0))
                raw.Add(New gPoint(bb.Min.x, bb.Max.y, 0))
            End If
            For Each p As gPoint In raw
                ' Consecutive points closer than 1e-7 are merged into one.
                If verts.Count > 0 AndAlso verts(verts.Count - 1).AreEqual(p, 0.0000001) Then Continue For
                verts.Add(New gPoint(p.x, p.y, 0))
            Next
            ' A closing point that repeats the first is dropped; a closed square
            ' (0,0),(4,0),(4,2),(0,2),(0,0) keeps four vertices.
            If verts.Count > 1 AndAlso verts(0).AreEqual(verts(verts.Count - 1), 0.0000001) Then verts.RemoveAt(verts.Count - 1)
            If verts.Count < 3 Then Return Nothing
            Dim bounds As New Box
            For Each v As gPoint In verts
                bounds.AddPoint(v)
            Next
            ' Collinear points that span no width or height are rejected.
            If bounds.Width <= 0 OrElse bounds.Height <= 0 Then Return Nothing
            ' The box midpoint is the origin; for a rectangle this is its centre whatever its
            ' rotation, because a rectangle is symmetric about its centre.
            Dim cen As gPoint = bounds.MidPoint
            CType(r, vdShape).Origin = New gPoint(cen.x, cen.y, 0)
            If shape = 0 Then
                ' A rectangle is stored as a box centred on the origin. Bounds of 10 × 4 give
                ' corners (±5, ±2). A drawn rectangle gives its own sides and turns the viewport
                ' by its rotation.
                Dim hw As Double = bounds.Width / 2.0 : Dim hh As Double = bounds.Height / 2.0
                If TypeOf outline Is vdRect Then
                    Dim rc = CType(outline, vdRect)
                    hw = Math.Abs(rc.Width) / 2.0 : hh = Math.Abs(rc.Height) / 2.0
                    r.Rotation = rc.Rotation
                End If
                r.VerticesText = PlanViewport.VerticesToText(New gPoint() {
                    New gPoint(-hw, -hh), New gPoint(hw, -hh), New gPoint(hw, hh), New gPoint(-hw, hh)})
            Else
                ' Polygon vertices are stored relative to the box centre: the 4 × 2 square above
                ' has centre (2,1) and is stored as (-2,-1), (2,-1), (2,1), (-2,1).
                r.VerticesText = PlanViewport.VerticesToText((From p As gPoint In verts Select New gPoint(p.x - cen.x, p.y - cen.y, 0)))
            End If
        End If
        Return r
    End Function

    ''' <summary>
    ''' Picks the point of the source page to show at the viewport's centre. When
    ''' the source is another page than the open one, the host shows it for the pick
    ''' and the previous page and view are restored afterwards. Returns the world
    ''' point or Nothing if cancelled.
    ''' </summary>
    Private Function _pickCentre(source As vdLayer, openPage As vdLayer) As gPoint
        ' Reads the attached document directly; callers reach this method only after checking that
        ' it is set.
        Dim doc As vdDocument = _doc
        Dim h As IViewportHost = _h
        Dim en As Boolean = (lang = "_en")

        ' The current view, restored after the pick.
        Dim frozenCenter As gPoint = _
            New gPoint(doc.ViewCenter)
        Dim frozenSize As Double = doc.ViewSize

        ' Compared by reference: only a different layer object makes the host switch pages for the
        ' pick.
        Dim swapped As Boolean = (Not (source Is openPage))
        Dim centre As gPoint = Nothing
        Dim savedView As Object = Nothing
        Try
            If swapped Then
                ' The host returns an opaque state that is handed back unchanged to
                ' ViewportRestorePage; SingleDrawingHost returns Nothing and restores nothing.
                savedView = h.ViewportShowPage(source)
                doc.Redraw(True)
            End If
            doc.Prompt(If(en, "Viewport: the point of this page to show at the viewport's centre", "Παράθυρο προβολής: το σημείο της σελίδας στο κέντρο του παραθύρου"))
            Dim c As gPoint = Nothing
            Dim rez As StatusCode = doc.ActionUtility.getUserPoint(c)
            doc.Prompt(CType(Nothing, String))
            ' A failed or cancelled pick yields Nothing, which every caller treats as cancelling
            ' its command.
            If rez <> StatusCode.Success OrElse c Is Nothing Then c = Nothing
            If c IsNot Nothing Then c = doc.User2WorldMatrix.Transform(c)
            centre = c
        Finally
            ' Runs even when the pick throws; the view centre and size are put back only when the
            ' page was switched, since only then did the view change.
            If swapped Then
                h.ViewportRestorePage(savedView)
                doc.ViewCenter = frozenCenter
                doc.ViewSize = frozenSize
                doc.Redraw(True)
            End If
        End Try
        Return centre
    End Function

    ' The selected live viewports: the viewports in the active layout's grip selection.
    Private Function _selectedViewports() As List(Of PlanViewport)
        ' Returns an empty list, never Nothing, when there is no document, no active layout or no
        ' grip selection.
        Dim r As New List(Of PlanViewport)
        Dim doc As vdDocument = _doc
        If doc Is Nothing OrElse doc.ActiveLayOut Is Nothing Then Return r
        Dim lay As vdLayout = doc.ActiveLayOut
        ' The grip selection name is built from the layout handle plus the active viewport handle,
        ' which is left out when the layout has no active viewport.
        Dim gripName As String = _
            "VDGRIPSET_" & lay.Handle.ToStringValue() &
            If(lay.ActiveViewPort IsNot Nothing, lay.ActiveViewPort.Handle.ToStringValue(), "")
        Dim gripSet As vdSelection = doc.Selections.FindName(gripName)
        If gripSet Is Nothing Then Return r
        For Each f As vdFigure In gripSet
            Dim vp As PlanViewport = TryCast(f, PlanViewport)
            ' Deleted viewports that remain in the grip set are skipped.
            If vp IsNot Nothing AndAlso Not vp.Deleted Then r.Add(vp)
        Next
        Return r
    End Function

    ''' <summary>
    ''' A snapshot of the selected viewports and of which of them is being moved by a grip.
    ''' </summary>
    Private Function _currentFadeState() As String
        ' With two selected viewports whose handles read A1 and B2, where the second is being
        ' dragged by a grip, the snapshot is "A1;B2m;".
        Dim sb As New System.Text.StringBuilder
        For Each vp As PlanViewport In _selectedViewports()
            sb.Append(vp.Handle.ToStringValue())
            sb.Append(If(vp.IsBeingMovedByGrip(), "m;", ";"))
        Next
        Return sb.ToString()
    End Function

    ' Redraws the drawing whenever the snapshot changes.
    Private Sub _fadeTimer_Tick(sender As Object, e As EventArgs) Handles _fadeTimer.Tick
        ' The timer stops itself once the document or control can no longer be drawn, and starts
        ' again on the next HandleCreated.
        If _doc Is Nothing OrElse _base Is Nothing OrElse _base.IsDisposed OrElse Not _base.IsHandleCreated Then
            _stopFadeTimer(False)
            Return
        End If
        Dim state As String
        Try
            state = _currentFadeState()
        Catch ex As Exception
            ' A snapshot that cannot be taken skips this tick and leaves the stored state
            ' unchanged, so the next tick compares again.
            Return
        End Try
        If state <> _fadeState Then
            _fadeState = state
            Try
                _doc.Redraw(True)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ' ===== Grip-drag of a viewport =====

    Private Shared Function _gripDrag(action As Object) As CmdMoveGripPoints
        ' Only a grip-move command whose selection holds a PlanViewport that IsMoveGripDragOf
        ' reports as being dragged counts as a viewport drag.
        Dim mg As CmdMoveGripPoints = TryCast(action, CmdMoveGripPoints)
        If mg Is Nothing OrElse mg.Selection Is Nothing Then Return Nothing
        For k As Integer = 0 To mg.Selection.Count - 1
            Dim vp As PlanViewport = TryCast(mg.Selection(k), PlanViewport)
            If vp IsNot Nothing AndAlso PlanViewport.IsMoveGripDragOf(mg, vp) Then
                Return mg
            End If
        Next
        Return Nothing
    End Function

    Private Sub _doc_ActionAdded(action As BaseAction) Handles _doc.ActionAdded
        If _gripDrag(action) Is Nothing Then Exit Sub
        Try
            _doc.Redraw(True)
            ' The snapshot is refreshed right after this redraw so the next timer tick does not
            ' redraw a second time for the same change.
            _fadeState = _currentFadeState()
        Catch ex As Exception : End Try
    End Sub

    Private Sub _doc_ActionFinish(sender As Object, action As Object) Handles _doc.ActionFinish
        If _gripDrag(action) Is Nothing OrElse _base Is Nothing Then Exit Sub
        Try
            ' BeginInvoke posts the redraw to run after the finish notification returns, on the
            ' control's thread; _doc is checked again inside because Detach may run in between.
            _base.BeginInvoke(New Action(
                Sub()
                    Try
                        If _doc Is Nothing Then Exit Sub
                        _doc.Redraw(True)
                        _fadeState = _currentFadeState()
                    Catch ex As Exception : End Try
                End Sub))
        Catch ex As Exception : End Try
    End Sub

    Private Function _viewportAt(location As System.Drawing.Point) As PlanViewport
        Try
            ' Hit-tests the model at the given screen point with the document's pick size; any
            ' failure during picking yields Nothing.
            Return TryCast(_doc.Model.GetEntityFromPoint(location, _doc.GlobalRenderProperties.PickSize, False, vdDocument.LockLayerMethodEnum.DisableAll), PlanViewport)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Private Sub _base_vdMouseWheel(e As System.Windows.Forms.MouseEventArgs, ByRef cancel As Boolean) Handles _base.vdMouseWheel
        ' Only a wheel turned with Ctrl alone and with a nonzero delta is handled; every other
        ' wheel event is left untouched.
        If System.Windows.Forms.Control.ModifierKeys <> System.Windows.Forms.Keys.Control _
            OrElse e.Delta = 0 Then Exit Sub
        Try
            Dim doc As vdDocument = _doc
            If doc Is Nothing Then Exit Sub
            Dim stack As System.Collections.Stack = If(doc.ActionLayout IsNot Nothing, doc.ActionLayout.OverAllActiveActions, Nothing)
            ' When more than one action is active on the action layout, the wheel is left to that
            ' work.
            If stack IsNot Nothing AndAlso stack.Count > 1 Then Exit Sub
            Dim pt As gPoint = doc.CursorPos(e.Location)
            If pt Is Nothing Then Exit Sub

            Dim selected As List(Of PlanViewport) = _selectedViewports()
            Dim vp As PlanViewport = Nothing
            ' The viewport is chosen in order: a selected viewport whose outline contains the
            ' cursor, then the only selected viewport, then, with auto grip off, the viewport
            ' under the cursor.
            For Each sv As PlanViewport In selected
                Dim op As gPoints = sv.OutlinePoints()
                If op IsNot Nothing AndAlso op.Count > 2 AndAlso op.IsPointInside(pt) Then
                    vp = sv : Exit For
                End If
            Next
            If vp Is Nothing AndAlso selected.Count = 1 Then vp = selected(0)
            If vp Is Nothing AndAlso Not doc.EnableAutoGripOn Then vp = _viewportAt(e.Location)
            If vp Is Nothing OrElse CType(vp, vdFigure).Deleted Then Exit Sub

            ' Cancel is set only once a viewport is found, so a wheel over empty space leaves
            ' cancel False.
            cancel = True
            Dim tag As String = ZoomUndoTag & vp.Handle.ToStringValue()
            Dim latest = doc.UndoHistory.LatestUndoHistoryValue
            ' The step continues the previous zoom only if the latest undo entry carries this
            ' viewport's tag and the previous notch came less than 1000 ms ago.
            Dim continuing As Boolean = (latest IsNot Nothing AndAlso Object.Equals(latest.Xprop, tag) _
                                         AndAlso (DateTime.UtcNow - _zoomLast).TotalMilliseconds < 1000)
            ' Updated on every handled notch, so a steady run of notches keeps extending the same
            ' undo step.
            _zoomLast = DateTime.UtcNow
            Dim changed As Boolean
            ' A continuing notch is recorded with undo switched off, so the whole run undoes as
            ' the single group opened by its first notch.
            If continuing Then doc.UndoHistory.PushEnable(False)
            Try
                If Not continuing Then
                    doc.UndoHistory.ClearRedoStack()
                    doc.UndoHistory.StoreUndoGroup(True, "Viewport zoom")
                End If
                Try
                    ' The factor is 1.1 to the power of the notch count: a delta of 120 gives 1.1,
                    ' and a delta of -240 gives 1.1^-2, about 0.826.
                    changed = vp.ZoomAt(pt, ZoomStep ^ (e.Delta / 120.0))
                    If changed Then CType(vp, vdShape).Update()
                Finally
                    If Not continuing Then doc.UndoHistory.StoreUndoGroup(False, "Viewport zoom")
                End Try
            Finally
                If continuing Then doc.UndoHistory.PopEnable()
            End Try
            ' The tag is set on the newly stored group only when undo is enabled, so a disabled
            ' history never starts a continuable run.
            If Not continuing AndAlso doc.UndoHistory.Enable Then
                Dim uv = doc.UndoHistory.LatestUndoHistoryValue
                If uv IsNot Nothing Then uv.Xprop = tag
            End If
            If changed Then
                doc.Redraw(True)
                ' The host is told of a content change once per run, on its first notch, and not
                ' on the notches that continue it.
                If Not continuing Then _h.ViewportContentChanged()
            End If
        Catch ex As Exception : End Try
    End Sub

    ' ===== Context menu of a viewport =====

    Private Function _menuItemsFor(location As System.Drawing.Point) As List(Of System.Windows.Forms.ToolStripItem)
        ' An empty list means no menu: there is no document, another action is running, the host
        ' refuses to start, or no live viewport lies under the point.
        Dim r As New List(Of System.Windows.Forms.ToolStripItem)
        If _doc Is Nothing Then Return r
        Dim stack As System.Collections.Stack = _doc.ActionLayout?.OverAllActiveActions
        If stack IsNot Nothing AndAlso stack.Count > 1 Then Return r
        If Not _h.ViewportCanStart() Then Return r
        Dim vp As PlanViewport = _viewportAt(location)
        If vp Is Nothing OrElse CType(vp, vdFigure).Deleted Then Return r
        Dim en As Boolean = (lang = "_en")
        ' The lambdas capture the viewport found here, so each item acts on that viewport even if
        ' the selection changes before it is clicked.
        r.Add(New System.Windows.Forms.ToolStripMenuItem(If(en, "Viewport settings...", "Ρυθμίσεις παραθύρου προβολής..."), Nothing, Sub() EditSettings(vp)))
        r.Add(New System.Windows.Forms.ToolStripMenuItem(If(en, "Viewport centre...", "Κέντρο παραθύρου προβολής..."), Nothing, Sub() EditCentre(vp)))
        Return r
    End Function

    Public Sub AddMenuItems(menu As System.Windows.Forms.ContextMenuStrip, location As System.Drawing.Point)
        ' Items inserted by the previous call are removed from the menu and disposed first, so
        ' repeated openings do not pile up entries.
        For Each item As System.Windows.Forms.ToolStripItem In _menuOwnItems
            menu.Items.Remove(item)
            item.Dispose()
        Next
        _menuOwnItems.Clear()
        Dim items As List(Of System.Windows.Forms.ToolStripItem) = _menuItemsFor(location)
        If items.Count = 0 Then Exit Sub
        ' A separator after the viewport items divides them from the menu's own entries.
        items.Add(New System.Windows.Forms.ToolStripSeparator())
        _menuOwnItems.AddRange(items)
        For i As Integer = 0 To _menuOwnItems.Count - 1
            ' Inserting at indexes 0, 1, 2 places the viewport items at the top of the menu in
            ' their list order.
            menu.Items.Insert(i, _menuOwnItems(i))
        Next
    End Sub

    Public Function ShowMenu(location As System.Drawing.Point) As Boolean
        If _base Is Nothing Then Return False
        Dim items As List(Of System.Windows.Forms.ToolStripItem) = _menuItemsFor(location)
        If items.Count = 0 Then Return False
        Dim menu As New System.Windows.Forms.ContextMenuStrip()
        menu.Items.AddRange(items.ToArray())
        AddHandler menu.Closed,
            Sub()
                Dim b As MiviTroBaseControl = _base
                If b Is Nothing Then Return
                ' Disposal is posted through BeginInvoke so the menu is not disposed inside its
                ' own Closed handler.
                b.BeginInvoke(New Action(Sub() menu.Dispose()))
            End Sub
        menu.Show(_base, location)
        Return True
    End Function

    Private Sub _base_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles _base.MouseUp
        ' With a host set, nothing happens here; without one, a right-click shows this class's own
        ' menu, and errors from it are swallowed.
        If _host Is Nothing AndAlso e.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                ShowMenu(e.Location)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Public Sub EditSettings(vp As PlanViewport)
        Dim doc As vdDocument = _doc
        If doc Is Nothing OrElse vp Is Nothing OrElse CType(vp, vdFigure).Deleted Then Exit Sub
        Dim h As IViewportHost = _h
        Dim pages = h.ViewportPages()
        ' The dialog opens on the viewport's current source page, shape and scale.
        Dim dlg As New ViewportForm(pages, vp.SourceLayer(), vp.Shape, vp.ShownScale, False)
        If dlg.ShowDialog(_owner) <> Windows.Forms.DialogResult.OK Then dlg.Dispose() : Exit Sub
        Dim page As vdLayer = dlg.Page
        Dim newScale As Double = dlg.ViewScale
        dlg.Dispose()
        If page Is Nothing Then Exit Sub
        ' Nothing is recorded when the page name is unchanged and the scale differs by less than
        ' 1e-7.
        If page.Name = vp.SourcePage AndAlso Math.Abs(newScale - vp.ShownScale) < 0.0000001 Then Exit Sub
        Dim centre As gPoint = Nothing
        ' A new centre is picked only when the page changes; cancelling that pick abandons every
        ' change, the scale included.
        If page.Name <> vp.SourcePage Then
            centre = _pickCentre(page, h.ViewportOpenPage())
            If centre Is Nothing Then Exit Sub
        End If
        doc.UndoHistory.ClearRedoStack()
        doc.UndoHistory.StoreUndoGroup(True, "Viewport settings")
        Try
            ' The source page, key and centre change together, and only when a new centre was
            ' picked.
            If centre IsNot Nothing Then
                vp.SourcePage = page.Name
                vp.SourcePageKey = h.ViewportPageKey(page)
                vp.SourceCentre = centre
            End If
            vp.ShownScale = newScale
            CType(vp, vdShape).Update()
            ' Invalidate follows Update so the viewport's shown content is refreshed along with
            ' its geometry.
            vp.Invalidate()
        Finally
            doc.UndoHistory.StoreUndoGroup(False, "Viewport settings")
        End Try
        doc.Redraw(True)
        h.ViewportContentChanged()
    End Sub

    Public Sub EditCentre(vp As PlanViewport)
        Dim doc As vdDocument = _doc
        If doc Is Nothing OrElse vp Is Nothing OrElse CType(vp, vdFigure).Deleted Then Exit Sub
        Dim source As vdLayer = vp.SourceLayer()
        ' A viewport whose source page cannot be resolved cannot be re-centred, so the command
        ' ends.
        If source Is Nothing Then Exit Sub
        Dim h As IViewportHost = _h
        Dim centre As gPoint = _pickCentre(source, h.ViewportOpenPage())
        ' Cancelling the pick ends the command before any undo group is opened.
        If centre Is Nothing Then Exit Sub
        doc.UndoHistory.ClearRedoStack()
        doc.UndoHistory.StoreUndoGroup(True, "Viewport centre")
        Try
            vp.SourceCentre = centre
            CType(vp, vdShape).Update()
        Finally
            doc.UndoHistory.StoreUndoGroup(False, "Viewport centre")
        End Try
        doc.Redraw(True)
        h.ViewportContentChanged()
    End Sub

    ' ===== Explode / export =====

    ''' <summary>
    ''' Turns a viewport into plain entities of the target document: its outline and
    ''' an insert of a new block holding copies of the shown figures, clipped by the outline.
    ''' </summary>
    Public Shared Function ExplodeViewport(vp As PlanViewport, target As vdDocument) As vdEntities
        Dim r As New vdEntities
        r.SetUnRegisterDocument(target)
        If vp Is Nothing OrElse target Is Nothing Then Return r
        ' The outline is always the first entity returned, even when nothing else can be shown.
        Dim outline As vdCurve = vp.OutlineInDrawing(target)
        r.AddItem(outline)
        ' Without a source page or with a scale of zero or less, only the outline is returned.
        If vp.SourceLayer() Is Nothing OrElse vp.ViewScale <= 0 Then Return r
        Dim copies As New List(Of vdFigure)
        For Each f As vdFigure In vp.ShownFigures(vp.SourceArea())
            ' Depth starts at 0; _plainCopies gives up on figures nested more than eight levels
            ' deep.
            _plainCopies(f, target, copies, 0)
        Next
        If copies.Count = 0 Then Return r
        ' All copies go onto the target's layer "0" when it exists, so inside the block they take
        ' the look settled for them by _resolvePen.
        Dim layer0 As vdLayer = target.Layers.FindName("0")
        Dim blk As New vdBlock(target)
        ' A new GUID makes the block name unique: "VIEWPORT_" plus the first 12 hex digits of the
        ' GUID.
        blk.Name = "VIEWPORT_" & Guid.NewGuid().ToString("N").Substring(0, 12)
        ' The block origin is the source point shown at the centre, so inserting at the viewport
        ' origin puts that point at the viewport's centre.
        blk.Origin = New gPoint(vp.SourceX, vp.SourceY, 0)
        For Each f As vdFigure In copies
            If layer0 IsNot Nothing Then f.Layer = layer0
            blk.Entities.AddItem(f)
        Next
        target.Blocks.AddItem(blk)
        Dim ins As New vdInsert(target)
        ins.setDocumentDefaults()
        ins.Block = blk
        ins.Layer = outline.Layer
        Dim s As Double = vp.ViewScale
        ' Each insert scale is the view scale times the viewport's own scale: a view scale of 0.5
        ' with an x scale of 2 gives Xscale 1.
        ins.Xscale = s * CType(vp, vdShape).Scales.x
        ins.Yscale = s * CType(vp, vdShape).Scales.y
        ins.Zscale = 1
        ins.Rotation = CType(vp, vdShape).Rotation
        ins.InsertionPoint = New gPoint(CType(vp, vdShape).Origin)
        ' The outline clips the insert so only the part inside the viewport shows.
        ins.ClipBoundary = outline
        ins.Update()
        r.AddItem(ins)
        Return r
    End Function

    Public Shared Sub ExportViewport(vp As PlanViewport, exportDoc As vdDocument, Optional layer As vdLayer = Nothing)
        ' Each exploded entity is bound to the export document and added to its model; a given
        ' layer overrides the layers that ExplodeViewport chose.
        For Each f As vdFigure In ExplodeViewport(vp, exportDoc)
            f.SetUnRegisterDocument(exportDoc)
            If layer IsNot Nothing Then f.Layer = layer
            exportDoc.Model.Entities.AddItem(f)
        Next
    End Sub

    ''' <summary>
    ''' Appends to [out] plain copies of f for the target document, expanding nested figures
    ''' recursively.
    ''' </summary>
    Private Shared Sub _plainCopies(f As vdFigure, target As vdDocument, [out] As List(Of vdFigure), depth As Integer)
        ' Nested viewports are never copied, and recursion stops past depth 8.
        If f Is Nothing OrElse f.Deleted OrElse depth > 8 OrElse TypeOf f Is PlanViewport Then Exit Sub
        Dim parts As vdEntities = Nothing
        Dim ins As vdInsert = TryCast(f, vdInsert)
        ' Symbols marked not printable are left out.
        If TypeOf f Is BaseSymbol AndAlso Not CType(f, BaseSymbol).Printable Then Exit Sub
        ' Figures of types outside the MiviTro assembly are always exploded into library
        ' entities.
        If f.GetType().Assembly IsNot GetType(vdFigure).Assembly Then
            parts = f.Explode()
        Else
            ' An insert of an external reference is replaced by copies of the external model's
            ' entities on layers that are on and not frozen, each moved by the insert's ECS
            ' matrix.
            If ins IsNot Nothing AndAlso ins.Block IsNot Nothing AndAlso ins.Block.ExternalReference IsNot Nothing Then
                For Each e As vdFigure In ins.Block.ExternalReference.Model.Entities
                    If e IsNot Nothing AndAlso Not e.Deleted AndAlso e.Layer IsNot Nothing AndAlso Not e.Layer.Frozen AndAlso e.Layer.On Then
                        Dim c As vdFigure = TryCast(e.Clone(target), vdFigure)
                        If c IsNot Nothing Then
                            c.Transformby(ins.ECSMatrix)
                            _resolvePen(c, e)
                            [out].Add(c)
                        End If
                    End If
                Next
                Exit Sub
            End If
            ' Inserts, polyhatches and multilines are exploded into parts; every other figure is
            ' cloned as it is.
            If ins IsNot Nothing OrElse TypeOf f Is vdPolyhatch OrElse TypeOf f Is vdMultiline Then
                parts = f.Explode()
            End If
        End If
        If parts IsNot Nothing Then
            For Each p As vdFigure In parts
                If p Is Nothing Then Continue For
                ' A part on no layer or on layer "0" takes its parent's layer, and a ByBlock pen
                ' takes a copy of its parent's pen, before the part is expanded in turn.
                If p.Layer Is Nothing OrElse p.Layer.Name = "0" Then p.Layer = f.Layer
                If p.PenColor IsNot Nothing AndAlso p.PenColor.ByBlock AndAlso f.PenColor IsNot Nothing Then
                    p.PenColor = CType(f.PenColor.Clone(), vdColor)
                End If
                _plainCopies(p, target, [out], depth + 1)
            Next
        Else
            Dim c As vdFigure = TryCast(f.Clone(target), vdFigure)
            If c IsNot Nothing Then
                If TypeOf c Is vdDimension AndAlso TypeOf f Is vdDimension Then
                    ' The clone's text height is set from the original's.
                    CType(c, vdDimension).TextHeight = CType(f, vdDimension).TextHeight
                End If
                _resolvePen(c, f)
                [out].Add(c)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replaces ByLayer and ByBlock settings on a copy with the original's layer values, so the
    ''' copy keeps its look after being moved to another layer.
    ''' </summary>
    Private Shared Sub _resolvePen(copy As vdFigure, original As vdFigure)
        Dim lay As vdLayer = original.Layer
        If lay Is Nothing Then Exit Sub
        If copy.PenColor Is Nothing OrElse copy.PenColor.ByLayer OrElse copy.PenColor.ByBlock Then
            ' The layer's pen is cloned rather than shared, and the clone is bound to the copy's
            ' document when the copy has one.
            Dim pen As vdColor = CType(lay.PenColor.Clone(), vdColor)
            If copy.Document IsNot Nothing Then pen.SetUnRegisterDocument(copy.Document)
            copy.PenColor = pen
        End If
        If copy.LineWeight = MiviTro.Professional.Constants.VdConstLineWeight.LW_BYLAYER OrElse
            copy.LineWeight = MiviTro.Professional.Constants.VdConstLineWeight.LW_BYBLOCK Then
            copy.LineWeight = lay.LineWeight
        End If
        If copy.LineType Is Nothing OrElse copy.LineType.Name.Equals("ByLayer", StringComparison.OrdinalIgnoreCase) OrElse
            copy.LineType.Name.Equals("ByBlock", StringComparison.OrdinalIgnoreCase) Then
            ' The line type is matched by name in the copy's document; if it is not found there,
            ' the copy keeps its current line type.
            If lay.LineType IsNot Nothing AndAlso copy.Document IsNot Nothing Then
                Dim lt As vdLineType = copy.Document.LineTypes.FindName(lay.LineType.Name)
                If lt IsNot Nothing Then copy.LineType = lt
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fallback viewport host when no host is set: the drawing's layer "0" is its
    ''' single page, and every visible layer of the drawing is shown.
    ''' </summary>
    Private Class SingleDrawingHost
        Implements IViewportHost

        ''' <summary>
        ''' The only state; every member reads the document afresh on each call.
        ''' </summary>
        Private ReadOnly _d As vdDocument

        Public Sub New(doc As vdDocument)
            _d = doc
        End Sub

        Private Function _page() As vdLayer
            If _d Is Nothing Then Return Nothing
            ' Layer "0" stands for the single page; with no such layer the page list is empty and
            ' AddViewport ends early.
            Return _d.Layers.FindName("0")
        End Function

        Public Function ViewportPages() As List(Of KeyValuePair(Of String, vdLayer)) _
            Implements IViewportHost.ViewportPages
            Dim r As New List(Of KeyValuePair(Of String, vdLayer))
            Dim pg = _page()
            If pg IsNot Nothing Then
                ' The one page is listed under a fixed caption, in English when lang equals "_en".
                r.Add(New KeyValuePair(Of String, vdLayer)(If(
                    lang = "_en", "This drawing", "Αυτό το σχέδιο"), pg))
            End If
            Return r
        End Function

        Public Function ViewportOpenPage() As vdLayer Implements IViewportHost.ViewportOpenPage
            Return _page()
        End Function

        Public Function ViewportTargetLayer() As vdLayer _
            Implements IViewportHost.ViewportTargetLayer
            If _d Is Nothing Then Return Nothing
            Return _d.ActiveLayer
        End Function

        Public Function ViewportShowPage(page As vdLayer) As Object _
            Implements IViewportHost.ViewportShowPage
            ' With a single page there is nothing to switch, so no state is returned and
            ' ViewportRestorePage does nothing.
            Return Nothing
        End Function

        Public Sub ViewportRestorePage(state As Object) _
            Implements IViewportHost.ViewportRestorePage
        End Sub

        Public Function ViewportShownLayers(page As vdLayer) As IEnumerable(Of String) _
            Implements IViewportHost.ViewportShownLayers
            ' Lists every layer that is not deleted, not frozen and switched on, whichever page is
            ' passed.
            Dim r As New List(Of String)
            If _d Is Nothing Then Return r
            For Each l As vdLayer In _d.Layers
                If l IsNot Nothing AndAlso Not l.Deleted _
                    AndAlso Not l.Frozen AndAlso l.On Then r.Add(l.Name)
            Next
            Return r
        End Function

        Public Function ViewportPartLayers(page As vdLayer) As IEnumerable(Of String) _
            Implements IViewportHost.ViewportPartLayers
            Return Nothing
        End Function

        Public Function ViewportPageKey(page As vdLayer) As String _
            Implements IViewportHost.ViewportPageKey
            ' An empty key means viewports created through this host store no page key, and
            ' _pageOfKey returns Nothing for them without calling the host.
            Return ""
        End Function

        Public Function ViewportPageOfKey(key As String) As vdLayer _
            Implements IViewportHost.ViewportPageOfKey
            Return Nothing
        End Function

        Public Function ViewportCanStart() As Boolean _
            Implements IViewportHost.ViewportCanStart
            ' Starting is allowed only when a document is attached.
            Return _d IsNot Nothing
        End Function

        Public Sub ViewportContentChanged() _
            Implements IViewportHost.ViewportContentChanged
        End Sub

    End Class

End Class
