' Models a feeder pair whose side B serves several supplies, and adds persistence, copying,
' coupler-device handling and side-B label building to it. The streaming constructor reads the
' switchboard format version and picks the legacy or the current coupled-device reader. Each
' reader subscribes one-shot Deserialized callbacks that later wrap or hook the arrangements,
' prepare their transformations and then unsubscribe themselves. Reversing a coupler side sets its
' Reversed flag, reorients the devices, repositions them and prepares the transformation, in that
' order. Labels are built per switchboard of the group by _add_labels and anchored at side-B
' external connection points by _db_labels_insertion_points.
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdPrimaries
Imports PelmeRa.Layouts
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports PelmeRa.Primitives
Imports ElectricalOMCommon.Tree
Imports System.Runtime
Imports System.Text

Namespace VDFTypes
    Partial Public Class MultiPowerSource
        Inherits FeederPair
        Implements MultiSource, Runtime.Serialization.ISerializable

        ''' <summary>
        ''' Persisted as an Integer by GetObjectData and restored by the streaming constructor;
        ''' stays Visible when the stream has no such entry.
        ''' </summary>
        Public _side_b_visible As vdFigure.VisibilityEnum = vdFigure.VisibilityEnum.Visible

        ''' <summary>
        ''' Both coupled arrangements must be non-null here. VB allows duplicate AddHandler
        ''' subscriptions, so calling this twice without _disconnect_handlers makes each refresh run
        ''' twice.
        ''' </summary>
        Protected Sub _connect_handlers()
            AddHandler _coupled_devices_a._refresh_orientation, AddressOf _refresh_orientation_coupler_a
            AddHandler _coupled_devices_b._refresh_orientation, AddressOf _refresh_orientation_coupler_b
        End Sub

        Protected Sub _disconnect_handlers()
            RemoveHandler _coupled_devices_a._refresh_orientation, AddressOf _refresh_orientation_coupler_a
            RemoveHandler _coupled_devices_b._refresh_orientation, AddressOf _refresh_orientation_coupler_b
        End Sub

        ''' <summary>
        ''' The old arrangement is detached first so that the discarded object can no longer call
        ''' back into this instance; the replacement is built with argument 1 and subscribed again.
        ''' </summary>
        Protected Sub _initialize_a()
            If _coupled_devices_a IsNot Nothing Then
                RemoveHandler _coupled_devices_a._refresh_orientation, AddressOf _refresh_orientation_coupler_a
            End If
            _coupled_devices_a = New ReversibleArrangement(1)
            AddHandler _coupled_devices_a._refresh_orientation, AddressOf _refresh_orientation_coupler_a
        End Sub

        Protected Sub _initialize_b()
            If _coupled_devices_b IsNot Nothing Then
                RemoveHandler _coupled_devices_b._refresh_orientation, AddressOf _refresh_orientation_coupler_b
            End If
            _coupled_devices_b = New ReversibleArrangement(1)
            AddHandler _coupled_devices_b._refresh_orientation, AddressOf _refresh_orientation_coupler_b
        End Sub

        ''' <summary>
        ''' Used by the parameterless constructor so that both coupler sides start with fresh
        ''' arrangements that already have their orientation handlers attached.
        ''' </summary>
        Public Sub _Defaults()
            _initialize_a()
            _initialize_b()
        End Sub

        ''' <summary>
        ''' Side B is always laid out towards the top, whatever value the caller passes in.
        ''' </summary>
        Protected Overrides Sub _refresh_orientation_b(ByRef _r As Algo.Relative)
            _r = Algo._top
        End Sub

        ''' <summary>
        ''' For every side-B way, connections are reset without raising events, the device is
        ''' repositioned, and the conductor extension gets a clone of the device's connection point
        ''' before being repositioned from it.
        ''' </summary>
        Protected Sub _correct_device_placement_side_b()
            For _u As Integer = 0 To _number_ways_b - 1
                _reset_connections_suppress_event(_u, FeederSide.Two)
                _devices_b._reposition(_u)
                _conductor_extensions_b._connections(_u) = _devices_b._connections(_u).Clone
                _conductor_extensions_b._reposition(_u)
            Next
        End Sub
        ''' <summary>
        ''' One-shot handler: its only action is to unsubscribe itself from the ways container.
        ''' </summary>
        Public Sub _deserialized_callback_ways_b_0()
            RemoveHandler _ways_b.Deserialized, AddressOf _deserialized_callback_ways_b_0
        End Sub
        ''' <summary>
        ''' Legacy-format callback, run once the old container has finished deserializing. It
        ''' unsubscribes before the field is replaced, because afterwards the old container is no
        ''' longer reachable through the field. It then wraps the container in
        ''' DeprecatedIncomerArrangement and re-hooks the external devices.
        ''' </summary>
        Public Sub _deserialized_callback_external_devices_b_0(o As LinearArrangement)
            RemoveHandler _external_devices_b.Deserialized, AddressOf _deserialized_callback_external_devices_b_0
            _external_devices_b = New DeprecatedIncomerArrangement(_external_devices_b, True)
            _hook_external_devices_b()
        End Sub
        Public Sub _deserialized_callback_conductor_extensions_b_0(o As LinearArrangement)
            RemoveHandler _conductor_extensions_b.Deserialized, AddressOf _deserialized_callback_conductor_extensions_b_0
            _conductor_extensions_b = New DeprecatedIncomerArrangement(_conductor_extensions_b, True)
        End Sub
        Public Sub _deserialized_callback_devices_b_0(o As LinearArrangement)
            RemoveHandler _devices_b.Deserialized, AddressOf _deserialized_callback_devices_b_0
            _devices_b = New DeprecatedIncomerArrangement(_devices_b, True)
            _hook_devices_b()
        End Sub
        ''' <summary>
        ''' Current-format reader. All three side-B fields are read as IncomerArrangement before the
        ''' base class prepares its deserialization callbacks, so the base sees the new objects.
        ''' </summary>
        Protected Sub _DESERIALIZE_DEVICES_1(info As Runtime.Serialization.SerializationInfo)
            _devices_b = info.GetValue("_devices_b", GetType(IncomerArrangement))
            _conductor_extensions_b = info.GetValue("_conductor_extensions_b", GetType(IncomerArrangement))
            _external_devices_b = info.GetValue("_external_devices_b", GetType(IncomerArrangement))
            MyBase._prepare_callbacks_for_devices_deserialization()
        End Sub
        ''' <summary>
        ''' Legacy-format reader. Objects returned by GetValue inside an ISerializable constructor
        ''' may not be fully populated yet, so wrapping them is deferred to their Deserialized
        ''' events.
        ''' </summary>
        Protected Sub _DESERIALIZE_DEVICES_0(info As Runtime.Serialization.SerializationInfo)
            _devices_b = info.GetValue("_devices_b", GetType(LayoutDependentArrangement))
            _conductor_extensions_b = info.GetValue("_conductor_extensions_b", GetType(LayoutDependentArrangement))
            _external_devices_b = info.GetValue("_external_devices_b", GetType(LayoutDependentArrangement))
            AddHandler _devices_b.Deserialized, AddressOf _deserialized_callback_devices_b_0
            AddHandler _external_devices_b.Deserialized, AddressOf _deserialized_callback_external_devices_b_0
            AddHandler _conductor_extensions_b.Deserialized, AddressOf _deserialized_callback_conductor_extensions_b_0
        End Sub

        ''' <summary>
        ''' Side One defers to the base class; any other side gets a new IncomerArrangement built
        ''' from u.
        ''' </summary>
        Public Overrides Function _default_devices(u As UInteger, Optional side As FeederSide = FeederSide.One) As Object
            If side = FeederSide.One Then Return MyBase._default_devices(u, side)
            Return New IncomerArrangement(u)
        End Function
        ''' <summary>
        ''' Collects the Switch devices held at entry 0 of coupler side A, the "previous" side.
        ''' _retrieve_incomers_next does the same for side B.
        ''' </summary>
        Public Function _retrieve_incomers_previous() As LinkedList(Of BaseShape)
            Return Receiver._retrieve_devices_ex_internal(Of Switch)(_coupled_devices_a(0))
        End Function
        Public Function _retrieve_incomers_next() As LinkedList(Of BaseShape)
            Return Receiver._retrieve_devices_ex_internal(Of Switch)(_coupled_devices_b(0))
        End Function
        ''' <summary>
        ''' Runs only when the arrangement exists and is already prepared. It records undo state and
        ''' prepares the transformation for the orientation preceding the current one. Side B uses
        ''' the following orientation instead.
        ''' </summary>
        Protected Sub _prepare_coupled_devices_a()
            If _coupled_devices_a IsNot Nothing AndAlso _coupled_devices_a._prepared Then
                _check_undo()
                _prepare_list_for_effective_transformation(_coupled_devices_a, _previous_from_orientation(_orientation))
            End If
        End Sub
        Protected Sub _prepare_coupled_devices_b()
            If _coupled_devices_b IsNot Nothing AndAlso _coupled_devices_b._prepared Then
                _check_undo()
                _prepare_list_for_effective_transformation(_coupled_devices_b, _next_from_orientation(_orientation))
            End If
        End Sub
        ''' <summary>
        ''' Legacy coupler callback. It wraps the deserialized container in a ReversibleArrangement
        ''' (False) and hooks it. It unsubscribes from the container itself rather than from the
        ''' field, since the field now points at the wrapper. The closing _prepare call repeats the
        ''' preparation, with undo, only if the wrapper reports _prepared.
        ''' </summary>
        Public Sub _deserialized_callback_coupled_devices_a_0(_container As LinearArrangement)
            _coupled_devices_a = New ReversibleArrangement(_container, False)
            _hook_coupler_devices_a()

            _prepare_list_for_effective_transformation(_coupled_devices_a, _previous_from_orientation(_orientation))

            RemoveHandler _container.Deserialized, AddressOf _deserialized_callback_coupled_devices_a_0
            _prepare_coupled_devices_a()
        End Sub
        Public Sub _deserialized_callback_coupled_devices_b_0(_container As LinearArrangement)
            _coupled_devices_b = New ReversibleArrangement(_container, False)
            _hook_coupler_devices_b()

            _prepare_list_for_effective_transformation(_coupled_devices_b, _next_from_orientation(_orientation))

            RemoveHandler _container.Deserialized, AddressOf _deserialized_callback_coupled_devices_b_0
            _prepare_coupled_devices_b()
        End Sub

        ''' <summary>
        ''' Current-format callback. The field is already a ReversibleArrangement, so it only needs
        ''' hooking, and transformation is re-prepared only when some device is out of orientation.
        ''' </summary>
        Public Sub _deserialized_callback_coupled_devices_a(o As LinearArrangement)
            _hook_coupler_devices_a()

            RemoveHandler _coupled_devices_a.Deserialized, AddressOf _deserialized_callback_coupled_devices_a

            If _has_any_device_out_of_orientation() Then
                _prepare_list_for_effective_transformation(_coupled_devices_a, _previous_from_orientation(_orientation))
                _prepare_coupled_devices_a()
            End If
        End Sub
        Public Sub _deserialized_callback_coupled_devices_b(o As LinearArrangement)
            _hook_coupler_devices_b()

            RemoveHandler _coupled_devices_b.Deserialized, AddressOf _deserialized_callback_coupled_devices_b

            If _has_any_device_out_of_orientation() Then
                _prepare_list_for_effective_transformation(_coupled_devices_b, _next_from_orientation(_orientation))
                _prepare_coupled_devices_b()
            End If
        End Sub
        ''' <summary>
        ''' DirectCast throws InvalidCastException if the field does not hold a
        ''' ReversibleArrangement at this point.
        ''' </summary>
        Protected Sub _reversed_internal_a(_reversed As Boolean)
            _check_undo()
            DirectCast(_coupled_devices_a, ReversibleArrangement).Reversed = _reversed
        End Sub
        Protected Sub _reversed_internal_b(_reversed As Boolean)
            _check_undo()
            DirectCast(_coupled_devices_b, ReversibleArrangement).Reversed = _reversed
        End Sub
        ''' <summary>
        ''' The For Each loop casts every element to Device, so a list holding any other BaseShape
        ''' throws.
        ''' </summary>
        Protected Sub _reorientate_device_list(_devices As LinkedList(Of BaseShape), _orientation As Algo.Relative)
            For Each _d As Device In _devices
                _d._layout_dependents_figure(_orientation)
            Next
        End Sub
        ''' <summary>
        ''' Side A faces left when not reversed and right when reversed; side B below uses the
        ''' mirror mapping, right when not reversed and left when reversed.
        ''' </summary>
        Protected Sub _reorientate_coupled_devices_a(_reversed As Boolean)
            _check_undo()
            _reorientate_device_list(_coupled_devices_a(0), If(Not _reversed, Algo._left, Algo._right))
        End Sub
        Protected Sub _reorientate_coupled_devices_b(_reversed As Boolean)
            _check_undo()
            _reorientate_device_list(_coupled_devices_b(0), If(Not _reversed, Algo._right, Algo._left))
        End Sub

        ''' <summary>
        ''' The order matters: the flag is set first, figures are reoriented to match it, positions
        ''' are recomputed from the reoriented figures, and only then is the transformation
        ''' prepared.
        ''' </summary>
        Public Sub _coupler_devices_reversed_a(_reversed As Boolean)
            _check_undo()
            _reversed_internal_a(_reversed)
            _reorientate_coupled_devices_a(_reversed)
            _reposition_coupled_devices_previous()
            _prepare_coupled_devices_a()
        End Sub
        Public Sub _coupler_devices_reversed_b(_reversed As Boolean)
            _check_undo()
            _reversed_internal_b(_reversed)
            _reorientate_coupled_devices_b(_reversed)
            _reposition_coupled_devices_next()
            _prepare_coupled_devices_b()
        End Sub

        ''' <summary>
        ''' Base data is written first. The version entry is always written as 1, so any stream
        ''' saved here is read back through _DESERIALIZE_COUPLED_DEVICES_1. Visibility is stored as
        ''' an Integer, matching the Integer read in the constructor.
        ''' </summary>
        Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            MyBase.GetObjectData(info, context)
            info.AddValue("_side_b_visible", CInt(_side_b_visible))
            info.AddValue("_supply_standard_breadth", _supply_standard_breadth)
            info.AddValue("_coupled_devices_a", _coupled_devices_a)
            info.AddValue("_coupled_devices_b", _coupled_devices_b)
            info.AddValue("_serialize_version_switchboard", 1)
        End Sub

        ''' <summary>
        ''' Version-1 reader: orientation handlers are attached at once, and per-side hooking waits
        ''' for each arrangement's Deserialized event.
        ''' </summary>
        Protected Sub _DESERIALIZE_COUPLED_DEVICES_1(info As Runtime.Serialization.SerializationInfo)
            _coupled_devices_a = info.GetValue("_coupled_devices_a", GetType(ReversibleArrangement))
            _coupled_devices_b = info.GetValue("_coupled_devices_b", GetType(ReversibleArrangement))
            _connect_handlers()
            AddHandler _coupled_devices_a.Deserialized, AddressOf _deserialized_callback_coupled_devices_a
            AddHandler _coupled_devices_b.Deserialized, AddressOf _deserialized_callback_coupled_devices_b
        End Sub
        ''' <summary>
        ''' Version-0 reader: arrangements come in as LayoutDependentArrangement and are wrapped
        ''' into ReversibleArrangement by the _0 callbacks.
        ''' </summary>
        Protected Sub _DESERIALIZE_COUPLED_DEVICES_0(info As Runtime.Serialization.SerializationInfo)
            _coupled_devices_a = info.GetValue("_coupled_devices_a", GetType(LayoutDependentArrangement))
            _coupled_devices_b = info.GetValue("_coupled_devices_b", GetType(LayoutDependentArrangement))
            _connect_handlers()
            AddHandler _coupled_devices_a.Deserialized, AddressOf _deserialized_callback_coupled_devices_a_0
            AddHandler _coupled_devices_b.Deserialized, AddressOf _deserialized_callback_coupled_devices_b_0
        End Sub

        ''' <summary>
        ''' If the version entry is missing, GetValue throws SerializationException and the version
        ''' falls back to 0, the legacy format. For example, a stream lacking
        ''' "_serialize_version_switchboard" goes to _DESERIALIZE_COUPLED_DEVICES_0.
        ''' </summary>
        Public Sub New(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Dim _serialize_version_switchboard As UInteger = 0
            Try
                _serialize_version_switchboard = info.GetValue("_serialize_version_switchboard", GetType(UInteger))
            Catch ex As Exception
                _serialize_version_switchboard = 0
            End Try
            ' Entries are scanned instead of read directly, so streams without these optional keys
            ' keep the field defaults instead of throwing.
            For Each _s As Runtime.Serialization.SerializationEntry In info
                If _s.Name = "_supply_standard_breadth" Then _supply_standard_breadth = info.GetValue(_s.Name, GetType(Double))
                If _s.Name = "_side_b_visible" Then _side_b_visible = info.GetValue(_s.Name, GetType(Integer))
            Next
            ' While BetaVersionOldOpening is set, neither coupler reader runs and both coupled
            ' arrangements stay Nothing.
            If Not ElectricalOMCommon.Functions.BetaVersionOldOpening Then
                If _serialize_version_switchboard = 0 Then
                    _DESERIALIZE_COUPLED_DEVICES_0(info)
                Else
                    _DESERIALIZE_COUPLED_DEVICES_1(info)
                End If
            End If
        End Sub

        Public Sub New()
            _Defaults()
        End Sub
        ''' <summary>
        ''' Shared tail of the copy constructors, run after the coupled arrangements have been
        ''' assigned, since handlers and hooks need non-null fields.
        ''' </summary>
        Private Sub _init()
            _connect_handlers()
            _hook_coupler_devices_a()
            _hook_coupler_devices_b()
        End Sub
        ''' <summary>
        ''' Cloning the arrangements gives the copy its own coupler devices; visibility and
        ''' _hide_supply are copied as values.
        ''' </summary>
        Public Sub New(cp As MultiPowerSource, _placeholder As Object)
            MyBase.New(cp, _placeholder)
            _side_b_visible = cp._side_b_visible
            _hide_supply = cp._hide_supply
            _coupled_devices_a = cp._coupled_devices_a._clone()
            _coupled_devices_b = cp._coupled_devices_b._clone()
            _init()
        End Sub

        Public Sub New(ByVal cp As MultiPowerSource)
            MyBase.New(cp)
            _side_b_visible = cp._side_b_visible
            _hide_supply = cp._hide_supply
            _coupled_devices_a = cp._coupled_devices_a._clone()
            _coupled_devices_b = cp._coupled_devices_b._clone()
            _init()
        End Sub
        ''' <summary>
        ''' Uses the single-argument copy constructor.
        ''' </summary>
        Public Overrides Function Clone() As BaseShape
            Return New MultiPowerSource(Me)
        End Function
        ''' <summary>
        ''' Requires [ref] and its group to be set.
        ''' </summary>
        Protected Function _supplies_length() As UInteger
            Return [ref].Group.Supplies.Length
        End Function
        ''' <summary>
        ''' Lower-bounds the width by one standard breadth per supply. Example: breadth 10 with 3
        ''' supplies and extent 25 gives 30, while extent 40 stays 40.
        ''' </summary>
        Protected Function _corrected_breadth(extent As Double) As Double
            Return Math.Max(_supply_standard_breadth * _supplies_length, extent)
        End Function
        ''' <summary>
        ''' Couplers are repositioned only after the base resize, because their positions depend on
        ''' the new geometry; the base result is returned unchanged.
        ''' </summary>
        Public Overrides Function _resize(extent As Double) As Boolean
            _check_undo()
            Dim _result As Boolean = MyBase._resize(_corrected_breadth(extent))
            _reposition_coupled_devices_next()
            _reposition_coupled_devices_previous()
            Return _result
        End Function
        Public Overrides Sub _resize(u As UInteger, Optional side As FeederSide = FeederSide.One)
            _check_undo()
            MyBase._resize(u, side)
        End Sub
        ''' <summary>
        ''' Overrides without calling the base, so no default connection is applied for this type.
        ''' </summary>
        Protected Overrides Sub _default_connection()
        End Sub
        ''' <summary>
        ''' Overrides without calling the base, so a phase change on side B has no effect here.
        ''' </summary>
        Protected Overrides Sub _change_phase_side_b(_phase As String)
        End Sub

        ''' <summary>
        ''' Translates the supply so that its way (0,0) lands on side-B way u. Example: with way u
        ''' at (100,50) and the supply point at (20,10), the origin moves by (80,40). The
        ''' external-device connections are reset first so the supply point is current.
        ''' </summary>
        Public Sub _place_supply(u As UInteger, supply As SingleSourceOM)
            Dim _internal = supply.Internal
            _internal._reset_connections_external_devices(0)
            Dim _supply_connection As gPoint = _internal.Way(0, 0)
            Dim _dv As gPoint = Me.Way(u, FeederSide.Two) - _supply_connection
            supply.Origin += _dv
        End Sub
        Public Sub _remove_supply(u As UInteger)
        End Sub

        ''' <summary>
        ''' Always answers False for this type.
        ''' </summary>
        Protected Overrides Function _remove_placeholders_side_two() As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Returns the position of the first Switch in way u's external devices, or -1 if there is
        ''' none. Example: the list [Cable, Switch, Switch] gives 1.
        ''' </summary>
        Protected Function _existing_switch_index(u As UInteger) As Integer
            Dim _s As LinkedList(Of BaseShape) = _external_devices_b(u)
            For _i As Integer = 0 To _s.Count - 1
                Dim _sh As BaseShape = _s(_i)
                If TypeOf _sh Is Switch Then Return _i
            Next
            Return -1
        End Function

        ''' <summary>
        ''' Each label covers one phase for single-phase groups and three otherwise. A slot beyond
        ''' the side-B connection array is skipped, so its label keeps its previous insertion point.
        ''' </summary>
        Protected Overrides Sub _db_labels_insertion_points()
            If [ref] Is Nothing Then Return
            Dim _g As SwitchBoardOM = [ref].Group
            Dim _single_ph As Boolean = _g._single_ph
            Dim _os = _g.Supplies
            Dim _np_All As UInteger = If(_single_ph, 1, 3)
            Dim _slots = _db_label_slots()
            For _i As Integer = 0 To _db_labels.Count - 1
                Dim _l_slot As Integer = _db_label_connection(_slots, _i, _np_All)
                If _l_slot >= _external_devices_b._connections.Length Then Continue For
                _db_label_insertion_point(_db_labels(_i), _external_devices_b._connections(_l_slot))
            Next
        End Sub

        ''' <summary>
        ''' Builds a key from the label anchor coordinates, using "R" round-trip formatting so that
        ''' any coordinate change alters the key. Slots are not bounds-checked here. Any exception,
        ''' including a null [ref], appends a new GUID, which makes the key differ from every
        ''' earlier one.
        ''' </summary>
        Protected Overrides Sub _db_labels_points_key(ByVal _sb As Text.StringBuilder)
            Try
                Dim _np_All As Integer = If([ref].Group._single_ph, 1, 3)
                Dim _slots = _db_label_slots()
                For _i As Integer = 0 To _db_labels.Count - 1
                    Dim _l_slot As Integer = _db_label_connection(_slots, _i, _np_All)
                    Dim _gp = _external_devices_b._connections(_l_slot)
                    _sb.Append(_gp.x.ToString("R")).Append(",").Append(_gp.y.ToString("R")).Append(";")
                Next
            Catch
                _sb.Append(Guid.NewGuid.ToString)
            End Try
        End Sub

        ''' <summary>
        ''' Labels use the mirror of the feeder orientation.
        ''' </summary>
        Protected Overrides Function _orientation_for_labels() As Algo.Relative
            Return Algo._mirror(_orientation)
        End Function
        ''' <summary>
        ''' The label list is cleared first so repeated calls do not accumulate labels. Each
        ''' switchboard's supply and way index are taken from the same position in Supplies and
        ''' SuppliesIndexes, and a null supply produces no label.
        ''' </summary>
        Protected Overrides Sub _add_labels()
            _db_labels.Clear()
            If [ref] Is Nothing Then Return
            Dim _g As SwitchBoardOM = [ref].Group
            Dim _org = ""
            For Each _sb In _g.Switchboards

                ' IndexOf returns the first match, so a switchboard listed twice maps to its first
                ' position both times.
                Dim _u As Integer = _g.SuppliesIndexes(_g.Switchboards.IndexOf(_sb))
                Dim _s = _g.Supplies(_g.Switchboards.IndexOf(_sb))
                If _s IsNot Nothing Then
                    _org = ""

                    Dim _tn = _s.TreeNode
                    Dim _txt_from = ""
                    Dim _txt_way = ""
                    Dim _txt As String

                    ' The plan prefix is used when present; an empty or missing prefix falls back
                    ' to the description.
                    If TypeOf _tn Is element Then
                        _txt = CType(_tn, element)._PlanPrefix
                        If _txt Is Nothing OrElse _txt.Length = 0 Then _txt = CType(_tn, element)._Description
                        If TypeOf _tn Is DistributionBoard Then
                            Dim _db = DirectCast(_tn, DistributionBoard)
                            ' For a busbar trunking section, a non-empty BTS prefix is put in
                            ' front of the text, separated by a space.
                            If _db.BusBarTrunkingSection Then
                                Dim _btsPrefix = _db.getBTSPrefix
                                If _btsPrefix IsNot Nothing AndAlso _btsPrefix.Length > 0 Then
                                    _txt = _btsPrefix & " " & _txt
                                End If
                            End If

                            ' Way text is considered only for boards that are neither BTS section
                            ' nor system, whose FC switchboard node does not hide its conductor,
                            ' whose kind is below 100 and which are not split for reports.
                            If Not _db.BusBarTrunkingSection AndAlso Not _db.BusBarTrunkingSystem Then
                                If _sb.TreeNode.TreeNodeType <> TreeNode.EnumTreeNodeType.FC OrElse Not DirectCast(_sb.TreeNode, element).HideConductor Then
                                    If CInt(_db.kind) < 100 AndAlso Not _db.IsSplitBoardForEXCEL_Reports Then

                                        Dim _showWay = True
                                        ' A feeder with hidden ways replaces the way line with the
                                        ' "from" word. An exception from HasHiddenWays leaves the
                                        ' way shown.
                                        If TypeOf DirectCast(_db, TreeNode).Tag.Internal Is CustomFeeder Then
                                            Dim _cf = DirectCast(DirectCast(_db, TreeNode).Tag.Internal, CustomFeeder)
                                            Try
                                                If _cf.HasHiddenWays() Then
                                                    _showWay = False
                                                End If
                                            Catch ex As Exception
                                            End Try
                                        End If
                                        If Not _showWay Then
                                            _txt_from = Receiver._from_word()
                                        End If


                                        If _showWay AndAlso _s.Internal IsNot Nothing AndAlso TypeOf _s.Internal Is CustomFeeder Then
                                            Dim _customFeeder As CustomFeeder = _s.Internal
                                            Dim _f As FeederSide = FeederSide.One
                                            ' Other feeder pairs ask the layout which side way u
                                            ' is on; MultiPowerSource and plain feeders always use
                                            ' side One.
                                            If TypeOf _customFeeder Is FeederPair AndAlso Not TypeOf _customFeeder Is MultiPowerSource Then
                                                _f = DirectCast(_s, LayoutOM)._side(_u)
                                            End If
                                            Dim _lbr As LabelRectangle = _customFeeder.WayShapes(_u, _f)
                                            If _lbr IsNot Nothing Then
                                                Dim _way As String
                                                ' Custom label text is taken verbatim. Otherwise
                                                ' everything after the first dot is dropped, and for
                                                ' three-phase groups the three phase labels are
                                                ' appended. Example: "3.1" becomes "3." followed by
                                                ' the comma-separated L1, L2 and L3 labels.
                                                If _lbr._label_one IsNot Nothing AndAlso _lbr._customText IsNot Nothing Then
                                                    _way = _lbr._label_one.TextString
                                                ElseIf _lbr._label_one IsNot Nothing Then
                                                    _way = _lbr._label_one.TextString
                                                    If _way.Contains(".") Then
                                                        _way = _way.Split(".")(0)
                                                        If _g.Phase = ElectricalOMCommon.Elements.Phase.L1L2L3 Then _way &= "." & GlobalData.PhaseLabelL1_DEF & "," & GlobalData.PhaseLabelL2_DEF & "," & GlobalData.PhaseLabelL3_DEF
                                                    End If
                                                End If
                                                If _way IsNot Nothing Then
                                                    _txt_way = vbCrLf & "Way: " & _way
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If


                        ' A page reference is added only when the supply sits on a different layer
                        ' and the group's node shows pages. The layer label is split on "#@@#",
                        ' and its fourth field is used as the page, so at least four fields are
                        ' required.
                        If _s.Layer IsNot _g.Layer AndAlso TypeOf _g.TreeNode Is element AndAlso DirectCast(_g.TreeNode, element).ShowPages Then
                            Dim _h = _s._obtain_root_container
                            If _h IsNot Nothing AndAlso _h._layers_labels_dictionary.ContainsKey(_s.Layer) Then
                                Dim _spl = _h._layers_labels_dictionary(_s.Layer).Split({"#@@#"}, StringSplitOptions.None)
                                If _spl.Length >= 4 Then
                                    ' The English prefix is used when the language is "_en";
                                    ' otherwise the other prefix is used.
                                    If Electrical2OMeditionFunctions.lang = "_en" Then
                                        _org = "From page: " & _spl(3)
                                    Else
                                        _org = _org & "Από σελ.: " & _spl(3)
                                    End If
                                End If
                            End If
                        End If
                    ElseIf TypeOf _tn Is supply Then
                        ' Supply nodes use their plain tree-node text.
                        _txt = CType(_tn, System.Windows.Forms.TreeNode).Text
                    End If

                    ' Breaks the text once after 26 characters. Example: a 40-character name
                    ' becomes 26 characters, a line break and 14 characters; a remainder over 26
                    ' is not broken again.
                    Dim _max_row_length As Integer = 26
                    If _txt IsNot Nothing AndAlso _txt.Length > _max_row_length Then
                        _txt = _txt.Substring(0, _max_row_length) & vbCrLf & _txt.Substring(_max_row_length, _txt.Length - _max_row_length)
                    End If

                    ' The first line is the page reference if any, otherwise the "from" word,
                    ' which may be empty. A non-null tie-page text replaces the whole label.
                    Dim _lb As String = If(_org.Length > 0, _org, _txt_from) & vbCrLf & _txt & _txt_way
                    Dim _label_override = _tie_page_text(TryCast(_sb, SwitchBoardOM), _s, _g, _txt)
                    If _label_override IsNot Nothing Then _lb = _label_override

                    ' The label is visible only for a supply that is not a SingleSourceOM and
                    ' whose management condition fails for this group. Such a supply must be a
                    ' LayoutOM, or the DirectCast throws.
                    If Not TypeOf _s Is SingleSourceOM AndAlso Not DirectCast(_s, LayoutOM)._condition_for_management(_g) Then
                        _add_label(_lb, MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Visible)
                    Else
                        _add_label(_lb, MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Invisible)
                    End If
                End If
            Next
        End Sub

    End Class
End Namespace
