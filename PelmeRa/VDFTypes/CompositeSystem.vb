' Serializable shape that keeps an ordered list of sub-feeder components and acts as a front for
' them. Most public methods take a container_index, look up that component in _components, cast it
' to DeviceManager, Receiver or ComponentFeeder, and forward the call, adding FeederSide.One where
' the target needs a side. Initialize creates the main CustomFeeder, wires its events and appends
' it, so the index-based calls depend on it having run. Click, hover and reposition events from
' each hooked feeder return through the handlers. The handlers add or substitute the feeder's
' position in _components and re-raise the event from this system. Geometry queries return
' component points and boxes shifted by this system's Origin.
Option Explicit On
Imports System.Runtime.Serialization
Imports Microsoft.VisualBasic
Imports System.Collections.Generic
Imports MiviTro.Geometry
Imports MiviTro.Generics
Imports PelmeRa.VDFTypes
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.Layouts
Imports PelmeRa.Layouts.Algo
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdPrimaries

Namespace VDFTypes
    <Serializable>
    Public Class CompositeSystem
        Inherits BaseShape
        Implements Manager
        Implements ISerializable

        ''' <summary>
        ''' Kind string handed to the CustomFeeder that Initialize creates; it is serialized and
        ''' cloned along with the shape.
        ''' </summary>
        Protected _kind As String
        ''' <summary>
        ''' Ordered child components. A component's position in this list is the container_index
        ''' that the forwarding methods take and that the event handlers report.
        ''' </summary>
        Public _components As List(Of Component)

        ''' <summary>
        ''' Writes the base shape data first, then the kind and the component list, under keys the
        ''' deserialization constructor reads back by the same names.
        ''' </summary>
        Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)
            info.AddValue("_kind", _kind)
            info.AddValue("_components", _components)
        End Sub

        ''' <summary>
        ''' Deserialization constructor that restores the base state and then the two fields stored
        ''' by GetObjectData. Unlike the copy constructor, it calls HookEvents on none of the
        ''' restored components.
        ''' </summary>
        Public Sub New(
                       ByVal info As SerializationInfo,
                       ByVal context As StreamingContext)
            MyBase.New(info, context)
            _kind = info.GetValue("_kind", GetType(String))
            _components = info.GetValue("_components", GetType(List(Of Component)))
        End Sub

        ''' <summary>
        ''' Deep copy. Each component is cloned through its own Clone, and each clone that is a
        ''' DeviceManager is hooked to this new system's handlers, so that clone's events reach the
        ''' copy.
        ''' </summary>
        Public Sub New(ByVal cp As CompositeSystem)
            MyBase.New(cp)
            ' cp._kind may be Nothing here. That is the case when cp was built with New() and
            ' SetKind was never called.
            If cp._kind IsNot Nothing Then _kind = CType(cp._kind.Clone, String)
            ' A fresh list is always created, so a source whose list is Nothing produces an empty
            ' list here rather than Nothing.
            _components = New List(Of Component)
            If cp._components IsNot Nothing Then
                For Each shape As BaseShape In cp._components
                    Dim copy = shape.Clone
                    _components.Add(copy)
                    Dim feeder = TryCast(copy, DeviceManager)
                    If feeder IsNot Nothing Then HookEvents(feeder)
                Next
            End If
        End Sub


        ''' <summary>
        ''' Leaves _kind as Nothing. Call SetKind before Initialize if the created feeder needs a
        ''' kind.
        ''' </summary>
        Public Sub New()
            Defaults()
        End Sub

        Public Sub New(kind As String)
            _kind = kind
            Defaults()
        End Sub

        ''' <summary>
        ''' Replaces the component list with an empty one. Any existing components are dropped
        ''' without their event handlers being removed.
        ''' </summary>
        Public Sub Defaults()
            _components = New List(Of Component)
        End Sub

        Public Sub SetKind(kind As String)
            _kind = kind
        End Sub

        ''' <summary>
        ''' Returns a deep copy built by the copy constructor, so each component is cloned and
        ''' rehooked as well.
        ''' </summary>
        Public Overrides Function Clone() As BaseShape
            Return New CompositeSystem(Me)
        End Function

        ''' <summary>
        ''' Builds the main feeder in a fixed order. Events are hooked and the kind is set before
        ''' its figure is laid out for orientation _r. The feeder is appended and this shape updated
        ''' before the feeder runs its own init layout and update. Finally its side One connections
        ''' are reset and this shape's ref is shared with it.
        ''' </summary>
        Public Overridable Sub Initialize(_r As Relative, _d As Cumulative)
            Dim main As New CustomFeeder
            HookEvents(main)
            main._set_kind(_kind)
            main._layout_dependents_figure(_r)
            _components.Add(main)
            Me._update()
            main._layout_dependents_feeder_having_init()
            main._do_update()
            main._reset_connections(FeederSide.One)
            main.ref = ref
        End Sub

        ''' <summary>
        ''' Union of every component's _Box, starting from a new empty Box, so with no components
        ''' the result is that empty box. The values stay in component coordinates without Origin
        ''' applied; _component_box adds the offset.
        ''' </summary>
        Public ReadOnly Property _Box As Box
            Get
                Dim result As New Box
                For Each comp In _components
                    result.AddBox(comp._Box)
                Next
                Return result
            End Get
        End Property


        ''' <summary>
        ''' Overridable refresh that runs the base Update. Initialize calls it after appending the
        ''' main feeder and before that feeder's own init layout.
        ''' </summary>
        Public Overridable Sub _update()
            MyBase.Update()
            Dim bx = BoundingBox
        End Sub

        ''' <summary>
        ''' Routes one feeder's repositioned, click and hover events to this system's handlers.
        ''' AddHandler adds another subscription on each call, so hooking the same feeder twice
        ''' delivers each event twice.
        ''' </summary>
        Public Sub HookEvents(feeder As DeviceManager)
            AddHandler feeder.repositioned, New Manager.repositionedEventHandler(AddressOf _repositioned_handler)
            AddHandler feeder._Clicked, New UIEvents._ClickedEventHandler(AddressOf _clicked_handler)
            AddHandler feeder._Hovered, New UIEvents._HoveredEventHandler(AddressOf _hovered_handler)
        End Sub

        ''' <summary>
        ''' Extends the feeder's grip selection path by one element, the feeder's position in
        ''' _components, so a listener on this system can trace a click down to the component. For
        ''' example, selection {2, 5} from the feeder at index 1 becomes {2, 5, 1}. When the
        ''' incoming selection is Nothing, Nothing is passed on. This shape is updated before the
        ''' click is re-raised, and Nothing is given as the feeder argument.
        ''' </summary>
        Public Sub _clicked_handler(click As Click, _grip_selection() As Object, feeder As Primitives.DeviceManager)
            Dim _number_container As UInteger = _components.IndexOf(feeder)
            Dim _new_grip_selection() As Object

            If Not _grip_selection Is Nothing Then
                Dim _size As UInteger = _grip_selection.Length()

                _new_grip_selection = Array.CreateInstance(GetType(Object), _size + 1)

                Dim index As Integer = 0
                ' Copies indices 0 to _size - 1 and leaves index equal to _size, so the next
                ' assignment fills the one extra last slot.
                While index <= _size - 1
                    _new_grip_selection(index) = _grip_selection(index)
                    index += 1
                End While
                _new_grip_selection(index) = _number_container
            End If

            Me.Update()

            _RaiseClicked(click, _new_grip_selection, Nothing)
        End Sub

        ''' <summary>
        ''' Extends the grip path the same way as _clicked_handler and then raises a hover from this
        ''' system. Any exception during the lookup, copy, update or raise is caught and discarded,
        ''' so a failing hover is dropped without notice.
        ''' </summary>
        Public Sub _hovered_handler(_grip_selection() As Object, feeder As Primitives.DeviceManager)
            Try
                'any hovering event in sub feeders is seen as a hovering event in the feeder that contains them.
                Dim _number_container As UInteger = _components.IndexOf(feeder)
                Dim _new_grip_selection() As Object

                If Not _grip_selection Is Nothing Then
                    Dim _size As UInteger = _grip_selection.Length()

                    _new_grip_selection = Array.CreateInstance(GetType(Object), _size + 1)

                    Dim index As Integer = 0
                    While index <= _size - 1
                        _new_grip_selection(index) = _grip_selection(index)
                        index += 1
                    End While
                    _new_grip_selection(index) = _number_container
                End If

                Me.Update()

                _RaiseHovered(_new_grip_selection)
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Adds the base entities first. Each component is then bound to this shape's document
        ''' without registration and given document defaults before it is added, so it renders as
        ''' part of this shape.
        ''' </summary>
        Public Overrides Sub FillShapeEntities(ByRef entities As vdEntities)
            MyBase.FillShapeEntities(entities)

            For Each c In _components
                Dim feeder = CType(c, BaseShape)
                feeder.SetUnRegisterDocument(Document)
                feeder.setDocumentDefaults()
                MyBase.PenColor = _pen_vdcolor

                entities.Add(feeder)
            Next
        End Sub
        ''' <summary>
        ''' Flattens everything into one unregistered collection. The exploded figures of each
        ''' component come first, in list order, followed by the base shape's own exploded figures.
        ''' </summary>
        Public Overrides Function Explode() As vdEntities
            Dim r As New vdEntities
            r.SetUnRegisterDocument(Document)

            Dim r_temp As vdEntities
            For Each c In _components
                Dim c1 As BaseShape = CType(c, BaseShape)
                For Each e As vdFigure In c1.Explode
                    r.Add(e)
                Next
            Next
            r_temp = MyBase.Explode

            For Each e As vdFigure In r_temp

                r.Add(e)
            Next

            Return r
        End Function

        ''' <summary>
        ''' From here on, the index-based methods look up the component at container_index and
        ''' forward to it. An index outside the list throws from List indexing, and a component of
        ''' the wrong type for the cast throws InvalidCastException.
        ''' </summary>
        Public Sub _set_final_circuit_standard_breadth(container_index As UInteger, x As Double)
            _components(container_index)._set_final_circuit_standard_breadth(x)
        End Sub

        Public Sub _set_way_width(container_index As UInteger, x As Double)
            _components(container_index)._set_way_width(x)
        End Sub

        ''' <summary>
        ''' Forwarders to DeviceManager pass FeederSide.One, so this system drives only side One of
        ''' its feeders.
        ''' </summary>
        Public Sub _draw_ways(container_index As UInteger)
            CType(_components(container_index), DeviceManager)._draw_ways(FeederSide.One)
        End Sub

        ''' <summary>
        ''' Overload resolution depends on the type of x. A UInteger x resizes side One, while a
        ''' Double x goes to the overload below, which calls the feeder's single-argument _resize.
        ''' </summary>
        Public Sub _resize(container_index As UInteger, x As UInteger)
            CType(_components(container_index), DeviceManager)._resize(x, FeederSide.One)
        End Sub

        Public Sub _resize(container_index As UInteger, x As Double)
            CType(_components(container_index), DeviceManager)._resize(x)
        End Sub

        Public Sub _layout_dependents_circuit(container_index As UInteger, circuit As Primitives.CircuitOM)
            _components(container_index)._layout_dependents(circuit)
        End Sub

        Public Sub _restore(container_index As UInteger, index As UInteger)
            Dim i = CType(_components(container_index), DeviceManager)
            i._restore(index, FeederSide.One)
        End Sub

        Public Sub _page(db As ElectricalOMCommon.db, container_index As UInteger, index As UInteger, incomer As Conductor, description As String)
            Dim i = CType(_components(container_index), DeviceManager)
            i._page(db, index, incomer, description, FeederSide.One)
        End Sub

        Public Sub _expand(container_index As UInteger, index As UInteger)
            Dim i = CType(_components(container_index), DeviceManager)
            i._expand(index, FeederSide.One)
        End Sub

        Public Sub _collapse(container_index As UInteger, index As UInteger)
            Dim i = CType(_components(container_index), DeviceManager)
            i._collapse(index, FeederSide.One)
        End Sub

        Public Sub _layout_dependents_devices(container_index As UInteger, index As UInteger)
            CType(_components(container_index), DeviceManager)._layout_dependents_devices(index, FeederSide.One)
        End Sub

        ''' <summary>
        ''' Contact-device calls require the component to be a Receiver; DeviceManager is not
        ''' enough.
        ''' </summary>
        Public Sub _install_my_contact_device(container_index As UInteger, device As BaseShape)
            CType(_components(container_index), Receiver).install_contact_device(device)
        End Sub

        Public Sub _install_my_contact_device_at(container_index As UInteger, device As BaseShape, lindex As UInteger)
            CType(_components(container_index), Receiver).install_contact_device_at(device, lindex)
        End Sub

        Public Sub _remove_my_contact_device_at(container_index As UInteger, lindex As UInteger)
            CType(_components(container_index), Receiver).remove_contact_device_at(lindex)
        End Sub

        ''' <summary>
        ''' Picks the crosswise axis for a mirrored receiver: Top and Bottom map to Algo._right, and
        ''' Right and Left map to Algo._top. Any other Relative type leaves the receiver untouched.
        ''' </summary>
        Protected Sub _dependent_receiver_alternative(_r As Relative, receiver As Receiver)

            Select Case _r.GetType()
                Case GetType(Top)
                    receiver._layout_dependents_receiver(Algo._right)

                Case GetType(Right)
                    receiver._layout_dependents_receiver(Algo._top)

                Case GetType(Bottom)
                    receiver._layout_dependents_receiver(Algo._right)

                Case GetType(Left)
                    receiver._layout_dependents_receiver(Algo._top)
            End Select
        End Sub

        ''' <summary>
        ''' When _r's type is the type returned by the component's _mirror, the receiver is laid out
        ''' along the alternative axis; otherwise it is laid out along _r. For example, if _r is a
        ''' Bottom and _mirror returns the Bottom type, layout goes along Algo._right.
        ''' </summary>
        Public Sub _layout_dependent_receiver(_r As Relative, container_index As UInteger)
            ' The cast to Receiver happens here at declaration, so a non-Receiver component throws
            ' even on the mirrored path.
            Dim f As Component = _components(container_index),
                cf As Receiver = CType(f, Receiver)
            If _r.GetType() Is f._mirror() Then
                'sort when (from the orientation) mirrored orientations are used'
                _dependent_receiver_alternative(_r, f)
            Else
                cf._layout_dependents_receiver(_r)
            End If
        End Sub

        Public Sub _install_device(container_index As UInteger, device As BaseShape, index As UInteger)
            CType(_components(container_index), Primitives.DeviceManager).install_device(device, index, FeederSide.One)
        End Sub

        Public Sub _install_external_device(container_index As UInteger, device As BaseShape, index As UInteger)
            CType(_components(container_index), Primitives.DeviceManager).install_external_device(device, index, FeederSide.One)
        End Sub

        Public Sub _install_device_at(container_index As UInteger, device As BaseShape, index As UInteger, lindex As UInteger)
            CType(_components(container_index), Primitives.DeviceManager).install_device_at(device, index, lindex, FeederSide.One)
        End Sub

        Public Sub _install_external_device_at(container_index As UInteger, device As BaseShape, index As UInteger, lindex As UInteger)
            CType(_components(container_index), Primitives.DeviceManager).install_external_device_at(device, index, lindex, FeederSide.One)
        End Sub

        Public Sub _remove_device_at(container_index As UInteger, index As UInteger, lindex As UInteger)
            CType(_components(container_index), Primitives.DeviceManager).remove_device_at(index, lindex, FeederSide.One)
        End Sub

        Public Sub _remove_external_device_at(container_index As UInteger, index As UInteger, lindex As UInteger)
            CType(_components(container_index), Primitives.DeviceManager).remove_external_device_at(index, lindex, FeederSide.One)
        End Sub

        Public Sub _install_conductor_extension(container_index As UInteger, device As BaseShape, index As UInteger)
            CType(_components(container_index), Primitives.DeviceManager).install_conductor_extension(device, index, FeederSide.One)
        End Sub

        Public Sub _remove_conductor_extensions(container_index As UInteger, index As UInteger)
            CType(_components(container_index), Primitives.DeviceManager)._remove_conductor_extensions(index, FeederSide.One)
        End Sub

        Public Sub _extension_connection(container_index As UInteger, index As UInteger, gp As gPoint)
            CType(_components(container_index), Primitives.DeviceManager)._extension_connection(index, gp, FeederSide.One)
        End Sub

        Public Sub _external_device_connection(container_index As UInteger, index As UInteger, gp As gPoint)
            CType(_components(container_index), Primitives.DeviceManager)._external_device_connection(index, gp, FeederSide.One)
        End Sub

        ''' <summary>
        ''' ComponentFeeder layout and drawing calls also receive this system and container_index,
        ''' so the feeder gets both its owner and its own position in it.
        ''' </summary>
        Public Overridable Sub _layout_final_circuits(container_index As UInteger, elements As Container(Of Primitives.CircuitOM), pX As Double, pY As Double)
            CType(_components(container_index), ComponentFeeder)._layout_final_circuits(elements, pX, pY, Me, container_index, Nothing)
        End Sub

        Public Sub _layout_distribution_circuits_auto_mode(container_index As UInteger, elements As Groups.Container(Of Primitives.CircuitOM), _box As Box, pX As Double, pY As Double)
            CType(_components(container_index), ComponentFeeder)._layout_distribution_circuits_auto_mode(elements, _box, pX, pY)
        End Sub

        Public Sub _draw_conductor(container_index As UInteger, elements As Container(Of Primitives.CircuitOM), pX As Double, pY As Double, circuit As Primitives.CircuitOM)
            CType(_components(container_index), ComponentFeeder)._draw_conductor(elements, pX, pY, circuit, Me, container_index)
        End Sub

        Public Sub _draw_conductor_groups(container_index As UInteger, elements As Container(Of Primitives.CircuitOM), elements_grps As Object, pX As Double, pY As Double, circuit As Primitives.CircuitOM)
            CType(_components(container_index), ComponentFeeder)._draw_conductor_groups(elements, elements_grps, pX, pY, circuit, Me, container_index)
        End Sub

        Public Sub _reset_connections(container_index As UInteger)
            CType(_components(container_index), Primitives.DeviceManager)._reset_connections(FeederSide.One)
        End Sub

        Public Sub _reset_connections(container_index As UInteger, index As UInteger)
            CType(_components(container_index), Primitives.DeviceManager)._reset_connections(index, FeederSide.One)
        End Sub

        Public Sub _reset_connections_suppress_event(container_index As UInteger, index As UInteger)
            CType(_components(container_index), Primitives.DeviceManager)._reset_connections_suppress_event(index, FeederSide.One)
        End Sub

        Public Sub _reset_connections_external_devices(container_index As UInteger, index As UInteger)
            CType(_components(container_index), Primitives.DeviceManager)._reset_connections_external_devices(container_index, index)
        End Sub

        ''' <summary>
        ''' Component points are relative to the system, and adding Origin puts them in the system's
        ''' space. For example, a terminal at (2, 0) with Origin (10, 5) returns (12, 5).
        ''' </summary>
        Public Function _terminal(container_index As UInteger) As gPoint
            Return _components(container_index)._terminal + Origin
        End Function

        Public Function _reterminal(container_index As UInteger) As gPoint
            Return _components(container_index)._reterminal + Origin
        End Function

        ''' <summary>
        ''' Way point u on side One of the DeviceManager, offset by Origin the same way as
        ''' _terminal.
        ''' </summary>
        Public Function _way(container_index As UInteger, u As UInteger) As gPoint
            Return CType(_components(container_index), Primitives.DeviceManager).Way(u, FeederSide.One) + Origin
        End Function

        Public Function _component_box(container_index As UInteger) As Box
            'we must take into account that the _component_box occurs after layouts have been made. 
            'At that time, during layout, components are established in it so
            'they have an origin and an angle that almost certainly are not the origin and angle of the
            'system being iterated now, In effect, the origin and angle are used for performing the 
            'translation of component to position it in the system.
            Dim m As New Matrix,
                b As New Box(_components(container_index)._Box)
            ' The matrix holds only a translation by Origin, so no rotation is applied to the
            ' component's box.
            m.TranslateMatrix(Origin)
            b.TransformBy(m)
            Return b
        End Function

        Public Function _component_bounding_box(container_index As UInteger) As Box
            'we must take into account that the _component_box occurs after layouts have been made. 
            'At that time, during layout, components are established in it so
            'they have an origin and an angle that almost certainly are not the origin and angle of the
            'system being iterated now, In effect, the origin and angle are used for performing the 
            'translation of component to position it in the system.
            Dim m As New Matrix,
                b As New Box(_components(container_index).BoundingBox)
            ' Same translation as _component_box, but starting from the component's BoundingBox;
            ' the matrix is disposed once the box is transformed.
            m.TranslateMatrix(Origin)
            b.TransformBy(m)
            m.Dispose()
            Return b
        End Function

        ''' <summary>
        ''' Ignores the container number the feeder sends and substitutes the feeder's index in
        ''' _components, so listeners see its position within this system.
        ''' </summary>
        Public Sub _repositioned_handler(who As LinearArrangement, feeder As Primitives.DeviceManager, idx As Integer, _number_container As UShort)
            _raise_repositioned(who, feeder, idx, _components.IndexOf(feeder))
        End Sub

        ''' <summary>
        ''' Raises repositioned from this system with the arguments unchanged, fulfilling the
        ''' Manager event.
        ''' </summary>
        Public Sub _raise_repositioned(who As LinearArrangement, feeder As Primitives.DeviceManager, idx As Integer, _number_container As UShort)
            RaiseEvent repositioned(who, feeder, idx, _number_container)
        End Sub

        Public Sub _remove_grips()

        End Sub

        ''' <summary>
        ''' Event required by Manager; in this class it is raised only through _raise_repositioned.
        ''' </summary>
        Public Event repositioned As Manager.repositionedEventHandler Implements Primitives.Manager.repositioned
    End Class
End Namespace
