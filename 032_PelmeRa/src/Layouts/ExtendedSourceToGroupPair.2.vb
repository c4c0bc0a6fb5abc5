Imports System.Runtime.Serialization
Imports MiviTro.Actions
Imports System.Drawing
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Geometry
Imports PelmeRa.VDFTypes
Imports MiviTro.Actions.Actions
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports PelmeRa.Elements
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.Layouts
Imports PelmeRa.Layouts.Algo

Namespace Layouts

    <Serializable()> Partial Public Class ExtendedSourceToGroupPair(Of SourceType As {Class, PelmeRa.Primitives.FeederOM, New}, ContainerType As {BasicContainer(Of PelmeRa.Primitives.CircuitOM), _ContainerPair, New})
        Inherits ExtendedSourceToGroup(Of SourceType, ContainerType)
        Implements BusBarOM
        Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
        End Sub
        Public Function _first_side_occupied()

        End Function
        Public Function _second_side_occupied()

        End Function
        ''' <summary>
        ''' Flags are only ever set to True and never cleared, so callers pass False in. Empty
        ''' positions are skipped. Any side other than One counts as side two.
        ''' </summary>
        Public Sub _sides_occupied(ByRef _side_one As Boolean, ByRef _side_two As Boolean)
            For Each info As PositionInformation In _position_information(False)
                If info._circuit Is Nothing Then Continue For
                If (info._side = FeederSide.One) Then
                    _side_one = True
                Else
                    _side_two = True
                End If
            Next
        End Sub
        ''' <summary>
        ''' If both sides are occupied, the result is Nothing with _preference_inflexible raised.
        ''' Side one only gives T1 through Orientation, and side two only gives T2. If neither side
        ''' is occupied, the result is Nothing with _preference_flexible raised. The flags are
        ''' raised and never lowered.
        ''' </summary>
        Public Function _preferred_orientation_for_conductors(ByRef _preference_flexible As Boolean, ByRef _preference_inflexible As Boolean) As Algo.Relative
            Dim _side_one_occupied As Boolean
            Dim _side_two_occupied As Boolean
            _sides_occupied(_side_one_occupied, _side_two_occupied)
            If _side_one_occupied Then
                If _side_two_occupied Then
                    _preference_inflexible = True
                    Return Nothing
                Else
                    Return Orientation
                End If
            Else
                If _side_two_occupied Then
                    Return T2
                Else
                    _preference_flexible = True
                    Return Nothing
                End If
            End If
        End Function
        '********************************************************************************************************
        '***Printing
        ''' <summary>
        ''' Printing operation delegate method on side two. Refer to the 
        ''' </summary>
        ''' <param name="_atoms"></param>
        ''' <param name="_source"></param>
        ''' <param name="_atom"></param>
        ''' <remarks></remarks>
        Protected Overloads Sub _pdraw_conductor_b(ByVal _atoms As BasicContainer(Of CircuitOM), ByVal _source As Object, ByVal _atom As CircuitOM)
            ' Picks the layout engine from the exact runtime type of T2. Left and Right go with
            ' Vertical, Bottom and Top with Horizontal, and the side passed is always Two. A type
            ' derived from one of these, or any other type, matches no branch, and the call does
            ' nothing. The other _b methods below dispatch the same way.
            Dim ty = Me.T2.GetType
            If ty Is GetType(Algo.Left) Then
                Algo._mgl(Of Algo.Left, Algo.Vertical)._DrawConductor(_atoms, _source, _atom, FeederSide.Two)
                Return
            End If
            If ty Is GetType(Algo.Right) Then
                Algo._mgl(Of Algo.Right, Algo.Vertical)._DrawConductor(_atoms, _source, _atom, FeederSide.Two)
                Return
            End If
            If ty Is GetType(Algo.Bottom) Then
                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._DrawConductor(_atoms, _source, _atom, FeederSide.Two)
                Return
            End If
            If ty Is GetType(Algo.Top) Then
                Algo._mgl(Of Algo.Top, Algo.Horizontal)._DrawConductor(_atoms, _source, _atom, FeederSide.Two)
                Return
            End If
        End Sub
        Protected Overloads Sub _pdraw_conductor_groups_b(ByVal _atoms As IEnumerable(Of CircuitOM), ByVal _source As LayoutOM, ByVal _internal_source As LayoutOM, ByVal pX As Double, ByVal pY As Double, ByVal _atom As CircuitOM)
            Dim ty = Me.T2.GetType
            If ty Is GetType(Algo.Left) Then
                Algo._mgl(Of Algo.Left, Algo.Vertical)._DrawConductorGroups(_atoms, _source, _internal_source, pX, pY, _atom, FeederSide.Two)
                Return
            End If
            If ty Is GetType(Algo.Right) Then
                Algo._mgl(Of Algo.Right, Algo.Vertical)._DrawConductorGroups(_atoms, _source, _internal_source, pX, pY, _atom, FeederSide.Two)
                Return
            End If
            If ty Is GetType(Algo.Bottom) Then
                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._DrawConductorGroups(_atoms, _source, _internal_source, pX, pY, _atom, FeederSide.Two)
                Return
            End If
            If ty Is GetType(Algo.Top) Then
                Algo._mgl(Of Algo.Top, Algo.Horizontal)._DrawConductorGroups(_atoms, _source, _internal_source, pX, pY, _atom, FeederSide.Two)
                Return
            End If
        End Sub
        Protected Overloads Sub _pdraw_conductor_groups_auto_mode_b(ByVal _atoms As IEnumerable(Of CircuitOM), ByVal _source As Object, ByVal _internal_source As LayoutOM, ByVal pX As Double, ByVal pY As Double, ByVal _atom As CircuitOM)
            Dim ty = Me.T2.GetType
            If ty Is GetType(Algo.Left) Then
                Algo._mgl(Of Algo.Left, Algo.Vertical)._DrawConductorGroupsAutoMode(_atoms, _source, _internal_source, pX, pY, _atom, FeederSide.Two)
                Return
            End If
            If ty Is GetType(Algo.Right) Then
                Algo._mgl(Of Algo.Right, Algo.Vertical)._DrawConductorGroupsAutoMode(_atoms, _source, _internal_source, pX, pY, _atom, FeederSide.Two)
                Return
            End If
            If ty Is GetType(Algo.Bottom) Then
                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._DrawConductorGroupsAutoMode(_atoms, _source, _internal_source, pX, pY, _atom, FeederSide.Two)
                Return
            End If
            If ty Is GetType(Algo.Top) Then
                Algo._mgl(Of Algo.Top, Algo.Horizontal)._DrawConductorGroupsAutoMode(_atoms, _source, _internal_source, pX, pY, _atom, FeederSide.Two)
                Return
            End If
        End Sub
        Protected Overloads Sub _playout_distribution_circuits_auto_mode_b(ByVal _atoms As IEnumerable(Of CircuitOM), ByVal _source As Object, groupbox As Box, ByVal pX As Double, ByVal pY As Double)
            Dim ty = Me.T2.GetType
            If ty Is GetType(Algo.Left) Then
                Algo._mgl(Of Algo.Left, Algo.Vertical)._LayoutDistributionCircuits(_atoms, _source, groupbox, pX, pY, FeederSide.Two)
                Return
            End If
            If ty Is GetType(Algo.Right) Then
                Algo._mgl(Of Algo.Right, Algo.Vertical)._LayoutDistributionCircuits(_atoms, _source, groupbox, pX, pY, FeederSide.Two)
                Return
            End If
            If ty Is GetType(Algo.Bottom) Then
                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._LayoutDistributionCircuits(_atoms, _source, groupbox, pX, pY, FeederSide.Two)
                Return
            End If
            If ty Is GetType(Algo.Top) Then
                Algo._mgl(Of Algo.Top, Algo.Horizontal)._LayoutDistributionCircuits(_atoms, _source, groupbox, pX, pY, FeederSide.Two)
                Return
            End If
        End Sub

        Protected Overloads Sub _playout_final_circuit_extension_board_b(ByVal _atoms As IEnumerable(Of CircuitOM), ByVal _atom As CircuitOM, ByVal index As UInteger, ByVal _source As Object, ByVal pX As Double, ByVal pY As Double, ByVal _box As Box)
            'Replace because of side two
            Dim ty = Me.T2.GetType
            If ty Is GetType(Algo.Left) Then
                Algo._mgl(Of Algo.Left, Algo.Vertical)._LayoutFinalCircuit(_atoms, _atom, index, _source, pX, pY, _box, FeederSide.Two)
                Return
            End If
            If ty Is GetType(Algo.Right) Then
                Algo._mgl(Of Algo.Right, Algo.Vertical)._LayoutFinalCircuit(_atoms, _atom, index, _source, pX, pY, _box, FeederSide.Two)
                Return
            End If
            If ty Is GetType(Algo.Bottom) Then
                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._LayoutFinalCircuit(_atoms, _atom, index, _source, pX, pY, _box, FeederSide.Two)
                Return
            End If
            If ty Is GetType(Algo.Top) Then
                Algo._mgl(Of Algo.Top, Algo.Horizontal)._LayoutFinalCircuit(_atoms, _atom, index, _source, pX, pY, _box, FeederSide.Two)
                Return
            End If
        End Sub

        Protected Overloads Sub _playout_final_circuits_extension_board_b(ByVal _atoms As BasicContainer(Of CircuitOM), ByVal _source As Object, ByVal pX As Double, ByVal pY As Double, ByVal _box As Box)
            'Replace because of side two
            Dim ty = Me.T2.GetType
            If ty Is GetType(Algo.Left) Then
                Algo._mgl(Of Algo.Left, Algo.Vertical)._LayoutFinalCircuits(_atoms, _source, pX, pY, _box, FeederSide.Two)
                Return
            End If
            If ty Is GetType(Algo.Right) Then
                Algo._mgl(Of Algo.Right, Algo.Vertical)._LayoutFinalCircuits(_atoms, _source, pX, pY, _box, FeederSide.Two)
                Return
            End If
            If ty Is GetType(Algo.Bottom) Then
                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._LayoutFinalCircuits(_atoms, _source, pX, pY, _box, FeederSide.Two)
                Return
            End If
            If ty Is GetType(Algo.Top) Then
                Algo._mgl(Of Algo.Top, Algo.Horizontal)._LayoutFinalCircuits(_atoms, _source, pX, pY, _box, FeederSide.Two)
                Return
            End If
        End Sub

        Protected Overridable Overloads Sub _playout_distribution_circuits_auto_mode_extension_board_b(ByVal _all_dbs As IEnumerable(Of CircuitOM), ByVal _source As Object, ByVal groupbox As Box, ByVal pX As Double, ByVal pY As Double)
            'Replace because of side two
            Dim ty = Me.T2.GetType
            If ty Is GetType(Algo.Left) Then
                Algo._mgl(Of Algo.Left, Algo.Vertical)._LayoutDistributionCircuits(_all_dbs, _source, groupbox, pX, pY, FeederSide.Two)
                Return
            End If
            If ty Is GetType(Algo.Right) Then
                Algo._mgl(Of Algo.Right, Algo.Vertical)._LayoutDistributionCircuits(_all_dbs, _source, groupbox, pX, pY, FeederSide.Two)
                Return
            End If
            If ty Is GetType(Algo.Bottom) Then
                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._LayoutDistributionCircuits(_all_dbs, _source, groupbox, pX, pY, FeederSide.Two)
                Return
            End If
            If ty Is GetType(Algo.Top) Then
                Algo._mgl(Of Algo.Top, Algo.Horizontal)._LayoutDistributionCircuits(_all_dbs, _source, groupbox, pX, pY, FeederSide.Two)
                Return
            End If
        End Sub
        ''' <summary>
        ''' Same dispatch on T2. _Adjust takes no side argument.
        ''' </summary>
        Protected Sub _phandle_adjustment_b(_circuits As IEnumerable(Of CircuitOM), _box As Box, pX As Double, pY As Double)
            'Replace because of side two
            Dim ty = Me.T2.GetType
            If ty Is GetType(Algo.Left) Then
                Algo._mgl(Of Algo.Left, Algo.Vertical)._Adjust(_circuits, _box, pX, pY)
                Return
            End If
            If ty Is GetType(Algo.Right) Then
                Algo._mgl(Of Algo.Right, Algo.Vertical)._Adjust(_circuits, _box, pX, pY)
                Return
            End If
            If ty Is GetType(Algo.Bottom) Then
                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._Adjust(_circuits, _box, pX, pY)
                Return
            End If
            If ty Is GetType(Algo.Top) Then
                Algo._mgl(Of Algo.Top, Algo.Horizontal)._Adjust(_circuits, _box, pX, pY)
                Return
            End If
        End Sub
        Protected Sub _palign_final_circuits_b(_final_circuits As IEnumerable(Of CircuitOM), _source As Object)
            'Replace because of side two
            Dim ty = Me.T2.GetType
            If ty Is GetType(Algo.Left) Then
                Algo._mgl(Of Algo.Left, Algo.Vertical)._AlignFinalCircuits(_final_circuits, _source, FeederSide.Two)
                Return
            End If
            If ty Is GetType(Algo.Right) Then
                Algo._mgl(Of Algo.Right, Algo.Vertical)._AlignFinalCircuits(_final_circuits, _source, FeederSide.Two)
                Return
            End If
            If ty Is GetType(Algo.Bottom) Then
                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._AlignFinalCircuits(_final_circuits, _source, FeederSide.Two)
                Return
            End If
            If ty Is GetType(Algo.Top) Then
                Algo._mgl(Of Algo.Top, Algo.Horizontal)._AlignFinalCircuits(_final_circuits, _source, FeederSide.Two)
                Return
            End If
        End Sub

        ''' <summary>
        ''' Same dispatch on T2, drawing the side-two group conductors from the triplets built by
        ''' _obtain_managed_dbs.
        ''' </summary>
        Protected Sub _pdraw_conductors_groups_auto_mode_b(_source As LayoutOM, _managed_dbs As System.Collections.Generic.IEnumerable(Of CircuitOM), _pairs As List(Of Triplet), _pX As Double, _pY As Double, _switchboards_pX As Double, _switchboards_pY As Double)
            Dim _rlt = Me.T2.GetType()
            If _rlt Is GetType(Algo.Left) Then
                Algo._mgl(Of Algo.Left, Algo.Vertical)._draw_conductors_groups_new(_source, _managed_dbs, _pairs, _pX, _pY, _switchboards_pX, _switchboards_pY, FeederSide.Two)
                Return
            End If
            If _rlt Is GetType(Algo.Right) Then
                Algo._mgl(Of Algo.Right, Algo.Vertical)._draw_conductors_groups_new(_source, _managed_dbs, _pairs, _pX, _pY, _switchboards_pX, _switchboards_pY, FeederSide.Two)
                Return
            End If
            If _rlt Is GetType(Algo.Bottom) Then
                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._draw_conductors_groups_new(_source, _managed_dbs, _pairs, _pX, _pY, _switchboards_pX, _switchboards_pY, FeederSide.Two)
                Return
            End If
            If _rlt Is GetType(Algo.Top) Then
                Algo._mgl(Of Algo.Top, Algo.Horizontal)._draw_conductors_groups_new(_source, _managed_dbs, _pairs, _pX, _pY, _switchboards_pX, _switchboards_pY, FeederSide.Two)
                Return
            End If
        End Sub

        '********************************************************************************************************

        Default Public Overrides ReadOnly Property _func_draw_conductor_groups(Optional ByVal _side As FeederSide = FeederSide.One) As System.Action(Of IEnumerable(Of CircuitOM), LayoutOM, LayoutOM, Double, Double, CircuitOM)
            Get
                ' Side one keeps the base delegate; any other side gets the side-two drawing.
                If _side = FeederSide.One Then Return MyBase._func_draw_conductor_groups(_side)
                Return AddressOf _pdraw_conductor_groups_b
            End Get
        End Property
        Public Overrides ReadOnly Property Orientation() As Algo.Relative
            Get
                Return T1
            End Get
        End Property
        Public Overrides ReadOnly Property Orientation(ByVal index As UInt32) As Algo.Relative
            Get
                ' T1 for indexes below HalfLength, T2 from HalfLength on.
                If _side_one(index) Then Return T1
                Return T2
            End Get
        End Property

        Public Sub New(ByVal cp As ExtendedSourceToGroupPair(Of SourceType, ContainerType))
            MyBase.New(cp)
        End Sub
        Public Sub New(ByVal cp As ExtendedSourceToGroupPair(Of SourceType, ContainerType), _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub

        Public Sub New(ByVal source_kind As String, _T1 As Algo.Relative)
            MyBase.New(source_kind, _T1)
        End Sub

        ''' <summary>
        ''' Undo is checked before any state changes. ForcedIncomerOrientation is set before the
        ''' internal side flip. Conductors are redrawn after the flip, and labels are recreated
        ''' last.
        ''' </summary>
        Public Sub _alternate_incomer_side()
            _check_undo()
            ForcedIncomerOrientation = True
            Internal._alternate_incomer_side()
            RaiseDrawConductor()
            _recreate_db_labels()
            'temporary hack for filter mode
        End Sub


        Protected Overrides Function _obtain_lower_modules() As Integer
            Dim _pairs As New List(Of Triplet)
            ' Takes the larger of the base value and side two's managed dbs, so the lower padding
            ' covers whichever side reaches further. The triplet list is built and discarded.
            Dim val = Math.Max(MyBase._obtain_lower_modules(), _obtain_lower_modules_internal(_obtain_managed_dbs(_pairs, FeederSide.Two)))
            Return val
        End Function

        Public Overrides Sub _padding_adjustment_handler()
            '___________________________________________________________
            'Logical assessement
            Dim _bottom As Integer = _obtain_lower_modules()
            Dim _mw As UInt32 = Math.Max(_retrieve_number_of_modules(FeederSide.One), _retrieve_number_of_modules(FeederSide.Two))
            Dim _ms As UInt32 = Math.Max(_find_number_of_switches(FeederSide.One), _find_number_of_switches(FeederSide.Two))
            ' Both padding arguments take the larger module count of the two sides, so the sides
            ' get equal padding.
            _set_padding_internal(_mw, _mw, _bottom)
        End Sub
        ''' <summary>
        ''' For every occupied position, _f gives the new index. That position's devices are then
        ''' copied from _from_feeder to _ptr_feeder, with internal index and side given for both the
        ''' old and the new position. The item in each of the three containers moves from the old
        ''' index to the new one. _f is held as Object and invoked late-bound, so it must accept one
        ''' index and return one.
        ''' </summary>
        Protected Sub _modify_containers_internal(ByVal _f As Object, ByRef _ptr_feeder As Object, ByVal _from_feeder As Object,
                                                  ByRef _atoms As BasicContainer(Of CircuitOM), ByRef _managed_switchboards As BasicContainer(Of CircuitOM), ByRef _all_switchboards As BasicContainer(Of CircuitOM),
                                          ByRef _from_atoms As BasicContainer(Of CircuitOM), ByRef _from_managed_switchboards As BasicContainer(Of CircuitOM), ByRef _from_all_switchboards As BasicContainer(Of CircuitOM))
            For Each info In _position_information(False)
                Dim _index As Integer = info._index
                Dim c = _circuit_extended(_index, False)
                Dim _new_index As Integer = _f.Invoke(_index)
                Dim _new_internal_index As Integer = _internal_index(_new_index)
                Dim _new_side As FeederSide = _side(_new_index)
                Dim _old_internal_index As Integer = _internal_index(_index)
                Dim _old_side As FeederSide = _side(_index)
                'here we have to do two things
                '1-Copy the data coming from the feeder to _ptr_feeder
                '2-Copy everything else from "List" to _atoms
                _ptr_feeder._copy_devices_at(_from_feeder, _old_internal_index, _new_internal_index, _old_side, _new_side, True, False)
                _atoms._transfer_from(_from_atoms, _index, _new_index)
                _managed_switchboards._transfer_from(_from_managed_switchboards, _index, _new_index)
                _all_switchboards._transfer_from(_from_all_switchboards, _index, _new_index)
            Next
        End Sub
        Protected Sub _to_alternating_containers_internal(ByVal _f As Object, ByRef _ptr_feeder As Object, ByVal _from_feeder As Object,
                                                  ByRef _atoms As BasicContainer(Of CircuitOM), ByRef _managed_switchboards As BasicContainer(Of CircuitOM), ByRef _all_switchboards As BasicContainer(Of CircuitOM),
                                          ByRef _from_atoms As BasicContainer(Of CircuitOM), ByRef _from_managed_switchboards As BasicContainer(Of CircuitOM), ByRef _from_all_switchboards As BasicContainer(Of CircuitOM))
            Dim _passed_index As UInteger = HalfLength()
            _f = Function(_u As UInteger) _new_index_from_old(_u, False, _passed_index, True, _passed_index)
            _modify_containers_internal(_f, _ptr_feeder, _from_feeder, _atoms, _managed_switchboards, _all_switchboards, _from_atoms, _from_managed_switchboards, _from_all_switchboards)
        End Sub
        Protected Sub _to_non_alternating_containers_internal(ByVal _f As Object, ByRef _ptr_feeder As Object, ByVal _from_feeder As Object,
                                                  ByRef _atoms As BasicContainer(Of CircuitOM), ByRef _managed_switchboards As BasicContainer(Of CircuitOM), ByRef _all_switchboards As BasicContainer(Of CircuitOM),
                                          ByRef _from_atoms As BasicContainer(Of CircuitOM), ByRef _from_managed_switchboards As BasicContainer(Of CircuitOM), ByRef _from_all_switchboards As BasicContainer(Of CircuitOM))
            Dim _passed_index As UInteger = HalfLength()
            _f = Function(_u As UInteger) _new_index_from_old(_u, True, _passed_index, False, _passed_index)
            _modify_containers_internal(_f, _ptr_feeder, _from_feeder, _atoms, _managed_switchboards, _all_switchboards, _from_atoms, _from_managed_switchboards, _from_all_switchboards)
        End Sub

        ''' <summary>
        ''' Here we want to infer containers content to alternating values
        ''' </summary>
        ''' <param name="_f"></param>
        ''' <param name="_ptr_feeder"></param>
        ''' <param name="_atoms"></param>
        ''' <param name="_managed_switchboards"></param>
        ''' <param name="_all_switchboards"></param>
        ''' <remarks></remarks>
        Protected Sub _to_alternating_containers(ByRef _f As Object, ByRef _ptr_feeder As Object, ByRef _atoms As BasicContainer(Of CircuitOM), ByRef _managed_switchboards As BasicContainer(Of CircuitOM), ByRef _all_switchboards As BasicContainer(Of CircuitOM))
            ' The outputs are new objects: a clone of Internal and shallow copies.
            ' _modify_containers_internal then fills them from Internal, List, ListSwitchboards
            ' and ListAllSwitchboards.
            Dim _passed_index As UInteger = HalfLength()
            _f = Function(_u As UInteger) _new_index_from_old(_u, False, _passed_index, True, _passed_index)
            _ptr_feeder = Internal._clone()
            _atoms = List.ShallowCopy()
            _managed_switchboards = List.ShallowCopy()
            _all_switchboards = List.ShallowCopy()
            _modify_containers_internal(_f, _ptr_feeder, Internal, _atoms, _managed_switchboards, _all_switchboards, List, ListSwitchboards, ListAllSwitchboards)
        End Sub


        ''' <summary>
        ''' Here we want to infer the containers content to non-alternating values
        ''' </summary>
        ''' <param name="_f"></param>
        ''' <param name="_ptr_feeder"></param>
        ''' <param name="_feeder_clone"></param>
        ''' <param name="_atoms"></param>
        ''' <param name="_managed_switchboards"></param>
        ''' <param name="_all_switchboards"></param>
        ''' <remarks></remarks>
        Protected Sub _to_non_alternating_containers(ByRef _f As Object, ByRef _ptr_feeder As Object, ByRef _feeder_clone As Object,
                                                     ByRef _atoms As BasicContainer(Of CircuitOM),
                                                     ByRef _managed_switchboards As BasicContainer(Of CircuitOM),
                                                     ByRef _all_switchboards As BasicContainer(Of CircuitOM))
            Dim _passed_index As UInteger = HalfLength()
            _f = Function(_u As UInteger) _new_index_from_old(_u, True, _passed_index, False, _passed_index)
            _ptr_feeder = Internal._clone()
            _atoms = List.ShallowCopy()
            _managed_switchboards = List.ShallowCopy()
            _all_switchboards = List.ShallowCopy()
            _modify_containers_internal(_f, _ptr_feeder, Internal, _atoms, _managed_switchboards, _all_switchboards, List, ListSwitchboards, ListAllSwitchboards)
            ' _feeder_clone is taken after remapping, so it holds the devices at their new
            ' positions.
            _feeder_clone = _ptr_feeder._clone()
        End Sub
        Protected Sub _clone_containers(ByRef _from_atoms As BasicContainer(Of CircuitOM),
                                        ByRef _from_managed_switchboards As BasicContainer(Of CircuitOM),
                                        ByRef _from_all_switchboards As BasicContainer(Of CircuitOM))
            Dim _len = Atoms.Length - 1
            ' Each index i is transferred from the given containers into the same index i.
            For i As Integer = 0 To _len
                List._transfer_from(_from_atoms, i, i)
                ListSwitchboards._transfer_from(_from_managed_switchboards, i, i)
                ListAllSwitchboards._transfer_from(_from_all_switchboards, i, i)
            Next
        End Sub
        Protected Sub _clone_devices(ByVal _feeder As Object)
            Dim _len = Atoms.Length - 1
            For i As Integer = 0 To _len
                Dim _index As Integer = _internal_index(i)
                Dim _index_side As FeederSide = _side(i)
                ' Each position's devices are copied onto the same internal index and side.
                Internal._copy_devices_at(_index, _index, _index_side, _index_side, True, False)
            Next
        End Sub

        ''' <summary>
        ''' Walks from _start_index toward _stop_index in the direction opposite to the sign of
        ''' _step, stopping one step short of _stop_index. The item now at i came from i - _step.
        ''' With start 5, stop 2 and step 1, the loop visits 5, 4 and 3, and those items came from
        ''' 4, 3 and 2. Both indexes are mapped through _f before _handle_change_of_index, so
        ''' dependents get the old group index first and the new one second. Switchboards are
        ''' skipped in the first loop and handled from _all_switchboards in the second.
        ''' </summary>
        Protected Overridable Sub _post_shift_op_indexes_for_alternating_arrangement(ByVal _f As Object, _start_index As Integer, _stop_index As Integer, _step As Integer, ByVal _atoms As BasicContainer(Of CircuitOM), ByVal _managed_switchboards As BasicContainer(Of CircuitOM), ByVal _all_switchboards As BasicContainer(Of CircuitOM), Optional ByVal _finish As Boolean = True)
            Dim _index1 As UInt32, _index2 As UInt32
            Dim c As LayoutOM
            Dim sb As SwitchBoardOM
            For i As Integer = _start_index To _stop_index + _step Step Math.Sign(-_step)
                c = TryCast(_atoms(i), LayoutOM)
                If c Is Nothing OrElse TypeOf c Is SwitchBoardOM Then Continue For
                _index1 = i
                ' _index2 is UInt32, so i - _step must not be negative. With the default integer
                ' checks, a negative value throws OverflowException.
                _index2 = i - _step
                c._handle_change_of_index(Me, _f.Invoke(_index2), _f.Invoke(_index1))
            Next
            For i As Integer = _start_index To _stop_index + _step Step Math.Sign(-_step)
                ' CType throws InvalidCastException for a non-null entry that is not a
                ' SwitchBoardOM, so this range of _all_switchboards holds only switchboards or
                ' Nothing.
                sb = CType(_all_switchboards(i), SwitchBoardOM)
                If sb Is Nothing Then Continue For
                _index1 = i
                _index2 = i - _step
                sb._handle_change_of_index(Me, _f.Invoke(_index2), _f.Invoke(_index1))
            Next
        End Sub

        ''' <summary>
        ''' Returns the circuits that moved to the other side during the shift and so need
        ''' reorienting. Circuits that are not LayoutOM are always included. A LayoutOM is first
        ''' taken out of manual mode, then included only while its orientation type still equals the
        ''' orientation of its old slot, so an item already turned for its new side is left out.
        ''' This must run before ReorientateDependentsInclusive, which changes the orientations
        ''' compared here.
        ''' </summary>
        Protected Function _post_shift_op_orientation_for_alternating_arrangement(ByVal _f As Object, _start_index As Integer, _stop_index As Integer, _step As Integer, ByVal _atoms As BasicContainer(Of CircuitOM), ByVal _managed_switchboards As BasicContainer(Of CircuitOM), ByVal _all_switchboards As BasicContainer(Of CircuitOM)) As List(Of CircuitOM)
            Dim _to_adapt As New List(Of CircuitOM)
            Dim _d As CircuitOM
            Dim c As LayoutOM
            Dim _index As Integer
            Dim _final_list = New List(Of CircuitOM)
            For i As Integer = _start_index To _stop_index + _step Step Math.Sign(-_step)
                _d = BasicGroup(Of SourceType)._circuit_extended_from_containers(i, _atoms, _managed_switchboards, _all_switchboards, False)
                If _d Is Nothing Then Continue For
                'Comparing the orientation with the one of underlying Source.
                'The orientation will be inferred by the underlying source
                '---------------------------------------------------------
                _index = i - _step
                ' Both indexes are mapped through _f before their sides are compared, so the test
                ' uses group indexes rather than working-copy indexes.
                If _side(_f.Invoke(_index)) <> _side(_f.Invoke(i)) Then
                    'Will differ
                    c = TryCast(_d, LayoutOM)
                    If c Is Nothing Then
                        _final_list.Add(_d)
                    Else
                        c.IsManualMode = False
                        'We can use the orientation stored in _d since it has not been set
                        'as final since it has been set to final and update at the beginning of the function
                        If c.Orientation.GetType Is Orientation(_f.Invoke(_index)).GetType Then _final_list.Add(c)
                    End If
                End If
            Next
            Return _final_list
        End Function
        ''' <summary>
        ''' The alternating branch works on the working containers that _pre_shift_op built.
        ''' Dependent indexes and the orientation list are read from _atoms first. After that,
        ''' _modify_containers_internal copies the shifted items back into List, ListSwitchboards
        ''' and ListAllSwitchboards and copies the devices from _feeder into Internal. Coordinates
        ''' and switchboard indexes are reset only after that copy, and reorientation comes last.
        ''' </summary>
        Protected Overrides Sub _post_shift_op(_from_function As Object, _feeder As Object, _shift_index As Integer, _free_index As Integer, _real_index As Integer, _effective_shift_step As Integer, ByVal _atoms As BasicContainer(Of CircuitOM), ByVal _managed_switchboards As BasicContainer(Of CircuitOM), ByVal _all_switchboards As BasicContainer(Of CircuitOM))
            If Not Internal.Alternating Then
                'This method is called from MyBase._FilterOutCircuit in the case the group is inside a switchboard
                MyBase._post_shift_op(_from_function, _feeder, _shift_index, _free_index, _real_index, _effective_shift_step, _atoms, _managed_switchboards, _all_switchboards)
                If TypeOf TreeNode Is db Then
                    'We first reorientate the parent by making the parent final
                    'We need to reorientate the container items
                    Dim d1 As db = TryCast(TreeNode, db)
                    If Not d1.isSwitchboard AndAlso d1.kind <> "0" Then
                        'Switching 
                        'We alternate
                        Dim _final_list = _post_shift_op_orientation_for_alternating_arrangement(_from_function, _shift_index, _real_index, _effective_shift_step, _atoms, _managed_switchboards, _all_switchboards)
                        'We reorientate the dependent
                        'We are not handling db's in order to keep all the controls
                        '*************************************************************************************
                        ReorientateDependentsInclusive(_final_list)
                    End If
                End If
            Else
                '-Funciton _from_function transforms an index from the internal group coordinate into the
                'group coordinate.  It is the reverse transform to the one we have
                '-In the case we are using alternative index, the indexes of _atoms need to be switched
                'automatically.  Therefore collapsed circuits as well as managed circuits will need to be switched
                'In  order to do so, use the function 
                '-The second concern is the change of indexes of downstream dependents of changed modules
                'Indeed the indexes of such downstream dependents will change according the new layout
                'of the modules. the DbvmDownstream method used in the non-sided arrangement could
                'be used here.  But a more efficient startegy is(most likely) to use the handling of 
                '_handle_change_of_index method in Layout classes.
                '****************************************************************************************************************
                _post_shift_op_indexes_for_alternating_arrangement(_from_function, _shift_index, _real_index, _effective_shift_step, _atoms, _managed_switchboards, _all_switchboards)
                Dim _final_list = _post_shift_op_orientation_for_alternating_arrangement(_from_function, _shift_index, _real_index, _effective_shift_step, _atoms, _managed_switchboards, _all_switchboards)
                _modify_containers_internal(_from_function, Internal, _feeder, List, ListSwitchboards, ListAllSwitchboards, _atoms, _managed_switchboards, _all_switchboards)
                List._reset_coords_no_order(0, Nothing)
                _reset_switchboards_indexes_internal(Me.List, Me.ListSwitchboards, Me.ListAllSwitchboards, True)
                ReorientateDependentsInclusive(_final_list)
            End If
        End Sub
        Protected Overrides Sub _post_move_op(_from_function As Object, _feeder As Object, _shift_index As Integer, _free_index As Integer, _real_index As Integer, _effective_shift_step As Integer, ByVal _atoms As BasicContainer(Of CircuitOM), ByVal _managed_switchboards As BasicContainer(Of CircuitOM), ByVal _all_switchboards As BasicContainer(Of CircuitOM))
            'This method is called only in case of a valid Move
            '*************************************************************************************
            'Introduce the particulars of ExtendedSourceToGroupPair
            '*************************************************************************************
            _post_shift_op(_from_function, _feeder, _shift_index, _free_index, _real_index, _effective_shift_step, _atoms, _managed_switchboards, _all_switchboards)
        End Sub
        ''' <summary>
        ''' For an alternating board, the containers are converted into non-alternating working
        ''' copies so the shared shift code can run on them. _to_function maps with the arguments
        ''' (True, hl, False, hl) and _from_function with (False, hl, True, hl). Both capture the
        ''' HalfLength read here. _post_shift_op later uses _from_function to carry the working
        ''' indexes back.
        ''' </summary>
        Protected Overrides Sub _pre_shift_op(ByRef _to_function As Object,
                                              ByRef _from_function As Object,
                                              ByRef _feeder As Object,
                                              ByRef _feeder_clone As Object,
                                              ByRef _atoms As BasicContainer(Of CircuitOM),
                                              ByRef _managed_switchboards As BasicContainer(Of CircuitOM),
                                              ByRef _all_switchboards As BasicContainer(Of CircuitOM))

            If Not Internal.Alternating Then
                'ITs important not to forget the invocation of MyBase._pre_shift_op
                'All function lot21 etc depend upon the fact that layout.List contaisn the 
                'correct items
                'As wee will change the List, MyBase._pre_shift_op will become more and more
                'sharp and we will stop by the time this change becomes obtrusive
                'Their aon the layout.List may just drop
                '*********************************************************************************************
                MyBase._pre_shift_op(_to_function, _from_function, _feeder, _feeder_clone, _atoms, _managed_switchboards, _all_switchboards)
                Return
                '*********************************************************************************************
            End If
            '****************************************************************************************************
            'We post_shift_op
            ' Because we call this method (_pre_shift_op) from _move_shift_op, we allways trigger the recreation
            'of groups and devices

            '***The above remark is in fact false, as _move_shift_op first calls _cut before calling _shift_op 
            'which calls _pre_shift_op
            '********************************************************************************************************************
            Dim _passed_index As UInteger = HalfLength()
            _from_function = Function(_u As UInteger) _new_index_from_old(_u, False, _passed_index, True, _passed_index)
            _to_non_alternating_containers(_to_function, _feeder, _feeder_clone, _atoms, _managed_switchboards, _all_switchboards)
        End Sub
        Protected Overrides Function _find_node_index_for_shift(_free_index As Integer, _atoms As BasicContainer(Of CircuitOM)) As Object
            '_free_index is the index in the internal of the free index
            '_free_index has been found by a call to _internal_index(index)
            If Not Internal.Alternating Then Return MyBase._find_node_index_for_shift(_free_index, _atoms)
            Dim _internal_index = _find_node_index_from_real_index_internal(_free_index, Nothing, _atoms, True)
            Return _internal_index
        End Function

        '****************************************************************************************************************************
        'Method like _circuit and _circuit_extended which take extension into consideration should not be invoked in this class!
        'they are however necessary for new pariticles to get working. consider the in
        'Markers: Marker19082015/1     Marker19082015/2     Marker19082015/3     Marker19082015/4      
        '******************************************************************************************************************************


        Protected Sub _fill_extensions_container_lu(_bottom As Integer, _top As Integer, _side As FeederSide)
            Dim l As LayoutOM
            For i As Integer = _bottom To _top - 1
                l = TryCast(_circuit_extended(i, False), LayoutOM)
                If (l IsNot Nothing) AndAlso l._acting_extension AndAlso (Not l._hidden_for_presentation_mode) Then
                    Internal.Extension(i - _bottom, _side) = l.Internal
                Else
                    Internal._remove_extension_at(i - _bottom, _side)
                End If
            Next
        End Sub
        Protected Sub _fill_extensions_container_side_two()
            _fill_extensions_container_lu(HalfLength(), Atoms.Length, FeederSide.Two)
        End Sub
        Protected Sub _fill_extensions_container_side_one()
            _fill_extensions_container_lu(0, HalfLength(), FeederSide.One)
        End Sub
        Public Overrides Sub _fill_extensions_container()
            _fill_extensions_container_side_one()
            _fill_extensions_container_side_two()
        End Sub
        Public Overrides Sub _fill_extensions_container(_side As FeederSide)
            If _side = FeederSide.One Then
                _fill_extensions_container_side_one()
            Else
                _fill_extensions_container_side_two()
            End If
        End Sub
        ''' <summary>
        ''' Maps a group index to its slot within one side. Side one holds indexes 0 to HalfLength-1
        ''' and side two holds the rest, so both sides share the inner range 0 to HalfLength-1. With
        ''' HalfLength 6, index 8 maps to 2 on side two and index 3 stays 3. The guard keeps the
        ''' UInteger subtraction from going below zero.
        ''' </summary>
        Public Overrides Function _internal_index(ByVal index As UInteger) As UInteger
            Dim _half_length As UInteger = HalfLength()
            If index >= _half_length Then Return index - _half_length
            Return index
        End Function

        ''' <summary>
        ''' IndexOf must find the extension. Side one uses the base replacement. Side two places the
        ''' extension, updates, reruns the layout and then raises the layout request, in that order.
        ''' </summary>
        Public Overrides Sub _replace_extension(extension As CircuitOM)
            Dim _half_length As UInteger = HalfLength()
            Dim _index As Integer = Atoms.IndexOf(extension)
            If _side_one(_index) Then
                MyBase._replace_extension(extension)
            Else
                'Meaning that the active extension is not working, we need to replace the layoutOM
                Internal._place_extension(_internal_index(_index), FeederSide.Two)
                Update()
                'In this case we need a layout recall 
                _RunLayout(True)
                RaiseNeedLayout()
            End If
        End Sub
        ''' <summary>
        ''' Internal slots are per side, so side two passes FeederSide.Two explicitly. Layout and
        ''' regrow are re-enabled with the caller's guids before Regrow. While copying, neither the
        ''' regrow nor the compacted connection reset runs.
        ''' </summary>
        Protected Overrides Sub _extend_internal(_extension As CircuitOM, index As UInt32, _layout_guid As System.Guid, _regrow_guid As System.Guid, Optional ByVal side As FeederSide = FeederSide.One)
            If _side_one(index) Then
                Internal._extend(_extension.Internal, _internal_index(index))
            Else

                Internal._extend(_extension.Internal, _internal_index(index), FeederSide.Two)
            End If
            EnableLayout(_layout_guid)
            EnableRegrow(_regrow_guid)
            If Not Me.Copying Then
                Regrow()
                If CompactedMode Then _reset_connections_from_phase(_internal_index(index), _extension.Phase, _side(index))
            End If
        End Sub

        ''' <summary>
        ''' Always sets _inner_index. _offset is set to HalfLength only on side two and is left as
        ''' passed on side one, so callers declare it fresh to get 0 there. With HalfLength 6, index
        ''' 8 gives inner 2 and offset 6, while index 3 gives inner 3 and leaves the offset
        ''' untouched. The return value is always Nothing; results come only through the ByRef
        ''' arguments.
        ''' </summary>
        Protected Function _local_indexes(ByVal index As UInteger, ByRef _inner_index As UInteger, ByRef _offset As UInteger)
            _inner_index = _internal_index(index)
            If index = _inner_index Then Return Nothing
            _offset = HalfLength()
            Return Nothing
        End Function
        ''' <summary>
        ''' An index is on side one only when it is below HalfLength. Callers often pass the Integer
        ''' result of IndexOf. With the default integer checks, a -1 cannot be converted to UInteger
        ''' and throws OverflowException, so the circuit must be in Atoms before its side is asked.
        ''' </summary>
        Protected Function _side_one(ByVal index As UInteger) As Boolean
            Dim _half_length As UInteger = HalfLength()
            If index < _half_length Then Return True
            Return False
        End Function

        '********************************************************************************************************


        Public Overrides ReadOnly Property LayoutOrientation As System.Type
            Get
                Return T1.GetType()
            End Get
        End Property

        Public Overrides ReadOnly Property ElementFromStore(ByVal idx As Integer) As PelmeRa.Primitives.CircuitOM
            Get
                Return Atoms.ElementAt(idx)
            End Get
        End Property
        Public Overrides ReadOnly Property Collapsed(ByVal idx As Integer) As Boolean
            Get
                Return Atoms(idx)
            End Get
        End Property

        Public Overrides ReadOnly Property Cumulative() As Algo.Cumulative
            Get
                Return Algo._cumulative(T1)
            End Get
        End Property


        Public Overrides Function Pivot(ByVal side As VDFTypes.FeederSide) As MiviTro.Geometry.gPoint
            Dim _rlt As Object
            ' The side picks T1 or T2 as the pivot orientation.
            If (side = FeederSide.One) Then
                _rlt = Me.T1
            Else
                _rlt = Me.T2
            End If
            Dim _list As List(Of CircuitOM) = _obtain_managed_dbs(Nothing, side, True)
            ' Every db in the inclusive list must be a LayoutOM for the CType. Acting extensions
            ' and manual-mode dbs are left out, and And evaluates both conditions.
            Dim _arg = From circuit As CircuitOM In _list
                       Where Not CType(circuit, LayoutOM)._acting_extension And Not circuit.IsManualMode

            Return Pivot(_arg, _rlt)
            'Indeed return the pivotal element
        End Function

        Public Overrides ReadOnly Property TotalNumberOfModules(Optional ByVal side As FeederSide = FeederSide.One) As UInt32
            Get
                ' In compacted mode, modules are counted with the alt variant. Each side counts
                ' only its own half and its own switchboards.
                If CompactedMode Then
                    If (side = FeederSide.One) Then
                        Return _total_number_of_modules_alt_internal(FirstHalf, FirstHalfSwitchboards)
                    Else
                        Return _total_number_of_modules_alt_internal(SecondHalf, SecondHalfSwitchboards)
                    End If
                End If


                If (side = FeederSide.One) Then
                    Return _total_number_of_modules_internal(FirstHalf, FirstHalfSwitchboards)
                Else
                    Return _total_number_of_modules_internal(SecondHalf, SecondHalfSwitchboards)
                End If

            End Get
        End Property
        Protected Overrides Sub _handle_orientation_for_presentation_mode()
            'Nothing instead of leaving to layout engine
        End Sub
        Public Overrides Sub Add(who As CircuitOM)
            If _condition_for_extension(who) Then
                Extend(who)
                Return
            End If
            ' Non-extensions take the first index free for their phase.
            Dim idx As UInteger = _first_available_index(who.Phase)
            MyBase._Add(who, idx)
        End Sub
        Public Overrides Sub Add(who As CircuitOM, idx As UInteger)
            If _condition_for_extension(who) Then
                Extend(who, idx)
                Return
            End If
            ' Reorientation comes before the base add, so the circuit already has its side's
            ' orientation when inserted.
            _ReorientateDependent(who, idx)
            MyBase._Add(who, idx)
        End Sub
        Public Overrides Sub Paste(who As CircuitOM)
            Dim idx As UInteger = _first_available_index(who.Phase)
            MyBase._Paste(who, idx)
        End Sub
        Public Overrides Sub Paste(who As CircuitOM, idx As UInteger)
            ' Reoriented for the side of idx and updated before the base paste.
            _ReorientateDependent(who, idx)
            who.Update()
            MyBase._Paste(who, idx)
        End Sub
        ''' <summary>
        ''' A circuit not in Atoms is ignored. An extension is removed from its side's extension
        ''' slot first. Devices are then removed by internal index and phase before the base
        ''' removal, and Regrow runs last, only when an extension was removed.
        ''' </summary>
        Public Overrides Sub Remove(where As CircuitOM, Optional remove_devices As Boolean = True, Optional dispose As Boolean = True)
            Dim regrow As Boolean
            Dim idx As Integer = Atoms.IndexOf(where)
            If idx < 0 Then
                'Raise error
                Return
            End If

            If _condition_for_extension(where) Then
                regrow = True
                Dim hl As UInteger = HalfLength()
                If _side_one(idx) Then
                    Internal._remove_extension_at(_internal_index(idx))
                Else
                    Internal._remove_extension_at(_internal_index(idx), FeederSide.Two)
                End If
            End If

            Dim ph As Phase = where.Phase
            If remove_devices Then
                If _side_one(idx) Then
                    RemoveAllDevices(_internal_index(idx), ph, FeederSide.One)
                Else
                    RemoveAllDevices(_internal_index(idx), ph, FeederSide.Two)
                End If
            End If
            MyBase._Remove(where, idx, dispose)
            If regrow Then Me.Regrow()
        End Sub

        ''' <summary>
        ''' idx must be within Atoms. Phase is read before the base removal, because the circuit
        ''' leaves Atoms there.
        ''' </summary>
        Public Overloads Overrides Sub Remove(idx As UInteger, Optional remove_devices As Boolean = True, Optional dispose As Boolean = True)
            Dim ph As Phase
            Dim regrow As Boolean
            Dim hl As UInteger
            If _condition_for_extension(Atoms(idx)) Then
                regrow = True
                hl = HalfLength()
                If _side_one(idx) Then
                    Internal._remove_extension_at(_internal_index(idx))
                Else
                    Internal._remove_extension_at(_internal_index(idx), FeederSide.Two)
                End If
            End If
            ph = Atoms.ElementAt(idx).Phase
            hl = HalfLength()
            If remove_devices Then
                If _side_one(idx) Then
                    RemoveAllDevices(_internal_index(idx), ph, FeederSide.One)
                Else
                    RemoveAllDevices(_internal_index(idx), ph, FeederSide.Two)
                End If
            End If
            MyBase._Remove(Atoms(idx), idx, dispose)
            If regrow Then Me.Regrow()
        End Sub

        ''' <summary>
        ''' where must be in Atoms, since IndexOf is not checked here. Steps run as in Remove, and
        ''' the base cut comes before Regrow.
        ''' </summary>
        Public Overrides Sub Cut(where As CircuitOM, _
                                             Optional remove_devices As Boolean = True)
            Dim regrow As Boolean
            Dim idx As Integer = Atoms.IndexOf(where)
            If _condition_for_extension(where) Then
                regrow = True
                Dim hl As UInteger = HalfLength()
                If _side_one(idx) Then
                    Me.Internal._remove_extension_at(_internal_index(idx))
                Else
                    Me.Internal._remove_extension_at(_internal_index(idx), FeederSide.Two)
                End If
            End If

            Dim ph As Phase = where.Phase
            If remove_devices Then
                If _side_one(idx) Then
                    RemoveAllDevices(_internal_index(idx), ph, FeederSide.One)
                Else
                    RemoveAllDevices(_internal_index(idx), ph, FeederSide.Two)
                End If
            End If
            MyBase._Cut(where)
            If regrow Then Me.Regrow()
        End Sub



        ''' <summary>
        ''' The ways value always comes out even. Alternating boards add 2. On non-alternating
        ''' boards, side one counts from the first slot free for the switchboard phase. For example,
        ''' first free index 7 with _num 3 gives Floor(7/3)+1 = 3, so 6 ways. If no slot is free,
        ''' the search stops at Atoms.Length. _num must not be zero. Side two doubles one more than
        ''' the old value, so 5 becomes 12.
        ''' </summary>
        Protected Overrides Sub _increase_ways_value_internal(dbNode As db, _
                                                      oldWaysValue As Integer, _
                                                      ByRef newWaysValue As Integer, _
                                                      _switchboard As SwitchBoardOM, _
                                                      _side As FeederSide)

            If Internal.Alternating Then
                newWaysValue = oldWaysValue + 2
            Else
                If _side = FeederSide.One Then
                    Dim _ph As Phase = _switchboard.Phase
                    Dim _num As UInteger = _num_from_phase(Me.Phase)
                    Dim _ret As Double
                    'Here need to find the correct way in the group
                    'Either the first avalailable index from the begining
                    'or the first available index from the end
                    '*************************************************************
                    'The way -1 should be constructed
                    Dim _indx As Integer
                    For _indx = _indx To Me.Atoms.Length - 1
                        If _available_index(_indx, _ph) Then Exit For
                    Next
                    '**************************************************************************
                    _ret = Math.Floor(_indx / _num) + 1
                    newWaysValue = _ret * 2
                Else
                    newWaysValue = (oldWaysValue + 1) * 2
                End If
            End If
            dbNode.ways_value = newWaysValue
        End Sub

        ''' <summary>
        ''' Searches the switchboard's side for the first slot free for its phase and leaves _index
        ''' on it. An empty side runs no iterations. When nothing is free, the ways value is raised
        ''' and the search repeats, so recursion ends only once an increase frees a slot on that
        ''' side.
        ''' </summary>
        Protected Sub _find_available_index_for_switchboard(ByRef _index As Integer, _switchboard As SwitchBoardOM)
            Dim _sw_index As Integer = _switchboard.Supplies.IndexOf(Me)
            Dim _side As FeederSide = _side_from_switchboard(_switchboard)
            Dim _phase As Phase = _switchboard.Phase
            Dim _num As UInteger = _num_from_phase(_phase)
            Dim _rlt As Boolean = False
            If _side = FeederSide.One Then
                For _index = 0 To HalfLength() - 1
                    _rlt = _available_index(_index, _phase)
                    If _rlt Then Exit For
                Next
            Else
                For _index = HalfLength() To Me.Atoms.Length - 1
                    _rlt = _available_index(_index, _phase)
                    If _rlt Then Exit For
                Next
            End If
            If _rlt = False Then
                _increase_ways_value(_switchboard, _side)
                'We call recursively
                _find_available_index_for_switchboard(_index, _switchboard)
            End If
        End Sub

        Public Overrides Sub _create_position_for_switchboard(ByRef _index As Integer, _switchboard As SwitchBoardOM)
            _find_available_index_for_switchboard(_index, _switchboard)
        End Sub


        ''' <summary>
        ''' Side one passes True and side two False to _layout_dependents_internal. Empty slots are
        ''' skipped.
        ''' </summary>
        Protected Overrides Sub _layout_dependents()
            Dim _half_length As UInteger = HalfLength()
            Dim c As CircuitOM
            For i As Integer = 0 To _half_length - 1
                c = _circuit(i)
                If c Is Nothing Then Continue For
                _layout_dependents_internal(c, True)
            Next
            For i As Integer = _half_length To Me.Atoms.Length - 1
                c = _circuit(i)
                If c Is Nothing Then Continue For
                _layout_dependents_internal(c, False)
            Next
        End Sub
        ''' <summary>
        ''' NoLayoutDependents works once: when set, this call only clears it. Circuits that are not
        ''' LayoutOM get their figure placed in Internal's ECS for their side. A LayoutOM is
        ''' reoriented unless RetainOrientation is set, and that flag is also cleared after one
        ''' skipped use. Extensions are always reoriented. A db's stored matrix is used once, then
        ''' OrientationAvailable is cleared; otherwise _make_orientation_same runs, with True on
        ''' side two.
        ''' </summary>
        Protected Overrides Sub _ReorientateDependent(who As CircuitOM, idx As UInt32)
            If (Not who.NoLayoutDependents) Then
                If _side_one(idx) Then
                    If TryCast(who, LayoutOM) Is Nothing Then
                        who.LayoutDependentFigure(Me.Internal.ECSMatrix, FeederSide.One)
                    Else
                        If Not who.RetainOrientation Or Helper._is_extension(who) Then
                            If TypeOf who.TreeNode Is db Then
                                Dim _d As db = TryCast(who.TreeNode, db)
                                If _d.OrientationAvailable Then
                                    _make_orientation(who, _d._ecs_matrix)
                                    _d.OrientationAvailable = False
                                Else
                                    _make_orientation_same(who, False, False)
                                End If
                            Else
                                _make_orientation_same(who, False, False)
                            End If
                        Else
                            who.RetainOrientation = False
                        End If
                    End If
                    ' cd starts True for circuits on this layer or on no layer; the next line
                    ' widens it for copied circuits.
                    Dim cd As Boolean = (who.Layer Is Nothing OrElse who.Layer Is Me.Layer)
                    If Not cd AndAlso who.Copy AndAlso TypeOf who Is SwitchBoardOM = False Then cd = True
                    'IN case of copy
                    'ReceiverDependent applies to like objects in different layers
                    If cd Then who.LayoutDependentReceiver(T1)
                Else
                    If TryCast(who, LayoutOM) Is Nothing Then
                        who.LayoutDependentFigure(Me.Internal.ECSMatrix, FeederSide.Two)
                    Else
                        If Not who.RetainOrientation Or Helper._is_extension(who) Then
                            If TypeOf who.TreeNode Is db Then
                                Dim _d As db = TryCast(who.TreeNode, db)
                                If _d.OrientationAvailable Then
                                    _make_orientation(who, _d._ecs_matrix)
                                    _d.OrientationAvailable = False
                                Else
                                    _make_orientation_same(who, True, False)
                                End If
                            Else
                                _make_orientation_same(who, True, False)
                            End If
                        Else
                            who.RetainOrientation = False
                        End If
                    End If
                    Dim cd As Boolean = (who.Layer Is Nothing OrElse who.Layer Is Me.Layer)
                    If Not cd AndAlso who.Copy AndAlso TypeOf who Is SwitchBoardOM = False Then cd = True
                    'IN case of copy
                    'ReceiverDependent applies to like objects in different layers
                    If cd Then who.LayoutDependentReceiver(T2)
                End If
                ' Update runs after every reorientation path on either side.
                who.Update()
            Else
                who.NoLayoutDependents = False
            End If
        End Sub

        ''' <summary>
        ''' Base paging gets the group index. Internal paging gets the inner index, with offset 0 on
        ''' side one and HalfLength on side two.
        ''' </summary>
        Public Overrides Sub Page(circuit As CircuitOM, Optional force_layer As vdLayer = Nothing)
            Dim _index As Integer = _index_of_incl(circuit)
            Dim _inner_index As UInteger, _offset As UInteger
            _local_indexes(_index, _inner_index, _offset)
            MyBase.Page(circuit, _index, force_layer)
            Dim _half_length As UInteger = HalfLength()
            If _side_one(_index) Then
                MyBase._PageInternal(_inner_index, circuit, 0, FeederSide.One)
            Else
                MyBase._PageInternal(_inner_index, circuit, _half_length, FeederSide.Two)
            End If
        End Sub

        Public Overrides Sub Restore(circuit As CircuitOM)
            Dim _index As Integer = _index_of_incl(circuit)
            Dim _inner_index As UInteger, _offset As UInteger
            ' _offset stays 0 on side one because _local_indexes sets it only for side two.
            _local_indexes(_index, _inner_index, _offset)
            MyBase.Restore(circuit, _index)
            If _side_one(_index) Then
                _Restore(_inner_index, _offset, FeederSide.One)
            Else
                _Restore(_inner_index, _offset, FeederSide.Two)
            End If
        End Sub

        Public Overrides Sub Restore(index As UInteger)
            Dim circuit As CircuitOM = _circuit(index)
            Dim _inner_index As UInteger, _offset As UInteger
            _local_indexes(index, _inner_index, _offset)
            MyBase.Restore(circuit, index)
            If _side_one(index) Then
                _Restore(_inner_index, _offset, FeederSide.One)
            Else
                _Restore(_inner_index, _offset, FeederSide.Two)
            End If
        End Sub

        Public Overrides Sub Collapse(index As UInteger)
            Dim circuit As CircuitOM = _circuit(index)
            ' Phase is read before the base collapse.
            Dim _phase As Phase = circuit.Phase
            MyBase.Collapse(index)
            If _side_one(index) Then
                MyBase._CollapseInternal(_internal_index(index), _phase, FeederSide.One)
            Else
                MyBase._CollapseInternal(_internal_index(index), _phase, FeederSide.Two)
            End If
        End Sub
        Public Overrides Sub _CollapseNoLayout(ByVal index As UInteger)
            MyBase.Collapse(index)
            Dim circuit As CircuitOM = _circuit(index)
            Dim _phase As Phase = circuit.Phase
            If _side_one(index) Then
                MyBase._CollapseInternalNoLayout(_internal_index(index), _phase, FeederSide.One)
            Else
                MyBase._CollapseInternalNoLayout(_internal_index(index), _phase, FeederSide.Two)
            End If
        End Sub
        Public Overrides Sub Expand(index As UInteger)
            ' The base expand runs before the circuit and phase are read. _offset is 0 on side
            ' one.
            MyBase.Expand(index)
            Dim _inner_index As UInteger, _offset As UInteger
            _local_indexes(index, _inner_index, _offset)
            Dim circuit As CircuitOM = _circuit(index)
            Dim _phase As Phase = circuit.Phase
            If _side_one(index) Then
                MyBase._ExpandInternal(_inner_index, _phase, _offset, FeederSide.One)
            Else
                MyBase._ExpandInternal(_inner_index, _phase, _offset, FeederSide.Two)
            End If
        End Sub
        ''' <summary>
        ''' Rebuilds, for each dependent, the index it had before the resize. Side-one indexes do
        ''' not move. A side-two entry now at index n was at n - new half + old half: with an old
        ''' half of 4 and a new half of 6, index 7 was 5. Dependents receive the old index first,
        ''' then the new one. This needs _old_half_length still holding the stored value, so it must
        ''' run before _clear_containers_information.
        ''' </summary>
        Protected Sub _correct_downstream_index_information(_old_hl As UInteger)
            _check_undo()
            Dim _new_hl As UInteger = HalfLength()
            Dim _index As UInteger
            Dim _circuit As LayoutOM
            For Each info As PositionInformation In _position_information(False)
                _circuit = TryCast(info._circuit, LayoutOM)
                If _circuit Is Nothing Then Continue For
                _index = info._index
                If info._index >= _new_hl Then
                    _index -= _new_hl
                    _index += _old_hl
                End If
                _circuit._handle_change_of_index(Me, _index, info._index)
            Next
        End Sub
        ''' <summary>
        ''' Pre-op is needed only while no resize information is pending.
        ''' _clear_containers_information and _clear_devices_information set _old_half_length back
        ''' to Nothing at the end of post-op.
        ''' </summary>
        Protected Overrides Function _resize_pre_op_necessary() As Boolean
            If _old_half_length Is Nothing Then Return True
            Return False
        End Function

        Friend _first_half_atoms As Container(Of CircuitOM)
        Friend _second_half_atoms As Container(Of CircuitOM)
        Friend _first_half_managed_switchboards As Container(Of CircuitOM)
        Friend _second_half_managed_switchboards As Container(Of CircuitOM)
        Friend _first_half_all_switchboards As Container(Of CircuitOM)
        Friend _second_half_all_switchboards As Container(Of CircuitOM)
        Protected Sub _store_containers_information()
            _old_half_length = HalfLength()
            ' DirectCast requires Atoms, ManagedSwitchboards and AllSwitchboards all to be
            ' _ContainerPair; any other type throws InvalidCastException.
            _first_half_atoms = DirectCast(Atoms, _ContainerPair).First
            _second_half_atoms = DirectCast(Atoms, _ContainerPair).Second
            _first_half_managed_switchboards = DirectCast(ManagedSwitchboards, _ContainerPair).First
            _second_half_managed_switchboards = DirectCast(ManagedSwitchboards, _ContainerPair).Second
            _first_half_all_switchboards = DirectCast(AllSwitchboards, _ContainerPair).First
            _second_half_all_switchboards = DirectCast(AllSwitchboards, _ContainerPair).Second
        End Sub
        Protected Sub _clear_containers_information()
            ' Resetting _old_half_length to Nothing is what _resize_pre_op_necessary reads as no
            ' resize pending.
            _old_half_length = Nothing
            _first_half_atoms = Nothing
            _second_half_atoms = Nothing
            _first_half_managed_switchboards = Nothing
            _second_half_managed_switchboards = Nothing
            _first_half_all_switchboards = Nothing
            _second_half_all_switchboards = Nothing
        End Sub
        Friend _ptr_feeder As Object
        Protected Sub _store_devices_information()
            _old_half_length = HalfLength()
            ' Stores the old half length together with a clone of Internal.
            _ptr_feeder = Internal._clone()
        End Sub
        Protected Sub _clear_devices_information()
            _old_half_length = Nothing
            _ptr_feeder = Nothing
        End Sub
        ''' <summary>
        ''' Rewrites _new_container so that the first half fills slots 0 to hl-1 and the second half
        ''' starts at hl, where hl is HalfLength() at call time. Entries past hl in either half are
        ''' dropped, so shrinking discards the tail of each side. The _modules and _store arrays and
        ''' the count are captured before Clear, and the count is written back after it.
        ''' </summary>
        Protected Sub _keep_sided_arrangement(ByVal _first_half As Container(Of CircuitOM), ByVal _second_half As Container(Of CircuitOM), _new_container As Container(Of CircuitOM), Optional _set_coord As Boolean = False)
            _check_undo()
            Dim _old_hl As UInteger = HalfLength()
            Dim _mdls() = _new_container._modules
            Dim _strs() = _new_container._store
            Dim _cnt As UInteger = _new_container._count
            Dim _wc As WaysContainer(Of CircuitOM) = TryCast(_new_container, WaysContainer(Of CircuitOM))
            Dim _len As UInteger = _first_half.Length
            _new_container.Clear()
            _new_container._count = _cnt
            For i As Integer = 0 To Math.Min(_len, _old_hl) - 1
                _mdls(i) = _first_half._modules(i)
                _strs(i) = _first_half._store(i)
                If _set_coord Then
                    Dim _circuit = _strs(i)
                    If _circuit IsNot Nothing Then
                        ' The last coord entry is set to the slot the circuit now occupies. For
                        ' example, with hl 5 the item at second-half position 2 lands in slot 7
                        ' and gets 7.
                        Dim _arXX = DirectCast(_circuit.coord.Clone, IntRef())
                        _arXX(_arXX.Length - 1)._val = i
                        _circuit.coord_no_order = _arXX
                    End If
                End If
            Next
            _len = _second_half.Length
            For i As Integer = 0 To Math.Min(_len, _old_hl) - 1
                _mdls(i + _old_hl) = _second_half._modules(i)
                _strs(i + _old_hl) = _second_half._store(i)
                If _set_coord Then
                    Dim _circuit = _strs(i + _old_hl)
                    If _circuit IsNot Nothing Then
                        Dim _arXX = DirectCast(_circuit.coord.Clone, IntRef())
                        _arXX(_arXX.Length - 1)._val = i + _old_hl
                        _circuit.coord_no_order = _arXX
                    End If
                End If
            Next
            ' Only a WaysContainer keeps occupancy data, and that data no longer matches after
            ' slots are written directly.
            If _wc IsNot Nothing Then _wc._reset_occupied()
        End Sub
        Protected Sub _after_resized()
            _check_undo()
            _keep_sided_arrangement(_first_half_atoms, _second_half_atoms, Atoms, True)
            _keep_sided_arrangement(_first_half_managed_switchboards, _second_half_managed_switchboards, ManagedSwitchboards)
            _keep_sided_arrangement(_first_half_all_switchboards, _second_half_all_switchboards, AllSwitchboards)
        End Sub
        ''' <summary>
        ''' Order matters here. Containers are rebuilt first, then group coordinates and items below
        ''' are added again, then switchboard indexes are reset. Only after that are dependents told
        ''' their former indexes, which are computed from _old_half_length.
        ''' </summary>
        Protected Sub _resize_post_op_for_sided_arrangement()
            _after_resized()
            _add_group_coord_below(Nothing)
            _add_group_all_below()
            _reset_switchboards_indexes(True)

            'Particular to sided arrangement
            'The downstream index information of dependents need to be corrected
            '***************************************************************
            _correct_downstream_index_information(_old_half_length)
            '***************************************************************
        End Sub
        Protected Overridable Function _condition_for_sided_arrangement() As Boolean
            Return Internal.Alternating
        End Function
        ''' <summary>
        ''' MyBase runs first. The branch taken here must match the one _resize_pre_op took, because
        ''' each branch consumes the information that pre-op stored. _resize_pre_op tests
        ''' Internal.Alternating directly, so an override of _condition_for_sided_arrangement has to
        ''' agree with it. Regrow comes last, after the stored information is cleared.
        ''' </summary>
        Protected Overrides Sub _resize_post_op()
            'Operations relative to _move_devices while _remove_devices has been moved to _resize_pre_op
            _check_undo()
            MyBase._resize_post_op()

            If _condition_for_sided_arrangement() Then
                'With alterating values, we stil stack the downstream circuits one over the other
                '*******************************************************************************
                _resize_post_op_for_sided_arrangement()
            Else
                _move_devices()
                _clear_devices_information()
                _call_downstream_change_of_index_post_op()
                ReorientateDependents(False)
            End If
            '*******************************************************************************
            _clear_containers_information()
            'This will remove the group items below coordinates 
            'Regrow will add them on top of all_below objects
            Regrow()
        End Sub

        ''' <summary>
        ''' The old half length and both halves of every container are stored after the base pre-op.
        ''' Alternating boards also remove their items below the group, which Regrow in post-op adds
        ''' back. Non-alternating boards instead keep a clone of Internal.
        ''' </summary>
        Protected Overrides Sub _resize_pre_op()
            MyBase._resize_pre_op()
            _store_containers_information()
            If Internal.Alternating Then
                _remove_group_all_below()
            Else
                _store_devices_information()
            End If
        End Sub
        Protected Overrides Sub _resize_graphic(u As UInt32)
            'In the case of a non alternating arrangement, the resizing should be the same due to indexes reordering 
            Internal._resize(u)
            Internal._resize(u, FeederSide.Two)
        End Sub
        Protected Overrides Sub _resize_graphic_extended()
            _resize_graphic(HalfLength())
        End Sub
        ''' <summary>
        ''' Both sides are sized from HalfLength() rather than from u, then the post-op runs.
        ''' </summary>
        Protected Overrides Sub Resize(u As UInteger, _container As Container(Of CircuitOM))
            _resize_graphic(HalfLength())
            _resize_post_op()
        End Sub
        '********************************************************************************************************

        '********************************************************************************************************
        Public Overrides Sub ChangeOfKindHandler(circuit As CircuitOM, _old_phase As Phase)
            ' IndexOf must find the circuit. The phase change is applied to the internal slot on
            ' the circuit's side before spare handling.
            Dim _index As UInteger = Atoms.IndexOf(circuit)
            If Not _side_one(_index) Then
                ChangeOfPhase(_old_phase, circuit.Phase, _internal_index(_index), FeederSide.Two)
            Else
                ChangeOfPhase(_old_phase, circuit.Phase, _internal_index(_index), FeederSide.One)
            End If
            _handle_spare(circuit, _index)
        End Sub
        Public Overrides Sub ChangeOfPhaseHandler(circuit As CircuitOM, _old_phase As Phase)
            Dim _index As UInteger = Atoms.IndexOf(circuit)
            ' The reset check runs before the phase change. Other pages are notified only when the
            ' circuit has a Group.
            MyBase._check_reset(_index)
            If Not _side_one(_index) Then
                ChangeOfPhase(_old_phase, circuit.Phase, _internal_index(_index), FeederSide.Two)
            Else
                ChangeOfPhase(_old_phase, circuit.Phase, _internal_index(_index), FeederSide.One)
            End If
            If circuit.Group IsNot Nothing Then circuit.Group._notify_other_pages()
        End Sub
        '********************************************************************************************************

        '********************************************************************************************************
        '****A.2.Installation
        '---A.2.1.Delegate layout(indexed) methods 
        '------Indexed
        Public Overloads Overridable Sub InstallDevice(device As Device, index As UInteger)
            Dim u_ As UInteger = HalfLength()
            If _side_one(index) Then
                MyBase.InstallDevice(device, _internal_index(index), 0, FeederSide.One)
            Else
                MyBase.InstallDevice(device, _internal_index(index), 1, FeederSide.One)
            End If
        End Sub
        Public Overloads Overridable Sub InstallCPD(ByVal device As Device, ByVal index As UInteger)
            'The protective device is only installed once
            'Below we select the only side pointed to by the _indexes
            Dim _inner_index As UInteger, _offset As UInteger
            _local_indexes(index, _inner_index, _offset)
            If _side_one(index) Then
                MyBase.InstallCPD(device, _inner_index, FeederSide.One, _offset)
            Else
                MyBase.InstallCPD(device, _inner_index, FeederSide.Two, _offset)
            End If
        End Sub
        Public Overloads Overridable Sub InstallRCD(ByVal device As Device, ByVal index As UInteger)
            Dim _inner_index As UInteger, _offset As UInteger
            ' _offset is 0 on side one and HalfLength on side two.
            _local_indexes(index, _inner_index, _offset)
            If _side_one(index) Then
                MyBase.InstallRCD(device, _inner_index, FeederSide.One, _offset)
            Else
                MyBase.InstallRCD(device, _inner_index, FeederSide.Two, _offset)
            End If
        End Sub
        Public Overloads Overridable Sub InstallExternalDevice(ByVal device As Device, ByVal index As UInteger)
            Dim _inner_index As UInteger, _offset As UInteger
            _local_indexes(index, _inner_index, _offset)
            If _side_one(index) Then
                MyBase.InstallExternalDevice(device, _inner_index, FeederSide.One, _offset)
            Else
                MyBase.InstallExternalDevice(device, _inner_index, FeederSide.Two, _offset)
            End If
        End Sub
        Public Overloads Overridable Sub InstallDeviceAt(ByVal device As Device, ByVal index As UInteger, ByVal lindex As UInteger)
            Dim _inner_index As UInteger, _offset As UInteger
            _local_indexes(index, _inner_index, _offset)
            If _side_one(index) Then
                MyBase.InstallDeviceAt(device, _inner_index, lindex, _offset, FeederSide.One)
            Else
                MyBase.InstallDeviceAt(device, _inner_index, lindex, _offset, FeederSide.Two)
            End If
        End Sub

        Public Overloads Overridable Sub InstallExternalDeviceAt(ByVal device As Device, ByVal index As UInteger, ByVal lindex As UInteger)
            Dim _inner_index As UInteger, _offset As UInteger
            _local_indexes(index, _inner_index, _offset)
            If _side_one(index) Then
                MyBase.InstallExternalDeviceAt(device, _inner_index, lindex, FeederSide.One, _offset)
            Else
                MyBase.InstallExternalDeviceAt(device, _inner_index, lindex, FeederSide.Two, _offset)
            End If
        End Sub

        Public Overloads Overridable Sub RemoveDeviceAt(ByVal index As UInteger, ByVal lindex As UInteger)
            Dim _inner_index As UInteger, _offset As UInteger
            _local_indexes(index, _inner_index, _offset)
            If _side_one(index) Then
                MyBase.RemoveDeviceAt(_inner_index, lindex, _offset, FeederSide.One)
            Else
                MyBase.RemoveDeviceAt(_inner_index, lindex, _offset, FeederSide.Two)
            End If
        End Sub

        Public Overloads Overridable Sub RemoveExternalDeviceAt(ByVal index As UInteger, ByVal lindex As UInteger)
            Dim _inner_index As UInteger, _offset As UInteger
            _local_indexes(index, _inner_index, _offset)
            If _side_one(index) Then
                MyBase.RemoveExternalDeviceAt(_inner_index, lindex, FeederSide.One, 0)
            Else
                MyBase.RemoveExternalDeviceAt(_inner_index, lindex, FeederSide.Two, _offset)
            End If
        End Sub

        Public Overloads Overridable Sub RemoveCPD(ByVal index As UInteger, ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            Dim _inner_index As UInteger, _offset As UInteger
            _local_indexes(index, _inner_index, _offset)
            If _side_one(index) Then
                MyBase.RemoveCPD(_inner_index, lindex, FeederSide.One, _offset, _label_properties)
            Else
                MyBase.RemoveCPD(_inner_index, lindex, FeederSide.Two, _offset, _label_properties)
            End If
        End Sub

        Public Overloads Overridable Sub RemoveRCD(ByVal index As UInteger, ByRef lindex As Object)
            Dim _inner_index As UInteger, _offset As UInteger
            _local_indexes(index, _inner_index, _offset)
            If _side_one(index) Then
                MyBase.RemoveRCD(_inner_index, lindex, FeederSide.One, _offset, Nothing)
            Else
                MyBase.RemoveRCD(_inner_index, lindex, FeederSide.Two, _offset, Nothing)
            End If
        End Sub
        '-----C.A.2-Delegate from ISourceToGroup
        '------non Indexed methods
        Public Overloads Overridable Sub InstallDevice(device As Device, _grip_selection As Object())
            ' _grip_selection holds the group index at position 1 and, for the At variants, a
            ' second index at position 2. Both are converted to UInteger at run time.
            Dim index As UInteger = _grip_selection(1)
            Dim _inner_index As UInteger, _offset As UInteger
            _local_indexes(index, _inner_index, _offset)
            If _side_one(index) Then
                MyBase.InstallDevice(device, _inner_index, _offset, FeederSide.One)
            Else
                MyBase.InstallDevice(device, _inner_index, _offset, FeederSide.Two)
            End If
        End Sub
        Public Overloads Overridable Sub InstallExternalDevice(device As Device, _grip_selection As Object())
            Dim index As UInteger = _grip_selection(1)
            Dim _inner_index As UInteger, _offset As UInteger
            _local_indexes(index, _inner_index, _offset)
            If _side_one(index) Then
                MyBase.InstallExternalDevice(device, _inner_index, FeederSide.One, _offset)
            Else
                MyBase.InstallExternalDevice(device, _inner_index, FeederSide.Two, _offset)
            End If
        End Sub
        Public Overloads Overridable Sub InstallDeviceAt(device As Device, _grip_selection As Object())
            Dim index As UInteger = _grip_selection(1)
            Dim index_l As UInteger = _grip_selection(2)
            Dim _inner_index As UInteger, _offset As UInteger
            _local_indexes(index, _inner_index, _offset)
            If _side_one(index) Then
                MyBase.InstallDeviceAt(device, _inner_index, index_l, _offset, FeederSide.One)
            Else
                MyBase.InstallDeviceAt(device, _inner_index, index_l, _offset, FeederSide.Two)
            End If
        End Sub

        Public Overloads Overridable Sub InstallExternalDeviceAt(device As Device, _grip_selection As Object())
            Dim index As UInteger = _grip_selection(1)
            Dim index_l As UInteger = _grip_selection(2)
            Dim _inner_index As UInteger, _offset As UInteger
            _local_indexes(index, _inner_index, _offset)
            If _side_one(index) Then
                MyBase.InstallExternalDeviceAt(device, _inner_index, index_l, FeederSide.One, _offset)
            Else
                MyBase.InstallExternalDeviceAt(device, _inner_index, index_l, FeederSide.Two, _offset)
            End If
        End Sub

        Public Overloads Overridable Sub RemoveDeviceAt(_grip_selection As Object())
            Dim index As UInteger = _grip_selection(1)
            Dim index_l As UInteger = _grip_selection(2)
            Dim _inner_index As UInteger, _offset As UInteger
            _local_indexes(index, _inner_index, _offset)
            If _side_one(index) Then
                MyBase.RemoveDeviceAt(_inner_index, index_l, _offset, FeederSide.One)
            Else
                MyBase.RemoveDeviceAt(_inner_index, index_l, _offset, FeederSide.Two)
            End If
        End Sub

        Public Overloads Overridable Sub RemoveExternalDeviceAt(_grip_selection As Object())
            Dim index As UInteger = _grip_selection(1)
            Dim index_l As UInteger = _grip_selection(2)
            Dim _inner_index As UInteger, _offset As UInteger
            _local_indexes(index, _inner_index, _offset)
            If _side_one(index) Then
                MyBase.RemoveExternalDeviceAt(_inner_index, index_l, FeederSide.One, _offset)
            Else
                MyBase.RemoveExternalDeviceAt(_inner_index, index_l, FeederSide.Two, _offset)
            End If
        End Sub
        Public Overrides Function clone() As PelmeRa.Primitives.ExposedOM
            Return New ExtendedSourceToGroupPair(Of SourceType, ContainerType)(Me)
        End Function
        Public Overrides Function clone_no_children() As PelmeRa.Primitives.ExposedLayoutOM
            Return New ExtendedSourceToGroupPair(Of SourceType, ContainerType)(Me, InitializationMethod.Normal)
        End Function


        ''' <summary>
        ''' Find the box covering all bounding boxes
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function _box_with_final_circuits_internal(ByVal _atoms As IEnumerable(Of CircuitOM), ByVal side As FeederSide) As Box
            Dim _new_box As New Box
            ' Starts from the side's box in Internal and grows it by the final circuits.
            _new_box.AddBox(Internal._BigBoxQ(side))
            _final_circuits_to_layout_box(_new_box)
            Return _new_box
        End Function
        Protected Overridable Function _obtain_atoms_extended_side_one() As IEnumerable(Of CircuitOM)
            Return _obtain_atoms_extended_internal(FirstHalf, FirstHalfSwitchboards)
        End Function
        Protected Overridable Function _obtain_atoms_extended_side_two() As IEnumerable(Of CircuitOM)
            Return _obtain_atoms_extended_internal(SecondHalf, SecondHalfSwitchboards)
        End Function
        Protected Overridable Function _box_with_final_circuits_side_one() As Box
            Return _box_with_final_circuits_internal(_obtain_atoms_extended_side_one, FeederSide.One)
        End Function
        Protected Overridable Function _box_with_final_circuits_side_two() As Box
            Return _box_with_final_circuits_internal(_obtain_atoms_extended_side_two, FeederSide.Two)
        End Function

        Public Overrides Sub LayoutFinalCircuit(circuit As CircuitOM, Optional _handle_adjustment As Boolean = True)
            ' In compacted mode, only circuits with _forced_display are laid out. The steps run in
            ' this order: place the circuit, redraw that side's final conductors, adjust the
            ' side's dbs and redraw their group and switchboard conductors, then _clean_up.
            ' IndexOf must find the circuit.
            If Not CompactedMode OrElse circuit._forced_display Then
                Dim idx As Integer = Atoms.IndexOf(circuit)
                If _side_one(idx) Then
                    Dim _atoms As IEnumerable(Of CircuitOM) = _obtain_atoms_extended_side_one()
                    _layout_final_circuit_side_one(circuit, idx)
                    _draw_conductors_final_circuits(Me.FirstHalf, Me.FirstHalfSwitchboards, AddressOf _pdraw_conductor, False)
                    _handle_adjustment_dbs_side_one()
                    _clean_up()
                    'Multiple operations triggered for on chain during Sided arrangement
                    'In particular clean_up changes the orientation which explaines _handle_adjustmend
                Else
                    Dim _atoms As IEnumerable(Of CircuitOM) = _obtain_atoms_extended_side_two()
                    _layout_final_circuit_side_two(circuit, idx)
                    _draw_conductors_final_circuits(Me.SecondHalf, Me.SecondHalfSwitchboards, AddressOf _pdraw_conductor_b, False)
                    _handle_adjustment_dbs_side_two()
                    _clean_up()
                End If
            End If
        End Sub
        Public Overloads Overrides Sub LayoutFinalCircuit(circuit As CircuitOM, index As UInteger, Optional _handle_adjustment As Boolean = True)

            'In case the compacted mode is true. than only greedy circuit should be drawn
            '****************************************************************************
            If Not CompactedMode OrElse circuit._forced_display Then
                ' Same order as the overload above, with the side taken from index.
                If _side_one(index) Then
                    Dim _atoms As IEnumerable(Of CircuitOM) = _obtain_atoms_extended_side_one()
                    _layout_final_circuit_side_one(circuit, index)
                    _draw_conductors_final_circuits(Me.FirstHalf, Me.FirstHalfSwitchboards, AddressOf _pdraw_conductor, False)
                    _handle_adjustment_dbs_side_one()
                    _clean_up()
                Else
                    Dim _atoms As IEnumerable(Of CircuitOM) = _obtain_atoms_extended_side_two()
                    _layout_final_circuit_side_two(circuit, index)
                    _draw_conductors_final_circuits(Me.SecondHalf, Me.SecondHalfSwitchboards, AddressOf _pdraw_conductor_b, False)
                    _handle_adjustment_dbs_side_two()
                    _clean_up()
                End If
            End If
        End Sub


        Public Overrides Sub LayoutDistributionCircuit(circuit As CircuitOM)
            ' Lays out every distribution circuit on the circuit's side, not just this one.
            ' _index_of_incl must find the circuit.
            Dim idx As Integer = _index_of_incl(circuit)
            If _side_one(idx) Then
                _layout_distribution_circuits_side_one()
            Else
                _layout_distribution_circuits_side_two()
            End If
        End Sub
        Public Overloads Overrides Sub LayoutDistributionCircuit(circuit As CircuitOM, index As UInteger)
            If _side_one(index) Then
                _layout_distribution_circuits_side_one()
            Else
                _layout_distribution_circuits_side_two()
            End If
        End Sub

        Public Overrides Sub LayoutFinalCircuitFromExtensionBoard(circuit As CircuitOM, index As UInteger, _extension_board As PelmeRa.Primitives.LayoutOM, _extension_index As UInteger, Optional _handle_adjustment As Boolean = True)
            '***************************************************************************
            'We distinguish whether we are side one or side two
            'Due to the particularity, we copy here a simplified version of the Basic case
            'As it seems that basic case approach for drawing conductors. first draw and then address differences would 
            'not work for the timebeing
            'This is due to the fact that the table containing the triplets is not referred to during affichage
            '***********************************************************
            Dim _atoms As IEnumerable(Of CircuitOM)
            ' The side comes from the extension board's index, not from index.
            If _side_one(_extension_index) Then
                _atoms = _obtain_atoms_extended_side_one()
                _playout_final_circuit_extension_board(_atoms, circuit, index, _extension_board.Internal, Me.fpX, Me.fpY,
                                                          Internal._BigBoxQ(FeederSide.One))
                _draw_conductors_final_circuits(Me.FirstHalf, Me.FirstHalfSwitchboards, AddressOf _pdraw_conductor, False)
                _handle_adjustment_dbs_side_one()
                _clean_up()
            Else
                _atoms = _obtain_atoms_extended_side_two()
                _playout_final_circuit_extension_board_b(_atoms, circuit, index, _extension_board.Internal, Me.fpX, Me.fpY,
                                                          Internal._BigBoxQ(FeederSide.Two))
                _draw_conductors_final_circuits(Me.SecondHalf, Me.SecondHalfSwitchboards, AddressOf _pdraw_conductor_b, False)
                _handle_adjustment_dbs_side_two()
                _clean_up()
            End If
        End Sub

        Public Overrides Sub LayoutDistributionCircuitFromExtensionBoard(circuit As CircuitOM, index As UInteger, _extension_board As PelmeRa.Primitives.LayoutOM, _extension_index As UInteger)
            If _side_one(_extension_index) Then
                _layout_distribution_circuits_side_one()
            Else
                _layout_distribution_circuits_side_two()
            End If
        End Sub
        Public Overridable Sub _layout_final_circuit_side_one(circuit As CircuitOM, index As UInteger)
            _playout_final_circuit_extension_board(_obtain_atoms_extended_side_one, circuit, index, Internal, Me.fpX, Me.fpY,
                                          Internal._BigBoxQ(FeederSide.One))
        End Sub
        Public Overridable Sub _layout_final_circuit_side_two(circuit As CircuitOM, index As UInteger)
            ' index is reduced to its internal slot before reaching the side-two layout.
            _playout_final_circuit_extension_board_b(_obtain_atoms_extended_side_two, circuit, _internal_index(index), Internal, Me.fpX, Me.fpY,
                                          Internal._BigBoxQ(FeederSide.Two))
        End Sub
        Public Sub _layout_distribution_circuits_side_one()
            Dim _triplets As List(Of Triplet) = Nothing
            Dim _managed_dbs As IEnumerable(Of CircuitOM)
            _managed_dbs = _obtain_managed_dbs(_triplets, FeederSide.One)
            ' Dbs are laid out within the box that includes final circuits, then filtered, then
            ' their group conductors are drawn with the switchboard padding.
            _playout_distribution_circuits_auto_mode_extension_board(_managed_dbs, Internal, _box_with_final_circuits_side_one, Me.pX, Me.pY)
            _filter_managed_dbs(_managed_dbs, _triplets)
            _pdraw_conductors_groups_auto_mode(Me, _managed_dbs, _triplets, Me.pX, Me.pY, switchboards_pX, switchboards_pY)
        End Sub
        Public Sub _layout_distribution_circuits_side_two()
            Dim _triplets As List(Of Triplet) = Nothing
            Dim _managed_dbs As IEnumerable(Of CircuitOM)
            _managed_dbs = _obtain_managed_dbs(_triplets, FeederSide.Two)
            _playout_distribution_circuits_auto_mode_extension_board_b(_managed_dbs, Internal, _box_with_final_circuits_side_two, Me.pX, Me.pY)
            _filter_managed_dbs(_managed_dbs, _triplets)
            _pdraw_conductors_groups_auto_mode_b(Me, _managed_dbs, _triplets, Me.pX, Me.pY, switchboards_pX, switchboards_pY)
        End Sub
        Public Sub _layout_conductor_side_one(circuit As CircuitOM)
            _pdraw_conductor(FirstHalf, Internal, circuit)
        End Sub
        Public Sub _layout_conductor_side_two(circuit As CircuitOM)
            _pdraw_conductor_b(SecondHalf, Internal, circuit)
        End Sub

        Private Sub _layout_distribution_circuit_conductors_internal(_managed_dbs As IEnumerable(Of CircuitOM), _pdraw_conductors As _draw_conductor_groups_auto_mode_delegate, pX As Double, pY As Double)

        End Sub
        Public Sub _layout_distribution_circuit_conductors_side_one()

        End Sub
        Public Sub _layout_distribution_circuit_conductors_side_two()

        End Sub

        ''' <summary>
        ''' Delegate implementation part of the <paramref name="Layout">Layout function</paramref>. As the Layout alorithm is not the same for final
        ''' circuits or distribution circuits in case of extension board for example, it is good to split the work of layouting.
        ''' side one
        ''' </summary>
        ''' <remarks></remarks>
        Protected Overridable Sub _layout_side_one(_final_circuits As Boolean)
            Dim _triplets As List(Of Triplet) = Nothing
            Dim _managed_dbs As IEnumerable(Of CircuitOM)
            _managed_dbs = _obtain_managed_dbs(_triplets, FeederSide.One)
            If _final_circuits Then
                _do_layout_internal(_managed_dbs, _triplets, FirstHalf, FirstHalfSwitchboards, AddressOf Me._playout_final_circuits_extension_board, AddressOf _palign_final_circuits, AddressOf _pdraw_conductor,
                                                                   AddressOf Me._playout_distribution_circuits_auto_mode_extension_board, AddressOf Me._pdraw_conductors_groups_auto_mode, FeederSide.One)
            Else
                _do_layout_internal(_managed_dbs, _triplets, AddressOf Me._playout_distribution_circuits_auto_mode_extension_board, AddressOf Me._pdraw_conductors_groups_auto_mode, FeederSide.One)
            End If
        End Sub

        ''' <summary>
        ''' Delegate implementation part of the <paramref name="Layout">Layout function</paramref>. As the Layout alorithm is not the same for final
        ''' circuits or distribution circuits in case of extension board for example, it is good to split the work of layouting.
        ''' side two
        ''' </summary>
        ''' <remarks></remarks>
        Protected Overridable Sub _layout_side_two(_final_circuits As Boolean)
            Dim _triplets As List(Of Triplet) = Nothing
            Dim _managed_dbs As IEnumerable(Of CircuitOM)
            _managed_dbs = _obtain_managed_dbs(_triplets, FeederSide.Two)
            If _final_circuits Then
                _do_layout_internal(_managed_dbs, _triplets, SecondHalf, SecondHalfSwitchboards, AddressOf Me._playout_final_circuits_extension_board_b, AddressOf _palign_final_circuits_b, AddressOf _pdraw_conductor_b,
                                                                   AddressOf Me._playout_distribution_circuits_auto_mode_extension_board_b, AddressOf Me._pdraw_conductors_groups_auto_mode_b, FeederSide.Two)
            Else
                _do_layout_internal(_managed_dbs, _triplets, AddressOf Me._playout_distribution_circuits_auto_mode_extension_board_b, AddressOf Me._pdraw_conductors_groups_auto_mode_b, FeederSide.Two)
            End If
        End Sub

        Public Overrides Sub Layout(Optional _final_circuits As Boolean = True)
            Dim _triplets1 As List(Of Triplet) = Nothing
            Dim _triplets2 As List(Of Triplet) = Nothing
            Dim _managed_dbs_one As IEnumerable(Of CircuitOM)
            Dim _managed_dbs_two As IEnumerable(Of CircuitOM)
            _managed_dbs_one = _obtain_managed_dbs(_triplets1, FeederSide.One)
            _managed_dbs_two = _obtain_managed_dbs(_triplets2, FeederSide.Two)
            If _final_circuits Then
                ' Step one runs on both sides before step two runs on either, so step two on each
                ' side sees both sides already through step one.
                _do_layout_step_one(_managed_dbs_one, _triplets1, FirstHalf, FirstHalfSwitchboards, AddressOf Me._playout_final_circuits_extension_board, AddressOf _palign_final_circuits, AddressOf _pdraw_conductor,
                                                                       AddressOf Me._playout_distribution_circuits_auto_mode_extension_board, AddressOf Me._pdraw_conductors_groups_auto_mode, FeederSide.One)
                _do_layout_step_one(_managed_dbs_two, _triplets2, SecondHalf, SecondHalfSwitchboards, AddressOf Me._playout_final_circuits_extension_board_b, AddressOf _palign_final_circuits_b, AddressOf _pdraw_conductor_b,
                                                                       AddressOf Me._playout_distribution_circuits_auto_mode_extension_board_b, AddressOf Me._pdraw_conductors_groups_auto_mode_b, FeederSide.Two)

                _do_layout_step_two(_managed_dbs_one, _triplets1, FirstHalf, FirstHalfSwitchboards, AddressOf Me._playout_final_circuits_extension_board, AddressOf _palign_final_circuits, AddressOf _pdraw_conductor,
                                                                       AddressOf Me._playout_distribution_circuits_auto_mode_extension_board, AddressOf Me._pdraw_conductors_groups_auto_mode, FeederSide.One)
                _do_layout_step_two(_managed_dbs_two, _triplets2, SecondHalf, SecondHalfSwitchboards, AddressOf Me._playout_final_circuits_extension_board_b, AddressOf _palign_final_circuits_b, AddressOf _pdraw_conductor_b,
                                                                       AddressOf Me._playout_distribution_circuits_auto_mode_extension_board_b, AddressOf Me._pdraw_conductors_groups_auto_mode_b, FeederSide.Two)

            Else
                ' Without final circuits, only distribution circuits are laid out on each side.
                _do_layout_internal(_managed_dbs_one, _triplets1, AddressOf Me._playout_distribution_circuits_auto_mode_extension_board, AddressOf Me._pdraw_conductors_groups_auto_mode, FeederSide.One)
                _do_layout_internal(_managed_dbs_two, _triplets2, AddressOf Me._playout_distribution_circuits_auto_mode_extension_board_b, AddressOf Me._pdraw_conductors_groups_auto_mode_b, FeederSide.Two)
            End If
        End Sub
        Public Overrides Sub Layout(_side As FeederSide, Optional _final_circuits As Boolean = True)
            If _side = FeederSide.One Then
                _layout_side_one(_final_circuits)
            Else
                _layout_side_two(_final_circuits)
            End If
        End Sub

        Private Sub _draw_conductors_managed_sbs_internal(u As Integer, l As Integer)
            Dim sb As SwitchBoardOM
            ' The range is inclusive. On an empty side, HalfLength()-1 becomes -1 and the loop
            ' runs zero times. CType needs every non-null entry to be a SwitchBoardOM.
            For i As Integer = u To l
                sb = CType(Me.AllSwitchboards(i), SwitchBoardOM)
                If sb Is Nothing Then Continue For
                sb.ActiveSwitchboard.RaiseDrawConductor()
                'We need to redraw the connections of it because of negligence in updating the layout code (Marker06062016)
                '******************************************************************************************************************

                'we need to draw conductor of connected switchboards, given the fact that the internal mechanisims are not up to date.
                'DrawConductor (in the case of extension in order to high light connections) place down conductors of some managed switchboards
                'this is probably due to the fact of geometry switch of Internal object.
                '*************************************************************************************
            Next
        End Sub
        Private Sub _draw_conductors_managed_sbs_side_one()
            _draw_conductors_managed_sbs_internal(0, HalfLength() - 1)
        End Sub
        Private Sub _draw_conductors_managed_sbs_side_two()
            _draw_conductors_managed_sbs_internal(HalfLength(), AllSwitchboards.Length - 1)
        End Sub

        Private Sub _handle_adjustment_dbs_side_one()
            Dim _triplets As List(Of Triplet) = Nothing
            Dim _managed_dbs As IEnumerable(Of CircuitOM)
            _managed_dbs = _obtain_managed_dbs(_triplets, FeederSide.One)
            ' Unlike the distribution layout, dbs are filtered before adjustment. Adjustment is
            ' followed by group conductors and then managed switchboard conductors.
            _filter_managed_dbs(_managed_dbs, _triplets)
            _phandle_adjustment(_managed_dbs, _box_with_final_circuits_side_one, Me.pX, Me.pY)
            _pdraw_conductors_groups_auto_mode(Me, _managed_dbs, _triplets, Me.pX, Me.pY, switchboards_pX, switchboards_pY)
            _draw_conductors_managed_sbs_side_one()
        End Sub
        Private Sub _handle_adjustment_dbs_side_two()
            Dim _triplets As List(Of Triplet) = Nothing
            Dim _managed_dbs As IEnumerable(Of CircuitOM)
            _managed_dbs = _obtain_managed_dbs(_triplets, FeederSide.Two)
            _filter_managed_dbs(_managed_dbs, _triplets)
            _phandle_adjustment_b(_managed_dbs, _box_with_final_circuits_side_two, Me.pX, Me.pY)
            _pdraw_conductors_groups_auto_mode_b(Me, _managed_dbs, _triplets, Me.pX, Me.pY, switchboards_pX, switchboards_pY)
            _draw_conductors_managed_sbs_side_two()
        End Sub

        Private Sub _draw_conductors_final_circuits_side_one(_final_circuits As IEnumerable(Of CircuitOM))
            For Each circuit As CircuitOM In _final_circuits
                _pdraw_conductor(_final_circuits, Internal, circuit)
            Next
        End Sub
        Private Sub _draw_conductors_final_circuits_side_two(_final_circuits As IEnumerable(Of CircuitOM))
            For Each circuit As CircuitOM In _final_circuits
                _pdraw_conductor_b(_final_circuits, Internal, circuit)
            Next
        End Sub


        Public Overrides Sub _HandleAdjustmentDistributionCircuits(Optional _side As FeederSide = FeederSide.One)
            ' Adjustment alone is used only while the last layout padding equals pX exactly. Any
            ' change of padding reruns the full layout.
            If Me.LastLayoutPadding = Me.pX Then
                If _side = FeederSide.One Then
                    _handle_adjustment_dbs_side_one()
                Else
                    _handle_adjustment_dbs_side_two()
                End If
            Else
                _RunLayout(True)
            End If
        End Sub
        Public Overrides Sub _HandleAdjustment(Optional _side As FeederSide = FeederSide.One)

            If Me.LastLayoutPadding = Me.pX Then
                If _side = FeederSide.One Then
                    Dim _atoms As IEnumerable(Of CircuitOM) = _obtain_atoms_extended_side_one()
                    '******************************************************************************************************
                    'When A side one''-circuit'(i.e. a vertical one) ends with a change of orientation
                    'Then (this is seems to be a design flow in basic layout but not on Sided arrangements, 
                    'where some vertical circuits could have their orientation changed durig the editions)
                    'there is a possibility that the lowest extensions(<=1) of this change go beyond the point
                    'delimiting side one circuints from side two ones (i.e. it crosses the line y=Math.Floor(HalfLength()-1)*pY,
                    'The way the extensions are ordeded during extension DBvm of the underlinig source module and during the
                    'placemnet of the objets is that the first extension has smaller Y and the last one have bigger Y
                    ' 
                    'Mark(16102014) 
                    '********************************************************************************************************

                    'We need to replace extensions and align circuits
                    '*******************************************************************************************************
                    'We need to remove extension as the _obtain_atoms_extededside_one() is recycled
                    Internal._replace_extensions()
                    _palign_final_circuits(_atoms, Internal)
                    '********************************************************************************************************
                    _draw_conductors_final_circuits(FirstHalf, FirstHalfSwitchboards, AddressOf _pdraw_conductor, False)
                    _handle_adjustment_dbs_side_one()
                Else
                    Dim _atoms As IEnumerable(Of CircuitOM) = _obtain_atoms_extended_side_two()
                    'We need to remove extension as the _obtain_atoms_extededside_one() is recycled
                    Internal._replace_extensions(FeederSide.Two)

                    _palign_final_circuits_b(_atoms, Internal)
                    _draw_conductors_final_circuits(SecondHalf, SecondHalfSwitchboards, AddressOf _pdraw_conductor_b, False)
                    _handle_adjustment_dbs_side_two()
                End If
            Else
                _RunLayout(True)
            End If
        End Sub
        '********************************************************************************************************

        Public Overrides Sub DrawConductor(who As CircuitOM)
            ' IndexOf goes into a UInteger, so who must be in Atoms.
            Dim idx As UInteger = Atoms.IndexOf(who)
            If _side_one(idx) Then
                _pdraw_conductor(FirstHalf, Internal, who)
            Else
                _pdraw_conductor_b(SecondHalf, Internal, who)
            End If
        End Sub
        Public Overrides Sub DrawConductorGroups(who As CircuitOM)
            ' Extensions and circuits not found in this group are ignored.
            If Helper._is_extension(who) Then Return
            Dim _pairs As List(Of Algo.Triplet)
            Dim _index As Integer = _index_of(who)
            If _index < 0 Then
                Return
            End If
            Dim _managed_dbs As IEnumerable(Of CircuitOM)
            If _side_one(_index) Then
                _managed_dbs = _obtain_managed_dbs(_pairs, FeederSide.One)
                _pdraw_conductor_groups(_managed_dbs, Me, Me, Me.pX, Me.pY, who)
            Else
                _managed_dbs = _obtain_managed_dbs(_pairs, FeederSide.Two)
                _pdraw_conductor_groups_b(_managed_dbs, Me, Me, Me.pX, Me.pY, who)
            End If
        End Sub
        Public Overrides Sub DrawConductorGroupsAutoMode(who As CircuitOM)
            If who.UndergoingReplacement Then
                DrawConductorGroups(who)
                Return
            End If
            If Helper._is_extension(who) Then Return
            Dim _index As Integer = _index_of(who)
            Dim d As CircuitOM = who
            ' Climbs the Group chain until an ancestor is found in this group. who, or one of its
            ' groups, must be here, as the loop has no other exit.
            While _index = -1
                _index = _index_of(d.Group)
                d = d.Group
            End While

            Dim _pairs As List(Of Triplet)
            Dim _managed_dbs As IEnumerable(Of CircuitOM)
            If _side_one(_index) Then
                _managed_dbs = _obtain_managed_dbs(_pairs, FeederSide.One)
                _filter_managed_dbs(_managed_dbs, _pairs)
                _pdraw_conductors_groups_auto_mode(Me, _managed_dbs, _pairs, Me.pX, Me.pY, switchboards_pX, switchboards_pY)
            Else
                _managed_dbs = _obtain_managed_dbs(_pairs, FeederSide.Two)
                _filter_managed_dbs(_managed_dbs, _pairs)
                _pdraw_conductors_groups_auto_mode_b(Me, _managed_dbs, _pairs, Me.pX, Me.pY, switchboards_pX, switchboards_pY)
            End If
        End Sub
        Public Overrides Function _obtain_all_dbs_for_supply_side_padding(Optional _side As FeederSide = FeederSide.One) As List(Of CircuitOM)
            If _side = FeederSide.One Then
                ' Side one covers [0, HalfLength) and side two covers [HalfLength, Atoms.Length).
                Return _obtain_all_dbs_for_supply_side_padding_internal(0, HalfLength)
            Else
                Return (_obtain_all_dbs_for_supply_side_padding_internal(HalfLength, Atoms.Length))
            End If
        End Function
        Public Overridable Overloads Function _obtain_all_dbs(Optional _side As FeederSide = FeederSide.One) As IEnumerable(Of CircuitOM)
            If _side = FeederSide.One Then
                Return _obtain_all_dbs_internal(0, HalfLength)
            Else
                Return _obtain_all_dbs_internal(HalfLength, Atoms.Length)
            End If
        End Function
        Public Overrides Function _obtain_managed_dbs(ByRef _pairs As List(Of Triplet), Optional _side As FeederSide = FeederSide.One, Optional _inclusive As Boolean = False) As IEnumerable(Of CircuitOM)
            Dim _atoms As Object, _switchboards As Object, _se As UInteger
            If _side = FeederSide.One Then
                _atoms = FirstHalf()
                _switchboards = FirstHalfSwitchboards()
            Else
                _atoms = SecondHalf()
                _switchboards = SecondHalfSwitchboards()
                ' _se is the start offset of the half: 0 on side one, HalfLength on side two.
                _se = HalfLength()
            End If
            Return MyBase._obtain_managed_dbs(_atoms, _switchboards, _pairs, _inclusive, _se)
        End Function

        Public Overrides Sub _make_no_downstream_db_manual_mode(Optional ByVal _side As FeederSide = FeederSide.One)
            ' Both sides are always processed, whatever _side is.
            MyBase._make_no_downstream_db_manual_mode(FeederSide.One)
            MyBase._make_no_downstream_db_manual_mode(FeederSide.Two)
        End Sub
        Public Overrides Sub _make_downstream_db_manual_mode(Optional ByVal _side As FeederSide = FeederSide.One)
            MyBase._make_downstream_db_manual_mode(FeederSide.One)
            MyBase._make_downstream_db_manual_mode(FeederSide.Two)
        End Sub
        Public Overrides Function _side(_index As UInteger) As FeederSide
            If Me._side_one(_index) Then Return FeederSide.One
            Return FeederSide.Two
        End Function


        ''' <summary>
        ''' During layout process, the returned layout box given the _layout_box
        ''' (from function layout.) is only considering circuit boxes without the final underhanged
        ''' circuit
        ''' _layout_box(False) will return the sizes/position
        ''' of just the circuit boxes without he final underhanged circuit
        ''' _layourt_box(True) will consider also the final circuit
        ''' </summary>
        ''' <param name="_manual_mode"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function _layout_box(ByVal _side As FeederSide, ByVal _manual_mode As Boolean) As Box
            Dim _rlt As New Box(Internal._BigBoxQ(_side))
            ' The box starts from the side's box; final circuits are added only outside manual
            ' mode.
            If Not _manual_mode Then _final_circuits_to_layout_box(_rlt)
            Return _rlt
        End Function

        Protected Overrides Sub LayoutDependentDevices()
            MyBase._LayoutDependentDevices(FeederSide.One)
            MyBase._LayoutDependentDevices(FeederSide.Two)
        End Sub

        Public Overrides Sub LayoutDependentReceiver(_r As Algo.Relative)
            ' A relative of the same type as T1 or T2 takes the alternative handling; others go to
            ' the base.
            If _r.GetType() Is T1.GetType() Or _r.GetType() Is T2.GetType() Then
                _DependentReceiverAlternative(_r)
            Else
                MyBase.LayoutDependentReceiver(_r)
            End If
        End Sub

        Public Overrides Sub _install_protective_device_cpd(node As element, index As UInteger, Optional lindex As Object = Nothing, Optional _label_properties As LabelProperties = Nothing)
            Dim _inner_index As UInteger, _offset As UInteger
            _local_indexes(index, _inner_index, _offset)
            If _side_one(index) Then
                _install_protective_device_cpd(node, _inner_index, FeederSide.One, _offset, lindex, _label_properties)
            Else
                _install_protective_device_cpd(node, _inner_index, FeederSide.Two, _offset, lindex, _label_properties)
            End If
        End Sub
        Public Overrides Sub _install_protective_device_rcd(node As element, index As UInteger, Optional lindex As Object = Nothing, Optional _label_properties As LabelProperties = Nothing)
            Dim _inner_index As UInteger, _offset As UInteger
            _local_indexes(index, _inner_index, _offset)
            If _side_one(index) Then
                _install_protective_device_rcd(node, _inner_index, FeederSide.One, _offset, lindex, _label_properties)
            Else
                _install_protective_device_rcd(node, _inner_index, FeederSide.Two, _offset, lindex, _label_properties)
            End If
        End Sub
        Protected Overrides Sub _remove_protective_device_cpd(index As UInteger, ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            Dim _inner_index As UInteger, _offset As UInteger
            _local_indexes(index, _inner_index, _offset)
            If _side_one(index) Then
                _remove_protective_device_cpd(_inner_index, FeederSide.One, _offset, lindex, _label_properties)
            Else
                _remove_protective_device_cpd(_inner_index, FeederSide.Two, _offset, lindex, _label_properties)
            End If
        End Sub
        Protected Overrides Sub _remove_protective_device_rcd(index As UInteger, ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            Dim _inner_index As UInteger, _offset As UInteger
            _local_indexes(index, _inner_index, _offset)
            If _side_one(index) Then
                _remove_protective_device_rcd(_inner_index, FeederSide.One, _offset, lindex, _label_properties)
            Else
                _remove_protective_device_rcd(_inner_index, FeederSide.Two, _offset, lindex, _label_properties)
            End If
        End Sub
        Public Overrides Sub _ways_repositioned_handler(who As LinearArrangement, feeder As DeviceManager, idx As Integer, ByVal side As FeederSide)
            ' Side one is repositioned from the bottom with offset 0, and side two from the top
            ' with offset HalfLength. Each then places that side's extension at idx. Any other
            ' side value does nothing.
            If side = FeederSide.One Then
                _ways_repositioned(Algo._bottom, who, feeder, idx, 0, FeederSide.One)
                Internal._place_extension(idx)
            ElseIf side = FeederSide.Two Then
                _ways_repositioned(Algo._top, who, feeder, idx, HalfLength, side)
                Internal._place_extension(idx, FeederSide.Two)
            End If
        End Sub

        '********************************************************************************************************
        '**************************************************************
        '***Sided arrangement part: separating first and second half**
        '**************************************************************
        '********************************************************************************************************
        Protected Function FirstHalf() As Container(Of CircuitOM)
            ' Late-bound: Atoms and ManagedSwitchboards must expose FirstHalf, SecondHalf,
            ' HalfLength and SecondLength at run time, or MissingMemberException is thrown.
            Return CObj(Atoms).FirstHalf()
        End Function
        Protected Function SecondHalf() As Container(Of CircuitOM)
            Return CObj(Atoms).SecondHalf()
        End Function
        Protected Function FirstHalfSwitchboards() As Container(Of CircuitOM)
            Return CObj(ManagedSwitchboards).FirstHalf()
        End Function
        Protected Function SecondHalfSwitchboards() As Container(Of CircuitOM)
            Return CObj(ManagedSwitchboards).SecondHalf()
        End Function
        Protected Function HalfLength() As UInteger
            Return CObj(Atoms).HalfLength()
        End Function
        Protected Function SecondLength() As UInteger
            Return CObj(Atoms).SecondLength()
        End Function


        '********************************************************************************************************
    End Class

End Namespace
