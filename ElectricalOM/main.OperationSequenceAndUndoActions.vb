' Finds anchor points for markers drawn next to a circuit's protective device, place holder or own
' figure on the schematic pages. It also tests outlines against obstacle boxes and switches and
' zooms the schematics control to show a region. _seq_fault_point returns the page, scale, outward
' direction and obstacle list through ByRef arguments, and the obstacle list has the shape
' _seq_bolt_hits takes. The rest is warning-grid row helpers, a mouse-message filter, paste state
' holders and undo actions. The undo actions keep their work in _undo/_redo closures or in a
' swapped field.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Undo
Imports PelmeRa
Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdPrimaries

Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements ElectricalOMCommon.Undo.IUndoRedo
    Implements ElectricalOMCommon.Undo.IUndoHistoryOwner

    ' Lazy cache of the per-status warning row images (see _warning_row_image)

    Private Function _seq_fault_point(el As element, atEnd As Boolean, ByRef layer As vdLayer, ByRef size As Double, ByRef away As gPoint, avoid As List(Of Box)) As gPoint
        ' When atEnd is False the point prefers the CPD symbol's edge. When True it prefers the
        ' own figure's edge, then the place holder's edge, then the CPD centre. layer receives the
        ' page of the chosen box. size is set only when a CPD exists. away is the unit direction
        ' from the box centre to the point, and avoid gets obstacles appended. Any exception
        ' returns Nothing, and the ByRef outputs may already be partly set.
        Try
            Dim feeder As VDFTypes.CustomFeeder = Nothing
            If el.Parent IsNot Nothing AndAlso el.Parent.Tag IsNot Nothing Then
                feeder = TryCast(el.Parent.Tag.Internal, VDFTypes.CustomFeeder)
            End If
            Dim cpdBox As Box = Nothing
            Dim feederLayer As vdLayer = Nothing
            Dim deviceBoxes As New List(Of Box)
            Dim holderBox As Box = Nothing
            If feeder IsNot Nothing Then
                ' The way index selects the circuit's slot in the feeder; devices and place holder
                ' are both read for that same way.
                Dim way As Integer = DBPrintPages.getSchematicWayIndex(el)
                Dim devices As List(Of Object) = feeder.getDevicesOfWay(way, False)
                cpdBox = SchematicsControl.SequenceSymbolBox(_first_of(Of VDFTypes.CPD)(devices))
                holderBox = SchematicsControl.SequenceSymbolBox(CType(feeder.getPlaceHolderOfWay(way, False), VDFTypes.BaseShape))
                feederLayer = feeder.Layer
                ' Conductors are left out of the device boxes. The place holder is added so it
                ' also counts as an obstacle.
                deviceBoxes = _seq_device_boxes(devices)
                If holderBox IsNot Nothing Then deviceBoxes.Add(holderBox)
            End If
            Dim own As vdFigure = _seq_own_figure(el)
            ' The figure's box is read through late binding and shrunk by _seq_unpad before use.
            Dim ownBox As Box = If(own IsNot Nothing, _seq_unpad(New Box(CType(CObj(own)._BoxDB, Box))), Nothing)
            Dim ownLayer As vdLayer = If(own IsNot Nothing, own.Layer, Nothing)
            If cpdBox IsNot Nothing Then
                ' The scale follows the CPD's larger side: a 2 × 4 symbol gives 1.5 × 4 = 6. The
                ' floor of 1.0 keeps very small symbols usable.
                size = Math.Max(1.0, 1.5 * Math.Max(cpdBox.Width, cpdBox.Height))
            End If
            If Not atEnd Then
                If cpdBox IsNot Nothing Then
                    layer = feederLayer
                    Dim toward As gPoint = Nothing
                    If holderBox IsNot Nothing Then
                        toward = holderBox.MidPoint
                    ElseIf ownBox IsNot Nothing AndAlso ownLayer Is feederLayer Then
                        toward = ownBox.MidPoint
                    Else
                        ' Without any other target, aim one unit below the CPD so the point lands
                        ' on its lower side.
                        toward = New gPoint(cpdBox.MidPoint.x, cpdBox.Min.y - 1.0)
                    End If
                    ' The offset grows with the scale, e.g. 0.3 for a size of 6.
                    Dim pt As gPoint = _seq_edge_point(cpdBox, toward, 0.05 * size)
                    away = _seq_unit(cpdBox.MidPoint, pt)
                    avoid.AddRange(deviceBoxes)
                    If ownBox IsNot Nothing AndAlso ownLayer Is feederLayer Then avoid.Add(ownBox)
                    Return pt
                End If
                If ownBox IsNot Nothing Then
                    layer = ownLayer
                    Return ownBox.MidPoint
                End If
                ' Without a CPD or an own figure, the start point is Nothing and callers must
                ' handle that.
                Return Nothing
            End If
            ' For a db, incomer devices near its own figure become obstacles. The zone is widened
            ' by twice the larger of figure height and size, e.g. height 3 and size 6 give 12.
            If TypeOf el Is db AndAlso ownBox IsNot Nothing Then
                Try
                    Dim zone As New Box(ownBox)
                    zone.AddWidth(Math.Max(ownBox.Height, size) * 2.0)
                    For Each devBox As Box In _seq_device_boxes(_arc_incomer_devices(CType(el, db)))
                        ' This is an axis-aligned overlap test, so boxes that only touch the zone
                        ' still count.
                        If Not (devBox.Max.x < zone.Min.x) AndAlso Not (devBox.Min.x > zone.Max.x) AndAlso
                           Not (devBox.Max.y < zone.Min.y) AndAlso Not (devBox.Min.y > zone.Max.y) Then
                            avoid.Add(devBox)
                        End If
                    Next
                Catch incomerEx As Exception
                End Try
            End If
            If ownBox IsNot Nothing Then
                layer = ownLayer
                Dim toward As gPoint
                If ownLayer Is feederLayer AndAlso cpdBox IsNot Nothing Then
                    toward = cpdBox.MidPoint
                Else
                    ' With no CPD on the same page, aim one unit above the figure so the point
                    ' sits on its top side.
                    toward = New gPoint(ownBox.MidPoint.x, ownBox.Max.y + 1.0)
                End If
                Dim pt As gPoint = _seq_edge_point(ownBox, toward, 0.0)
                away = _seq_unit(ownBox.MidPoint, pt)
                avoid.Add(ownBox)
                ' Feeder devices are obstacles only when they share the figure's page.
                If ownLayer Is feederLayer Then avoid.AddRange(deviceBoxes)
                Return pt
            End If
            If holderBox IsNot Nothing Then
                layer = feederLayer
                ' A place holder anchor faces the CPD when there is one, otherwise its top side.
                Dim toward As gPoint = If(cpdBox IsNot Nothing, cpdBox.MidPoint, New gPoint(holderBox.MidPoint.x, holderBox.Max.y + 1.0))
                Dim pt As gPoint = _seq_edge_point(holderBox, toward, 0.0)
                away = _seq_unit(holderBox.MidPoint, pt)
                avoid.AddRange(deviceBoxes)
                Return pt
            End If
            ' As a last resort the CPD centre is returned, with away left unchanged.
            If cpdBox IsNot Nothing Then
                layer = feederLayer
                Return cpdBox.MidPoint
            End If
            Return Nothing
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Each edge of the closed outline is sampled at 11 points, both ends included. The Mod wraps
    ''' the last vertex back to the first. A hit is reported when any sample lies inside an avoid
    ''' box grown by margin on every side. Only sampled points are tested, spaced a tenth of each
    ''' edge apart.
    ''' </summary>
    Private Shared Function _seq_bolt_hits(outline As List(Of gPoint), avoid As List(Of Box), margin As Double) As Boolean
        ' An empty avoid list returns False without reading the outline; an empty outline also
        ' gives False.
        If avoid.Count = 0 Then Return False
        For i As Integer = 0 To outline.Count - 1
            Dim p1 As gPoint = outline(i)
            Dim p2 As gPoint = outline((i + 1) Mod outline.Count)
            For s As Integer = 0 To 10
                Dim x As Double = p1.x + (p2.x - p1.x) * s / 10.0
                Dim y As Double = p1.y + (p2.y - p1.y) * s / 10.0
                For Each b As Box In avoid
                    If x >= b.Min.x - margin AndAlso x <= b.Max.x + margin AndAlso y >= b.Min.y - margin AndAlso y <= b.Max.y + margin Then
                        Return True
                    End If
                Next
            Next
        Next
        Return False
    End Function

    ''' <summary>
    ''' Each side shrinks by up to 1 unit, but the width or height never goes below 0.2. Width 5
    ''' gives padX 1 and width 3; width 1 gives padX 0.4 and width 0.2; width 0.1 gives padX 0 and
    ''' stays unchanged.
    ''' </summary>
    Private Shared Function _seq_unpad(b As Box) As Box
        If b Is Nothing Then Return Nothing
        Dim padX As Double = Math.Min(1.0, Math.Max(0.0, (b.Width - 0.2) / 2.0))
        Dim padY As Double = Math.Min(1.0, Math.Max(0.0, (b.Height - 0.2) / 2.0))
        Return New Box(New gPoint(b.Min.x + padX, b.Min.y + padY), New gPoint(b.Max.x - padX, b.Max.y - padY))
    End Function

    Private Shared Function _seq_unit(a As gPoint, b As gPoint) As gPoint
        Dim dx As Double = b.x - a.x
        Dim dy As Double = b.y - a.y
        Dim len As Double = Math.Sqrt(dx * dx + dy * dy)
        ' Nearly coincident points give Nothing instead of dividing by zero, so an away direction
        ' can come back as Nothing.
        If len < 0.000001 Then Return Nothing
        Return New gPoint(dx / len, dy / len)
    End Function

    ''' <summary>
    ''' Only non-conductor devices are returned. Symbols without a box are skipped, and a Nothing
    ''' list gives an empty result.
    ''' </summary>
    Private Shared Function _seq_device_boxes(devs As List(Of Object)) As List(Of Box)
        Dim boxes As New List(Of Box)
        If devs Is Nothing Then Return boxes
        For Each dev As Object In devs
            If Not TypeOf dev Is VDFTypes.Conductor AndAlso TypeOf dev Is VDFTypes.Device Then
                Dim b As Box = SchematicsControl.SequenceSymbolBox(CType(dev, VDFTypes.BaseShape))
                If b IsNot Nothing Then boxes.Add(b)
            End If
        Next
        Return boxes
    End Function

    ''' <summary>
    ''' Registers the page boxes covered by the circuit: optionally its own figure, then every
    ''' device and the place holder of its feeder way. Any exception is swallowed so a partial
    ''' registration stays in place.
    ''' </summary>
    Private Sub _seq_page_add_circuit(el As element, includeOwn As Boolean)
        Try
            If includeOwn Then
                Dim own As vdFigure = _seq_own_figure(el)
                If own IsNot Nothing Then
                    _seq_page_add(own.Layer, _seq_unpad(New Box(CType(CObj(own)._BoxDB, Box))))
                End If
            End If
            If el.Parent Is Nothing OrElse el.Parent.Tag Is Nothing Then Return
            Dim feeder As VDFTypes.CustomFeeder = TryCast(el.Parent.Tag.Internal, VDFTypes.CustomFeeder)
            If feeder Is Nothing Then Return
            Dim way As Integer = DBPrintPages.getSchematicWayIndex(el)
            Dim devices As List(Of Object) = feeder.getDevicesOfWay(way, False)
            If devices IsNot Nothing Then
                For Each dev As Object In devices
                    ' TryCast passes Nothing for devices that are not shapes.
                    _seq_page_add(feeder.Layer, SchematicsControl.SequenceSymbolBox(TryCast(dev, VDFTypes.BaseShape)))
                Next
            End If
            _seq_page_add(feeder.Layer, SchematicsControl.SequenceSymbolBox(CType(feeder.getPlaceHolderOfWay(way, False), VDFTypes.BaseShape)))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' With fit False, the code only switches to the page and zooms to its extents, and only when
    ''' the page actually changed. With fit True it zooms to b joined with the page's known box, 60%
    ''' of the size each side with a minimum half-size of 6. A 20 × 5 view centred at (10,2) gives a
    ''' window from (-2,-4) to (22,8).
    ''' </summary>
    Private Sub _seq_bring_into_view(b As Box, layer As vdLayer, Optional fit As Boolean = True)
        If b Is Nothing OrElse layer Is Nothing Then Return
        Dim sc As SchematicsControl = _schematics_control
        If Not fit Then
            If layer IsNot sc.ActiveDoc.ActiveLayer AndAlso _seq_show_page(layer) Then
                sc.ActiveDoc.ZoomExtents()
            End If
            Return
        End If
        If _seq_show_page(layer) Then
            Dim view As New Box(b)
            ' The page boxes are rebuilt before reading, so the union reflects the current
            ' drawing.
            _seq_rebuild_page_boxes()
            If _seq_page_boxes.ContainsKey(layer) Then view.AddBox(_seq_page_boxes(layer))
            Dim mid As gPoint = view.MidPoint
            Dim halfW As Double = Math.Max(6.0, view.Width * 0.6)
            Dim halfH As Double = Math.Max(6.0, view.Height * 0.6)
            sc.ActiveDoc.ZoomWindow(New gPoint(mid.x - halfW, mid.y - halfH), New gPoint(mid.x + halfW, mid.y + halfH))
        End If
    End Sub

    ''' <summary>
    ''' The page is switched by selecting the combo item whose Tag is the layer. The result reports
    ''' whether the layer is active afterwards, so it is False when no item matches or selecting did
    ''' not activate the layer.
    ''' </summary>
    Private Function _seq_show_page(layer As vdLayer) As Boolean
        Dim sc As SchematicsControl = _schematics_control
        If layer Is sc.ActiveDoc.ActiveLayer Then Return True
        For Each item As LayersItem In LayersComboBox.Items
            If item.Tag Is layer Then
                LayersComboBox.SelectedItem = item
                Exit For
            End If
        Next
        Return layer Is sc.ActiveDoc.ActiveLayer
    End Function

    Private Function _warning_row_image(index As Integer) As Drawing.Image
        Dim count As Integer = ImageList2.Images.Count
        ' An index beyond the list (the tree's images are not in the resources) gives a row without image.
        If index >= count Then Return Nothing
        ' The cache is reallocated, and so emptied, whenever the image count changes; each image
        ' is then fetched only once.
        If _warning_row_images Is Nothing OrElse _warning_row_images.Length <> count Then
            ReDim _warning_row_images(count - 1)
        End If
        If _warning_row_images(index) Is Nothing Then
            _warning_row_images(index) = ImageList2.Images(index)
        End If
        Return _warning_row_images(index)
    End Function

    Private Function _warning_row(values() As Object) As DataGridViewRow
        ' Cloning the template keeps its styles and height; CreateCells fills the values in column
        ' order.
        Dim row As DataGridViewRow = CType(DataGridViewErrors.RowTemplate.Clone(), DataGridViewRow)
        row.CreateCells(DataGridViewErrors, values)
        Return row
    End Function

    ''' <summary>
    ''' Records a cable ID change with both values trimmed and Nothing read as empty. NewID is read
    ''' from the element at construction, so the object must be built after the new ID is set.
    ''' </summary>
    Friend Class CableIDEdit
        Friend Element As element
        Friend OldID As String
        Friend NewID As String

        Sub New(el As element, previousID As String)
            Me.Element = el
            Me.OldID = If(previousID, "").Trim()
            Me.NewID = If(el._CableID, "").Trim()
        End Sub
    End Class

    Public Class MainUndoHistory
        Inherits UndoHistory

        ''' <summary>
        ''' Returns True when the active session already holds a replacement action whose original
        ''' is this node. The Boolean is returned boxed as Object.
        ''' </summary>
        Public Function _has_fields(_node As Tree.TreeNode) As Object
            If _ActiveSession IsNot Nothing Then
                For Each item In _ActiveSession
                    Dim _replacementaction As element.BaseReplacementAction = TryCast(item, element.BaseReplacementAction)
                    If _replacementaction IsNot Nothing AndAlso _replacementaction._original Is _node Then Return True
                Next
            End If
            Return False
        End Function

    End Class

    ''' <summary>
    ''' Subclasses a control's window to filter mouse input. Move and left button down/up pass only
    ''' when allowSingleLeftClick is set. Wheel, double clicks, right button and context menu are
    ''' dropped. Middle button messages fall into Case Else and pass.
    ''' </summary>
    Public Class MouseEventSuppressor
        Inherits NativeWindow

        Private Const WM_MOUSEMOVE As Integer = &H200
        Private Const WM_LBUTTONDOWN As Integer = &H201
        Private Const WM_LBUTTONUP As Integer = &H202
        Private Const WM_RBUTTONDOWN As Integer = &H204
        Private Const WM_RBUTTONUP As Integer = &H205
        Private Const WM_MOUSEWHEEL As Integer = &H20A
        Private Const WM_LBUTTONDBLCLK As Integer = &H203
        Private Const WM_RBUTTONDBLCLK As Integer = &H206
        Private Const WM_MBUTTONDOWN As Integer = &H207
        Private Const WM_MBUTTONUP As Integer = &H208
        Private Const WM_MBUTTONDBLCLK As Integer = &H209
        Private Const WM_CONTEXTMENU As Integer = &H7B

        Private isProcessing As Boolean = False
        Private allowSingleLeftClick As Boolean

        Public Sub New(control As Windows.Forms.Control, Optional allowSingleLeftClick As Boolean = False)
            Me.allowSingleLeftClick = allowSingleLeftClick
            ' Reading control.Handle creates the window if it does not exist yet, so the filter
            ' can attach before the control is shown.
            AssignHandle(control.Handle)
        End Sub

        Protected Overrides Sub WndProc(ByRef m As Message)
            Select Case m.Msg
                Case WM_MOUSEMOVE, WM_LBUTTONDOWN, WM_LBUTTONUP
                    If allowSingleLeftClick Then MyBase.WndProc(m)
                Case WM_MOUSEWHEEL, WM_LBUTTONDBLCLK, WM_RBUTTONDBLCLK,
                     WM_RBUTTONDOWN, WM_RBUTTONUP, WM_CONTEXTMENU
                Case Else
                    MyBase.WndProc(m)
            End Select
        End Sub
    End Class

    ''' <summary>
    ''' Holds the state gathered for one pasted coupled section. Downstream and Sources start empty,
    ''' while the other collections must be assigned before use.
    ''' </summary>
    Private Class PastedCoupledSection
        Public Board As SwitchBoardOM
        Public Record As db.CopiedCoupledSection
        Public SourceBoard As LayoutOM
        Public BoardSource As SwitchBoardOM
        Public Positions As Dictionary(Of CircuitOM, gPoint)
        Public Conductors As Dictionary(Of CircuitOM, List(Of gPoint))
        Public Paged As HashSet(Of CircuitOM)
        Public Downstream As New Dictionary(Of CircuitOM, CircuitOM)
        Public Sources As New Dictionary(Of CircuitOM, CircuitOM)
        Public CoupledOnItsOwnSupply As Boolean
        Public Turned As Boolean
        Public SupplyToBeFedFrom As CircuitOM
    End Class

    ''' <summary>
    ''' Holds per-node conductor layout state for a paste. Unlike PastedCoupledSection, Downstream
    ''' is not created here and must be assigned.
    ''' </summary>
    Private Class PastedBoardConductors
        Public Node As Tree.TreeNode
        Public Positions As Dictionary(Of CircuitOM, gPoint)
        Public Conductors As Dictionary(Of CircuitOM, List(Of gPoint))
        Public Paged As HashSet(Of CircuitOM)
        Public Downstream As Dictionary(Of CircuitOM, CircuitOM)
    End Class

    ''' <summary>
    ''' _active_supply must hold a supply, since the CType in the swap fails on any other node type.
    ''' Each call swaps the two, so alternating Undo and Redo restore each other.
    ''' </summary>
    Public Class ActiveSupplyAction
        Inherits BaseUndoAction
        Protected _active_supply As Tree.TreeNode
        Protected _main As main

        Sub New(main As main, active_supply As Tree.TreeNode)
            _main = main
            _active_supply = active_supply
        End Sub

        ' Undoing and redoing are identical: swap the active supply with the saved one.
        Protected Overridable Sub _apply_active_supply()
            Dim nd As supply = _main.ActiveSupply
            _main.ActiveSupply = CType(_active_supply, supply)
            _active_supply = nd
        End Sub

        Public Overrides Function Undo() As Boolean
            _apply_active_supply()
        End Function

        Public Overrides Function Redo() As Boolean
            _apply_active_supply()
        End Function

    End Class

    Public Class MainVariableUndoAction
        Inherits BaseUndoAction
        Protected _main As main

        Sub New(m As main, item As Object, value As Object, Optional active_page As Object = Nothing, Optional ZoomExtends As Boolean = False)
            _main = m
            ' Only the undo closure is set here. The redo closure is built on the first undo from
            ' what the control held, or the negated Boolean.
            _undo = Function() _undo_internal(item, value, active_page, ZoomExtends)
        End Sub

        Public Sub SelectActivePage(active_page As Object)
            If active_page IsNot Nothing AndAlso _main.LayersComboBox.Items.Contains(active_page) Then
                _main.LayersComboBox.SelectedItem = active_page
            End If
        End Sub

        Private Function _undo_internal(item As Object, value As Object, Optional active_page As Object = Nothing, Optional ZoomExtends As Boolean = False) As Boolean
            SelectActivePage(active_page)
            If TypeOf item Is ToolStripButton Then
                If TypeOf value Is Boolean Then
                    CType(item, ToolStripButton).Checked = value
                    ' Redo for check states flips the restored value back.
                    If _redo Is Nothing Then _redo = Function() _undo_internal(item, Not value, active_page, ZoomExtends)
                End If
            ElseIf TypeOf item Is ToolStripMenuItem Then
                If TypeOf value Is Boolean Then
                    CType(item, ToolStripMenuItem).Checked = value
                    If _redo Is Nothing Then _redo = Function() _undo_internal(item, Not value, active_page, ZoomExtends)
                End If
            ElseIf TypeOf item Is TrackBar Then
                If TypeOf value Is Integer Then
                    ' The current value is captured before restoring, so redo returns exactly to
                    ' it.
                    Dim prev As Integer = CType(item, TrackBar).Value
                    CType(item, TrackBar).Value = value
                    ' _redo is set only once, so later undos do not replace the first captured
                    ' state.
                    If _redo Is Nothing Then _redo = Function() _undo_internal(item, prev, active_page, ZoomExtends)
                End If
            ElseIf TypeOf item Is ToolStripComboBox Then
                If TypeOf value Is String Then
                    Dim prev As String = CType(item, ToolStripComboBox).SelectedItem.ToString()
                    CType(item, ToolStripComboBox).SelectedItem = value
                    If _redo Is Nothing Then _redo = Function() _undo_internal(item, prev, active_page, ZoomExtends)
                End If
            End If
            ' Every path returns False, including items of other types, which are left unchanged.
            Return False
        End Function

    End Class

    Partial Public Class MultiSourcesUndoAction
        Inherits BaseUndoAction

        Sub New(m As main, value As Boolean)
            ' The active supply is captured at construction. Undo applies value and redo applies
            ' its negation, so value is the state to restore on undo.
            Dim _active_supply As supply = m.ActiveSupply
            _undo = Function() _apply(m, value, _active_supply)
            _redo = Function() _apply(m, Not value, _active_supply)
        End Sub

        Private Shared Function _apply(m As main, value As Boolean, _active As supply) As Boolean
            ' The old supply is reactivated only when its switchboard is not deleted and is still
            ' among the root atoms.
            Dim _switchboard As CircuitOM = TryCast(_active?.Tag, CircuitOM)
            If _switchboard IsNot Nothing AndAlso Not _switchboard.Deleted AndAlso
               m._schematics_control._ptr_root.Atoms.IndexOf(_switchboard) <> -1 Then
                m.SetActiveSupplyInternal(_active, True)
            End If
            ' The menu check is set even when the supply could not be restored.
            m.AllowMultisourcesToolStripMenuItem.Checked = value
            Return False
        End Function

    End Class

End Class
