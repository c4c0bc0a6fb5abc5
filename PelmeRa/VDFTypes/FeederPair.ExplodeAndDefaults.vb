' Extends a mixed feeder with a second side (side B) of ways. Each side-B way has three per-way
' shape collections (internal devices, external devices, conductor extensions) and slots in the
' extension, extension-cable and collapsed arrays, plus sets of hidden way indices and
' forced-visible external-device indices. Methods that take a FeederSide pass side One to the base
' class and handle side Two through the `_b` fields. FillShapeEntities, Explode and the device
' queries combine side-B shapes with the base results. Most mutating methods call `_check_undo`
' before changing state, and the layout methods reset connections on both sides while events are
' suppressed.
Imports DevExpress.Utils.CommonDialogs.Internal
Imports ElectricalOMCommon
Imports PelmeRa.Layouts
Imports PelmeRa.Primitives
Imports Microsoft.Win32.Registry
Imports Wintellect.PowerCollections
Imports System.ComponentModel.TypeConverter
Imports System.Linq.Enumerable
Imports System.Windows.Forms.LinkLabel
Imports System.Windows.Forms.ListViewItem


Namespace VDFTypes
Partial Public Class FeederPair
    Inherits MixedFeeder

    ''' <summary>
    ''' Only FeederSide.One (passed to the base) and FeederSide.Two are handled. Any other side
    ''' value changes nothing beyond the undo check.
    ''' </summary>
    Public Overrides Sub _resize(ByVal u As UInt32, Optional side As FeederSide = FeederSide.One)

        _check_undo()

        If side = FeederSide.One Then
            MyBase._resize(u, side)
            Return
        ElseIf side = FeederSide.Two Then

            ' The old count is kept so that handlers can be unhooked from the ways being dropped
            ' while their entries still exist. Shrinking from 6 to 4 unhooks ways 4 and 5. Growing
            ' from 4 to 6 makes the loop run from 6 to 5, so it does nothing.
            Dim old_number_of_spare_ways As UInt32 = _number_ways_b

            _number_ways_b = u

            Dim i As Integer
            For i = _number_ways_b To old_number_of_spare_ways - 1

                _unhook_device_handlers_from_list(_devices_b(i), side)
                _unhook_device_handlers_from_list(_external_devices_b(i), side)

            Next


            ' The collections are resized only after the unhook loop, because that loop still
            ' reads the entries at the indices being removed.
            _devices_b._resize(u)
            _external_devices_b._resize(u)
            _conductor_extensions_b._resize(u)


            ' ReDim Preserve with upper bound u - 1 gives u slots and keeps the existing entries,
            ' so u = 4 keeps indices 0 to 3.
            ReDim Preserve _extensions_b(u - 1)

            ReDim Preserve _extension_cables_b(u - 1)

            ReDim Preserve _extension_cables_collapsed_b(u - 1)

            ' The loop walks a clone because it removes items from the live set, which would shift
            ' positions in a set being indexed. Every hidden index at or above u is removed, so u
            ' = 4 drops indices 4 and 5.
            Dim clone As OrderedSet(Of UInt32) = _ways_invisible_b.Clone

            For i = 0 To clone.Count - 1
                If (clone.Item(i) >= u) Then _ways_invisible_b.Remove(clone.Item(i))
            Next

            ' Forced-visible indices are trimmed the same way, so neither set refers to a way that
            ' no longer exists.
            Dim clone_force_visibles As OrderedSet(Of UInt32) = _forced_visible_external_devices_b.Clone

            For i = 0 To clone_force_visibles.Count - 1
                If (clone_force_visibles.Item(i) >= u) Then _forced_visible_external_devices_b.Remove(clone_force_visibles.Item(i))
            Next

        End If
    End Sub

    Public Overrides WriteOnly Property Displacement() As Object
        Set(ByVal value As Object)

            ' The ECS-matrix undo check runs before the base class applies the displacement.
            _check_undo_ecs_matrix()

            MyBase.Displacement = value

        End Set
    End Property

    ''' <summary>
    ''' Returns True only when ref is a CircuitOM whose TreeNode is an element with Floating set.
    ''' Any other ref, a missing tree node, or a node of another type gives False.
    ''' </summary>
    Public Function isFloatingFinalLoad() As Boolean
        If (TypeOf ref Is CircuitOM) Then

            If (CType(ref, CircuitOM).TreeNode IsNot Nothing) Then

                If (TypeOf (CType(ref, CircuitOM).TreeNode) Is element) Then
                    If (CType(CType(ref, CircuitOM).TreeNode, element).Floating) Then
                        Return True
                    End If
                End If
            End If
        End If
        Return False
    End Function


    ''' <summary>
    ''' For a floating final load, the ways figure is not added, Bridge devices are skipped in the
    ''' device and external lists, and the visibility and extension-cable pass at the end is
    ''' skipped.
    ''' </summary>
    Public Overrides Sub FillShapeEntities(ByRef entities As MiviTro.Professional.vdCollections.vdEntities)
        MyBase.FillShapeEntities(entities)

        Dim floating_final_load = isFloatingFinalLoad()

        ' Before it is added, the ways figure is registered to the document, given document
        ' defaults, and has its cleared ways hidden.
        If (Not floating_final_load) Then _ways_b.SetUnRegisterDocument(Document)
        If (Not floating_final_load) Then _ways_b.setDocumentDefaults()

        If (Not floating_final_load) Then _hide_cleared_ways(_ways_b, _ways_invisible_b, _has_clear_ways_b)
        If (Not floating_final_load) Then entities.Add(_ways_b)

        For i As Integer = 0 To _number_ways_b - 1

            'this portion of brutal code, updates the invisibility property of the first level devices, based on the visibility of the ways
            _make_devices_visible(i, FeederSide.Two)


            Dim devices As LinkedList(Of BaseShape) = _devices_b(i)
            If (devices IsNot Nothing) Then

                For Each dev In devices
                    If (floating_final_load) Then If TypeOf dev Is Bridge Then Continue For

                    ' The pen color is saved before setDocumentDefaults and written back after it,
                    ' so each device keeps its own color through the reset.
                    Dim color = dev.PenColor.SystemColor
                    dev.SetUnRegisterDocument(Document)
                    dev.setDocumentDefaults()
                    dev.PenColor.SystemColor = color

                    entities.Add(dev)
                    dev._owner = ref
                Next
            End If


            devices = _external_devices_b(i)
            If (devices IsNot Nothing) Then

                For Each dev In devices
                    If (floating_final_load) Then If TypeOf dev Is Bridge Then Continue For
                    Dim color = dev.PenColor.SystemColor
                    dev.SetUnRegisterDocument(Document)
                    dev.setDocumentDefaults()
                    dev.PenColor.SystemColor = color

                    dev._owner = ref
                    ' External devices with a NaN bounding box still get their owner set but are
                    ' not added to the entities.
                    If Not dev.BoundingBox.IsNaN Then entities.Add(dev)
                Next
            End If


            devices = _conductor_extensions_b(i)
            If (devices IsNot Nothing) Then

                ' Conductor extensions are not checked for Bridge, even for a floating final load.
                ' Only the NaN bounding-box check filters them.
                For Each dev In devices
                    Dim color = dev.PenColor.SystemColor
                    dev.SetUnRegisterDocument(Document)
                    dev.setDocumentDefaults()
                    dev.PenColor.SystemColor = color

                    If Not dev.BoundingBox.IsNaN Then entities.Add(dev)
                    dev._owner = ref
                Next
            End If

        Next


        If (Not floating_final_load) Then

            ' Hidden ways are applied first and forced-visible external devices second, so a
            ' forced-visible entry shows its device even when its way is hidden.
            For Each inx In _ways_invisible_b
                _make_devices_invisible(inx, FeederSide.Two)
            Next

            For Each inx In _forced_visible_external_devices_b
                _make_external_devices_visible_internal(inx, FeederSide.Two)
            Next


            ' Extension cables are added only for non-floating loads, and empty slots are skipped.
            For i As Integer = 0 To _number_ways_b - 1
                Dim cable = _extension_cables_b(i)
                If (Not cable Is Nothing) Then
                    Dim color = cable.PenColor.SystemColor
                    cable.SetUnRegisterDocument(Document)
                    cable.setDocumentDefaults()
                    cable.PenColor.SystemColor = color
                    entities.Add(cable)
                End If
            Next

        End If

    End Sub


    ''' <summary>
    ''' The index covers side one first and then side B. With five side-one ways, inx 7 reads way 2
    ''' of side B. isSpare True reads internal devices, and False reads external devices.
    ''' </summary>
    Public Overrides Function getDevicesOfWay(ByVal inx As Integer, ByVal isSpare As Boolean) As Generic.List(Of Object)
        Dim devices As Generic.List(Of Object)
        If (isSpare) Then
            If (inx < _devices._count) Then
                devices = _devices.GetDevices(inx)
            Else
                devices = _devices_b.GetDevices(inx - _devices._count)
            End If
        Else
            If (inx < _external_devices._count) Then
                devices = _external_devices.GetDevices(inx)
            Else
                devices = _external_devices_b.GetDevices(inx - _external_devices._count)
            End If
        End If
        Return devices
    End Function

    ''' <summary>
    ''' Uses the same combined index as getDevicesOfWay, but returns the placeholder device of the
    ''' way instead of its device list.
    ''' </summary>
    Public Overrides Function getPlaceHolderOfWay(ByVal inx As Integer, ByVal isSpare As Boolean) As Placeholder
        Dim placeholder As Placeholder
        If (isSpare) Then
            If (inx < _devices._count) Then
                placeholder = _devices.GetPlaceHolderDevice(inx)
            Else
                placeholder = _devices_b.GetPlaceHolderDevice(inx - _devices._count)
            End If
        Else
            If (inx < _external_devices._count) Then
                placeholder = _external_devices.GetPlaceHolderDevice(inx)
            Else
                placeholder = _external_devices_b.GetPlaceHolderDevice(inx - _external_devices._count)
            End If
        End If
        Return placeholder
    End Function

    ''' <summary>
    ''' A shape is included if it is a ProtectiveDevice with at least one property (or any
    ''' ProtectiveDevice when WithOutProperties is set), or if it is a Cable when include_conductor
    ''' is set. The base results come first, then side-B matches in way order.
    ''' </summary>
    Public Overrides Function getUserDevices(Optional ByVal WithOutProperties As Boolean = False, Optional ByVal include_conductor As Boolean = False) As Generic.List(Of Device)
        Dim list As New Generic.List(Of Device)

        Dim baseDevices = MyBase.getUserDevices(WithOutProperties, include_conductor)
        If baseDevices IsNot Nothing Then list.AddRange(baseDevices)

        For i As Integer = 0 To _number_ways_b - 1

            Dim devices As LinkedList(Of BaseShape) = _devices_b(i)
            For Each dev In devices
                If (TypeOf dev Is ProtectiveDevice AndAlso (CType(dev, ProtectiveDevice).Properties.Count > 0 Or WithOutProperties)) OrElse (include_conductor AndAlso (TypeOf (dev) Is Cable)) Then
                    list.Add(dev)
                End If
            Next

            devices = _external_devices_b(i)
            For Each dev In devices
                If (TypeOf dev Is ProtectiveDevice AndAlso (CType(dev, ProtectiveDevice).Properties.Count > 0 Or WithOutProperties)) OrElse (include_conductor AndAlso (TypeOf (dev) Is Cable)) Then
                    list.Add(dev)
                End If
            Next

            devices = _conductor_extensions_b(i)
            For Each dev In devices

                If (TypeOf dev Is ProtectiveDevice AndAlso (CType(dev, ProtectiveDevice).Properties.Count > 0 Or WithOutProperties)) OrElse (include_conductor AndAlso (TypeOf (dev) Is Cable)) Then
                    list.Add(dev)
                End If
            Next

        Next

        Return list
    End Function


    ''' <summary>
    ''' Collects every Placeholder from the base and then from each side-B way, in the order
    ''' internal devices, external devices, conductor extensions.
    ''' </summary>
    Public Overrides Function getPlaceHolders() As Generic.List(Of Device)
        Dim list As New Generic.List(Of Device)

        Dim basePlaceHolders = MyBase.getPlaceHolders()
        If basePlaceHolders IsNot Nothing Then list.AddRange(basePlaceHolders)

        For i As Integer = 0 To _number_ways_b - 1

            Dim devices As LinkedList(Of BaseShape) = _devices_b(i)
            For Each dev In devices
                If (TypeOf dev Is Placeholder) Then
                    list.Add(dev)
                End If
            Next

            devices = _external_devices_b(i)
            For Each dev In devices
                If (TypeOf dev Is Placeholder) Then
                    list.Add(dev)
                End If
            Next

            devices = _conductor_extensions_b(i)
            For Each dev In devices
                If (TypeOf dev Is Placeholder) Then
                    list.Add(dev)
                End If
            Next

        Next
        Return list
    End Function


    ''' <summary>
    ''' SPDs are appended straight to the list returned by the base class. On side B, only the
    ''' external devices are searched.
    ''' </summary>
    Public Overrides Function getSPDs() As Generic.List(Of Device)

        Dim list As Generic.List(Of Device) = MyBase.getSPDs

        For i As Integer = 0 To _number_ways_b - 1
            For Each dev In _external_devices_b(i)
                If (TypeOf dev Is SPD) Then

                    list.Add(dev)
                End If
            Next

        Next

        Return list

    End Function


    ''' <summary>
    ''' Matches by reference identity and returns the side-B way index of the first match. It
    ''' searches internal devices, then external devices, then conductor extensions, and returns -1
    ''' when the shape is not on side B.
    ''' </summary>
    Public Function get_way_of_device_at_side_b(ByVal dev As BaseShape) As Integer

        For i As Integer = 0 To _number_ways_b - 1

            Dim devices As LinkedList(Of BaseShape) = _devices_b(i)
            For Each dv In devices
                If dv Is dev Then Return i
            Next


            devices = _external_devices_b(i)
            For Each dv In devices
                If dv Is dev Then Return i
            Next


            devices = _conductor_extensions_b(i)
            For Each dv In devices
                If dv Is dev Then Return i
            Next
        Next

        Return -1

    End Function


    ''' <summary>
    ''' Each figure in the side-B ways shape is broken up into the target collection. Subclasses can
    ''' override this to change how side-B ways are exploded.
    ''' </summary>
    Protected Overridable Sub _explode_ways_side_b(ByVal e As MiviTro.Professional.vdCollections.vdEntities)

        For Each way As MiviTro.Professional.vdPrimaries.vdFigure In _ways_b.shapes
            _explode_way(way, e)
        Next

    End Sub

    ''' <summary>
    ''' Builds the result in a fixed order: side-B ways, then each way's devices, external devices
    ''' (skipping NaN bounding boxes) and conductor extensions, then extension cables, and finally
    ''' every component from the base Explode.
    ''' </summary>
    Public Overrides Function Explode() As MiviTro.Professional.vdCollections.vdEntities

        Dim e As New MiviTro.Professional.vdCollections.vdEntities
        e.SetUnRegisterDocument(Document)

        _explode_ways_side_b(e)


        For i As Integer = 0 To _number_ways_b - 1
            Dim devices As LinkedList(Of BaseShape) = _devices_b(i)
            For Each dev In devices
                _explode_figure(dev, e)
            Next

            devices = _external_devices_b(i)
            For Each dev In devices
                If Not dev.BoundingBox.IsNaN Then _explode_figure(dev, e)
            Next

            devices = _conductor_extensions_b(i)
            For Each dev In devices
                _explode_figure(dev, e)
            Next

        Next


        For i As Integer = 0 To _number_ways_b - 1
            Dim cable = _extension_cables_b(i)
            If (Not cable Is Nothing) Then
                _explode_figure(cable, e)
            End If
        Next


        Dim components As MiviTro.Professional.vdCollections.vdEntities = MyBase.Explode

        For Each component As MiviTro.Professional.vdPrimaries.vdFigure In components
            e.Add(component)
        Next

        Return e

    End Function

    ''' <summary>
    ''' Both enumerators walk only the connections of the side-one `_devices` collection, not those
    ''' of side B.
    ''' </summary>
    Public Overrides Function GetEnumerator() As System.Collections.IEnumerator
        Return _devices._connections.ToList.GetEnumerator
    End Function

    Public Overrides Function GetEnumerator_() As IEnumerator(Of MiviTro.Geometry.gPoint)
        Return _devices._connections.ToList.GetEnumerator
    End Function


    ''' <summary>
    ''' Replaces the conductor-extension collection of the chosen side with a new one sized to that
    ''' side's way count. Other side values change nothing after the undo check.
    ''' </summary>
    Public Overrides Sub _default_conductor_extensions(Optional ByVal side As FeederSide = FeederSide.One)

        _check_undo()

        If side = FeederSide.One Then
            _conductor_extensions = _default_devices(_number_ways, side)

        ElseIf side = FeederSide.Two Then
            _conductor_extensions_b = _default_devices(_number_ways_b, side)
        End If

    End Sub


    ''' <summary>
    ''' Ignores side and returns a new arrangement sized u, the same as `_default_devices`.
    ''' </summary>
    Public Overridable Function _default_devices_b(ByVal u As UInt32, Optional ByVal side As FeederSide = FeederSide.One) As Object
        _check_undo()
        Return New LayoutDependentArrangement(u)
    End Function

    Public Overrides Function _default_devices(ByVal u As UInt32, Optional ByVal side As FeederSide = FeederSide.One) As Object
        _check_undo()
        Return New LayoutDependentArrangement(u)
    End Function

    ''' <summary>
    ''' Replaces all three side-B collections with new ones sized to `_number_ways_b`, so any shapes
    ''' they held are dropped.
    ''' </summary>
    Public Sub _devices_collections_b()

        _check_undo()

        _devices_b = _default_devices_b(_number_ways_b, FeederSide.Two)
        _conductor_extensions_b = _default_devices_b(_number_ways_b, FeederSide.Two)
        _external_devices_b = _default_devices_b(_number_ways_b, FeederSide.Two)

    End Sub

    ''' <summary>
    ''' The side-B collections are created first, and `_connect_handlers` runs after them.
    ''' </summary>
    Public Sub _initialize_devices()

        _check_undo()

        _devices_collections_b()
        _connect_handlers()

    End Sub

    ''' <summary>
    ''' Draws the ways on both sides, then resets connections while `_suppress_event` is set on both
    ''' device collections, and clears the flags afterwards. `_layout_dependents_feeder` below does
    ''' the same steps.
    ''' </summary>
    Public Overrides Sub _layout_dependents_feeder_having_init()
        _check_undo()
        _draw_ways(FeederSide.One)
        _draw_ways(FeederSide.Two)

        _devices._suppress_event = True
        _devices_b._suppress_event = True

        _reset_connections(FeederSide.One)
        _reset_connections(FeederSide.Two)

        _devices._suppress_event = False
        _devices_b._suppress_event = False

    End Sub

    Public Overrides Sub _layout_dependents_feeder()
        _check_undo()
        _draw_ways(FeederSide.One)
        _draw_ways(FeederSide.Two)

        _devices._suppress_event = True
        _devices_b._suppress_event = True

        _reset_connections(FeederSide.One)
        _reset_connections(FeederSide.Two)

        _devices._suppress_event = False
        _devices_b._suppress_event = False

    End Sub


    ''' <summary>
    ''' Side One goes to the base. Side Two lays out every CustomFigure in the three side-B
    ''' collections using `_side_b_orientation`, and cells of any other type are skipped.
    ''' </summary>
    Public Overrides Sub _layout_dependents_devices(Optional ByVal side As FeederSide = FeederSide.One)
        _check_undo()

        If side = FeederSide.One Then

            MyBase._layout_dependents_devices(side)
            Return
        End If

        If side = FeederSide.Two Then
            Dim cell As Object
            Dim top As Algo.Relative
            top = Algo._top

            For Each wayDevices As Object In _devices_b
                For Each cell In wayDevices
                    Dim figure = TryCast(cell, CustomFigure)
                    If Not figure Is Nothing Then figure._layout_dependents_figure(_side_b_orientation)
                Next
            Next


            For Each wayDevices As Object In _conductor_extensions_b
                For Each cell In wayDevices
                    Dim figure = TryCast(cell, CustomFigure)
                    If Not figure Is Nothing Then figure._layout_dependents_figure(_side_b_orientation)
                Next
            Next


            For Each wayDevices As Object In _external_devices_b
                For Each cell In wayDevices
                    Dim figure = TryCast(cell, CustomFigure)
                    If Not figure Is Nothing Then figure._layout_dependents_figure(_side_b_orientation)
                Next
            Next



        End If

    End Sub

    ''' <summary>
    ''' Gives the orientation used for side-B layout, top by default. Subclasses can override it to
    ''' lay out side B another way.
    ''' </summary>
    Protected Overridable Function _side_b_orientation() As Algo.Relative

        Return Algo._top

    End Function

    ''' <summary>
    ''' Lays out one way only. Side One uses the bottom orientation and side Two uses
    ''' `_side_b_orientation`. On either side, only that way's internal device collection is
    ''' processed, not its external devices or conductor extensions.
    ''' </summary>
    Public Overrides Sub _layout_dependents_devices(ByVal idx As UInt32, Optional ByVal side As FeederSide = FeederSide.One)
        _check_undo()

        If side = FeederSide.One Then
            Dim bottom, extension As Algo.Relative
            bottom = Algo._bottom
            extension = Algo._bottom

            For Each shape As BaseShape In _devices(idx)
                Dim figure = TryCast(shape, CustomFigure)
                If Not figure Is Nothing Then figure._layout_dependents_figure(bottom)
            Next

            Exit Sub
        End If

        If side = FeederSide.Two Then
            Dim top As Algo.Relative
            top = Algo._top

            For Each shape As BaseShape In _devices_b(idx)
                Dim figure = TryCast(shape, CustomFigure)
                If Not figure Is Nothing Then figure._layout_dependents_figure(_side_b_orientation)
            Next

        End If

    End Sub


End Class
End Namespace
