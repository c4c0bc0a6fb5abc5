Imports System.ComponentModel
Imports CustomVDFObjects.Plan
Imports MiviTro.Geometry
Imports MiviTro.Professional
Imports MiviTro.Professional.ActionUtilities
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render
Imports MiviTro.Serialize

Namespace Plan

''' <summary>
''' A viewport shape that shows a plan page layer of the model. The page is named by an
''' opaque string identifier (<see cref="SourcePage"/>) and an optional key
''' (<see cref="SourcePageKey"/>); the point shown at the viewport centre is
''' (<see cref="SourceX"/>, <see cref="SourceY"/>) and the page is zoomed by
''' <see cref="ViewScale"/>. The layers shown and how a page is resolved are supplied by
''' the owner through the shared resolvers below.
''' </summary>
Public Class PlanViewport
    Inherits vdShape

    ' mShape
    Public Const ShapeRectangle As Integer = 0
    ''' <summary>
    ''' These values are serialized under VpShape and must not change. Any value other than
    ''' ShapeCircle is drawn as a closed polyline of the stored vertices.
    ''' </summary>
    Public Const ShapeCircle As Integer = 1
    Public Const ShapePolygon As Integer = 2

    Dim mShape As Integer = PlanViewport.ShapeRectangle
    ' mVertices — vertices of the outline polygon,
    Dim mVertices As String = ""
    Dim mRadius As Double = 1
    ' mSourcepage - opaque string identifier naming the page to display (resolved to a layer name by the owner / page resolver)
    Dim mSourcePage As String = ""
    ' mSourcePageKey - optional string to identify page
    Dim mSourcePageKey As String = ""
    ' mSourceX - X co-ordinate of page point at viewport centre
    Dim mSourceX As Double
    ' mSourceY - Y co-ordinate of page point at viewport centre
    Dim mSourceY As Double
    ' mViewScale - Model to page scale multiplier
    Dim mViewScale As Double = 1
    ' mVisibility - helper viewport that carries the visible layer list while drawing
    Dim mVisibility As vdViewport

    ''' <summary>
    ''' Passed to PushFadeEffect for the faded pass.
    ''' </summary>
    Public Const FadedPercent As Byte = 75

    Public Sub New()
    End Sub

    Public Sub New(doc As vdDocument)
        SetUnRegisterDocument(doc)
        setDocumentDefaults()
    End Sub

    ''' <summary>
    ''' A resolver, set by the host, from a page layer to the names of the layers shown
    ''' while that page is the current page. When no resolver is set, the shown set is the
    ''' page layer itself and layer "0".
    ''' </summary>
    Public Shared VisibleLayersResolver As Func(Of vdLayer, IEnumerable(Of String))

    ''' <summary>
    ''' A resolver, set by the host, from a page layer to the layer names of the parts
    ''' inserted onto that page. Null when parts are not in use.
    ''' </summary>
    Public Shared PartLayersResolver As Func(Of vdLayer, IEnumerable(Of String))

    ''' <summary>
    ''' Set by the owner: explodes this viewport into real entities of the given document.
    ''' When it is not set or returns nothing, <see cref="Explode"/> returns the outline curve.
    ''' </summary>
    Public Shared Exploder As Func(Of PlanViewport, vdDocument, vdEntities)

    ''' <summary>
    ''' A resolver, set by the page manager, from a viewport to its page layer, used when the
    ''' page cannot be found by <see cref="SourcePage"/> (for example after a rename) and a
    ''' <see cref="SourcePageKey"/> is known.
    ''' </summary>
    Public Shared PageResolver As Func(Of PlanViewport, vdLayer)

    ''' <summary>
    ''' Resolves the internal key of a page layer. Pages are matched by this key rather than
    ''' by name, so that a renamed page is still found.
    ''' </summary>
    Public Shared PageKeyOf As Func(Of vdLayer, String)

    ''' <summary>
    ''' Rescales the source point and view scale when switching between
    ''' metres, mm or whatever
    ''' </summary>
    Public Sub ScaleUnits(f As Double)
        ' A factor of 1 would change nothing, and a non-positive factor is refused. The source
        ' point is multiplied and ViewScale divided, so the shown size stays the same. With f =
        ' 1000, SourceX 2 becomes 2000 and ViewScale 1 becomes 0.001.
        If f <= 0 OrElse f = 1 Then Return
        SourceX = mSourceX * f
        SourceY = mSourceY * f
        ViewScale = mViewScale / f
    End Sub

#Region "Own layer and source area"

    <Browsable(False)> Public Property Shape As Integer
        Get
            Return mShape
        End Get
        Set(ByVal value As Integer)
            ' Each setter records the change through AddHistory before storing it. Paths that
            ' write the fields directly, such as MatchProperties, DeSerialize and SourceLayer, are
            ' not recorded.
            AddHistory(NameOf(Shape), value)
            mShape = value
        End Set
    End Property

    <Browsable(False)> Public Property VerticesText As String
        Get
            Return mVertices
        End Get
        Set(ByVal value As String)
            AddHistory(NameOf(VerticesText), value)
            ' Nothing is stored as an empty string.
            mVertices = If(value, "")
        End Set
    End Property

    <Browsable(False)> Public Property Radius As Double
        Get
            Return mRadius
        End Get
        Set(ByVal value As Double)
            AddHistory(NameOf(Radius), value)
            mRadius = value
        End Set
    End Property

    ''' <summary>
    ''' The host-supplied opaque page identifier (resolved to a layer name)
    ''' </summary>
    <Browsable(False)> Public Property SourcePage As String
        Get
            Return mSourcePage
        End Get
        Set(ByVal value As String)
            AddHistory(NameOf(SourcePage), value)
            mSourcePage = If(value, "")
        End Set
    End Property

    ''' <summary>
    ''' The target page's key (serialized), matched through <see cref="PageKeyOf"/> so that a
    ''' renamed page is still found. Empty on a viewport made before keying - resolved by name then.
    ''' </summary>
    <Browsable(False)> Public Property SourcePageKey As String
        Get
            Return mSourcePageKey
        End Get
        Set(ByVal value As String)
            AddHistory(NameOf(SourcePageKey), value)
            mSourcePageKey = If(value, "")
        End Set
    End Property

    ''' <summary>
    ''' The page x,y that show at the centre of the viewport, in page world coordinates.
    ''' </summary>
    <Browsable(False)> Public Property SourceX As Double
        Get
            Return mSourceX
        End Get
        Set(ByVal value As Double)
            AddHistory(NameOf(SourceX), value)
            mSourceX = value
        End Set
    End Property

    <Browsable(False)> Public Property SourceY As Double
        Get
            Return mSourceY
        End Get
        Set(ByVal value As Double)
            AddHistory(NameOf(SourceY), value)
            mSourceY = value
        End Set
    End Property

    ''' <summary>
    ''' The model-to-page scale multiplier the viewport is zoomed to.
    ''' </summary>
    <Browsable(False)> Public Property ViewScale As Double
        Get
            Return mViewScale
        End Get
        Set(ByVal value As Double)
            AddHistory(NameOf(ViewScale), value)
            mViewScale = value
        End Set
    End Property

    ''' <summary>
    ''' The page point currently shown at the viewport centre (<see cref="SourceX"/>,
    ''' <see cref="SourceY"/>).
    ''' </summary>
    <Browsable(False)> Public Property SourceCentre As gPoint
        Get
            Return New gPoint(mSourceX, mSourceY, 0)
        End Get
        Set(ByVal value As gPoint)
            If value Is Nothing Then Return
            SourceX = value.x
            SourceY = value.y
        End Set
    End Property

    ''' <summary>
    ''' The shown scale: <see cref="ViewScale"/> * <see cref="_own_scale"/>.
    ''' </summary>
    <Browsable(False)>
    Public Property ShownScale As Double
        Get
            Return mViewScale * _own_scale()
        End Get
        Set(ByVal value As Double)
            ' Non-positive scales are ignored.
            If value <= 0 Then Return
            ViewScale = value / _own_scale()
        End Set
    End Property

    Private Function _own_scale() As Double
        Dim sx As Double = Math.Abs(Scales.x)
        Return If(sx > 0, sx, 1)
    End Function

    ''' <summary>
    ''' Resolves the SOURCE layer: the page layer named by <see cref="SourcePage"/>. When no
    ''' such layer exists, the <see cref="PageResolver"/> is asked (only if a
    ''' <see cref="SourcePageKey"/> is known) and the page name is updated to the layer found.
    ''' When the layer is found by name, its key is picked up through <see cref="PageKeyOf"/>.
    ''' </summary>
    Public Function SourceLayer() As vdLayer

        If Document Is Nothing Then Return Nothing

        Dim layer As vdLayer = Nothing
        If Not String.IsNullOrEmpty(mSourcePage) Then layer = Document.Layers.FindName(mSourcePage)
        If layer IsNot Nothing AndAlso layer.Deleted Then layer = Nothing

        ' Find by key
        If layer Is Nothing Then

            Dim resolver = PageResolver
            ' Without a resolver or a stored key, a missing page stays missing.
            If resolver Is Nothing OrElse String.IsNullOrEmpty(mSourcePageKey) Then Return Nothing
            Try
                layer = resolver.Invoke(Me)
            Catch ex As Exception
                layer = Nothing
            End Try
            ' A resolver failure or a deleted layer is treated as page not found.
            If layer Is Nothing OrElse layer.Deleted Then Return Nothing

            ' Remap the page name to the layer found by key
            mSourcePage = layer.Name

            Return layer
        End If

        ' Pick up the key of the layer so we can recover it on re-import or rename.
        Dim pageKeyO As Func(Of vdLayer, String) = PageKeyOf
        If pageKeyO IsNot Nothing Then
            Try
                Dim key As String = pageKeyO(layer)
                ' A failing or empty key lookup keeps the stored key.
                If Not String.IsNullOrEmpty(key) AndAlso key <> mSourcePageKey Then mSourcePageKey = key
            Catch ex As Exception

            End Try
        End If

        Return layer

    End Function

    ''' <summary>
    ''' The outline polygon's vertices in plan-local coordinates, parsed from
    ''' <see cref="mVertices"/> (a ';'-separated list of "x,y" pairs the owner writes when
    ''' it resizes the viewport).
    ''' </summary>
    Public Function Vertices() As List(Of gPoint)
        Dim points As New List(Of gPoint)
        If String.IsNullOrEmpty(mVertices) Then Return points

        Dim parts As String() = mVertices.Split(";"c)
        Dim i As Integer
        For i = 0 To parts.Length - 1
            Dim t As String()
            t = parts(i).Split(","c)
            Dim x As Double
            Dim y As Double
            ' Pairs that do not parse are skipped silently, and fields after the second are
            ' ignored. The invariant culture keeps ',' from being read as a decimal separator.
            If t.Length >= 2 AndAlso
                Double.TryParse(t(0), System.Globalization.NumberStyles.Float,
                                System.Globalization.CultureInfo.InvariantCulture, x) AndAlso
                Double.TryParse(t(1), System.Globalization.NumberStyles.Float,
                                System.Globalization.CultureInfo.InvariantCulture, y) Then
                points.Add(New gPoint(x, y, 0))
            End If
        Next
        Return points
    End Function

    ''' <summary>
    ''' Serialise a vertex list to the ';'-separated "x,y" text the owner writes when it
    ''' resizes the viewport
    ''' </summary>
    Public Shared Function VerticesToText(points As IEnumerable(Of gPoint)) As String
        Dim parts As New List(Of String)
        For Each p As gPoint In points
            ' The round-trip format lets Vertices parse back the same doubles.
            parts.Add(p.x.ToString("R", System.Globalization.CultureInfo.InvariantCulture) & "," &
                      p.y.ToString("R", System.Globalization.CultureInfo.InvariantCulture))
        Next
        Return String.Join(";", parts)
    End Function
#End Region

#Region "Public face — outline and plan-page world area"

    ''' <summary>
    ''' Builds the outline curve in PLAN-LOCAL coordinates (before the shape
    ''' transform). Circle: a <see cref="vdCircle"/> of radius <see cref="mRadius"/>
    ''' (1 when not positive). Rectangle and polygon: a closed <see cref="vdPolyline"/> of the
    ''' stored vertices (<see cref="Vertices"/>).
    ''' </summary>
    Private Function _outline_curve() As vdCurve
        If mShape = ShapeCircle Then
            Dim circle As New vdCircle
            circle.SetUnRegisterDocument(Document)
            circle.setDocumentDefaults()
            circle.Center = New gPoint
            ' A non-positive radius is drawn as radius 1.
            circle.Radius = If(mRadius > 0, mRadius, 1)
            Return circle
        End If
        Dim pline As New vdPolyline
        pline.SetUnRegisterDocument(Document)
        pline.setDocumentDefaults()
        pline.VertexList = New Vertexes
        For Each p As gPoint In Vertices()
            pline.VertexList.Add(New Vertex(p))
        Next
        pline.Flag = VdConstPlineFlag.PlFlagCLOSE
        Return pline
    End Function

    ''' <summary>
    ''' The outline curve in WORLD coordinates — plan-local pushed through
    ''' ECSMatrix, with this viewport's pen. Cloned into <paramref name="doc"/> when that is
    ''' another document.
    ''' </summary>
    Public Function OutlineInDrawing(doc As vdDocument) As vdCurve
        Dim outline As vdCurve = _outline_curve()
        Dim undoEnabled As Boolean = Document IsNot Nothing
        ' Building the temporary outline is kept out of undo. Push and Pop are paired in
        ' Try/Finally so undo is always re-enabled.
        If undoEnabled Then Document.UndoHistory.PushEnable(False)
        Try
            outline.Transformby(ECSMatrix)
            _copy_pen(outline)
            outline.Update()
        Finally
            If undoEnabled Then Document.UndoHistory.PopEnable()
        End Try
        If doc IsNot Nothing AndAlso doc IsNot Document Then
            Dim cloned As vdCurve = TryCast(outline.Clone(doc), vdCurve)
            ' When cloning fails, the outline built for this document is returned.
            If cloned IsNot Nothing Then Return cloned
        End If
        Return outline
    End Function

    Private Sub _copy_pen(f As vdFigure)
        If PenColor IsNot Nothing Then f.PenColor = DirectCast(PenColor.Clone(), vdObjects.vdColor)
        f.LineType = LineType
        f.LineWeight = LineWeight
        f.LineTypeScale = LineTypeScale
        f.Layer = Layer
    End Sub

    ''' <summary>
    ''' The outline sample points of the viewport in world coordinates
    ''' (plan-local points transformed by ECSMatrix).
    ''' </summary>
    Public Function OutlinePoints() As gPoints
        Dim outline As vdCurve = _outline_curve()
        Dim undoEnabled As Boolean = Document IsNot Nothing
        If undoEnabled Then Document.UndoHistory.PushEnable(False)
        Try
            outline.Update()

            Dim raw As gPoints = outline.GetSamplePoints(0, 0)
            ' The Return runs the Finally block, so undo is re-enabled on this path too.
            If raw Is Nothing Then Return New gPoints()
            ECSMatrix.Transform(raw)
            Return raw
        Finally
            If undoEnabled Then Document.UndoHistory.PopEnable()
        End Try
    End Function

    ''' <summary>
    ''' Adds the plan-view outline to <paramref name="entities"/>.
    ''' </summary>
    Public Overrides Sub FillShapeEntities(ByRef entities As vdCollections.vdEntities)
        Dim undoEnabled As Boolean = Document IsNot Nothing
        If undoEnabled Then Document.UndoHistory.PushEnable(False)

        Try
            ' Unlike OutlineInDrawing, the outline here stays in plan-local coordinates and is not
            ' pushed through ECSMatrix.
            Dim outline As vdCurve = _outline_curve()
            _copy_pen(outline)
            entities.AddItem(outline)
        Finally
            If undoEnabled Then Document.UndoHistory.PopEnable()
        End Try
    End Sub

    ''' <summary>
    ''' The page-to-world matrix: the source point (<see cref="SourceX"/>, <see cref="SourceY"/>)
    ''' moved to the origin, scaled by <see cref="ViewScale"/>, then placed by <see cref="ECSMatrix"/>.
    ''' </summary>
    Public Function ViewMatrix() As Matrix
        Dim m As New Matrix()
        ' Translate first, then scale. The source point lands on the plan-local origin, where the
        ' pan grip sits. With source (10,5) and scale 2, page point (12,5) becomes local (4,0)
        ' before ECSMatrix.
        m.TranslateMatrix(-mSourceX, -mSourceY, 0)
        m.ScaleMatrix(mViewScale, mViewScale, 1)
        Return m * ECSMatrix
    End Function

#End Region


#Region "Public sheet face - shown layers and figures by screen clipping"

    ''' <summary>
    ''' The layer names shown for <paramref name="page"/>: those given by the
    ''' <see cref="VisibleLayersResolver"/>, or the page layer and layer "0" when there is
    ''' no resolver or it gives none.
    ''' </summary>
    Public Function ShownLayerNames(page As vdLayer) As List(Of String)
        Dim names As New List(Of String)
        If page Is Nothing Then Return names

        ' The layers shown while this page is the current page — known only to
        ' the owner, set by a resolver.

        Dim resolver = VisibleLayersResolver
        If resolver IsNot Nothing Then
            Try
                names.AddRange(resolver(page))
            Catch ex As Exception
                names.Clear()
            End Try
        End If
        ' An empty or failing resolver falls back to the page layer and layer "0".
        If names.Count = 0 Then
            names.Add(page.Name)
            names.Add("0")
        End If

        Return names
    End Function

    ''' <summary>
    ''' The model figures on the shown layers of the source page that are visible, optionally
    ''' only those whose bounding box overlaps <paramref name="sourceArea"/>.
    ''' </summary>
    Public Function ShownFigures(Optional sourceArea As Box = Nothing) As List(Of vdFigure)
        Dim indices As New List(Of vdFigure)()
        Dim doc As vdDocument = Document
        Dim page As vdLayer = SourceLayer()
        If doc Is Nothing OrElse page Is Nothing Then Return indices

        Dim shown As New HashSet(Of String)(ShownLayerNames(page), StringComparer.OrdinalIgnoreCase)

        For Each f As vdFigure In doc.Model.Entities
            ' Viewports are never collected as content, so a viewport never draws itself or other
            ' viewports.
            If f Is Nothing OrElse f.Deleted OrElse TypeOf f Is PlanViewport Then Continue For
            If f.Layer Is Nothing OrElse Not shown.Contains(f.Layer.Name) OrElse
               Not f.Layer.On OrElse f.visibility <> vdFigure.VisibilityEnum.Visible Then Continue For
            If sourceArea IsNot Nothing Then
                Dim fbox As Box = f.BoundingBox
                ' A figure with no or an empty bounding box is kept even when an area is given,
                ' since it cannot be ruled out.
                If fbox IsNot Nothing AndAlso Not fbox.IsEmpty AndAlso
                   Not _overlap(fbox, sourceArea) Then Continue For
            End If
            indices.Add(f)
        Next
        Return indices
    End Function

    Private Shared Function _overlap(a As Box, b As Box) As Boolean
        ' Edges are inclusive, so touching boxes count as overlapping; only x and y are compared.
        Return a.Max.x >= b.Min.x AndAlso a.Min.x <= b.Max.x AndAlso
               a.Max.y >= b.Min.y AndAlso a.Min.y <= b.Max.y
    End Function

#End Region

#Region "Public Face - Clip box and respecting of the size ,scaling and clipping of the viewport area "

    ''' <summary>
    ''' The source area the viewport shows, in the source layer's page coordinates:
    ''' the bounding box of the viewport's outline brought back into page space through the
    ''' inverse of <see cref="ViewMatrix"/>.
    ''' </summary>
    Public Function SourceArea() As Box
        Dim outline As gPoints = OutlinePoints()
        If outline.Count = 0 Then Return Nothing
        ' The inverse is Nothing when ViewMatrix cannot be inverted, for example with ViewScale 0.
        ' No area is then shown.
        Dim inv As Matrix = ViewMatrix().GetInvertion()
        If inv Is Nothing Then Return Nothing
        Dim area As New Box()
        For Each p As gPoint In outline
            area.AddPoint(inv.Transform(p))
        Next
        Return area
    End Function

#End Region

#Region "Private functions - Drawing and appearance"

    ''' <summary>
    ''' Draws the base shape, then the page content inside it.
    ''' </summary>
    Public Overrides Function Draw(ByVal render As vdRender) As vdRender.DrawStatus
        Dim status As vdRender.DrawStatus = MyBase.Draw(render)
        If status <> vdRender.DrawStatus.Successed OrElse render Is Nothing Then Return status
        ' Bounding-box and selection renders see only the frame, so extents and picking ignore the
        ' page content.
        If TypeOf render Is BoundingBoxRender OrElse TypeOf render Is RenderSelect Then Return status

        Try
            ' A failure while drawing content is swallowed, so the frame still returns its own
            ' draw status.
            _draw_content(render)
        Catch ex As Exception
        End Try
        Return status
    End Function

    <ThreadStatic> Private Shared _drawing As Integer   ' reentrance guard
    Private Shared _lastTrace As String

    ''' <summary>
    ''' Is this viewport in the grip selection of the active layout?
    ''' </summary>
    Public Function IsGripped() As Boolean
        Dim doc As vdDocument = Document
        If doc?.ActiveLayOut Is Nothing Then Return False
        Dim layout As vdLayout = doc.ActiveLayOut

        ' The grip set is looked up by this composed name. When no such selection exists, the
        ' viewport counts as not gripped.
        Dim gripSetName As String = "VDGRIPSET_" & layout.Handle.ToStringValue() & If(layout.ActiveViewPort IsNot Nothing, layout.ActiveViewPort.Handle.ToStringValue(), "")
        Dim grips As vdSelection = doc.Selections.FindName(gripSetName)
        Return grips IsNot Nothing AndAlso grips.FindItem(Me)
    End Function

    Private Function _shows_faded(render As vdRender) As Boolean
        ' Fading is only for screen display. It is off when printing or rendering to PDF, and
        ' while the move grip is dragging the viewport.
        Return Not render.IsPrinting AndAlso Not TypeOf render Is RenderFormats.PdfRender AndAlso
        IsGripped() AndAlso
                   Not IsBeingMovedByGrip()
    End Function

    ''' <summary>
    ''' While gripped the whole document is redrawn, so the faded content is refreshed too.
    ''' </summary>
    Public Overrides Sub Invalidate()
        ' While gripped, the faded pass draws outside the frame, so the whole document is redrawn
        ' rather than the viewport's own area.
        If Document IsNot Nothing AndAlso IsGripped() Then Document.Invalidate() : Return
        MyBase.Invalidate()
    End Sub

    Private Sub _draw_content(render As vdRender)
        Dim doc As vdDocument = Document
        ' _drawing is counted per thread. A nested draw reached while this viewport's content is
        ' being drawn returns here instead of drawing page content again.
        If doc Is Nothing OrElse _drawing > 0 Then Return

        Dim page As vdLayer = SourceLayer()
        If page Is Nothing OrElse mViewScale <= 0 Then Return
        Dim outline As gPoints = OutlinePoints()
        ' Fewer than three outline points cannot enclose an area to clip to. This includes a
        ' rectangle or polygon with no stored vertices.
        If outline.Count < 3 Then Return            ' outline NOT A VALID OUTLINE THEN RETURN
        Dim area As Box = SourceArea()
        If area Is Nothing Then Return

        Dim faded As Boolean = _shows_faded(render)
        Dim figures As List(Of vdFigure) = If(faded, ShownFigures(Nothing), ShownFigures(area))
        If figures.Count = 0 Then Return
        ' The helper viewport is rebuilt when the viewport now belongs to another document.
        If mVisibility Is Nothing OrElse mVisibility.Document IsNot doc Then
            mVisibility = New vdFigures.vdViewport(doc)
        End If
        Dim shown As New StringArray()
        ' The set of page and part layer names to be shown in the viewport, each once.
        Dim seen As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

        ' Names are kept once each, compared case-insensitively, in the order the resolvers give
        ' them.
        For Each ln As String In ShownLayerNames(page)
            If seen.Add(ln) Then shown.Add(ln)
        Next
        ' Part layers of the page.
        Dim res = PartLayersResolver
        ' Errors from the part resolver are ignored; the page's own shown layers still apply.
        If res IsNot Nothing Then
            Try
                Dim partLayers As IEnumerable(Of String) = res(page)
                If partLayers IsNot Nothing Then
                    For Each pl As String In partLayers
                        If Not String.IsNullOrEmpty(pl) AndAlso seen.Add(pl) Then shown.Add(pl)
                    Next
                End If
            Catch ex As Exception
            End Try
        End If

        ' Undo is disabled while the helper viewport's layer list is set, so drawing records no
        ' history.
        doc.UndoHistory.PushEnable(False)
        Try
            mVisibility.VisibleLayerList = shown
        Finally
            doc.UndoHistory.PopEnable()
        End Try

        ' While gripped, every shown figure is first drawn faded and unclipped. The clipped set is
        ' then reloaded and drawn normally on top inside the frame.
        If faded Then
            ' Faded pass over all shown figures, unclipped.
            render.PushMatrix(ViewMatrix())
            render.PushFadeEffect(FadedPercent)
            mVisibility.PushFrozenLayers()
            _drawing += 1
            Try
                ' A break requested during the faded pass skips the clipped pass. The Finally
                ' block still pops everything pushed above.
                If _draw_figures(render, figures, Nothing) Then Return
            Finally
                _drawing -= 1
                mVisibility.PopFrozenLayers()
                render.PopFadeEffect()
                render.PopMatrix()
            End Try

            figures = ShownFigures(area)
        End If

        ' When the polygon clip cannot be pushed, a perigram intersection clip is used instead.
        ' The pop below must match whichever one was pushed.
        Dim clipped As Boolean = render.PushClipPolygon(outline)
        If Not clipped Then render.PushClipPerigram(render.CurrentMatrix, outline, GpcWrapper.ClippingOperation.Intersection)
        render.PushMatrix(ViewMatrix())
        mVisibility.PushFrozenLayers()
        _drawing += 1
        Dim stats = New Text.StringBuilder
        Try
            _draw_figures(render, figures, stats)
        Finally
            _drawing -= 1
            mVisibility.PopFrozenLayers()
            render.PopMatrix()
            If clipped Then render.PopClipPolygon() Else render.PopClipPerigram()
        End Try
    End Sub


    ''' <summary>
    ''' Draw a list of figures, skipping those that are not visible and tallying the outcome.
    ''' Returns True when a break was requested.
    ''' </summary>
    Private Shared Function _draw_figures(render As vdRender, figures As List(Of vdFigure), stats As Text.StringBuilder) As Boolean
        Dim drawn As Integer = 0
        Dim hidden As Integer = 0
        Dim failed As Integer = 0
        Dim firstError As String = Nothing
        Dim types As New Dictionary(Of String, Integer)
        Dim break As Boolean = False
        For Each f As vdFigure In figures
            Try
                ' Hidden figures are counted apart and do not count as drawn.
                If Not f.IsVisible Then hidden += 1 : Continue For

                Dim status As vdRender.DrawStatus = f.Draw(render)
                drawn += 1
                If stats IsNot Nothing Then
                    Dim key As String = f.GetType().Name
                    types(key) = If(types.ContainsKey(key), types(key), 0) + 1
                End If
                ' Either the figure or the render can request a break; both stop the loop.
                If status = vdRender.DrawStatus.Break OrElse render.StatusDraw = vdRender.DrawStatus.Break Then
                    break = True
                    Exit For
                End If
            Catch ex As Exception
                failed += 1
                If firstError Is Nothing Then
                    firstError = f.GetType().Name & ": " & ex.GetType().Name & " " & ex.Message
                End If
            End Try
        Next
        If stats IsNot Nothing Then
            stats.Append("drawn " & drawn & " hidden " & hidden & " failed " & failed)
            If firstError IsNot Nothing Then stats.Append(" first error " & firstError)
            stats.Append(" types " & String.Join(",", types.Select(Function(t) t.Key & "=" & t.Value)))
            If break Then stats.Append(" (break)")
        End If
        Return break
    End Function

    <Diagnostics.Conditional("DEBUG")>
    Public Shared Sub DebugTrace(message As String)
    End Sub

    ''' <summary>
    ''' Appends a breadcrumb to %TEMP%\planvp_viewport_trace.txt for diagnostic confirmation.
    ''' </summary>
    <Diagnostics.Conditional("DEBUG")>
    Private Shared Sub _trace(message As String)
        Try
            ' A message identical to the previous one is written only once.
            If message = _lastTrace Then Return
            _lastTrace = message
            IO.File.AppendAllText(IO.Path.Combine(IO.Path.GetTempPath(), "planvp_viewport_trace.txt"),
                                  DateTime.Now.ToString("HH:mm:ss.fff") & " " & message & Environment.NewLine)
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Grip Control"
    ' 0 = pan, 1 = move. Indexes 2+ follow for per-vertex or radius handles
    Public Const PanGripIndex As Integer = 0
    Public Const MoveGripIndex As Integer = 1

    ''' <summary>
    ''' The move grip location in plan-local coordinates
    ''' </summary>
    Private Function _move_grip_point() As gPoint
        If mShape = ShapeCircle Then
            ' The circle's move grip sits on the circle at lower right: radius 2 gives (1.414,
            ' -1.414). A rectangle or polygon uses max x and min y of its vertices.
            Dim d As Double = mRadius * Math.Sqrt(0.5)
            Return New gPoint(d, -d, 0)
        End If
        Dim verts As List(Of gPoint) = Vertices()
        If verts.Count = 0 Then Return New gPoint()
        Return New gPoint(verts.Max(Function(p) p.x), verts.Min(Function(p) p.y), 0)
    End Function

    ''' <summary>
    ''' The vertex indexes of the outline that get a corner grip, in order. For a rectangle
    ''' the vertex that falls on the move grip is excluded; for a polygon each stored vertex
    ''' is its own grip.
    ''' </summary>
    Private Function _corner_grip_vertices() As List(Of Integer)
        Dim result As New List(Of Integer)()
        Dim verts As List(Of gPoint) = Vertices()
        Dim move As gPoint = _move_grip_point()
        For i As Integer = 0 To verts.Count - 1
            ' A rectangle vertex that coincides with the move grip gets no corner grip, so two
            ' grips never share a point.
            If mShape <> ShapeRectangle OrElse Not verts(i).AreEqual(move, 0.000000001) Then result.Add(i)
        Next
        Return result
    End Function

    Public Overrides Function GetGripPoints() As gPoints
        Dim grips As New gPoints
        ' A viewport on a locked or frozen layer, or with no layer, offers no grips.
        If Layer Is Nothing OrElse Layer.Lock OrElse Layer.Frozen Then Return grips

        ' Order is fixed: 0 pan at the local origin, 1 move, then the radius grip or the corner
        ' grips. MoveGripPointsAt relies on this order.
        grips.Add(New gPoint())
        grips.Add(_move_grip_point())
        If mShape = ShapeCircle Then
            grips.Add(New gPoint(mRadius, 0, 0))
        Else
            Dim verts As List(Of gPoint) = Vertices()
            For Each i As Integer In _corner_grip_vertices()
                grips.Add(verts(i))
            Next
        End If

        ECSMatrix.Transform(grips)
        Return grips
    End Function

    ''' <summary>
    ''' Two coloured grips (pan and move). The corner, radius and vertex handles keep the default
    ''' </summary>
    Protected Overrides Sub DrawGrip(index As Integer, GripBox As Box, render As vdRender)
        If (index = PanGripIndex OrElse index = MoveGripIndex) AndAlso render IsNot Nothing AndAlso GripBox IsNot Nothing Then
            Dim c As System.Drawing.Color = If(index = PanGripIndex, System.Drawing.Color.FromArgb(0, 170, 0), System.Drawing.Color.FromArgb(0, 90, 230))
            ' The coloured box is drawn first, then the default grip is drawn over it.
            render.PushPenstyle(c, True)
            render.DrawSolidBoundBox(Nothing, GripBox)
            render.PopPenstyle()
        End If
        MyBase.DrawGrip(index, GripBox, render)
    End Sub

    ''' <summary>
    ''' Is this viewport being dragged by its move grip in a running grip-move action of the
    ''' action layout or the active layout?
    ''' </summary>
    Public Function IsBeingMovedByGrip() As Boolean
        Dim doc As vdDocument = Document
        If doc Is Nothing Then Return False
        Dim actions As Stack = Nothing
        Try
            ' Both the action layout and the active layout are searched; errors while enumerating
            ' count as not moving.
            Dim layouts() As vdLayout = {doc.ActionLayout, doc.ActiveLayOut}
            For Each layout As vdLayout In layouts
                If layout Is Nothing Then Continue For
                actions = layout.Actions
                If actions Is Nothing Then Continue For

                For Each action As Object In actions
                    If IsMoveGripDragOf(TryCast(action, CmdMoveGripPoints), Me) Then Return True
                Next
            Next
        Catch ex As Exception
        End Try
        Return False
    End Function


    ''' <summary>
    ''' Returns True when the grip-move action <paramref name="g"/> drags the move grip of
    ''' <paramref name="vp"/>.
    ''' </summary>
    Public Shared Function IsMoveGripDragOf(g As CmdMoveGripPoints, vp As PlanViewport) As Boolean
        If g Is Nothing OrElse vp Is Nothing OrElse g.Selection Is Nothing OrElse g.GripIndexes Is Nothing Then Return False

        ' Selection and GripIndexes are paired by position; the shorter list bounds the scan.
        For i As Integer = 0 To Math.Min(g.Selection.Count, g.GripIndexes.Count) - 1
            If g.Selection(i) IsNot vp Then Continue For
            Dim indexes As Int32Array = g.GripIndexes(i)

            If indexes IsNot Nothing Then
                For j As Integer = 0 To indexes.Count - 1

                    If indexes(j) = MoveGripIndex Then Return True
                Next
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Apply a world delta to the grip points identified by <paramref name="Indexes"/>.
    ''' The move grip translates the whole viewport. The pan grip (or all corner grips together)
    ''' moves the viewport and pans the source point to match, so the page stays under the
    ''' cursor. The radius grip resizes a circle; a rectangle corner moves the sides through it,
    ''' and a polygon vertex moves on its own; the new vertices are written back.
    ''' </summary>
    Public Overrides Sub MoveGripPointsAt(Indexes As Int32Array, dx As Double, dy As Double, dz As Double)
        ' Only x and y are used; a drag with no x or y change does nothing.
        If Indexes Is Nothing OrElse Indexes.Count = 0 OrElse (dx = 0 AndAlso dy = 0) Then Return

        Dim moved As HashSet(Of Integer) = New HashSet(Of Integer)()
        For i As Integer = 0 To Indexes.Count - 1
            moved.Add(Indexes(i))
        Next

        ' The move grip takes precedence: if it is among the dragged grips, the others are ignored
        ' and the whole viewport is translated, source point included.
        If moved.Contains(MoveGripIndex) Then
            Dim t As Matrix = New Matrix()
            t.TranslateMatrix(dx, dy, 0.0)
            Transformby(t)
            Update()
            Return
        End If

        Dim cornerVertices As List(Of Integer) = _corner_grip_vertices()
        ' Dragging every corner grip at once counts as a pan, so a whole-shape drag keeps the page
        ' fixed rather than reshaping the outline.
        Dim corner As Boolean = mShape <> ShapeCircle AndAlso cornerVertices.Count > 0 AndAlso
                                Enumerable.Range(0, cornerVertices.Count).All(Function(k) moved.Contains(k + 2))

        If moved.Contains(PanGripIndex) OrElse corner Then
            ' The inverse is taken before Origin moves, so the delta is turned into page units on
            ' the old placement. With ViewScale 2 and an unscaled, unrotated ECS, dx = 4 shifts
            ' SourceX by 2. Moving both Origin and the source this way leaves the page content
            ' where it was on the sheet while the frame moves over it.
            Dim inverseView As Matrix = ViewMatrix().GetInvertion()
            If inverseView Is Nothing Then Return
            Dim before As gPoint = inverseView.Transform(New gPoint(0, 0, 0))
            Dim after As gPoint = inverseView.Transform(New gPoint(dx, dy, 0))
            Origin = New gPoint(Origin.x + dx, Origin.y + dy, Origin.z)
            SourceX = mSourceX + (after.x - before.x)
            SourceY = mSourceY + (after.y - before.y)
            Update()
            Return
        End If

        ' The world delta is made local by subtracting the transformed origin from the transformed
        ' delta. This removes the translation and keeps only the rotation and scale of ECSMatrix.
        Dim inverted As Matrix = ECSMatrix.GetInvertion()
        If inverted Is Nothing Then Return
        Dim local0 As gPoint = inverted.Transform(New gPoint(0, 0, 0))
        Dim local1 As gPoint = inverted.Transform(New gPoint(dx, dy, 0))
        Dim lx As Double = local1.x - local0.x
        Dim ly As Double = local1.y - local0.y

        If mShape = ShapeCircle Then

            ' The radius grip sits at (Radius, 0), so the new radius is its distance from the
            ' centre after the drag. For radius 2: lx = 1 gives 3, and ly = 2 gives sqrt(8), about
            ' 2.83.
            Dim centre As gPoint = New gPoint(mRadius + lx, ly, 0)
            Dim newRadius As Double = Math.Sqrt(centre.x * centre.x + centre.y * centre.y)
            If newRadius > 0 Then Radius = newRadius
        Else
            Dim verts As List(Of gPoint) = Vertices()
            ' Grip index to vertex index, -1 when the grip is not a corner grip
            Dim cVerts = Function(gi As Integer) As Integer
                             Dim ci As Integer = gi - 2
                             If ci < 0 OrElse ci >= cornerVertices.Count Then Return -1
                             Return cornerVertices(ci)
                         End Function

            If mShape = ShapeRectangle AndAlso verts.Count = 4 Then

                ' A rectangle corner moves the vertical and horizontal sides through it
                For Each gi As Integer In moved
                    Dim vi As Integer = cVerts(gi)
                    If vi < 0 OrElse vi > 3 Then Continue For

                    Dim xc As Double = verts(vi).x
                    Dim yc As Double = verts(vi).y

                    For e As Integer = 0 To 3
                        If Math.Abs(verts(e).x - xc) < 1.0E-09 Then verts(e) = New gPoint(verts(e).x + lx, verts(e).y, 0)
                    Next
                    For e As Integer = 0 To 3
                        If Math.Abs(verts(e).y - yc) < 1.0E-09 Then verts(e) = New gPoint(verts(e).x, verts(e).y + ly, 0)
                    Next
                Next

            Else
                For Each gi As Integer In moved
                    Dim vi As Integer = cVerts(gi)
                    If vi >= 0 AndAlso vi < verts.Count Then verts(vi) = New gPoint(verts(vi).x + lx, verts(vi).y + ly, 0)
                Next
            End If
            ' The vertices are written back through VerticesText, so the reshape is recorded in
            ' history. Only this text stores the outline.
            VerticesText = VerticesToText(verts)
        End If
        Update()
    End Sub

#End Region

#Region "Zoom and scaling changes"

    ''' <summary>
    ''' Zoom the viewport by <paramref name="factor"/> about the world point
    ''' <paramref name="at"/>, keeping the page point under it in place. Returns False when
    ''' the resulting shown scale would leave the range 0.001 to 1000.
    ''' </summary>
    Public Function ZoomAt(at As gPoint, factor As Double) As Boolean
        If at Is Nothing OrElse factor <= 0 OrElse mViewScale <= 0 Then Return False
        Dim newScale As Double = ShownScale * factor
        ' The range is checked before any property changes, so a refused zoom leaves the viewport
        ' untouched.
        If newScale < 0.001 OrElse newScale > 1000.0 Then Return False
        Dim coords As Matrix = ViewMatrix().GetInvertion()
        If coords Is Nothing Then Return False
        Dim page As gPoint = coords.Transform(at)

        ' This keeps the page point under at fixed. With the source at 0, the page point at 10 and
        ' factor 2, the source becomes 5: half the page distance at twice the scale is the same
        ' world distance.
        SourceX = page.x - (page.x - mSourceX) / factor
        SourceY = page.y - (page.y - mSourceY) / factor
        ViewScale = mViewScale * factor
        Return True
    End Function

#End Region

#Region "Overriden object features"

    ''' <summary>
    ''' Explode to the document: uses the owner's <see cref="Exploder"/> when it is set and
    ''' gives a result, otherwise returns the outline curve in world coordinates.
    ''' </summary>
    Public Overrides Function Explode() As vdCollections.vdEntities
        Dim explodeFunc = PlanViewport.Exploder
        If explodeFunc IsNot Nothing AndAlso Document IsNot Nothing Then
            Try
                Dim explodedList = explodeFunc(Me, Document)
                ' A failing or empty exploder falls back to the world outline.
                If explodedList IsNot Nothing Then Return explodedList
            Catch ex As Exception
            End Try
        End If

        Dim entities As New vdCollections.vdEntities
        entities.SetUnRegisterDocument(Document)
        entities.AddItem(OutlineInDrawing(Document))
        Return entities
    End Function

    Public Overrides Sub MatchProperties(_from As vdObjects.vdPrimary, thisdocument As vdDocument)
        MyBase.MatchProperties(_from, thisdocument)
        Dim p As PlanViewport = TryCast(_from, PlanViewport)
        If p Is Nothing Then Return
        ' Fields are copied directly, so history records nothing for these.
        mShape = p.mShape
        mVertices = p.mVertices
        mRadius = p.mRadius
        mSourcePage = p.mSourcePage
        mSourcePageKey = p.mSourcePageKey
        mSourceX = p.mSourceX
        mSourceY = p.mSourceY
        mViewScale = p.mViewScale
    End Sub

    Public Overrides Sub Serialize(serializer As Serializer)
        MyBase.Serialize(serializer)
        ' These field names are stored in files and must match the cases in DeSerialize.
        serializer.Serialize(mShape, "VpShape")
        serializer.Serialize(mVertices, "VpVerts")
        serializer.Serialize(mRadius, "VpRadius")
        serializer.Serialize(mSourcePage, "VpPage")
        serializer.Serialize(mSourcePageKey, "VpPageKey")
        serializer.Serialize(mSourceX, "VpSx")
        serializer.Serialize(mSourceY, "VpSy")
        serializer.Serialize(mViewScale, "VpScale")
    End Sub

    Public Overrides Function DeSerialize(deserializer As DeSerializer, fieldname As String, value As Object) As Boolean
        ' The base class gets the first chance; unknown names return False.
        If MyBase.DeSerialize(deserializer, fieldname, value) Then Return True
        Select Case fieldname
            Case "VpShape" : mShape = CInt(value)
            Case "VpVerts" : mVertices = CStr(value)
            Case "VpRadius" : mRadius = CDbl(value)
            Case "VpPage" : mSourcePage = CStr(value)
            Case "VpPageKey" : mSourcePageKey = CStr(value)
            Case "VpSx" : mSourceX = CDbl(value)
            Case "VpSy" : mSourceY = CDbl(value)
            Case "VpScale" : mViewScale = CDbl(value)
            Case Else : Return False
        End Select
        Return True
    End Function

    Protected Overrides Sub OnDocumentSelected(document As vdDocument)
        MyBase.OnDocumentSelected(document)
        If document Is Nothing Then Return
        document.Activator.AddType(GetType(PlanViewport))
    End Sub

    Public Overrides Function ToString() As String
        Return "Viewport"
    End Function


#End Region

End Class

End Namespace
