' Partial form code that refreshes schematic legends and schedules, and drives an
' operation-sequence overlay on the schematic drawing. Legends are refreshed one figure at a time,
' while schedules are collected and sent to UpdateSchematicSchedules in a single call inside one
' undo group. The sequence part keeps a non-modal DevicesSequence window in step with the tree's
' selection. It also stores the element, nodes and kinds being shown in _seq_ fields, which the
' overlay reads through a fault-provider callback. SequenceOverlayStart must run before marks,
' focus or the bolt make sense, and SequenceOverlayStop clears that shared state again.
Imports MiviTro.Geometry
Imports MiviTro.Professional
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Render
Imports CustomVDFObjects.Schematic
Imports ElectricalOMCommon
Imports PelmeRa

Partial Public Class main
    Inherits System.Windows.Forms.Form

#Region "EAC Forms"

#End Region

#Region "Refresh specific schedules and legends"

    Public Sub RefreshAllSchematicContent()
        ' Live figures in the model are gathered first, then the held content is added, so both
        ' sources are refreshed in the same pass.
        Dim doc = Me._schematics_control.ActiveDoc
        Dim content As New List(Of SchematicContentFigure)
        For Each fig As vdPrimaries.vdFigure In doc.Model.Entities
            Dim sch = TryCast(fig, SchematicContentFigure)
            If sch IsNot Nothing AndAlso Not sch.Deleted Then content.Add(sch)
        Next
        content.AddRange(_heldSchematicContent())
        If content.Count = 0 Then Exit Sub

        ' Opening and closing the undo group in Try/Finally makes the whole refresh one undo step,
        ' and the group is still closed if a refresh throws.
        doc.UndoHistory.StoreUndoGroup(True, "Refresh all legends and tables")
        Try
            For Each sch In content
                ' Schedules are skipped here so they can be updated together below, rather than
                ' once per figure as RefreshSchematicContent would do.
                If sch.Kind <> "Schedule" Then RefreshSchematicContent(sch)
            Next
            Dim schedules = content.Where(Function(o) o.Kind = "Schedule").ToList
            If schedules.Count > 0 Then UpdateSchematicSchedules(New List(Of vdPrimaries.vdGroup), schedules)
        Finally
            doc.UndoHistory.StoreUndoGroup(False, "Refresh all legends and tables")
        End Try
        doc.Redraw(True)
        ' Marks the document as changed.
        isSave = "*"
    End Sub
    Public Sub UpdatePlanSchedules(objs As List(Of SchematicContentFigure))
        ' Does nothing when the list is empty or when PlanIfBuilt is not set.
        If objs Is Nothing OrElse objs.Count = 0 OrElse Me.PlanIfBuilt Is Nothing Then Exit Sub

        ' The schedule form does the update work itself. It is made borderless, 1x1 and placed far
        ' off screen, so it is never seen while it runs.
        Dim _cs As New CablesScheduleDwg
        _cs.WindowState = FormWindowState.Normal
        _cs.StartPosition = FormStartPosition.Manual
        _cs.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        _cs.Size = New System.Drawing.Size(1, 1)
        _cs.Location = New Point(100000, 100000)
        _cs.Text = "Updating..."
        _cs._main = Me
        _cs.FromSchematicUpdate = True
        _cs.FromPlanUpdate = True
        _cs.FromSchematicUpdateFoundDBs = New List(Of vdPrimaries.vdGroup)
        _cs.FromSchematicUpdateFoundObjects = objs
        ' ShowDialog blocks until the form closes itself, so the update has finished before the
        ' reference is cleared and the form is disposed.
        _cs.ShowDialog()
        _cs._main = Nothing
        _cs.Dispose()
    End Sub
    Public Sub RefreshSchematicContent(obj As SchematicContentFigure)
        ' Deleted figures are skipped, so refreshing stale content cannot recreate it.
        If obj Is Nothing OrElse obj.Deleted Then Exit Sub

        ' Dispatch is on the Kind string. An unrecognised kind refreshes nothing but still marks
        ' the document as changed.
        Select Case obj.Kind
            Case "SymbolsPage" : AddSymbolsLegendToPage(obj)
            Case "SymbolsAll" : AddAllSymbolsLegendToPage(obj)
            Case "Colours" : InsertColoursLegend(obj)
            Case "Status" : InsertStatusLegend(obj)
            Case "Revisions" : AddRevisionsToPage(_schematics_control.ActiveDoc, obj)
            Case "Schedule" : UpdateSchematicSchedules(New List(Of vdPrimaries.vdGroup), New List(Of SchematicContentFigure) From {obj})
        End Select
        isSave = "*"
    End Sub
#End Region

#Region "Sequence of operation"

    Public Sub ShowOperationSequence(el As element)
        ' If a sequence window is already open, it is pointed at the new element and brought
        ' forward instead of opening a second one.
        If _seq_form IsNot Nothing AndAlso Not _seq_form.IsDisposed Then
            _seq_form.SetElement(el)
            _seq_form.Activate()
            Exit Sub
        End If
        _seq_form = New DevicesSequence
        _seq_form.UseBreakingTime = Me.ProjectData.CurvesWithBreakingTime
        _seq_form.skipNumbers = True
        _seq_form.el = el
        _seq_form.AllowSelect = True
        _seq_form.FromSchematic = True
        AddHandler _seq_form.FormClosed, AddressOf _seq_form_closed
        _seq_tree = Me.TreeView1
        ' The tree's AfterSelect handler is attached only while the window lives, and
        ' _seq_form_closed detaches it again.
        If _seq_tree IsNot Nothing Then AddHandler _seq_tree.AfterSelect, AddressOf _seq_tree_after_select
        ' Shown non-modally and owned by this form, so the main window stays usable.
        _seq_form.Show(Me)
    End Sub
    Private Sub _seq_form_closed(sender As Object, e As FormClosedEventArgs)
        ' Detaching from the field saved at open time removes the same handler that was added,
        ' even if TreeView1 has since changed.
        If _seq_tree IsNot Nothing Then RemoveHandler _seq_tree.AfterSelect, AddressOf _seq_tree_after_select
        _seq_tree = Nothing
        _seq_form = Nothing
        plotFault(-1, Nothing, 0)
    End Sub
    Friend Sub CloseOperationSequence()
        Dim f = _seq_form
        If f IsNot Nothing AndAlso Not f.IsDisposed Then
            Try
                ' Errors from Close are swallowed, and the field is cleared below in any case, so
                ' a failed close leaves no stale reference.
                f.Close() 'the FormClosed handler above detaches the tree handler
            Catch ex As Exception
            End Try
            _seq_form = Nothing
        End If
    End Sub
    Private Sub _seq_after_calcs()
        Dim f = _seq_form
        If f Is Nothing OrElse f.IsDisposed Then Exit Sub
        ' The refresh is posted to the form's message queue rather than run during the calculation
        ' that triggers it.
        f.BeginInvoke(New System.Action(Sub()
                                            ' By the time the posted call runs, the window may
                                            ' have been closed or replaced, so both are checked
                                            ' again against the captured form.
                                            If _seq_form IsNot f OrElse f.IsDisposed Then Exit Sub
                                            f.RefreshForChange()
                                        End Sub))
    End Sub
    Private Sub _seq_tree_after_select(sender As Object, e As TreeViewEventArgs)
        Dim f = _seq_form
        ' Selections the window makes itself (SelectingNode) and selections during undo/redo are
        ' ignored, so they do not feed back into the window.
        If f Is Nothing OrElse f.IsDisposed OrElse f.SelectingNode OrElse Me.mainUnderUndoRedo Then Exit Sub
        Dim el = TryCast(e.Node, element)
        ' Only element nodes are followed, and selecting the element already shown does nothing.
        If el Is Nothing OrElse el Is f.el Then Exit Sub
        f.BeginInvoke(New System.Action(Sub()
                                            ' These are checked again when the posted call runs.
                                            ' The update is also dropped if the window reports
                                            ' itself not active at that moment.
                                            If _seq_form IsNot f OrElse f.IsDisposed OrElse mainUnderUndoRedo OrElse _seq_form.Form_isNotActive Then Exit Sub
                                            f.SetElement(el)
                                        End Sub))
    End Sub
    Private Sub _seq_page_add(layer As vdPrimaries.vdLayer, b As Box)
        ' Keeps one growing bounding box per layer. Null or empty boxes are ignored.
        If layer Is Nothing OrElse b Is Nothing OrElse b.IsEmpty Then Exit Sub
        If _seq_page_boxes.ContainsKey(layer) Then
            _seq_page_boxes(layer).AddBox(b)
        Else
            ' The first box is copied, so later AddBox calls do not change the caller's box.
            _seq_page_boxes(layer) = New Box(b)
        End If
    End Sub
    Public Function SequenceOverlayStart(el As element,
                                         atEnd As Boolean,
                                         Optional autoZoom As Boolean = True,
                                         Optional nodes As List(Of Object) = Nothing,
                                         Optional kinds As List(Of Integer) = Nothing,
                                         Optional draw As Boolean = True,
                                         Optional fit As Boolean = True) As Boolean
        ' Returns False, and changes nothing, when there is no schematics control or no element.
        If _schematics_control Is Nothing OrElse el Is Nothing Then Return False
        _schematics_control.SequenceOverlayClear()
        _seq_el = el
        _seq_at_end = atEnd
        _seq_nodes = nodes
        _seq_kinds = kinds
        ' The fault cache is reset so the provider below recomputes the fault for the new element
        ' on its first call.
        _seq_fault_key = Nothing
        _seq_fault_cached = Nothing
        ' The control asks for the fault through this callback whenever it draws, so the bolt
        ' follows the figures if they move.
        _schematics_control.SequenceFaultProvider = AddressOf _seq_current_fault
        _schematics_control.SequenceBoltOn = True
        If draw Then
            Dim fault = _seq_current_fault()
            _seq_draw_once(If(fault Is Nothing, Nothing, _seq_fault_box(fault)), If(fault Is Nothing, Nothing, fault.Layer), autoZoom, fit)
        End If
        Return True
    End Function
    Private Sub _seq_draw_once(b As Box, layer As vdPrimaries.vdLayer, zoom As Boolean, Optional fit As Boolean = True)
        Dim doc = _schematics_control.ActiveDoc
        ' A plain redraw is done when no zoom is wanted, when there is no box or layer, or when
        ' fit is off and the target layer is already active.
        If Not zoom OrElse b Is Nothing OrElse layer Is Nothing OrElse (Not fit AndAlso layer Is doc.ActiveLayer) Then
            doc.Redraw(True)
            Exit Sub
        End If
        ' If redraw is already disabled, it is left as it is. Otherwise it is disabled around the
        ' view change and re-enabled in Finally with the same id.
        If doc.DisableRedraw Then
            _seq_bring_into_view(b, layer, fit)
        Else
            Dim r = _schematics_control._ptr_root
            Dim id = r.DisableRedraw()
            Try
                _seq_bring_into_view(b, layer, fit)
            Finally
                r.EnableRedraw(id, True)
            End Try
        End If
    End Sub
    Public Sub SequenceOverlayFocus(number As Integer, zoom As Boolean, Optional fit As Boolean = True)
        If _schematics_control Is Nothing Then Exit Sub
        ' Focuses the first mark carrying this number. With no such mark, the drawing is only
        ' redrawn.
        Dim m = _schematics_control.SequenceFirstMark(number)
        If m Is Nothing Then
            _schematics_control.ActiveDoc.Redraw(True)
        Else
            Dim b = m.CurrentBox()
            _seq_draw_once(If(b Is Nothing, Nothing, SchematicsControl.SequenceMarkBox(b)), m.CurrentLayer(), zoom, fit)
        End If
    End Sub
    Private Shared Function _seq_fault_box(f As SchematicsControl.SequenceFault) As Box
        Dim b = SchematicsControl.SequenceBoltBox(f.Point, f.Size, f.Up, f.Lean)
        ' Widened by half the bolt size. With the default size of 1.5, AddWidth gets 0.75.
        b.AddWidth(f.Size * 0.5)
        Return b
    End Function
    Private Function _seq_current_fault() As SchematicsControl.SequenceFault
        Dim el = _seq_el
        If el Is Nothing Then Return Nothing
        Try
            ' The cache key is built from the parent node's identity and, for feeder parents, the
            ' way index. It also holds the page figure's and the element's figure's bounding
            ' boxes, so moving or resizing either forces a new fault.
            Dim key As New System.Text.StringBuilder
            Dim page As vdPrimaries.vdFigure = Nothing
            If el.Parent IsNot Nothing AndAlso el.Parent.Tag IsNot Nothing Then
                page = TryCast(el.Parent.Tag.Internal, vdPrimaries.vdFigure)
                ' The identity hash is used instead of GetHashCode, so an overridden hash cannot
                ' make two parents share a key.
                key.Append(System.Runtime.CompilerServices.RuntimeHelpers.GetHashCode(el.Parent)).Append(":"c)
                If TypeOf el.Parent.Tag.Internal Is VDFTypes.CustomFeeder Then key.Append(DBPrintPages.getSchematicWayIndex(el))
                key.Append("|"c)
            End If
            For Each fig As vdPrimaries.vdFigure In {page, _seq_own_figure(el)}
                If fig Is Nothing Then
                    key.Append("-|")
                Else
                    Dim bb = fig.BoundingBox
                    ' The "R" format keeps every digit of the coordinates, so even a tiny move
                    ' changes the key.
                    If bb IsNot Nothing Then _
                        key.Append(bb.Min.x.ToString("R")).Append(","c).Append(bb.Min.y.ToString("R")).Append(","c) _
                           .Append(bb.Max.x.ToString("R")).Append(","c).Append(bb.Max.y.ToString("R"))
                    key.Append("|"c)
                End If
            Next
            Dim k = key.ToString
            ' A Nothing result is cached as well, so an unchanged key returns Nothing without
            ' calling _seq_compute_fault again.
            If k = _seq_fault_key Then Return _seq_fault_cached
            _seq_fault_key = k
            _seq_fault_cached = _seq_compute_fault(el, _seq_at_end)
            Return _seq_fault_cached
        Catch ex As Exception
            ' Any failure while building the key or computing the fault just hides the bolt.
            Return Nothing
        End Try
    End Function
    Private Function _seq_compute_fault(el As element, atEnd As Boolean) As SchematicsControl.SequenceFault
        Dim layer As vdPrimaries.vdLayer = Nothing
        Dim size As Double = 1.5
        Dim towards As gPoint = Nothing
        Dim boxes As New List(Of Box)
        Dim p = _seq_fault_point(el, atEnd, layer, size, towards, boxes)
        ' Returns Nothing unless _seq_fault_point yields both a point and a layer.
        If p Is Nothing OrElse layer Is Nothing Then Return Nothing

        Dim up As New gPoint(0, 1)
        Dim lean As Integer = 1
        If towards IsNot Nothing Then
            ' Lean stays 1 unless the direction is mostly horizontal. Then it is 1 when pointing
            ' left and -1 when pointing right, e.g. towards (-3,1) gives 1.
            If Math.Abs(towards.y) < Math.Abs(towards.x) Then lean = If(towards.x < 0, 1, -1)
            ' At most 41 collision checks. After each hit, the point moves by 0.1*size along
            ' towards, e.g. with size 1.5 and towards (1,0) that is +0.15 in x per step. The
            ' clearance tolerance is 0.075 in that case.
            For i = 0 To 40
                If Not _seq_bolt_hits(SchematicsControl.SequenceBoltPoints(p, size, up, lean), boxes, 0.05 * size) Then Exit For
                p = New gPoint(p.x + towards.x * 0.1 * size,
                               p.y + towards.y * 0.1 * size)
            Next
        End If
        Return New SchematicsControl.SequenceFault With {.Point = p, .Layer = layer, .Size = size, .Up = up, .Lean = lean}
    End Function
    Private Sub _seq_rebuild_page_boxes()
        _seq_page_boxes.Clear()
        Dim el = _seq_el
        If el Is Nothing Then Exit Sub
        If _seq_nodes IsNot Nothing AndAlso _seq_kinds IsNot Nothing Then
            ' Nodes and kinds are paired by index, and only up to the shorter of the two lists.
            For i = 0 To Math.Min(_seq_nodes.Count, _seq_kinds.Count) - 1
                Dim m = _seq_mark_of(TryCast(_seq_nodes(i), Tree.TreeNode),
                                     CType(_seq_kinds(i), SequenceDeviceKind))
                If m IsNot Nothing Then _seq_page_add(m.Layer, SchematicsControl.SequenceMarkBox(m.Box))
                ' For kind value 0, any element other than the main one also adds its circuit,
                ' with False instead of the main element's True.
                If _seq_kinds(i) = 0 AndAlso
                   TypeOf _seq_nodes(i) Is element AndAlso _seq_nodes(i) IsNot el _
                    Then _seq_page_add_circuit(CType(_seq_nodes(i), element), False)
            Next
        End If
        _seq_page_add_circuit(el, True)
        Dim fault = _seq_current_fault()
        ' The fault bolt's box is added last, on its own layer, so the page box covers the bolt as
        ' well.
        If fault IsNot Nothing Then _seq_page_add(fault.Layer, _seq_fault_box(fault))
    End Sub
    Public Sub SequenceOverlayBolt(show As Boolean)
        ' Nothing is done when the bolt is already in the requested state, which saves a redraw.
        If _schematics_control Is Nothing OrElse _schematics_control.SequenceBoltOn = show Then Exit Sub
        _schematics_control.SequenceBoltOn = show
        _schematics_control.ActiveDoc.Redraw(True)
    End Sub
    Public Function SequenceOverlayMark(node As Tree.TreeNode, kind As Integer,
                                        number As Integer, bringIntoView As Boolean,
                                        Optional redraw As Boolean = True) As Boolean
        If _schematics_control Is Nothing OrElse node Is Nothing Then Return False
        Dim m = _seq_mark_of(node, CType(kind, SequenceDeviceKind))
        If m Is Nothing Then Return False
        m.Number = number
        _schematics_control.SequenceAddMark(m)
        ' A redraw happens if either flag is set, but the view zooms only when bringIntoView is
        ' set.
        If bringIntoView OrElse redraw Then _
            _seq_draw_once(SchematicsControl.SequenceMarkBox(m.CurrentBox()), m.CurrentLayer(), bringIntoView, True)
        Return True
    End Function
    Public Sub SequenceOverlayBlinkMarks(number As Integer, show As Boolean)
        If _schematics_control Is Nothing Then Exit Sub
        ' Hides or shows every mark with this number, then redraws so the change is visible.
        _schematics_control.SequenceSetMarksHidden(number, Not show)
        _schematics_control.ActiveDoc.Redraw(True)
    End Sub
    Public Sub SequenceOverlayClearMarks()
        If _schematics_control Is Nothing Then Exit Sub
        ' No redraw is done here. Callers use SequenceOverlayRedraw when they want the change
        ' shown.
        _schematics_control.SequenceClearMarks()
    End Sub
    Public Sub SequenceOverlayRedraw()
        If _schematics_control Is Nothing Then Exit Sub
        _schematics_control.ActiveDoc.Redraw(True)
    End Sub
    Public Sub SequenceOverlayStop()
        If _schematics_control Is Nothing Then Exit Sub
        ' With _seq_el cleared, _seq_current_fault returns Nothing from then on.
        _seq_el = Nothing
        _seq_nodes = Nothing
        _seq_kinds = Nothing
        _seq_fault_cached = Nothing
        _seq_fault_key = Nothing
        _schematics_control.SequenceOverlayClear()
        _schematics_control.ActiveDoc.Redraw(True)
    End Sub
    Private Function _seq_mark_of(node As Tree.TreeNode, kind As SequenceDeviceKind) As SchematicsControl.SequenceMark
        Try
            Dim dev As VDFTypes.BaseShape = Nothing
            Dim owner As vdPrimaries.vdFigure = Nothing
            Select Case kind
                Case SequenceDeviceKind.Circuit
                    Dim el = TryCast(node, element)
                    If el Is Nothing Then Return Nothing
                    ' For a circuit, the device is first taken from the way's arc label, with the
                    ' parent's figure as owner. For a load end, the first IncomerCPD of the
                    ' receiver's devices is used instead.
                    dev = _arc_label_device_of_way(el)
                    If dev IsNot Nothing Then
                        owner = TryCast(el.Parent.Tag.Internal, vdPrimaries.vdFigure)
                    ElseIf el.cpd_load_end AndAlso el.Tag IsNot Nothing Then
                        Dim rcv = TryCast(el.Tag.Internal, VDFTypes.Receiver)
                        If rcv IsNot Nothing Then
                            dev = _first_of(Of VDFTypes.IncomerCPD)(rcv.GetDevicesForSingleLinePageDB(0))
                            owner = rcv
                        End If
                    End If
                Case SequenceDeviceKind.Incomer
                    Dim tdb = TryCast(node, db)
                    If tdb Is Nothing OrElse tdb.Tag Is Nothing Then Return Nothing
                    dev = _arc_label_device_of_incomer(tdb)
                    owner = TryCast(tdb.Tag.Internal, vdPrimaries.vdFigure)
                Case SequenceDeviceKind.HV, SequenceDeviceKind.EAC
                    Dim sup = TryCast(node, supply)
                    If sup Is Nothing OrElse sup.Tag Is Nothing Then Return Nothing
                    Dim src = TryCast(sup.Tag.Internal, VDFTypes.PowerSource)
                    If src Is Nothing Then Return Nothing
                    owner = src
                    ' EAC uses the source's second special device and HV its first.
                    dev = If(kind = SequenceDeviceKind.EAC, src.getSpecialDeviceTwo(), src.getSpecialDeviceOne())
            End Select
            Dim mk As New SchematicsControl.SequenceMark
            mk.Box = SchematicsControl.SequenceSymbolBox(dev)
            ' If the device has no symbol box, the mark falls back to the node's own visible
            ' figure and its box, and Device stays unset.
            If mk.Box IsNot Nothing Then
                mk.Device = dev
            Else
                Dim own = _seq_own_figure(node)
                If own Is Nothing Then Return Nothing
                ' _BoxDB is read by late binding, so a figure without it throws, and the Catch
                ' returns Nothing.
                mk.Box = New Box(CType(CObj(own)._BoxDB, Box))
                owner = own
            End If
            ' A mark needs an owner and a non-empty box. Its layer always comes from the owner.
            If owner Is Nothing OrElse mk.Box Is Nothing OrElse mk.Box.IsEmpty Then Return Nothing
            mk.Owner = owner
            mk.Layer = owner.Layer
            Return mk
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    Private Shared Function _seq_own_figure(node As Tree.TreeNode) As vdPrimaries.vdFigure
        If node Is Nothing OrElse node.Tag Is Nothing Then Return Nothing
        Dim fig = TryCast(node.Tag.Internal, vdPrimaries.vdFigure)
        ' Only figures that are not deleted and are fully visible count.
        If fig Is Nothing OrElse fig.Deleted OrElse fig.visibility <> vdPrimaries.vdFigure.VisibilityEnum.Visible Then Return Nothing
        Return fig
    End Function
    Private Shared Function _first_of(Of T)(devs As List(Of Object)) As VDFTypes.BaseShape
        If devs Is Nothing Then Return Nothing
        ' Returns the first item of type T in list order, or Nothing if there is none.
        For Each d In devs
            If TypeOf d Is T Then Return CType(d, VDFTypes.BaseShape)
        Next
        Return Nothing
    End Function
    Private Shared Function _seq_edge_point(b As Box, towards As gPoint, offset As Double) As gPoint
        ' Picks the side of the box that faces the target. Vertical sides win ties. The result
        ' sits offset beyond that edge, lined up with the target where the target is within the
        ' box's span, and at the centre otherwise.
        Dim c = b.MidPoint
        Dim dx = towards.x - c.x, dy = towards.y - c.y
        ' Example: box (0,0)-(10,4) has centre (5,2). A target at (7,10) gives dx=2 and dy=8, so
        ' the top edge is used, and since 7 is within 0..10 the result is (7, 4+offset).
        If Math.Abs(dy) >= Math.Abs(dx) Then
            Return New gPoint(If(towards.x >= b.Min.x AndAlso towards.x <= b.Max.x, towards.x, c.x),
                              If(dy > 0, b.Max.y + offset, b.Min.y - offset))
        Else
            Return New gPoint(If(dx > 0, b.Max.x + offset, b.Min.x - offset),
                              If(towards.y >= b.Min.y AndAlso towards.y <= b.Max.y, towards.y, c.y))
        End If
    End Function

#End Region

End Class
