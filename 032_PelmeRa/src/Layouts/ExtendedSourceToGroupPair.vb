Imports System.Runtime.CompilerServices
Imports System.Runtime.Serialization
Imports DevExpress.Utils.Extensions
Imports ElectricalOMCommon.Interfaces
Imports PelmeRa.Primitives
Imports MiviTro.Geometry


Namespace Layouts

    ''' <summary>
    ''' A two-sided busbar. Positions [0, HalfLength) form side one, laid out with Orientation2.
    ''' Positions [HalfLength, Length) form side two, laid out with MirroredOrientation. Most
    ''' members turn a global index into a per-side index and side, then forward to the base class.
    ''' </summary>
    <Serializable>
    Public Class ExtendedSourceToGroupPair(Of SourceType As {Class, FeederOM, New},
                                               ContainerType As {Groups.BasicContainer(Of CircuitOM), New, Groups._ContainerPair})
        Inherits ExtendedSourceToGroup(Of SourceType, ContainerType)
        Implements BusBarOM

        ''' <summary>
        ''' Only the base state is written here. The serialization constructor below reads it back
        ''' the same way.
        ''' </summary>
        Public Overrides Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub

        Public Function _first_side_occupied()
        End Function

        Public Function _second_side_occupied()
        End Function

        ''' <summary>
        ''' Only sets flags to True and never clears them, so the caller must pass both as False. A
        ''' position with no circuit counts for neither side.
        ''' </summary>
        Public Sub _sides_occupied(ByRef _side_one As Boolean, ByRef _side_two As Boolean)
            For Each x As Groups.PositionInformation In _position_information(False)
                If x._circuit IsNot Nothing Then
                    If x._side = VDFTypes.FeederSide.One Then
                        _side_one = True
                    Else
                        _side_two = True
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Returns a single orientation only when exactly one side holds circuits. When both sides
        ''' are occupied it sets _preference_inflexible, and when neither is it sets
        ''' _preference_flexible. Both cases return Nothing. The flags are only ever set, never
        ''' cleared.
        ''' </summary>
        Public Function _preferred_orientation_for_conductors(ByRef _preference_flexible As Boolean,
                                                              ByRef _preference_inflexible As Boolean) As Algo.Relative
            Dim _first_side_occupied As Boolean
            Dim _second_side_occupied As Boolean

            _sides_occupied(_first_side_occupied, _second_side_occupied)

            If _first_side_occupied Then
                If _second_side_occupied Then
                    _preference_inflexible = True
                    Return Nothing
                Else
                    Return Orientation
                End If
            ElseIf _second_side_occupied Then
                Return Orientation(1)
            Else
                _preference_flexible = True
                Return Nothing
            End If
        End Function

        ''' <summary>
        ''' The side-two dispatchers choose the layout engine from the runtime type of
        ''' MirroredOrientation. Left and Right use the vertical axis, Bottom and Top the horizontal
        ''' one. Any other type draws nothing. All of them pass FeederSide.Two.
        ''' </summary>
        Protected Sub _pdraw_conductor_b(ByVal _atoms As Groups.BasicContainer(Of CircuitOM), ByVal _source As Object, ByVal _atom As CircuitOM)
            Select Case (MirroredOrientation.GetType)
                Case GetType(Algo.Left)
                    Algo.LayoutEngine(Of Algo.Left, Algo.Vertical)._DrawConductor(_atoms, _source, _atom, VDFTypes.FeederSide.Two)
                Case GetType(Algo.Right)
                    Algo.LayoutEngine(Of Algo.Right, Algo.Vertical)._DrawConductor(_atoms, _source, _atom, VDFTypes.FeederSide.Two)
                Case GetType(Algo.Bottom)
                    Algo.LayoutEngine(Of Algo.Bottom, Algo.Horizontal)._DrawConductor(_atoms, _source, _atom, VDFTypes.FeederSide.Two)
                Case GetType(Algo.Top)
                    Algo.LayoutEngine(Of Algo.Top, Algo.Horizontal)._DrawConductor(_atoms, _source, _atom, VDFTypes.FeederSide.Two)
            End Select
        End Sub

        Protected Sub _pdraw_conductor_groups_b(ByVal _atoms As IEnumerable(Of CircuitOM), ByVal _source As LayoutOM, ByVal _internal_source As LayoutOM, ByVal pX As Double, ByVal pY As Double, ByVal _atom As CircuitOM)
            Select Case (MirroredOrientation.GetType)
                Case GetType(Algo.Left)
                    Algo.LayoutEngine(Of Algo.Left, Algo.Vertical)._DrawConductorGroups(_atoms, _source, _internal_source, pX, pY, _atom, VDFTypes.FeederSide.Two)
                Case GetType(Algo.Right)
                    Algo.LayoutEngine(Of Algo.Right, Algo.Vertical)._DrawConductorGroups(_atoms, _source, _internal_source, pX, pY, _atom, VDFTypes.FeederSide.Two)
                Case GetType(Algo.Bottom)
                    Algo.LayoutEngine(Of Algo.Bottom, Algo.Horizontal)._DrawConductorGroups(_atoms, _source, _internal_source, pX, pY, _atom, VDFTypes.FeederSide.Two)
                Case GetType(Algo.Top)
                    Algo.LayoutEngine(Of Algo.Top, Algo.Horizontal)._DrawConductorGroups(_atoms, _source, _internal_source, pX, pY, _atom, VDFTypes.FeederSide.Two)
            End Select
        End Sub

        Protected Sub _pdraw_conductor_groups_auto_mode_b(ByVal _atoms As IEnumerable(Of CircuitOM), ByVal _source As Object, ByVal _internal_source As LayoutOM, ByVal pX As Double, ByVal pY As Double, ByVal _atom As CircuitOM)
            Select Case (MirroredOrientation.GetType)
                Case GetType(Algo.Left)
                    Algo.LayoutEngine(Of Algo.Left, Algo.Vertical)._DrawConductorGroupsAutoMode(_atoms, _source, _internal_source, pX, pY, _atom, VDFTypes.FeederSide.Two)
                Case GetType(Algo.Right)
                    Algo.LayoutEngine(Of Algo.Right, Algo.Vertical)._DrawConductorGroupsAutoMode(_atoms, _source, _internal_source, pX, pY, _atom, VDFTypes.FeederSide.Two)
                Case GetType(Algo.Bottom)
                    Algo.LayoutEngine(Of Algo.Bottom, Algo.Horizontal)._DrawConductorGroupsAutoMode(_atoms, _source, _internal_source, pX, pY, _atom, VDFTypes.FeederSide.Two)
                Case GetType(Algo.Top)
                    Algo.LayoutEngine(Of Algo.Top, Algo.Horizontal)._DrawConductorGroupsAutoMode(_atoms, _source, _internal_source, pX, pY, _atom, VDFTypes.FeederSide.Two)
            End Select
        End Sub

        Protected Sub _playout_distribution_circuits_auto_mode_b(ByVal _atoms As IEnumerable(Of CircuitOM), ByVal _source As Object, ByVal groupbox As Box, ByVal pX As Double, ByVal pY As Double)
            Select Case (MirroredOrientation.GetType)
                Case GetType(Algo.Left)
                    Algo.LayoutEngine(Of Algo.Left, Algo.Vertical)._LayoutDistributionCircuits(_atoms, _source, groupbox, pX, pY, VDFTypes.FeederSide.Two)
                Case GetType(Algo.Right)
                    Algo.LayoutEngine(Of Algo.Right, Algo.Vertical)._LayoutDistributionCircuits(_atoms, _source, groupbox, pX, pY, VDFTypes.FeederSide.Two)
                Case GetType(Algo.Bottom)
                    Algo.LayoutEngine(Of Algo.Bottom, Algo.Horizontal)._LayoutDistributionCircuits(_atoms, _source, groupbox, pX, pY, VDFTypes.FeederSide.Two)
                Case GetType(Algo.Top)
                    Algo.LayoutEngine(Of Algo.Top, Algo.Horizontal)._LayoutDistributionCircuits(_atoms, _source, groupbox, pX, pY, VDFTypes.FeederSide.Two)
            End Select
        End Sub

        Protected Sub _playout_final_circuit_extension_board_b(ByVal _atoms As IEnumerable(Of CircuitOM), ByVal _atom As CircuitOM, ByVal index As UInteger, ByVal _source As Object, ByVal pX As Double, ByVal pY As Double, ByVal _box As Box)
            Select Case (MirroredOrientation.GetType)
                Case GetType(Algo.Left)
                    Algo.LayoutEngine(Of Algo.Left, Algo.Vertical)._LayoutFinalCircuit(_atoms, _atom, index, _source, pX, pY, _box, VDFTypes.FeederSide.Two)
                Case GetType(Algo.Right)
                    Algo.LayoutEngine(Of Algo.Right, Algo.Vertical)._LayoutFinalCircuit(_atoms, _atom, index, _source, pX, pY, _box, VDFTypes.FeederSide.Two)
                Case GetType(Algo.Bottom)
                    Algo.LayoutEngine(Of Algo.Bottom, Algo.Horizontal)._LayoutFinalCircuit(_atoms, _atom, index, _source, pX, pY, _box, VDFTypes.FeederSide.Two)
                Case GetType(Algo.Top)
                    Algo.LayoutEngine(Of Algo.Top, Algo.Horizontal)._LayoutFinalCircuit(_atoms, _atom, index, _source, pX, pY, _box, VDFTypes.FeederSide.Two)
            End Select
        End Sub

        Protected Overloads Sub _playout_final_circuits_extension_board_b(ByVal _atoms As Groups.BasicContainer(Of CircuitOM), ByVal _source As Object, ByVal pX As Double, ByVal pY As Double, ByVal _box As Box)
            Select Case (MirroredOrientation.GetType)
                Case GetType(Algo.Left)
                    Algo.LayoutEngine(Of Algo.Left, Algo.Vertical)._LayoutFinalCircuits(_atoms, _source, pX, pY, _box, VDFTypes.FeederSide.Two)
                Case GetType(Algo.Right)
                    Algo.LayoutEngine(Of Algo.Right, Algo.Vertical)._LayoutFinalCircuits(_atoms, _source, pX, pY, _box, VDFTypes.FeederSide.Two)
                Case GetType(Algo.Bottom)
                    Algo.LayoutEngine(Of Algo.Bottom, Algo.Horizontal)._LayoutFinalCircuits(_atoms, _source, pX, pY, _box, VDFTypes.FeederSide.Two)
                Case GetType(Algo.Top)
                    Algo.LayoutEngine(Of Algo.Top, Algo.Horizontal)._LayoutFinalCircuits(_atoms, _source, pX, pY, _box, VDFTypes.FeederSide.Two)
            End Select
        End Sub

        Protected Overridable Sub _playout_distribution_circuits_auto_mode_extension_board_b(ByVal _all_dbs As IEnumerable(Of CircuitOM), ByVal _source As Object, ByVal groupbox As Box, ByVal pX As Double, ByVal pY As Double)
            Select Case (MirroredOrientation.GetType)
                Case GetType(Algo.Left)
                    Algo.LayoutEngine(Of Algo.Left, Algo.Vertical)._LayoutDistributionCircuits(_all_dbs, _source, groupbox, pX, pY, VDFTypes.FeederSide.Two)
                Case GetType(Algo.Right)
                    Algo.LayoutEngine(Of Algo.Right, Algo.Vertical)._LayoutDistributionCircuits(_all_dbs, _source, groupbox, pX, pY, VDFTypes.FeederSide.Two)
                Case GetType(Algo.Bottom)
                    Algo.LayoutEngine(Of Algo.Bottom, Algo.Horizontal)._LayoutDistributionCircuits(_all_dbs, _source, groupbox, pX, pY, VDFTypes.FeederSide.Two)
                Case GetType(Algo.Top)
                    Algo.LayoutEngine(Of Algo.Top, Algo.Horizontal)._LayoutDistributionCircuits(_all_dbs, _source, groupbox, pX, pY, VDFTypes.FeederSide.Two)
            End Select
        End Sub

        Protected Sub _phandle_adjustment_b(ByVal _circuits As IEnumerable(Of CircuitOM), ByVal _box As Box, ByVal pX As Double, ByVal pY As Double)
            Select Case (MirroredOrientation.GetType)
                Case GetType(Algo.Left)
                    Algo.LayoutEngine(Of Algo.Left, Algo.Vertical)._Adjust(_circuits, _box, pX, pY)
                Case GetType(Algo.Right)
                    Algo.LayoutEngine(Of Algo.Right, Algo.Vertical)._Adjust(_circuits, _box, pX, pY)
                Case GetType(Algo.Bottom)
                    Algo.LayoutEngine(Of Algo.Bottom, Algo.Horizontal)._Adjust(_circuits, _box, pX, pY)
                Case GetType(Algo.Top)
                    Algo.LayoutEngine(Of Algo.Top, Algo.Horizontal)._Adjust(_circuits, _box, pX, pY)
            End Select
        End Sub

        Protected Sub _palign_final_circuits_b(ByVal _final_circuits As IEnumerable(Of CircuitOM), ByVal _source As Object)
            Select Case (MirroredOrientation.GetType)
                Case GetType(Algo.Left)
                    Algo.LayoutEngine(Of Algo.Left, Algo.Vertical)._AlignFinalCircuits(_final_circuits, _source, VDFTypes.FeederSide.Two)
                Case GetType(Algo.Right)
                    Algo.LayoutEngine(Of Algo.Right, Algo.Vertical)._AlignFinalCircuits(_final_circuits, _source, VDFTypes.FeederSide.Two)
                Case GetType(Algo.Bottom)
                    Algo.LayoutEngine(Of Algo.Bottom, Algo.Horizontal)._AlignFinalCircuits(_final_circuits, _source, VDFTypes.FeederSide.Two)
                Case GetType(Algo.Top)
                    Algo.LayoutEngine(Of Algo.Top, Algo.Horizontal)._AlignFinalCircuits(_final_circuits, _source, VDFTypes.FeederSide.Two)
            End Select
        End Sub

        Protected Sub _pdraw_conductors_groups_auto_mode_b(ByVal _source As LayoutOM, ByVal _managed_dbs As IEnumerable(Of CircuitOM), ByVal _pairs As List(Of Algo.Triplet), ByVal _pX As Double, ByVal _pY As Double, ByVal _switchboards_pX As Double, ByVal _switchboards_pY As Double)
            Select Case (MirroredOrientation.GetType)
                Case GetType(Algo.Left)
                    Algo.LayoutEngine(Of Algo.Left, Algo.Vertical)._draw_conductors_groups_new(_source, _managed_dbs, _pairs, _pX, _pY, _switchboards_pX, _switchboards_pY, VDFTypes.FeederSide.Two)
                Case GetType(Algo.Right)
                    Algo.LayoutEngine(Of Algo.Right, Algo.Vertical)._draw_conductors_groups_new(_source, _managed_dbs, _pairs, _pX, _pY, _switchboards_pX, _switchboards_pY, VDFTypes.FeederSide.Two)
                Case GetType(Algo.Bottom)
                    Algo.LayoutEngine(Of Algo.Bottom, Algo.Horizontal)._draw_conductors_groups_new(_source, _managed_dbs, _pairs, _pX, _pY, _switchboards_pX, _switchboards_pY, VDFTypes.FeederSide.Two)
                Case GetType(Algo.Top)
                    Algo.LayoutEngine(Of Algo.Top, Algo.Horizontal)._draw_conductors_groups_new(_source, _managed_dbs, _pairs, _pX, _pY, _switchboards_pX, _switchboards_pY, VDFTypes.FeederSide.Two)
            End Select
        End Sub

        ''' <summary>
        ''' Side two gets the mirrored conductor drawing. Side one keeps the base behaviour.
        ''' </summary>
        Public Overrides ReadOnly Property _func_draw_conductor_groups(Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) As Action(Of IEnumerable(Of CircuitOM), LayoutOM, LayoutOM, Double, Double, CircuitOM)
            Get
                If _side = VDFTypes.FeederSide.One Then
                    Return MyBase._func_draw_conductor_groups(_side)
                Else
                    Return AddressOf _pdraw_conductor_groups_b
                End If
            End Get
        End Property

        Public Overrides ReadOnly Property Orientation As Algo.Relative
            Get
                Return Orientation2
            End Get
        End Property

        ''' <summary>
        ''' The orientation of the side that index falls on.
        ''' </summary>
        Public Overrides ReadOnly Property Orientation(ByVal index As UInteger) As Algo.Relative
            Get
                If _side_one(index) Then
                    Return Orientation2
                Else
                    Return MirroredOrientation
                End If
            End Get
        End Property

        Public Sub New(ByVal cp As ExtendedSourceToGroupPair(Of SourceType, ContainerType))
            Call MyBase.New(cp)
        End Sub

        Public Sub New(ByVal cp As ExtendedSourceToGroupPair(Of SourceType, ContainerType), ByVal _initialization_method As Elements.InitializationMethod)
            Call MyBase.New(cp, _initialization_method)
        End Sub

        Public Sub New(ByVal source_kind As String)
            Call MyBase.New(source_kind)
        End Sub

        Public Sub New(ByVal source_kind As String, ByVal _T1 As Algo.Relative)
            Call MyBase.New(source_kind, _T1)
        End Sub

        ''' <summary>
        ''' Undo state is checked before the incomer side flips. Conductors and board labels are
        ''' then redrawn so they follow the new side.
        ''' </summary>
        Public Sub _alternate_incomer_side()
            _check_undo()
            ForcedIncomerOrientation = True
            Internal._alternate_incomer_side()
            RaiseDrawConductor()
            _recreate_db_labels()
        End Sub

        ''' <summary>
        ''' Takes the larger of the base value and side two's managed boards, so the padding covers
        ''' the deeper side.
        ''' </summary>
        Protected Overrides Function _obtain_lower_modules() As Integer
            Return Math.Max(MyBase._obtain_lower_modules(), _obtain_lower_modules_internal(_obtain_managed_dbs(New List(Of Algo.Triplet), VDFTypes.FeederSide.Two)))
        End Function

        Public Overrides Sub _padding_adjustment_handler()
            Dim left_lower_modules As Integer = _obtain_lower_modules()
            ' Uses the larger module count of the two sides, so both sides get the same padding.
            Dim nm1 As UInteger = Math.Max(_retrieve_number_of_modules(VDFTypes.FeederSide.One), _retrieve_number_of_modules(VDFTypes.FeederSide.Two))
            Dim nm2 As UInteger = Math.Max(_find_number_of_switches(VDFTypes.FeederSide.One), _find_number_of_switches(VDFTypes.FeederSide.Two))
            _set_padding_internal(nm1, nm1, left_lower_modules)
        End Sub

        ''' <summary>
        ''' Rebuilds the target containers and feeder from the source ones through the index map _f.
        ''' For every position u, the devices come from the position _f(u) in the source feeder, on
        ''' that position's side. They land at u's per-side index on u's side. The circuits and both
        ''' switchboard lists are moved from _f(u) to u. Only positions reported by
        ''' _position_information are touched.
        ''' </summary>
        Protected Sub _modify_containers_internal(ByVal _f As Object,
                                                  ByRef _ptr_feeder As Object,
                                                  ByVal _from_feeder As Object,
                                                  ByRef _atoms As Groups.BasicContainer(Of CircuitOM),
                                                  ByRef _managed_switchboards As Groups.BasicContainer(Of CircuitOM),
                                                  ByRef _all_switchboards As Groups.BasicContainer(Of CircuitOM),
                                                  ByRef _from_atoms As Groups.BasicContainer(Of CircuitOM),
                                                  ByRef _from_managed_switchboards As Groups.BasicContainer(Of CircuitOM),
                                                  ByRef _from_all_switchboards As Groups.BasicContainer(Of CircuitOM))
            For Each _pf As Groups.PositionInformation In _position_information(False)
                Dim u As Integer = _pf._index
                _circuit_extended(u, False)
                Dim _new_device_index As Integer = _f.Invoke(u)
                Dim _from_device_index As Integer = _internal_index(_new_device_index)
                Dim _from_side As VDFTypes.FeederSide = _side(_new_device_index)
                Dim _device_index As Integer = _internal_index(u)
                Dim _device_side As VDFTypes.FeederSide = _side(u)
                ' Device indexes here are per-side, while the container transfers below use the
                ' global indexes u and _f(u).
                _ptr_feeder._copy_devices_at(_from_feeder, _device_index, _from_device_index, _device_side, _from_side, True, False)
                _atoms._transfer_from(_from_atoms, u, _new_device_index)
                _managed_switchboards._transfer_from(_from_managed_switchboards, u, _new_device_index)
                _all_switchboards._transfer_from(_from_all_switchboards, u, _new_device_index)
            Next
        End Sub

        ''' <summary>
        ''' The _f passed in is replaced by a selector built from the current HalfLength. Any caller
        ''' value is ignored.
        ''' </summary>
        Protected Sub _to_alternating_containers_internal(ByVal _f As Object,
                                           ByRef _ptr_feeder As Object,
                                           ByVal _from_feeder As Object,
                                           ByRef _atoms As Groups.BasicContainer(Of CircuitOM),
                                           ByRef _managed_switchboards As Groups.BasicContainer(Of CircuitOM),
                                           ByRef _all_switchboards As Groups.BasicContainer(Of CircuitOM),
                                           ByRef _from_atoms As Groups.BasicContainer(Of CircuitOM),
                                           ByRef _from_managed_switchboards As Groups.BasicContainer(Of CircuitOM),
                                           ByRef _from_all_switchboards As Groups.BasicContainer(Of CircuitOM))
            Dim _ts = HalfLength()
            _f = New ItemSelector(Of UInteger, UInteger)(
                 Function(_u As UInteger)
                     Return _new_index_from_old(_u, False, _ts, True, _ts)
                 End Function)
            Call _modify_containers_internal(_f:=_f, _ptr_feeder:=_ptr_feeder, _from_feeder:=_from_feeder, _atoms:=_atoms, _managed_switchboards:=_managed_switchboards, _all_switchboards:=_all_switchboards, _from_atoms:=_from_atoms, _from_managed_switchboards:=_from_managed_switchboards, _from_all_switchboards:=_from_all_switchboards)
        End Sub

        Protected Sub _to_non_alternating_containers_internal(ByVal _f As Object,
                           ByRef _ptr_feeder As Object,
                           ByVal _from_feeder As Object,
                           ByRef _atoms As Groups.BasicContainer(Of CircuitOM),
                           ByRef _managed_switchboards As Groups.BasicContainer(Of CircuitOM),
                           ByRef _all_switchboards As Groups.BasicContainer(Of CircuitOM),
                           ByRef _from_atoms As Groups.BasicContainer(Of CircuitOM),
                           ByRef _from_managed_switchboards As Groups.BasicContainer(Of CircuitOM),
                           ByRef _from_all_switchboards As Groups.BasicContainer(Of CircuitOM))
            Dim _ts = HalfLength()
            _f = New ItemSelector(Of UInteger, UInteger)(
                 Function(_u As UInteger)
                     Return _new_index_from_old(_u, True, _ts, False, _ts)
                 End Function)
            Call _modify_containers_internal(_f:=_f, _ptr_feeder:=_ptr_feeder, _from_feeder:=_from_feeder, _atoms:=_atoms, _managed_switchboards:=_managed_switchboards, _all_switchboards:=_all_switchboards, _from_atoms:=_from_atoms, _from_managed_switchboards:=_from_managed_switchboards, _from_all_switchboards:=_from_all_switchboards)
        End Sub

        ''' <summary>
        ''' Works on copies: the feeder is cloned and the lists are shallow copies, and these are
        ''' rewritten from the live Internal and List. The live containers are left as they are, and
        ''' the caller receives the remapped copies and the selector used.
        ''' </summary>
        Protected Sub _to_alternating_containers(ByRef _f As Object,
                                           ByRef _ptr_feeder As Object,
                                           ByRef _atoms As Groups.BasicContainer(Of CircuitOM),
                                           ByRef _managed_switchboards As Groups.BasicContainer(Of CircuitOM),
                                           ByRef _all_switchboards As Groups.BasicContainer(Of CircuitOM))
            Dim _ts = HalfLength()
            _f = New ItemSelector(Of UInteger, UInteger)(
                Function(_u As UInteger)
                    Return _new_index_from_old(_u, False, _ts, True, _ts)
                End Function)
            _ptr_feeder = Internal._clone()
            _atoms = List.ShallowCopy
            _managed_switchboards = List.ShallowCopy
            _all_switchboards = List.ShallowCopy
            Call _modify_containers_internal(_f:=_f, _ptr_feeder:=_ptr_feeder, _from_feeder:=Internal, _atoms:=_atoms, _managed_switchboards:=_managed_switchboards, _all_switchboards:=_all_switchboards, _from_atoms:=List, _from_managed_switchboards:=ListSwitchboards, _from_all_switchboards:=ListAllSwitchboards)
        End Sub

        Protected Sub _to_non_alternating_containers(ByRef _f As Object,
                                               ByRef _ptr_feeder As Object,
                                               ByRef _feeder_clone As Object,
                                               ByRef _atoms As Groups.BasicContainer(Of CircuitOM),
                                               ByRef _managed_switchboards As Groups.BasicContainer(Of CircuitOM),
                                               ByRef _all_switchboards As Groups.BasicContainer(Of CircuitOM))
            Dim _ts = HalfLength()
            _f = New ItemSelector(Of UInteger, UInteger)(
                Function(_u As UInteger)
                    Return _new_index_from_old(_u, True, _ts, False, _ts)
                End Function)
            _ptr_feeder = Internal._clone()
            _atoms = List.ShallowCopy
            _managed_switchboards = List.ShallowCopy
            _all_switchboards = List.ShallowCopy
            Call _modify_containers_internal(_f:=_f, _ptr_feeder:=_ptr_feeder, _from_feeder:=Internal, _atoms:=_atoms, _managed_switchboards:=_managed_switchboards, _all_switchboards:=_all_switchboards, _from_atoms:=List, _from_managed_switchboards:=ListSwitchboards, _from_all_switchboards:=ListAllSwitchboards)
            ' Snapshot taken after the transfer, so _feeder_clone holds the remapped devices, not
            ' the original ones.
            _feeder_clone = _ptr_feeder._clone()
        End Sub

        ''' <summary>
        ''' Copies position for position, with no remapping, from the given containers into the live
        ''' lists.
        ''' </summary>
        Protected Sub _clone_containers(ByRef _from_atoms As Groups.BasicContainer(Of CircuitOM),
                                         ByRef _from_managed_switchboards As Groups.BasicContainer(Of CircuitOM),
                                         ByRef _from_all_switchboards As Groups.BasicContainer(Of CircuitOM))
            For u = 0 To Atoms.Length - 1
                List._transfer_from(_from_atoms, u, u)
                ListSwitchboards._transfer_from(_from_managed_switchboards, u, u)
                ListAllSwitchboards._transfer_from(_from_all_switchboards, u, u)
            Next
        End Sub

        ''' <summary>
        ''' Copies every position's devices onto the same per-side index and side of Internal.
        ''' </summary>
        Protected Sub _clone_devices(ByVal _feeder As Object)
            For u = 0 To Atoms.Length - 1
                Dim _device_index As Integer = _internal_index(u)
                Dim _device_side As VDFTypes.FeederSide = _side(u)
                Internal._copy_devices_at(_device_index, _device_index, _device_side, _device_side, True, False)
            Next
        End Sub

        ''' <summary>
        ''' Walks from _start_index toward _stop_index, against the direction of _step. Position i
        ''' was filled from position i - _step. Example: start 5, stop 2, step 1 visits 5, 4 and 3.
        ''' Both indexes go through _f before the circuit is told about the move.
        ''' </summary>
        Protected Overridable Sub _post_shift_op_indexes_for_alternating_arrangement(ByVal _f As Object, ByVal _start_index As Integer, ByVal _stop_index As Integer, ByVal _step As Integer, ByVal _atoms As Groups.BasicContainer(Of CircuitOM), ByVal _managed_switchboards As Groups.BasicContainer(Of CircuitOM), ByVal _all_switchboards As Groups.BasicContainer(Of CircuitOM), Optional ByVal _finish As Boolean = True)
            For i As Integer = _start_index To _stop_index + _step Step Math.Sign(-_step)
                Dim _circuit As LayoutOM = TryCast(_atoms.Item(i), LayoutOM)
                ' Switchboards are skipped here so that each one is notified exactly once, by the
                ' second loop over _all_switchboards.
                If _circuit IsNot Nothing AndAlso Not TypeOf _circuit Is SwitchBoardOM Then
                    Dim _index_to = CUInt(i)
                    Dim _index_from = CUInt(i - _step)
                    _circuit._handle_change_of_index(Me, _f.Invoke(_index_from), _f.Invoke(_index_to))
                End If
            Next
            For i As Integer = _start_index To _stop_index + _step Step Math.Sign(-_step)
                Dim _db As SwitchBoardOM = _all_switchboards.Item(i)
                If _db IsNot Nothing Then
                    Dim _index_to = CUInt(i)
                    Dim _index_from = CUInt(i - _step)
                    _db._handle_change_of_index(Me, _f.Invoke(_index_from), _f.Invoke(_index_to))
                End If
            Next
        End Sub

        ''' <summary>
        ''' Collects the circuits that the shift moved across the busbar, from one side to the
        ''' other. A layout circuit is put back into automatic mode whatever happens. It is returned
        ''' only if it still had the orientation of its old side, so a circuit that was turned by
        ''' hand keeps its own orientation. Circuits that are not LayoutOM are always returned.
        ''' </summary>
        Protected Function _post_shift_op_orientation_for_alternating_arrangement(ByVal _f As Object, ByVal _start_index As Integer, ByVal _stop_index As Integer, ByVal _step As Integer, ByVal _atoms As Groups.BasicContainer(Of CircuitOM), ByVal _managed_switchboards As Groups.BasicContainer(Of CircuitOM), ByVal _all_switchboards As Groups.BasicContainer(Of CircuitOM)) As List(Of CircuitOM)
            Dim _result = New List(Of CircuitOM)
            Dim _source_position As Integer
            Dim _layout_circuit As LayoutOM
            Dim _new_orientation_list As New List(Of CircuitOM)
            ' Uses the same walk and the same source position rule (target minus _step) as the
            ' index notification pass.
            For _target_position As Integer = _start_index To _stop_index + _step Step Math.Sign(-_step)
                Dim circuit As CircuitOM = Groups.BasicGroup(Of SourceType)._circuit_extended_from_containers(_target_position, _atoms, _managed_switchboards, _all_switchboards, False)
                If circuit IsNot Nothing Then
                    _source_position = _target_position - _step
                    Dim _side_from = _side(_f.Invoke(_source_position))
                    Dim _side_to = _side(_f.Invoke(_target_position))
                    If _side_from <> _side_to Then
                        _layout_circuit = TryCast(circuit, LayoutOM)
                        If _layout_circuit IsNot Nothing Then
                            _layout_circuit.IsManualMode = False
                            Dim _preserve_circuit = _layout_circuit.Orientation.GetType() = Orientation(_f.Invoke(_source_position)).GetType()
                            If _preserve_circuit Then
                                _new_orientation_list.Add(_layout_circuit)
                            End If
                        Else
                            _new_orientation_list.Add(circuit)
                        End If
                    End If
                End If
            Next
            Return _new_orientation_list
        End Function

        ''' <summary>
        ''' In the alternating arrangement the step order matters. Index notifications and the
        ''' orientation scan both read the shifted containers passed in, so they run before those
        ''' containers are written back into List, ListSwitchboards and ListAllSwitchboards.
        ''' Reorientation runs last, so it sees final positions and coordinates.
        ''' </summary>
        Protected Overrides Sub _post_shift_op(ByVal _from_function As Object, ByVal _feeder As Object, ByVal _shift_index As Integer, ByVal _free_index As Integer, ByVal _real_index As Integer, ByVal _effective_shift_step As Integer, ByVal _atoms As Groups.BasicContainer(Of CircuitOM), ByVal _managed_switchboards As Groups.BasicContainer(Of CircuitOM), ByVal _all_switchboards As Groups.BasicContainer(Of CircuitOM))
            ' Outside the alternating arrangement only non-switchboard distribution boards whose
            ' kind is not "0" have circuits that crossed sides reoriented.
            If Not Internal.Alternating Then
                Call MyBase._post_shift_op(_from_function, _feeder, _shift_index, _free_index, _real_index, _effective_shift_step, _atoms, _managed_switchboards, _all_switchboards)
                If TypeOf TreeNode Is ElectricalOMCommon.DistributionBoard Then
                    Dim db As ElectricalOMCommon.DistributionBoard = TreeNode
                    If Not db.isSwitchboard AndAlso db.kind <> "0" Then
                        Dim _new_orientation_list = _post_shift_op_orientation_for_alternating_arrangement(_from_function, _shift_index, _real_index, _effective_shift_step, _atoms, _managed_switchboards, _all_switchboards)
                        ReorientateDependentsInclusive(_new_orientation_list)
                    End If
                End If
            Else
                _post_shift_op_indexes_for_alternating_arrangement(_from_function, _shift_index, _real_index, _effective_shift_step, _atoms, _managed_switchboards, _all_switchboards)
                Dim _new_orientation_list = _post_shift_op_orientation_for_alternating_arrangement(_from_function, _shift_index, _real_index, _effective_shift_step, _atoms, _managed_switchboards, _all_switchboards)
                Call _modify_containers_internal(_from_function, Internal, _feeder, List, ListSwitchboards, ListAllSwitchboards, _atoms, _managed_switchboards, _all_switchboards)
                Call List._reset_coords_no_order()
                _reset_switchboards_indexes_internal(List, ListSwitchboards, ListAllSwitchboards)
                ReorientateDependentsInclusive(_new_orientation_list)
            End If
        End Sub

        ''' <summary>
        ''' A move is handled exactly like a shift.
        ''' </summary>
        Protected Overrides Sub _post_move_op(ByVal _from_function As Object, ByVal _feeder As Object, ByVal _shift_index As Integer, ByVal _free_index As Integer, ByVal _real_index As Integer, ByVal _effective_shift_step As Integer, ByVal _atoms As Groups.BasicContainer(Of CircuitOM), ByVal _managed_switchboards As Groups.BasicContainer(Of CircuitOM), ByVal _all_switchboards As Groups.BasicContainer(Of CircuitOM))
            Call _post_shift_op(_from_function, _feeder, _shift_index, _free_index, _real_index, _effective_shift_step, _atoms, _managed_switchboards, _all_switchboards)
        End Sub

        ''' <summary>
        ''' In the alternating arrangement the shift works on a sided (non-alternating) copy.
        ''' _from_function is built with the flag pair that _to_alternating_containers uses.
        ''' _to_non_alternating_containers gives _to_function the opposite pair and fills _feeder,
        ''' _feeder_clone and the three containers.
        ''' </summary>
        Protected Overrides Sub _pre_shift_op(ByRef _to_function As Object, ByRef _from_function As Object, ByRef _feeder As Object, ByRef _feeder_clone As Object, ByRef _atoms As Groups.BasicContainer(Of CircuitOM), ByRef _managed_switchboards As Groups.BasicContainer(Of CircuitOM), ByRef _all_switchboards As Groups.BasicContainer(Of CircuitOM))
            If Not Internal.Alternating Then
                Call MyBase._pre_shift_op(_to_function, _from_function, _feeder, _feeder_clone, _atoms, _managed_switchboards, _all_switchboards)
            Else
                Dim _ts = HalfLength()
                _from_function = New ItemSelector(Of UInteger, UInteger)(
                    Function(_u As UInteger)
                        Return _new_index_from_old(_u, False, _ts, True, _ts)
                    End Function)
                Call _to_non_alternating_containers(_to_function, _feeder, _feeder_clone, _atoms, _managed_switchboards, _all_switchboards)
            End If
        End Sub

        ''' <summary>
        ''' In the alternating arrangement the node index comes from the real index, not from the
        ''' base lookup.
        ''' </summary>
        Protected Overrides Function _find_node_index_for_shift(ByVal _free_index As Integer, ByVal _atoms As Groups.BasicContainer(Of CircuitOM)) As Object
            If Not Internal.Alternating Then
                Return MyBase._find_node_index_for_shift(_free_index, _atoms)
            Else
                Return _find_node_index_from_real_index_internal(_free_index,, _atoms)
            End If
        End Function

        ''' <summary>
        ''' Fills extension slots for the global range [_bottom, _top). Each slot number is relative
        ''' to _bottom. An acting, visible extension is registered, and any other position has its
        ''' slot removed, so stale entries do not survive. Example: HalfLength 6 and length 12 map
        ''' positions 6..11 to side-two slots 0..5.
        ''' </summary>
        Protected Sub _fill_extensions_container_lu(ByVal _bottom As Integer, ByVal _top As Integer, ByVal _side As VDFTypes.FeederSide)
            For u = _bottom To _top - 1
                Dim _extension = TryCast(_circuit_extended(u, False), LayoutOM)
                If _extension IsNot Nothing AndAlso _extension._acting_extension AndAlso Not _extension._hidden_for_presentation_mode Then
                    Internal.Extension(u - _bottom, _side) = _extension.Internal
                Else
                    Internal._remove_extension_at(u - _bottom, _side)
                End If
            Next
        End Sub

        Protected Sub _fill_extensions_container_side_two()
            Dim _ts = CInt(HalfLength)
            Call _fill_extensions_container_lu(_ts, Atoms.Length, VDFTypes.FeederSide.Two)
        End Sub

        Protected Sub _fill_extensions_container_side_one()
            Call _fill_extensions_container_lu(0, HalfLength, VDFTypes.FeederSide.One)
        End Sub

        Public Overrides Sub _fill_extensions_container()
            Call _fill_extensions_container_side_one()
            Call _fill_extensions_container_side_two()
        End Sub

        Public Overrides Sub _fill_extensions_container(ByVal _side As VDFTypes.FeederSide)
            If _side = VDFTypes.FeederSide.One Then
                Call _fill_extensions_container_side_one()
            Else
                Call _fill_extensions_container_side_two()
            End If
        End Sub

        ''' <summary>
        ''' Converts a busbar-wide index into an index within its own side. Example: with HalfLength
        ''' 6, index 8 becomes 2, and index 3 stays 3.
        ''' </summary>
        Public Overrides Function _internal_index(ByVal index As UInteger) As UInteger
            Dim _ts = HalfLength()
            If index >= _ts Then
                Return index - _ts
            Else
                Return index
            End If
        End Function

        ''' <summary>
        ''' Side two places the extension at its per-side index and runs a full layout. Side one
        ''' uses the base replacement.
        ''' </summary>
        Public Overrides Sub _replace_extension(ByVal extension As CircuitOM)
            Dim hl = HalfLength()
            Dim index = Atoms.IndexOf(extension)
            If _side_one(index) Then
                Call MyBase._replace_extension(extension)
            Else
                Internal._place_extension(_internal_index(index), VDFTypes.FeederSide.Two)
                Update()
                _RunLayout(True)
                RaiseNeedLayout()
            End If
        End Sub

        ''' <summary>
        ''' Layout and regrow are enabled before Regrow. While copying, the regrow and the phase
        ''' connection reset are both skipped.
        ''' </summary>
        Protected Overrides Sub _extend_internal(ByVal _extension As CircuitOM, ByVal index As UInteger, ByVal _layout_guid As Guid, ByVal _regrow_guid As Guid, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            If _side_one(index) Then
                Internal._extend(_extension.Internal, _internal_index(index))
            Else
                Internal._extend(_extension.Internal, _internal_index(index), VDFTypes.FeederSide.Two)
            End If
            EnableLayout(_layout_guid)
            EnableRegrow(_regrow_guid)
            If Not Copying Then
                Regrow()
                If CompactedMode Then
                    ' The connection reset takes the per-side index together with the side.
                    _reset_connections_from_phase(_internal_index(index), _extension.Phase, _side(index))
                End If
            End If
        End Sub

        ''' <summary>
        ''' Splits a global index into its per-side index and that side's offset. _offset becomes
        ''' HalfLength only on side two. On side one it is left as the caller passed it, so callers
        ''' start from a fresh zero.
        ''' </summary>
        Protected Function _local_indexes(ByVal index As UInteger, ByRef _inner_index As UInteger, ByRef _offset As UInteger)
            _inner_index = _internal_index(index)
            If index <> _inner_index Then
                _offset = HalfLength()
            End If
        End Function

        ''' <summary>
        ''' Side one holds indexes [0, HalfLength). Everything from HalfLength up belongs to side
        ''' two.
        ''' </summary>
        Protected Function _side_one(ByVal index As UInteger) As Boolean
            If index < HalfLength() Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Overrides ReadOnly Property LayoutOrientation As Type
            Get
                Return Orientation2.GetType()
            End Get
        End Property

        Public Overrides ReadOnly Property ElementFromStore(idx As Integer) As CircuitOM
            Get
                Return Atoms.ElementAt(idx)
            End Get
        End Property

        Public Overrides ReadOnly Property Collapsed(idx As Integer) As Boolean
            Get
                Return CBool(Atoms(idx))
            End Get
        End Property

        Public Overrides ReadOnly Property [Cumulative] As Algo.Cumulative
            Get
                Return Algo._cumulative(Orientation2)
            End Get
        End Property

        ''' <summary>
        ''' The pivot leaves out acting extensions and circuits in manual mode, so only
        ''' automatically placed circuits shift it.
        ''' </summary>
        Public Overrides Function Pivot(ByVal side As VDFTypes.FeederSide) As gPoint
            Dim _r As Object
            If side = VDFTypes.FeederSide.One Then _r = Orientation2 Else _r = MirroredOrientation
            Dim _pairs As List(Of Algo.Triplet) = Nothing
            Dim _circuits = CType(_obtain_managed_dbs(_pairs, side, True), List(Of CircuitOM)).Where(Function(circuit As CircuitOM) Not CType(circuit, LayoutOM)._acting_extension And Not circuit.IsManualMode)
            Return Pivot(_circuits, _r)
        End Function

        Public Overrides ReadOnly Property TotalNumberOfModules(Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) As UInteger
            Get
                ' Compacted mode counts modules with the alternative rule, per side.
                If CompactedMode Then
                    If side = VDFTypes.FeederSide.One Then
                        Return _total_number_of_modules_alt_internal(FirstHalf(), FirstHalfSwitchboards())
                    Else
                        Return _total_number_of_modules_alt_internal(SecondHalf(), SecondHalfSwitchboards())
                    End If
                Else
                    If side = VDFTypes.FeederSide.One Then
                        Return _total_number_of_modules_internal(FirstHalf(), FirstHalfSwitchboards())
                    Else
                        Return _total_number_of_modules_internal(SecondHalf(), SecondHalfSwitchboards())
                    End If
                End If
            End Get
        End Property

        Protected Overrides Sub _handle_orientation_for_presentation_mode()

        End Sub

        ''' <summary>
        ''' Circuits that meet the extension condition become extensions. Others go to the first
        ''' index free for their phase.
        ''' </summary>
        Public Overrides Sub Add(ByVal who As CircuitOM)
            If _condition_for_extension(who) Then
                Call Extend(who)
            Else
                Dim idx = _first_available_index(who.Phase)
                AddInternal(who, idx)
            End If
        End Sub

        Public Overrides Sub Add(ByVal who As CircuitOM, ByVal idx As UInteger)
            If _condition_for_extension(who) Then
                Call Extend(who, idx)
            Else
                ' The circuit is oriented for the side of idx before it is added.
                _ReorientateDependent(who, idx)
                AddInternal(who, idx)
            End If
        End Sub

        Public Overrides Sub Paste(ByVal who As CircuitOM)
            Dim idx = _first_available_index(who.Phase)
            Call _Paste(who, idx)
        End Sub

        Public Overrides Sub Paste(ByVal who As CircuitOM, ByVal idx As UInteger)
            ' The circuit is oriented for the side of idx and updated before pasting.
            _ReorientateDependent(who, idx)
            who.Update()
            Call _Paste(who, idx)
        End Sub

        ''' <summary>
        ''' An unknown circuit is left untouched. An extension's slot is removed first. Devices are
        ''' removed with the phase captured before _Remove runs, on the side of the circuit's index.
        ''' </summary>
        Public Overrides Sub Remove(ByVal where As CircuitOM, Optional ByVal remove_devices As Boolean = True, Optional ByVal dispose As Boolean = True)
            Dim _regrow As Boolean
            Dim _index = Atoms.IndexOf(where)
            If _index >= 0 Then
                If _condition_for_extension(where) Then
                    _regrow = True
                    Dim hl = HalfLength
                    If _side_one(_index) Then
                        Internal._remove_extension_at(_internal_index(_index))
                    Else
                        Internal._remove_extension_at(_internal_index(_index), VDFTypes.FeederSide.Two)
                    End If
                End If
                Dim _phase = where.Phase
                If remove_devices Then
                    If _side_one(_index) Then
                        RemoveAllDevices(_internal_index(_index), _phase, VDFTypes.FeederSide.One)
                    Else
                        RemoveAllDevices(_internal_index(_index), _phase, VDFTypes.FeederSide.Two)
                    End If
                End If
                Call _Remove(where, _index, dispose)
            End If
            If _regrow Then
                Regrow()
            End If
        End Sub

        Public Overrides Sub Remove(ByVal idx As UInteger, Optional ByVal remove_devices As Boolean = True, Optional ByVal dispose As Boolean = True)
            Dim _regrow As Boolean
            If _condition_for_extension(Atoms.Item(idx)) Then
                _regrow = True
                Dim hl = HalfLength
                If _side_one(idx) Then
                    Internal._remove_extension_at(_internal_index(idx))
                Else
                    Internal._remove_extension_at(_internal_index(idx), VDFTypes.FeederSide.Two)
                End If
            End If
            Dim _phase = Atoms.ElementAt(idx).Phase
            ' With Small3ph and no phase selected, a regrow is also needed for a non-switchboard
            ' distribution board whose kind is not "0".
            If _phase = ElectricalOMCommon.Elements.Phase.Not_Selected AndAlso Small3ph Then
                _regrow = _regrow OrElse (TypeOf TreeNode Is ElectricalOMCommon.DistributionBoard AndAlso Not CType(TreeNode, ElectricalOMCommon.DistributionBoard).isSwitchboard AndAlso CType(TreeNode, ElectricalOMCommon.DistributionBoard).kind <> "0")
            End If
            Dim hl2 = HalfLength
            If remove_devices Then
                If _side_one(idx) Then
                    RemoveAllDevices(_internal_index(idx), _phase, VDFTypes.FeederSide.One)
                Else
                    RemoveAllDevices(_internal_index(idx), _phase, VDFTypes.FeederSide.Two)
                End If
            End If
            Call _Remove(Atoms.Item(idx), idx, dispose)
            If _regrow Then
                Call Regrow()
            End If
        End Sub


        ''' <summary>
        ''' Same steps as Remove, except that the circuit is cut, not disposed. The index is not
        ''' checked for -1 here.
        ''' </summary>
        Public Overrides Sub Cut(ByVal where As CircuitOM, Optional ByVal remove_devices As Boolean = True)
            Dim _regrow As Boolean
            Dim _index = Atoms.IndexOf(where)
            If _condition_for_extension(where) Then
                _regrow = True
                Dim hl = HalfLength
                If _side_one(_index) Then
                    Internal._remove_extension_at(_internal_index(_index))
                Else
                    Internal._remove_extension_at(_internal_index(_index), VDFTypes.FeederSide.Two)
                End If
            End If
            Dim _phase = where.Phase
            If _phase = ElectricalOMCommon.Elements.Phase.Not_Selected AndAlso Small3ph Then
                _regrow = _regrow OrElse (TypeOf TreeNode Is ElectricalOMCommon.DistributionBoard AndAlso Not CType(TreeNode, ElectricalOMCommon.DistributionBoard).isSwitchboard AndAlso CType(TreeNode, ElectricalOMCommon.DistributionBoard).kind <> "0")
            End If
            If remove_devices Then
                If _side_one(_index) Then
                    RemoveAllDevices(_internal_index(_index), _phase, VDFTypes.FeederSide.One)
                Else
                    RemoveAllDevices(_internal_index(_index), _phase, VDFTypes.FeederSide.Two)
                End If
            End If
            Call CutInternal(where)
            If _regrow Then
                Regrow()
            End If
        End Sub

        ''' <summary>
        ''' It increases the ways value of a switchboard which houses busbar as incomer
        ''' </summary>
        Protected Overrides Sub _increase_ways_value_internal(dbNode As ElectricalOMCommon.DistributionBoard, oldWaysValue As Integer, ByRef newWaysValue As Integer, _switchboard As SwitchBoardOM, _side As VDFTypes.FeederSide)
            ' In the alternating arrangement each increase adds one way per side. Otherwise, side
            ' one sizes the ways from the first index free for the switchboard's phase:
            ' (floor(index / modules) + 1) * 2. Example: index 5 with 3 modules gives 4 ways. Side
            ' two doubles old + 1, for example 5 becomes 12.
            If Internal.Alternating Then
                newWaysValue = oldWaysValue + 2
            Else
                If _side = VDFTypes.FeederSide.One Then
                    Dim _phase = _switchboard.Phase()
                    Dim _n_modules = _num_from_phase(Phase)
                    Dim _index As Integer
                    ' When no index is free the loop leaves _index at Atoms.Length, so the ways
                    ' are sized past the last position.
                    For _index = _index To Atoms.Length - 1
                        If _available_index(_index, _phase) Then
                            Exit For
                        End If
                    Next
                    Dim _number_modules = Math.Floor(_index / _n_modules) + 1
                    newWaysValue = (_number_modules * 2)
                Else
                    newWaysValue = (oldWaysValue + 1) * 2
                End If
            End If
            dbNode.ways_value = newWaysValue
        End Sub

        ''' <summary>
        ''' Searches only the range of the switchboard's side. When nothing is free, the ways are
        ''' increased and the search repeats. Each retry relies on that increase opening a slot on
        ''' that side.
        ''' </summary>
        Protected Sub _find_available_index_for_switchboard(ByRef _index As Integer, ByVal _switchboard As SwitchBoardOM)
            Dim _position = _switchboard.Supplies.IndexOf(Me)
            Dim _side = _side_from_switchboard(_switchboard)
            Dim _phase = _switchboard.Phase()
            Dim _nmodules = _num_from_phase(_phase)
            Dim _found_index = False
            If _side = VDFTypes.FeederSide.One Then
                For _index = 0 To HalfLength() - 1
                    _found_index = _available_index(_index, _phase)
                    If _found_index Then
                        Exit For
                    End If
                Next
            Else
                For _index = HalfLength() To Atoms.Length - 1
                    _found_index = _available_index(_index, _phase)
                    If _found_index Then
                        Exit For
                    End If
                Next
            End If
            If Not _found_index Then
                _increase_ways_value(_switchboard, _side)
                _find_available_index_for_switchboard(_index, _switchboard)
            End If
        End Sub

        Public Overrides Sub _create_position_for_switchboard(ByRef _index As Integer, ByVal _switchboard As SwitchBoardOM)
            Call _find_available_index_for_switchboard(_index, _switchboard)
        End Sub

        ''' <summary>
        ''' Side one dependents are laid out with True and side two with False.
        ''' </summary>
        Protected Overrides Sub _layout_dependents()
            Dim hl = HalfLength()
            For u = 0 To hl - 1
                Dim _cir = _circuit(u)
                If _cir IsNot Nothing Then
                    Call _layout_dependents_internal(_cir, True)
                End If
            Next

            For u = hl To Atoms.Length - 1
                Dim _cir = _circuit(u)
                If _cir IsNot Nothing Then
                    Call _layout_dependents_internal(_cir, False)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Sets a circuit's orientation for the side of idx. Side two uses MirroredOrientation and
        ''' FeederSide.Two, and side one uses Orientation2. NoLayoutDependents and RetainOrientation
        ''' are one-shot flags: when set, reorientation is skipped and the flag is cleared.
        ''' Extensions are always reoriented.
        ''' </summary>
        Protected Overrides Sub _ReorientateDependent(ByVal who As CircuitOM, ByVal idx As UInteger)
            If Not who.NoLayoutDependents Then
                Dim _retain_orientation As Boolean
                If Not _side_one(idx) Then
                    If Not TypeOf who Is LayoutOM Then
                        who.LayoutDependentFigure(Internal.ECSMatrix, VDFTypes.FeederSide.Two)
                    Else
                        If Not who.RetainOrientation OrElse Helper._is_extension(who) Then
                            If TypeOf who.TreeNode Is ElectricalOMCommon.DistributionBoard Then
                                Dim db As ElectricalOMCommon.DistributionBoard = who.TreeNode
                                ' A distribution board's stored matrix is used only once. Clearing
                                ' OrientationAvailable makes later calls fall back to the side's
                                ' standard orientation.
                                If db.OrientationAvailable Then
                                    Call _make_orientation(who, db._ecs_matrix)
                                    db.OrientationAvailable = False
                                Else
                                    Call _make_orientation_same(who, True)
                                End If
                            Else
                                Call _make_orientation_same(who, True)
                            End If
                        Else
                            who.RetainOrientation = False
                        End If
                    End If
                    ' The receiver orientation is applied only when the circuit has no layer or
                    ' shares this layer. A copied non-switchboard circuit is the exception and
                    ' always gets it.
                    _retain_orientation = who.Layer Is Nothing OrElse who.Layer Is Layer
                    If Not _retain_orientation AndAlso who.Copy AndAlso Not TypeOf who Is SwitchBoardOM Then _retain_orientation = True
                    If _retain_orientation Then
                        who.LayoutDependentReceiver(MirroredOrientation)
                    End If
                Else
                    If Not TypeOf who Is LayoutOM Then
                        who.LayoutDependentFigure(Internal.ECSMatrix, VDFTypes.FeederSide.One)
                    Else
                        If Not who.RetainOrientation OrElse Helper._is_extension(who) Then
                            If TypeOf who.TreeNode Is ElectricalOMCommon.DistributionBoard Then
                                Dim db As ElectricalOMCommon.DistributionBoard = who.TreeNode
                                If db.OrientationAvailable Then
                                    Call _make_orientation(who, db._ecs_matrix)
                                    db.OrientationAvailable = False
                                Else
                                    Call _make_orientation_same(who)
                                End If
                            Else
                                Call _make_orientation_same(who)
                            End If
                        Else
                            who.RetainOrientation = False
                        End If
                    End If
                    _retain_orientation = who.Layer Is Nothing OrElse who.Layer Is Layer
                    If Not _retain_orientation AndAlso who.Copy AndAlso Not TypeOf who Is SwitchBoardOM Then _retain_orientation = True
                    If _retain_orientation Then
                        who.LayoutDependentReceiver(Orientation2)
                    End If
                End If
                who.Update()
            Else
                who.NoLayoutDependents = False
            End If
        End Sub

        ''' <summary>
        ''' The base page call takes the global index, and the internal paging takes the per-side
        ''' index. Side two also passes the half length as its offset.
        ''' </summary>
        Public Overrides Sub Page(ByVal circuit As CircuitOM, Optional ByVal force_layer As MiviTro.Professional.vdPrimaries.vdLayer = Nothing)
            Dim _index = _index_of_incl(circuit)
            Dim _inner_index As UInteger
            Dim _amount As UInteger
            Call _local_indexes(_index, _inner_index, _amount)
            Call MyBase.Page(circuit, _index, force_layer)
            Dim hl = HalfLength()
            If _side_one(_index) Then
                Call MyBase._PageInternal(_inner_index, circuit)
            Else
                Call MyBase._PageInternal(_inner_index, circuit, hl, VDFTypes.FeederSide.Two)
            End If
        End Sub

        ''' <summary>
        ''' Same split as Page. Side two restores with the half length as offset.
        ''' </summary>
        Public Overrides Sub Restore(ByVal circuit As CircuitOM)
            Dim _index = _index_of_incl(circuit)
            Dim _inner_index As UInteger
            Dim _amount As UInteger
            Call _local_indexes(_index, _inner_index, _amount)
            Call MyBase.Restore(circuit, _index)
            If _side_one(_index) Then
                Call _Restore(_inner_index, _amount)
            Else
                Call _Restore(_inner_index, _amount, VDFTypes.FeederSide.Two)
            End If
        End Sub

        Public Overrides Sub Restore(ByVal index As UInteger)
            Dim circuit = _circuit(index)
            Dim _inner_index As UInteger
            Dim _amount As UInteger
            Call _local_indexes(index, _inner_index, _amount)
            Call MyBase.Restore(circuit, index)
            If _side_one(index) Then
                Call _Restore(_inner_index, _amount)
            Else
                Call _Restore(_inner_index, _amount, VDFTypes.FeederSide.Two)
            End If
        End Sub

        ''' <summary>
        ''' The phase is read before the base collapse runs.
        ''' </summary>
        Public Overrides Sub Collapse(ByVal index As UInteger)
            Dim _phase = _circuit(index).Phase
            Call MyBase.Collapse(index)
            If _side_one(index) Then
                Call MyBase._CollapseInternal(_internal_index(index), _phase, VDFTypes.FeederSide.One)
            Else
                Call MyBase._CollapseInternal(_internal_index(index), _phase, VDFTypes.FeederSide.Two)
            End If
        End Sub

        Public Overrides Sub _CollapseNoLayout(ByVal index As UInteger)
            Call MyBase.Collapse(index)
            Dim _phase = _circuit(index).Phase
            If _side_one(index) Then
                Call MyBase._CollapseInternalNoLayout(_internal_index(index), _phase, VDFTypes.FeederSide.One)
            Else
                Call MyBase._CollapseInternalNoLayout(_internal_index(index), _phase, VDFTypes.FeederSide.Two)
            End If
        End Sub

        Public Overrides Sub Expand(ByVal index As UInteger)
            Call MyBase.Expand(index)
            Dim _inner_index As UInteger
            Dim _amount As UInteger
            Call _local_indexes(index, _inner_index, _amount)
            Dim _phase = _circuit(index).Phase
            If _side_one(index) Then
                Call MyBase._ExpandInternal(_inner_index, _phase, _amount)
            Else
                Call MyBase._ExpandInternal(_inner_index, _phase, _amount, VDFTypes.FeederSide.Two)
            End If
        End Sub

        ''' <summary>
        ''' Tells every downstream layout circuit its index before and after a resize. Side one
        ''' indexes do not change. Side two entries keep their offset into the side, so new index i
        ''' had the old index i - hl + _old_hl. Example: old half 4, new half 6, index 8 was 6.
        ''' </summary>
        Protected Sub _correct_downstream_index_information(ByVal _old_hl As UInteger)
            _check_undo()
            Dim hl = HalfLength()
            For Each pf In _position_information(False)
                Dim ov = TryCast(pf._circuit, LayoutOM)
                If ov IsNot Nothing Then
                    Dim _index = pf._index
                    If pf._index >= hl Then
                        _index = _index - hl
                        _index = _index + _old_hl
                    End If
                    ov._handle_change_of_index(Me, _index, pf._index)
                End If
            Next
        End Sub

        ''' <summary>
        ''' A resize pre-step is needed only while no half length snapshot is held. _resize_post_op
        ''' always clears the snapshot, so the next resize stores a fresh one.
        ''' </summary>
        Protected Overrides Function _resize_pre_op_necessary() As Boolean
            Return _old_half_length Is Nothing
        End Function

        ''' <summary>
        ''' Captures both halves of each container and the old half length before the resize changes
        ''' them. _keep_sided_arrangement and _correct_downstream_index_information depend on these
        ''' values.
        ''' </summary>
        Protected Sub _store_containers_information()
            _old_half_length = HalfLength
            _first_half_atoms = CType(Atoms, Groups._ContainerPair).First
            _second_half_atoms = CType(Atoms, Groups._ContainerPair).Second
            _first_half_managed_switchboards = CType(ManagedSwitchboards, Groups._ContainerPair).First
            _second_half_managed_switchboards = CType(ManagedSwitchboards, Groups._ContainerPair).Second
            _first_half_all_switchboards = CType(AllSwitchboards, Groups._ContainerPair).First
            _second_half_all_switchboards = CType(AllSwitchboards, Groups._ContainerPair).Second
        End Sub

        Protected Sub _clear_containers_information()
            _old_half_length = Nothing
            _first_half_atoms = Nothing
            _second_half_atoms = Nothing
            _first_half_managed_switchboards = Nothing
            _second_half_managed_switchboards = Nothing
            _first_half_all_switchboards = Nothing
            _second_half_all_switchboards = Nothing
        End Sub

        Protected Sub _store_devices_information()
            _old_half_length = HalfLength()
            _ptr_feeder = Internal._clone()
        End Sub

        Protected Sub _clear_devices_information()
            _old_half_length = Nothing
            _ptr_feeder = Nothing
        End Sub

        ''' <summary>
        ''' Rebuilds _new_container so that each side keeps its own items after a change of half
        ''' length. Side one items go to 0.., and side two items start at the new HalfLength. At
        ''' most min(old length, new half) items are copied per side, so items past the new half of
        ''' a shrunk side are not carried over. Example: old halves of 4 and a new half of 6 put
        ''' side one at 0..3 and side two at 6..9, and leave 4, 5, 10 and 11 empty.
        ''' </summary>
        Protected Sub _keep_sided_arrangement(ByVal _first_half As Groups.Container(Of CircuitOM), ByVal _second_half As Groups.Container(Of CircuitOM), ByVal _new_container As Groups.Container(Of CircuitOM), Optional ByVal _set_coord As Boolean = False)
            _check_undo()
            Dim _ts = HalfLength()

            Dim _mds = _new_container._modules
            Dim _strs = _new_container._store
            Dim _cnt = _new_container._count

            Dim _waysc = TryCast(_new_container, Groups.WaysContainer(Of CircuitOM))

            Dim ln = _first_half.Length

            _new_container.Clear()
            ' The element count is restored after Clear so the rebuilt container reports the same
            ' number of items.
            _new_container._count = _cnt

            For u = 0 To Math.Min(ln, _ts) - 1
                _mds(u) = _first_half._modules(u)
                _strs(u) = _first_half._store(u)
                ' The last coordinate component holds the position, so it is rewritten to match
                ' the new slot.
                If _set_coord Then
                    Dim _element = _strs(u)
                    If _element IsNot Nothing Then
                        Dim crds = CType(_element.coord.Clone, Elements.IntRef())
                        crds(crds.Length - 1)._val = u
                        _element.coord_no_order = crds
                    End If
                End If
            Next

            For u = 0 To Math.Min(_second_half.Length, _ts) - 1
                _mds(u + _ts) = _second_half._modules(u)
                _strs(u + _ts) = _second_half._store(u)
                If _set_coord Then
                    Dim _element = _strs(u + _ts)
                    If _element IsNot Nothing Then
                        Dim crds = CType(_element.coord.Clone, Elements.IntRef())
                        crds(crds.Length - 1)._val = u + _ts
                        _element.coord_no_order = crds
                    End If
                End If
            Next

            ' Module and store arrays were written directly, so a ways container has to recompute
            ' which slots are occupied.
            If _waysc IsNot Nothing Then
                Call _waysc._reset_occupied()
            End If
        End Sub

        Protected Sub _after_resized()
            _check_undo()
            Call _keep_sided_arrangement(_first_half_atoms, _second_half_atoms, Atoms, True)
            Call _keep_sided_arrangement(_first_half_managed_switchboards, _second_half_managed_switchboards, ManagedSwitchboards, False)
            Call _keep_sided_arrangement(_first_half_all_switchboards, _second_half_all_switchboards, AllSwitchboards, False)
        End Sub

        ''' <summary>
        ''' Rearranges first, then re-adds the groups that _resize_pre_op removed, then resets
        ''' switchboard indexes. Downstream circuits are told of their new indexes last, using the
        ''' half length captured before the resize.
        ''' </summary>
        Protected Sub _resize_post_op_for_sided_arrangement()

            _after_resized()
            Dim _supplies As List(Of Object) = Nothing
            Call _add_group_coord_below(_supplies)
            Call _add_group_all_below()
            Call _reset_switchboards_indexes()


            Call _correct_downstream_index_information(_old_half_length)
        End Sub

        Protected Overridable Function _condition_for_sided_arrangement() As Boolean
            Return Internal.Alternating
        End Function

        ''' <summary>
        ''' Both branches end by clearing the stored halves and regrowing. The device snapshot taken
        ''' in _resize_pre_op for the non-alternating case is still held while _move_devices runs.
        ''' It is dropped right after.
        ''' </summary>
        Protected Overrides Sub _resize_post_op()
            _check_undo()
            Call MyBase._resize_post_op()
            If _condition_for_sided_arrangement() Then
                Call _resize_post_op_for_sided_arrangement()
            Else
                _move_devices()
                Call _clear_devices_information()
                Call _call_downstream_change_of_index_post_op()
                ReorientateDependents()
            End If
            Call _clear_containers_information()
            Regrow()
        End Sub

        ''' <summary>
        ''' The alternating arrangement removes groups below here and re-adds them after the sided
        ''' rearrangement. Otherwise the feeder devices are snapshotted instead.
        ''' </summary>
        Protected Overrides Sub _resize_pre_op()
            Call MyBase._resize_pre_op()
            Call _store_containers_information()
            If Internal.Alternating Then
                Call _remove_group_all_below()
            Else : _store_devices_information()
            End If
        End Sub

        ''' <summary>
        ''' Both sides are always resized to the same length.
        ''' </summary>
        Protected Overrides Sub _resize_graphic(ByVal u As UInteger)
            Internal._resize(u)
            Internal._resize(u, VDFTypes.FeederSide.Two)
        End Sub

        Protected Overrides Sub _resize_graphic_extended()
            Call _resize_graphic(HalfLength())
        End Sub

        Protected Overrides Sub Resize(ByVal u As UInteger, ByVal _container As Groups.Container(Of CircuitOM))
            Call _resize_graphic(HalfLength)
            Call _resize_post_op()
        End Sub

        ''' <summary>
        ''' Phase changes are applied at the per-side index of the circuit's side. Spare handling
        ''' then uses the global index.
        ''' </summary>
        Public Overrides Sub ChangeOfKindHandler(ByVal circuit As CircuitOM, ByVal _old_phase As ElectricalOMCommon.Elements.Phase)
            Dim _index = CUInt(Atoms.IndexOf(circuit))
            If _side_one(_index) Then
                Call ChangeOfPhase(_old_phase, circuit.Phase, _internal_index(_index), VDFTypes.FeederSide.One)
            Else
                Call ChangeOfPhase(_old_phase, circuit.Phase, _internal_index(_index), VDFTypes.FeederSide.Two)
            End If
            Call _handle_spare(circuit, _index)
        End Sub

        ''' <summary>
        ''' _check_reset runs before the phase change. Afterwards the group's other pages are
        ''' notified.
        ''' </summary>
        Public Overrides Sub ChangeOfPhaseHandler(ByVal circuit As CircuitOM, ByVal _old_phase As ElectricalOMCommon.Elements.Phase)
            Dim _index = CUInt(Atoms.IndexOf(circuit))
            _check_reset(_index)
            If _side_one(_index) Then
                Call ChangeOfPhase(_old_phase, circuit.Phase, _internal_index(_index), VDFTypes.FeederSide.One)
            Else
                Call ChangeOfPhase(_old_phase, circuit.Phase, _internal_index(_index), VDFTypes.FeederSide.Two)
            End If
            If circuit.Group IsNot Nothing Then
                circuit.Group._notify_other_pages()
            End If
        End Sub

        ''' <summary>
        ''' Device install and removal calls convert the global index into a per-side index and
        ''' offset. They pass FeederSide.Two only when the index lies on side two.
        ''' </summary>
        Public Overridable Overloads Sub InstallDevice(ByVal device As VDFTypes.Device, ByVal index As UInteger)
            Dim _ts = HalfLength()
            If _side_one(index) Then
                Call MyBase.InstallDevice(device, _internal_index(index), 0)
            Else
                Call MyBase.InstallDevice(device, _internal_index(index), 1)
            End If

        End Sub

        Public Overridable Overloads Sub InstallCPD(ByVal device As VDFTypes.Device, ByVal index As UInteger)
            Dim inner_index, amount As UInteger
            Call _local_indexes(index, inner_index, amount)
            If _side_one(index) Then
                MyBase.InstallCPD(device, inner_index, VDFTypes.FeederSide.One, amount)
            Else
                MyBase.InstallCPD(device, inner_index, VDFTypes.FeederSide.Two, amount)
            End If
        End Sub

        Public Overridable Overloads Sub InstallRCD(ByVal device As VDFTypes.Device, ByVal index As UInteger)
            Dim inner_index, amount As UInteger
            Call _local_indexes(index, inner_index, amount)
            If _side_one(index) Then
                Call MyBase.InstallRCD(device, inner_index, VDFTypes.FeederSide.One, amount)
            Else
                Call MyBase.InstallRCD(device, inner_index, VDFTypes.FeederSide.Two, amount)
            End If
        End Sub

        Public Overridable Overloads Sub InstallGEMCReader(ByVal device As VDFTypes.Device, ByVal index As Integer)
            Dim inner_index, amount As UInteger
            Call _local_indexes(index, inner_index, amount)
            If _side_one(index) Then
                Call MyBase.InstallGEMCReader(device, inner_index, VDFTypes.FeederSide.One, amount)
            Else
                Call MyBase.InstallGEMCReader(device, inner_index, VDFTypes.FeederSide.Two, amount)
            End If
        End Sub

        Public Overridable Overloads Sub InstallExternalDevice(ByVal device As VDFTypes.Device, ByVal index As UInteger)
            Dim inner_index, amount As UInteger
            Call _local_indexes(index, inner_index, amount)
            If _side_one(index) Then
                Call MyBase.InstallExternalDevice(device, inner_index, VDFTypes.FeederSide.One, amount)
            Else
                Call MyBase.InstallExternalDevice(device, inner_index, VDFTypes.FeederSide.Two, amount)
            End If

        End Sub

        Public Overridable Overloads Sub InstallDeviceAt(ByVal device As VDFTypes.Device, ByVal index As UInteger, ByVal lindex As UInteger)
            Dim inner_index, amount As UInteger
            Call _local_indexes(index, inner_index, amount)
            If _side_one(index) Then
                Call MyBase.InstallDeviceAt(device, inner_index, lindex, amount)
            Else
                Call MyBase.InstallDeviceAt(device, inner_index, lindex, amount, VDFTypes.FeederSide.Two)
            End If
        End Sub


        Public Overridable Overloads Sub InstallExternalDeviceAt(ByVal device As VDFTypes.Device, ByVal index As UInteger, ByVal lindex As UInteger)
            Dim inner_index, amount As UInteger
            Call _local_indexes(index, inner_index, amount)
            If _side_one(index) Then
                Call MyBase.InstallExternalDeviceAt(device, inner_index, lindex,, amount)
            Else
                Call MyBase.InstallExternalDeviceAt(device, inner_index, lindex, VDFTypes.FeederSide.Two, amount)
            End If
        End Sub

        Public Overridable Overloads Sub RemoveDeviceAt(ByVal index As UInteger, ByVal lindex As UInteger)
            Dim inner_index, amount As UInteger
            Call _local_indexes(index, inner_index, amount)
            If _side_one(index) Then
                Call MyBase.RemoveDeviceAt(inner_index, lindex, amount)
            Else
                Call MyBase.RemoveDeviceAt(inner_index, lindex, amount, VDFTypes.FeederSide.Two)
            End If
        End Sub

        Public Overridable Overloads Sub RemoveExternalDeviceAt(ByVal index As UInteger, ByVal lindex As UInteger)
            Dim inner_index, amount As UInteger
            Call _local_indexes(index, inner_index, amount)
            If _side_one(index) Then
                Call MyBase.RemoveExternalDeviceAt(inner_index, lindex)
            Else
                Call MyBase.RemoveExternalDeviceAt(inner_index, lindex, VDFTypes.FeederSide.Two, amount)
            End If
        End Sub

        Public Overridable Overloads Sub RemoveCPD(ByVal index As UInteger, ByRef lindex As Object, ByRef _label_properties As VDFTypes.LabelProperties)
            Dim inner_index, amount As UInteger
            Call _local_indexes(index, inner_index, amount)
            If _side_one(index) Then
                Call MyBase.RemoveCPD(inner_index, lindex, VDFTypes.FeederSide.One, amount, _label_properties)
            Else
                Call MyBase.RemoveCPD(inner_index, lindex, VDFTypes.FeederSide.Two, amount, _label_properties)
            End If
        End Sub

        Public Overridable Overloads Sub RemoveRCD(ByVal index As UInteger, ByRef lindex As Object)
            Dim inner_index, amount As UInteger
            Call _local_indexes(index, inner_index, amount)
            If _side_one(index) Then
                Call MyBase.RemoveRCD(inner_index, lindex, VDFTypes.FeederSide.One, amount)
            Else
                Call MyBase.RemoveRCD(inner_index, lindex, VDFTypes.FeederSide.Two, amount)
            End If
        End Sub

        Public Overridable Overloads Sub RemoveGEMCReader(ByVal index As Integer, ByRef lindex As Object)
            Dim inner_index, amount As UInteger
            Call _local_indexes(index, inner_index, amount)
            If _side_one(index) Then
                Call MyBase.RemoveGEMCReader(inner_index, lindex, VDFTypes.FeederSide.One, amount)
            Else
                Call MyBase.RemoveGEMCReader(inner_index, lindex, VDFTypes.FeederSide.Two, amount)
            End If
        End Sub

        ''' <summary>
        ''' In a grip selection, element 1 holds the global circuit index and element 2 holds the
        ''' device position.
        ''' </summary>
        Public Overridable Overloads Sub InstallDevice(ByVal device As VDFTypes.Device, ByVal _grip_selection As Object())
            Dim inner_index, amount, index As UInteger
            index = CUInt(_grip_selection(1))
            Call _local_indexes(index, inner_index, amount)
            If _side_one(index) Then
                MyBase.InstallDevice(device, inner_index, amount)
            Else
                MyBase.InstallDevice(device, inner_index, amount, VDFTypes.FeederSide.Two)
            End If
        End Sub

        Public Overridable Overloads Sub InstallExternalDevice(ByVal device As VDFTypes.Device, ByVal _grip_selection As Object())
            Dim inner_index, amount, index As UInteger
            index = CUInt(_grip_selection(1))
            Call _local_indexes(index, inner_index, amount)
            If _side_one(index) Then
                Call MyBase.InstallExternalDevice(device, inner_index, VDFTypes.FeederSide.One, amount)
            Else
                Call MyBase.InstallExternalDevice(device, inner_index, VDFTypes.FeederSide.Two, amount)
            End If

        End Sub

        Public Overridable Overloads Sub InstallDeviceAt(ByVal device As VDFTypes.Device, ByVal _grip_selection As Object())
            Dim index = CUInt(_grip_selection(1))
            Dim lindex = CUInt(_grip_selection(2))

            Dim inner_index, amount As UInteger
            Call _local_indexes(index, inner_index, amount)
            If _side_one(index) Then
                Call MyBase.InstallDeviceAt(device, inner_index, lindex, amount)
            Else
                Call MyBase.InstallDeviceAt(device, inner_index, lindex, amount, VDFTypes.FeederSide.Two)
            End If
        End Sub


        Public Overridable Overloads Sub InstallExternalDeviceAt(ByVal device As VDFTypes.Device, ByVal _grip_selection As Object())
            Dim index = CUInt(_grip_selection(1))
            Dim lindex = CUInt(_grip_selection(2))

            Dim inner_index, amount As UInteger
            Call _local_indexes(index, inner_index, amount)
            If _side_one(index) Then
                Call MyBase.InstallExternalDeviceAt(device, inner_index, lindex,, amount)
            Else
                Call MyBase.InstallExternalDeviceAt(device, inner_index, lindex, VDFTypes.FeederSide.Two, amount)
            End If
        End Sub

        Public Overridable Overloads Sub RemoveDeviceAt(ByVal _grip_selection As Object())
            Dim index = CUInt(_grip_selection(1))
            Dim lindex = CUInt(_grip_selection(2))

            Dim inner_index, amount As UInteger
            Call _local_indexes(index, inner_index, amount)
            If _side_one(index) Then
                Call MyBase.RemoveDeviceAt(inner_index, lindex, amount)
            Else
                Call MyBase.RemoveDeviceAt(inner_index, lindex, amount, VDFTypes.FeederSide.Two)
            End If
        End Sub


        Public Overridable Overloads Sub RemoveExternalDeviceAt(ByVal _grip_selection As Object())
            Dim index = CUInt(_grip_selection(1))
            Dim lindex = CUInt(_grip_selection(2))

            Dim inner_index, amount As UInteger
            Call _local_indexes(index, inner_index, amount)
            If _side_one(index) Then
                Call MyBase.RemoveExternalDeviceAt(inner_index, lindex, VDFTypes.FeederSide.One, amount)
            Else
                Call MyBase.RemoveExternalDeviceAt(inner_index, lindex, VDFTypes.FeederSide.Two, amount)
            End If
        End Sub

        Public Overrides Function clone() As ExposedOM
            Dim ln = New ExtendedSourceToGroupPair(Of SourceType, ContainerType)(Me)
            Return ln
        End Function

        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Dim ln = New ExtendedSourceToGroupPair(Of SourceType, ContainerType)(Me, Elements.InitializationMethod.Normal)

            Return ln
        End Function

        Private Function _box_with_final_circuits_internal(ByVal _atoms As IEnumerable(Of CircuitOM), ByVal side As VDFTypes.FeederSide) As Box
            Dim _groupbox As New Box

            _groupbox.AddBox(Internal._BigBoxQ(side))

            _final_circuits_to_layout_box(_groupbox)

            Return _groupbox
        End Function

        Protected Overridable Function _obtain_atoms_extended_side_one() As IEnumerable(Of CircuitOM)
            Return _obtain_atoms_extended_internal(FirstHalf(), FirstHalfSwitchboards())
        End Function

        Protected Overridable Function _obtain_atoms_extended_side_two() As IEnumerable(Of CircuitOM)
            Return _obtain_atoms_extended_internal(SecondHalf(), SecondHalfSwitchboards())
        End Function

        Protected Overridable Function _box_with_final_circuits_side_one() As Box
            Return _box_with_final_circuits_internal(_obtain_atoms_extended_side_one(), VDFTypes.FeederSide.One)
        End Function

        Protected Overridable Function _box_with_final_circuits_side_two() As Box
            Return _box_with_final_circuits_internal(_obtain_atoms_extended_side_two(), VDFTypes.FeederSide.Two)
        End Function

        ''' <summary>
        ''' In compacted mode only circuits with _forced_display are laid out here. The sequence is:
        ''' lay out the circuit, redraw that half's final circuit conductors, readjust the
        ''' distribution boards, clean up.
        ''' </summary>
        Public Overrides Sub LayoutFinalCircuit(circuit As CircuitOM, Optional _handle_adjustment As Boolean = True)

            If CompactedMode Then
                If Not circuit._forced_display Then
                    Return
                End If
            End If

            Dim _circuit_index = Atoms.IndexOf(circuit)
            If _side_one(_circuit_index) Then
                Dim _atoms = _obtain_atoms_extended_side_one()
                _layout_final_circuit_side_one(circuit, _circuit_index)
                _draw_conductors_final_circuits(FirstHalf(), FirstHalfSwitchboards(), AddressOf _pdraw_conductor, False)
                _handle_adjustment_dbs_side_one()
                _clean_up()
            Else
                Dim _atoms = _obtain_atoms_extended_side_two()
                _layout_final_circuit_side_two(circuit, _circuit_index)
                _draw_conductors_final_circuits(SecondHalf(), SecondHalfSwitchboards(), AddressOf _pdraw_conductor_b, False)
                _handle_adjustment_dbs_side_two()
                _clean_up()
            End If
        End Sub

        ''' <summary>
        ''' For side one the global index equals the per-side index. Side two converts it inside
        ''' _layout_final_circuit_side_two.
        ''' </summary>
        Public Overrides Sub LayoutFinalCircuit(circuit As CircuitOM, index As UInteger, Optional _handle_adjustment As Boolean = True)
            If CompactedMode Then
                If Not circuit._forced_display Then
                    Return
                End If
            End If

            If _side_one(index) Then
                Dim _atoms = _obtain_atoms_extended_side_one()
                _layout_final_circuit_side_one(circuit, index)
                _draw_conductors_final_circuits(FirstHalf(), FirstHalfSwitchboards(), AddressOf _pdraw_conductor, False)
                _handle_adjustment_dbs_side_one()
                _clean_up()
            Else
                Dim _atoms = _obtain_atoms_extended_side_two()
                _layout_final_circuit_side_two(circuit, index)
                _draw_conductors_final_circuits(SecondHalf(), SecondHalfSwitchboards(), AddressOf _pdraw_conductor_b, False)
                _handle_adjustment_dbs_side_two()
                _clean_up()
            End If
        End Sub

        Public Overrides Sub LayoutDistributionCircuit(circuit As CircuitOM)
            Dim _index = _index_of_incl(circuit)
            If _side_one(_index) Then
                _layout_distribution_circuits_side_one()
            Else
                _layout_distribution_circuits_side_two()
            End If
        End Sub

        Public Overrides Sub LayoutDistributionCircuit(circuit As CircuitOM, index As UInteger)
            If _side_one(index) Then
                _layout_distribution_circuits_side_one()
            Else
                _layout_distribution_circuits_side_two()
            End If
        End Sub

        ''' <summary>
        ''' The side comes from the extension board's index, not from the circuit's own index.
        ''' </summary>
        Public Overrides Sub LayoutFinalCircuitFromExtensionBoard(circuit As CircuitOM, index As UInteger, _extension_board As LayoutOM, _extension_index As UInteger, Optional _handle_adjustment As Boolean = True)
            Dim _atoms As IEnumerable(Of CircuitOM)
            If _side_one(_extension_index) Then
                _atoms = _obtain_atoms_extended_side_one()
                _playout_final_circuit_extension_board(_atoms, circuit, index, _extension_board.Internal, fpX, fpY, Internal._BigBoxQ(VDFTypes.FeederSide.One))
                _draw_conductors_final_circuits(FirstHalf(), FirstHalfSwitchboards(), AddressOf _pdraw_conductor, False)
                _handle_adjustment_dbs_side_one()
                _clean_up()
            Else
                _atoms = _obtain_atoms_extended_side_two()
                _playout_final_circuit_extension_board_b(_atoms, circuit, index, _extension_board.Internal, fpX, fpY, Internal._BigBoxQ(VDFTypes.FeederSide.Two))
                _draw_conductors_final_circuits(SecondHalf(), SecondHalfSwitchboards(), AddressOf _pdraw_conductor_b, False)
                _handle_adjustment_dbs_side_two()
                _clean_up()
            End If
        End Sub

        Public Overrides Sub LayoutDistributionCircuitFromExtensionBoard(circuit As CircuitOM, index As UInteger, _extension_board As LayoutOM, _extension_index As UInteger)
            If _side_one(_extension_index) Then
                _layout_distribution_circuits_side_one()
            Else
                _layout_distribution_circuits_side_two()
            End If
        End Sub

        Public Overridable Sub _layout_final_circuit_side_one(circuit As CircuitOM, index As UInteger)
            _playout_final_circuit_extension_board(_obtain_atoms_extended_side_one(), circuit, index, Internal, fpX, fpY, Internal._BigBoxQ(VDFTypes.FeederSide.One))
        End Sub

        Public Overridable Sub _layout_final_circuit_side_two(circuit As CircuitOM, index As UInteger)
            _playout_final_circuit_extension_board_b(_obtain_atoms_extended_side_two(), circuit, _internal_index(index), Internal, fpX, fpY, Internal._BigBoxQ(VDFTypes.FeederSide.Two))
        End Sub

        ''' <summary>
        ''' Distribution circuits are laid out around a box that already holds the final circuits.
        ''' The pairs are filtered before the group conductors are drawn.
        ''' </summary>
        Public Sub _layout_distribution_circuits_side_one()
            Dim _pairs As List(Of Algo.Triplet) = Nothing
            Dim _managed_dbs = _obtain_managed_dbs(_pairs, VDFTypes.FeederSide.One)
            Call _playout_distribution_circuits_auto_mode_extension_board(_managed_dbs, Internal, _box_with_final_circuits_side_one(), PositionX, PositionY)
            _filter_managed_dbs(_managed_dbs, _pairs)
            Call _pdraw_conductors_groups_auto_mode(Me, _managed_dbs, _pairs, PositionX, PositionY, switchboards_pX, switchboards_pY)
        End Sub

        Public Sub _layout_distribution_circuits_side_two()
            Dim _pairs As List(Of Algo.Triplet) = Nothing
            Dim _managed_dbs = _obtain_managed_dbs(_pairs, VDFTypes.FeederSide.Two)
            Call _playout_distribution_circuits_auto_mode_extension_board_b(_managed_dbs, Internal, _box_with_final_circuits_side_two(), PositionX, PositionY)
            _filter_managed_dbs(_managed_dbs, _pairs)
            Call _pdraw_conductors_groups_auto_mode_b(Me, _managed_dbs, _pairs, PositionX, PositionY, switchboards_pX, switchboards_pY)
        End Sub

        Public Sub _layout_conductor_side_one(circuit As CircuitOM)
            Call _pdraw_conductor(FirstHalf(), Internal, circuit)
        End Sub

        Public Sub _layout_conductor_side_two(circuit As CircuitOM)
            Call _pdraw_conductor_b(SecondHalf(), Internal, circuit)
        End Sub

        Private Sub _layout_distribution_circuit_conductors_internal(ByVal _managed_dbs As IEnumerable(Of CircuitOM), ByVal _pdraw_conductors As StandardLayout(Of SourceType)._draw_conductor_groups_auto_mode_delegate, ByVal pX As Double, ByVal pY As Double)
        End Sub

        Public Sub _layout_distribution_circuit_conductors_side_one()
        End Sub

        Public Sub _layout_distribution_circuit_conductors_side_two()
        End Sub

        Protected Overridable Sub _layout_side_one(ByVal _final_circuits As Boolean)
            Dim _pairs As List(Of Algo.Triplet) = Nothing
            Dim _managed_dbs = _obtain_managed_dbs(_pairs, VDFTypes.FeederSide.One)
            If _final_circuits Then
                Call _do_layout_internal(_managed_dbs, _pairs, FirstHalf(), FirstHalfSwitchboards(), AddressOf _playout_final_circuits_extension_board, AddressOf _palign_final_circuits, AddressOf _pdraw_conductor, AddressOf _playout_distribution_circuits_auto_mode_extension_board, AddressOf _pdraw_conductors_groups_auto_mode)
            Else
                Call _do_layout_internal(_managed_dbs, _pairs, AddressOf _playout_distribution_circuits_auto_mode_extension_board, AddressOf _pdraw_conductors_groups_auto_mode)
            End If
        End Sub

        Protected Overridable Sub _layout_side_two(ByVal _final_circuits As Boolean)
            Dim _pairs As List(Of Algo.Triplet) = Nothing
            Dim _managed_dbs = _obtain_managed_dbs(_pairs, VDFTypes.FeederSide.Two)
            If _final_circuits Then
                Call _do_layout_internal(_managed_dbs, _pairs, SecondHalf(), SecondHalfSwitchboards(), AddressOf _playout_final_circuits_extension_board_b, AddressOf _palign_final_circuits_b, AddressOf _pdraw_conductor_b, AddressOf _playout_distribution_circuits_auto_mode_extension_board_b, AddressOf _pdraw_conductors_groups_auto_mode_b, VDFTypes.FeederSide.Two)
            Else
                Call _do_layout_internal(_managed_dbs, _pairs, AddressOf _playout_distribution_circuits_auto_mode_extension_board_b, AddressOf _pdraw_conductors_groups_auto_mode_b, VDFTypes.FeederSide.Two)
            End If
        End Sub

        ''' <summary>
        ''' Step one runs for both sides before step two runs for either. Running the steps side by
        ''' side would let side one's step two run before side two's step one.
        ''' </summary>
        Public Overrides Sub Layout(Optional ByVal _final_circuits As Boolean = True)
            Dim _pairs_first_side As List(Of Algo.Triplet) = Nothing
            Dim _managed_dbs_first_side As IEnumerable(Of CircuitOM) = _obtain_managed_dbs(_pairs_first_side, VDFTypes.FeederSide.One)
            Dim _pairs_second_side As List(Of Algo.Triplet) = Nothing
            Dim _managed_dbs_second_side As IEnumerable(Of CircuitOM) = _obtain_managed_dbs(_pairs_second_side, VDFTypes.FeederSide.Two)
            If _final_circuits Then
                _do_layout_step_one(_managed_dbs_first_side, _pairs_first_side, FirstHalf(), FirstHalfSwitchboards(), AddressOf _playout_final_circuits_extension_board, AddressOf _palign_final_circuits, AddressOf _pdraw_conductor, AddressOf _playout_distribution_circuits_auto_mode_extension_board, AddressOf _pdraw_conductors_groups_auto_mode)
                ' Side two passes the _b variants and FeederSide.Two, so its circuits are drawn
                ' with MirroredOrientation.
                _do_layout_step_one(_managed_dbs_second_side, _pairs_second_side, SecondHalf(), SecondHalfSwitchboards(), AddressOf _playout_final_circuits_extension_board_b, AddressOf _palign_final_circuits_b, AddressOf _pdraw_conductor_b, AddressOf _playout_distribution_circuits_auto_mode_extension_board_b, AddressOf _pdraw_conductors_groups_auto_mode_b, VDFTypes.FeederSide.Two)
                _do_layout_step_two(_managed_dbs_first_side, _pairs_first_side, FirstHalf(), FirstHalfSwitchboards(), AddressOf _playout_final_circuits_extension_board, AddressOf _palign_final_circuits, AddressOf _pdraw_conductor, AddressOf _playout_distribution_circuits_auto_mode_extension_board, AddressOf _pdraw_conductors_groups_auto_mode)
                _do_layout_step_two(_managed_dbs_second_side, _pairs_second_side, SecondHalf(), SecondHalfSwitchboards(), AddressOf _playout_final_circuits_extension_board_b, AddressOf _palign_final_circuits_b, AddressOf _pdraw_conductor_b, AddressOf _playout_distribution_circuits_auto_mode_extension_board_b, AddressOf _pdraw_conductors_groups_auto_mode_b, VDFTypes.FeederSide.Two)
            Else
                _do_layout_internal(_managed_dbs_first_side, _pairs_first_side, AddressOf _playout_distribution_circuits_auto_mode_extension_board, AddressOf _pdraw_conductors_groups_auto_mode)
                _do_layout_internal(_managed_dbs_second_side, _pairs_second_side, AddressOf _playout_distribution_circuits_auto_mode_extension_board_b, AddressOf _pdraw_conductors_groups_auto_mode_b, VDFTypes.FeederSide.Two)
            End If

        End Sub

        Public Overrides Sub Layout(ByVal _side As VDFTypes.FeederSide, Optional ByVal _final_circuits As Boolean = True)
            If _side = VDFTypes.FeederSide.One Then
                _layout_side_one(_final_circuits)
            Else
                _layout_side_two(_final_circuits)
            End If

        End Sub

        ''' <summary>
        ''' Draw the conductors into the granted switchboards
        ''' </summary>
        Private Sub _draw_conductors_managed_sbs_internal(ByVal u As Integer, ByVal l As Integer)
            ' Both bounds are inclusive. Side one covers 0 to HalfLength - 1.
            For i As Integer = u To l
                Dim _db As SwitchBoardOM = AllSwitchboards.Item(i)
                If _db IsNot Nothing Then
                    _db.ActiveSwitchboard.RaiseDrawConductor()
                End If
            Next
        End Sub

        Private Sub _draw_conductors_managed_sbs_side_one()
            Dim hl = HalfLength()
            Call _draw_conductors_managed_sbs_internal(0, hl - 1)
        End Sub

        Private Sub _draw_conductors_managed_sbs_side_two()
            Dim hl = HalfLength()
            Call _draw_conductors_managed_sbs_internal(hl, AllSwitchboards.Length - 1)
        End Sub

        Private Sub _handle_adjustment_dbs_side_one()
            Dim _pairs As List(Of Algo.Triplet) = Nothing
            Dim _managed_dbs = _obtain_managed_dbs(_pairs, VDFTypes.FeederSide.One)
            Call _filter_managed_dbs(_managed_dbs, _pairs)
            Call _phandle_adjustment(_managed_dbs, _box_with_final_circuits_side_one(), PositionX, PositionY)
            Call _pdraw_conductors_groups_auto_mode(Me, _managed_dbs, _pairs, PositionX, PositionY, switchboards_pX, switchboards_pY)
            _draw_conductors_managed_sbs_side_one()
        End Sub

        Private Sub _handle_adjustment_dbs_side_two()
            Dim _pairs As List(Of Algo.Triplet) = Nothing
            Dim _managed_dbs = _obtain_managed_dbs(_pairs, VDFTypes.FeederSide.Two)
            Call _filter_managed_dbs(_managed_dbs, _pairs)
            Call _phandle_adjustment_b(_managed_dbs, _box_with_final_circuits_side_two(), PositionX, PositionY)
            Call _pdraw_conductors_groups_auto_mode_b(Me, _managed_dbs, _pairs, PositionX, PositionY, switchboards_pX, switchboards_pY)
            _draw_conductors_managed_sbs_side_two()

        End Sub

        Private Sub _draw_conductors_final_circuits_side_one(ByVal _final_circuits As IEnumerable(Of CircuitOM))
            For Each _cir In _final_circuits
                Call _pdraw_conductor(_final_circuits, Internal, _cir)
            Next
        End Sub

        Private Sub _draw_conductors_final_circuits_side_two(ByVal _final_circuits As IEnumerable(Of CircuitOM))
            For Each _cir In _final_circuits
                Call _pdraw_conductor_b(_final_circuits, Internal, _cir)
            Next
        End Sub

        ''' <summary>
        ''' Incremental adjustment is valid only while the last layout padding still equals
        ''' PositionX. Otherwise a full layout runs.
        ''' </summary>
        Public Overrides Sub _HandleAdjustmentDistributionCircuits(Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            If LastLayoutPadding = PositionX Then
                If _side = VDFTypes.FeederSide.One Then
                    Call _handle_adjustment_dbs_side_one()
                Else
                    Call _handle_adjustment_dbs_side_two()
                End If
            Else
                _RunLayout()
            End If
        End Sub

        ''' <summary>
        ''' Extensions are re-placed before the final circuits are aligned, then conductors and
        ''' boards follow.
        ''' </summary>
        Public Overrides Sub _HandleAdjustment(Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            If LastLayoutPadding = PositionX Then
                If _side = VDFTypes.FeederSide.One Then
                    Dim _atoms = _obtain_atoms_extended_side_one()
                    Internal._replace_extensions()
                    _palign_final_circuits(_atoms, Internal)
                    _draw_conductors_final_circuits(FirstHalf(), FirstHalfSwitchboards(), AddressOf _pdraw_conductor, False)
                    _handle_adjustment_dbs_side_one()
                Else
                    Dim _atoms = _obtain_atoms_extended_side_two()
                    Internal._replace_extensions(VDFTypes.FeederSide.Two)
                    _palign_final_circuits_b(_atoms, Internal)
                    _draw_conductors_final_circuits(SecondHalf(), SecondHalfSwitchboards(), AddressOf _pdraw_conductor_b, False)
                    _handle_adjustment_dbs_side_two()
                End If
            Else
                _RunLayout()
            End If
        End Sub

        Public Overrides Sub DrawConductor(ByVal who As CircuitOM)
            Dim _index = CUInt(Atoms.IndexOf(who))
            If _side_one(_index) Then
                Call _pdraw_conductor(FirstHalf(), Internal, who)
            Else
                Call _pdraw_conductor_b(SecondHalf(), Internal, who)
            End If

        End Sub

        Public Overrides Sub DrawConductorGroups(ByVal who As CircuitOM)
            If Not Helper._is_extension(who) Then
                Dim _index = _index_of(who)
                If _index >= 0 Then
                    Dim _pairs As List(Of Algo.Triplet) = Nothing
                    Dim _dbs As IEnumerable(Of CircuitOM)
                    If _side_one(_index) Then
                        _dbs = _obtain_managed_dbs(_pairs)
                        Call _pdraw_conductor_groups(_dbs, Me, Me, PositionX, PositionY, who)
                    Else
                        _dbs = _obtain_managed_dbs(_pairs, VDFTypes.FeederSide.Two)
                        Call _pdraw_conductor_groups_b(_dbs, Me, Me, PositionX, PositionY, who)
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' A circuit under replacement is drawn without auto mode. A circuit not found on the
        ''' busbar is looked up through its chain of groups until one of them is.
        ''' </summary>
        Public Overrides Sub DrawConductorGroupsAutoMode(ByVal who As CircuitOM)
            If who.UndergoingReplacement Then
                DrawConductorGroups(who)
                Return
            End If
            If Not Helper._is_extension(who) Then
                Dim _index = _index_of(who)
                Dim _who = who
                While _index = -1
                    _index = _index_of(_who.Group)
                    _who = _who.Group
                End While

                If _side_one(_index) Then
                    Dim _pairs As List(Of Algo.Triplet) = Nothing
                    Dim _managed_dbs = _obtain_managed_dbs(_pairs)
                    _filter_managed_dbs(_managed_dbs, _pairs)
                    Call _pdraw_conductors_groups_auto_mode(Me, _managed_dbs, _pairs, PositionX, PositionY, switchboards_pX, switchboards_pY)
                Else
                    Dim _pairs As List(Of Algo.Triplet) = Nothing
                    Dim _managed_dbs = _obtain_managed_dbs(_pairs, VDFTypes.FeederSide.Two)
                    _filter_managed_dbs(_managed_dbs, _pairs)
                    Call _pdraw_conductors_groups_auto_mode_b(Me, _managed_dbs, _pairs, PositionX, PositionY, switchboards_pX, switchboards_pY)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Side ranges are half-open: side one [0, HalfLength), side two [HalfLength, Length).
        ''' </summary>
        Public Overrides Function _obtain_all_dbs_for_supply_side_padding(Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) As List(Of CircuitOM)
            If _side = VDFTypes.FeederSide.One Then
                Return _obtain_all_dbs_for_supply_side_padding_internal(0, HalfLength)
            Else
                Return _obtain_all_dbs_for_supply_side_padding_internal(HalfLength, Atoms.Length)
            End If
        End Function

        Public Overridable Overloads Function _obtain_all_dbs(Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) As IEnumerable(Of CircuitOM)
            If _side = VDFTypes.FeederSide.One Then
                Return _obtain_all_dbs_internal(0, HalfLength())
            Else
                Return _obtain_all_dbs_internal(HalfLength, Atoms.Length)
            End If
        End Function

        ''' <summary>
        ''' Side two passes HalfLength as the start index to the base lookup. Side one starts at 0.
        ''' </summary>
        Public Overrides Overloads Function _obtain_managed_dbs(ByRef _pairs As List(Of Algo.Triplet), Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One, Optional ByVal _inclusive As Boolean = False) As IEnumerable(Of CircuitOM)
            Dim _sb As Object
            Dim _ln As Object
            Dim _start As UInteger
            If _side = VDFTypes.FeederSide.One Then
                _ln = FirstHalf()
                _sb = FirstHalfSwitchboards
            Else
                _ln = SecondHalf()
                _sb = SecondHalfSwitchboards
                _start = HalfLength()
            End If
            Return MyBase._obtain_managed_dbs(_ln, _sb, _pairs, _inclusive, _start)
        End Function

        ''' <summary>
        ''' Both sides are always switched, whatever _side is given.
        ''' </summary>
        Public Overrides Sub _make_no_downstream_db_manual_mode(Optional _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            Call MyBase._make_no_downstream_db_manual_mode()
            Call MyBase._make_no_downstream_db_manual_mode(VDFTypes.FeederSide.Two)
        End Sub

        Public Overrides Sub _make_downstream_db_manual_mode(Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            Call MyBase._make_downstream_db_manual_mode()
            Call MyBase._make_downstream_db_manual_mode(VDFTypes.FeederSide.Two)
        End Sub

        Public Overrides Function _side(ByVal _index As UInt32) As VDFTypes.FeederSide
            If _side_one(_index) Then
                Return VDFTypes.FeederSide.One
            Else
                Return VDFTypes.FeederSide.Two
            End If
        End Function

        Public Overrides Function _layout_box(ByVal _side As VDFTypes.FeederSide, ByVal _manual_mode As Boolean) As Box
            Dim _groupbox As New Box(Internal._BigBoxQ(_side))

            If Not _manual_mode Then
                _final_circuits_to_layout_box(_groupbox)
            End If

            Return _groupbox
        End Function

        Protected Overrides Sub LayoutDependentDevices()
            Call MyBase._LayoutDependentDevices(VDFTypes.FeederSide.One)
            Call MyBase._LayoutDependentDevices(VDFTypes.FeederSide.Two)
        End Sub

        ''' <summary>
        ''' An orientation that belongs to either side of this pair takes the alternative handling.
        ''' Others go to the base.
        ''' </summary>
        Public Overrides Sub LayoutDependentReceiver(ByVal _r As Algo.Relative)
            If _r.GetType = Orientation2.GetType OrElse _r.GetType = MirroredOrientation.GetType Then
                Call _DependentReceiverAlternative(_r)
                Return
            End If
            Call MyBase.LayoutDependentReceiver(_r)
        End Sub

        Public Overrides Overloads Sub _install_protective_device_cpd(ByVal node As ElectricalOMCommon.element, ByVal index As UInteger, Optional ByVal lindex As Object = Nothing, Optional ByVal _label_properties As VDFTypes.LabelProperties = Nothing)
            Dim inner_index, amount As UInteger
            Call _local_indexes(index, inner_index, amount)
            If _side_one(index) Then
                Call _install_protective_device_cpd(node, inner_index, VDFTypes.FeederSide.One, amount, lindex, _label_properties)
            Else
                Call _install_protective_device_cpd(node, inner_index, VDFTypes.FeederSide.Two, amount, lindex, _label_properties)
            End If
        End Sub

        Public Overrides Overloads Sub _install_protective_device_rcd(ByVal node As ElectricalOMCommon.element, ByVal index As UInteger, Optional ByVal lindex As Object = Nothing, Optional ByVal _label_properties As VDFTypes.LabelProperties = Nothing)
            Dim inner_index, amount As UInteger
            Call _local_indexes(index, inner_index, amount)
            If _side_one(index) Then
                Call _install_protective_device_rcd(node, inner_index, VDFTypes.FeederSide.One, amount, lindex, _label_properties)
            Else
                Call _install_protective_device_rcd(node, inner_index, VDFTypes.FeederSide.Two, amount, lindex, _label_properties)
            End If
        End Sub

        Public Overrides Overloads Sub _install_protective_device_gemcreader(ByVal node As ElectricalOMCommon.element, ByVal index As Integer, Optional ByVal lindex As Object = Nothing, Optional ByVal _label_properties As VDFTypes.LabelProperties = Nothing)
            Dim inner_index, amount As UInteger
            Call _local_indexes(index, inner_index, amount)
            If _side_one(index) Then
                Call _install_protective_device_gemcreader(node, inner_index, VDFTypes.FeederSide.One, amount, lindex, _label_properties)
            Else
                Call _install_protective_device_gemcreader(node, inner_index, VDFTypes.FeederSide.Two, amount, lindex, _label_properties)
            End If
        End Sub

        Protected Overrides Sub _remove_protective_device_cpd(ByVal index As UInteger, ByRef lindex As Object, ByRef _label_properties As VDFTypes.LabelProperties)
            Dim inner_index, amount As UInteger
            Call _local_indexes(index, inner_index, amount)
            If _side_one(index) Then
                Call _remove_protective_device_cpd(inner_index, VDFTypes.FeederSide.One, amount, lindex, _label_properties)
            Else
                Call _remove_protective_device_cpd(inner_index, VDFTypes.FeederSide.Two, amount, lindex, _label_properties)
            End If
        End Sub

        Protected Overrides Sub _remove_protective_device_rcd(ByVal index As UInteger, ByRef lindex As Object, ByRef _label_properties As VDFTypes.LabelProperties)
            Dim inner_index, amount As UInteger
            Call _local_indexes(index, inner_index, amount)
            If _side_one(index) Then
                Call _remove_protective_device_rcd(inner_index, VDFTypes.FeederSide.One, amount, lindex, _label_properties)
            Else
                Call _remove_protective_device_rcd(inner_index, VDFTypes.FeederSide.Two, amount, lindex, _label_properties)
            End If
        End Sub

        Protected Overrides Sub _remove_protective_device_gemcreader(ByVal index As Integer, ByRef lindex As Object, ByRef _label_properties As VDFTypes.LabelProperties)
            Dim inner_index, amount As UInteger
            Call _local_indexes(index, inner_index, amount)
            If _side_one(index) Then
                Call _remove_protective_device_gemcreader(inner_index, VDFTypes.FeederSide.One, amount, lindex, _label_properties)
            Else
                Call _remove_protective_device_gemcreader(inner_index, VDFTypes.FeederSide.Two, amount, lindex, _label_properties)
            End If
        End Sub

        ''' <summary>
        ''' Side one repositions from the bottom with offset 0, and side two from the top with
        ''' offset HalfLength. Any other side value does nothing.
        ''' </summary>
        Public Overrides Sub _ways_repositioned_handler(ByVal who As VDFTypes.LinearArrangement, ByVal feeder As Primitives.DeviceManager, ByVal idx As Integer, ByVal side As VDFTypes.FeederSide)
            If side = VDFTypes.FeederSide.One Then
                Call _ways_repositioned(Algo._bottom, who, feeder, idx, 0)
                Internal._place_extension(idx)
            ElseIf side = VDFTypes.FeederSide.Two Then
                Call _ways_repositioned(Algo._top, who, feeder, idx, HalfLength(), side)
                Internal._place_extension(idx, VDFTypes.FeederSide.Two)
            End If
        End Sub

        ''' <summary>
        ''' Side views of the containers. Callers pair FirstHalf with FirstHalfSwitchboards and
        ''' SecondHalf with SecondHalfSwitchboards.
        ''' </summary>
        Protected Function FirstHalf() As Groups.Container(Of CircuitOM)
            Return Atoms.FirstHalf
        End Function

        Protected Function SecondHalf() As Groups.Container(Of CircuitOM)
            Return Atoms.SecondHalf
        End Function

        Protected Function FirstHalfSwitchboards() As Groups.Container(Of CircuitOM)
            Return ManagedSwitchboards.FirstHalf
        End Function

        Protected Function SecondHalfSwitchboards() As Groups.Container(Of CircuitOM)
            Return ManagedSwitchboards.SecondHalf
        End Function

        Protected Function HalfLength() As UInteger
            Return Atoms.HalfLength
        End Function

        Protected Function SecondLength() As UInteger
            Return Atoms.SecondLength
        End Function

    End Class

End Namespace
