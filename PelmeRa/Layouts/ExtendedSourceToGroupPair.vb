' Lays out a busbar whose positions are split at HalfLength into two sides, and routes device,
' phase, conductor and layout work to whichever side a position falls on. Shifts and moves in the
' alternating arrangement go through selector functions built from _new_index_from_old, which
' _modify_containers_internal applies to copy feeder devices and transfer circuits and
' switchboards from one container set to another. After a shift, two passes tell moved circuits
' their new indexes and collect the circuits that changed side. Resizing is split between
' _resize_pre_op and _resize_post_op, which share _old_half_length and the _ptr_feeder snapshot,
' must run in that order, and clear both at the end.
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
    Partial Public Class ExtendedSourceToGroupPair(Of SourceType As {Class, FeederOM, New},
                                               ContainerType As {Groups.BasicContainer(Of CircuitOM), New, Groups._ContainerPair})
        Inherits ExtendedSourceToGroup(Of SourceType, ContainerType)
        Implements BusBarOM
        ' State used across this class's files and declared in none of them.
        Protected _old_half_length As UInteger?


        ''' <summary>
        ''' Only sets flags to True and never clears them, so the caller must pass both as False. A
        ''' position with no circuit counts for neither side.
        ''' </summary>
        Public Sub _sides_occupied(ByRef _side_one As Boolean, ByRef _side_two As Boolean) Implements Primitives.BusBarOM._sides_occupied
            ' Each entry carries a global index, a side and the circuit at that position; the
            ' False argument matches the call in _modify_containers_internal.
            For Each x As Groups.PositionInformation In _position_information(False)
                If x._circuit IsNot Nothing Then
                    ' Any side value other than One sets _side_two, so the test is not limited to
                    ' an explicit Two.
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
                                                              ByRef _preference_inflexible As Boolean) As Algo.Relative Implements Primitives.BusBarOM._preferred_orientation_for_conductors
            ' VB initialises these locals to False, which meets the rule that _sides_occupied only
            ' ever raises flags and so needs them passed in as False.
            Dim _first_side_occupied As Boolean
            Dim _second_side_occupied As Boolean

            _sides_occupied(_first_side_occupied, _second_side_occupied)

            ' Traced cases: circuits on side one only returns the parameterless Orientation, side
            ' two only returns the indexed Orientation(1), and both or neither return Nothing
            ' after raising the matching flag.
            If _first_side_occupied Then
                If _second_side_occupied Then
                    _preference_inflexible = True
                    ' Callers cannot tell the two Nothing results apart from the return value
                    ' alone and must read the flag that was raised.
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
        ''' Copy constructor; clone builds new instances through it, so any per-instance state the
        ''' base copies is carried over.
        ''' </summary>
        Public Sub New(ByVal cp As ExtendedSourceToGroupPair(Of SourceType, ContainerType))
            Call MyBase.New(cp)
        End Sub

        ''' <summary>
        ''' Forwards the source kind string to the base; no orientation is given here, unlike the
        ''' overload below.
        ''' </summary>
        Public Sub New(ByVal source_kind As String)
            Call MyBase.New(source_kind)
        End Sub

        ''' <summary>
        ''' Same as the single-argument overload, but also hands _T1 to the base as the starting
        ''' relative orientation.
        ''' </summary>
        Public Sub New(ByVal source_kind As String, ByVal _T1 As Algo.Relative)
            Call MyBase.New(source_kind, _T1)
        End Sub

        ''' <summary>
        ''' Undo state is checked before the incomer side flips. Conductors and board labels are
        ''' then redrawn so they follow the new side.
        ''' </summary>
        Public Sub _alternate_incomer_side() Implements Primitives.BusBarOM._alternate_incomer_side
            _check_undo()
            ' The flag is raised before the feeder flips its incomer, and nothing in this method
            ' lowers it again.
            ForcedIncomerOrientation = True
            Internal._alternate_incomer_side()
            ' Conductors are redrawn after the flip, and board labels are rebuilt last, so both
            ' read the new incomer side.
            RaiseDrawConductor()
            _recreate_db_labels()
        End Sub

        Public Overrides Sub _padding_adjustment_handler()
            ' The lower-module count is taken once and passed as the third argument to the padding
            ' setter.
            Dim left_lower_modules As Integer = _obtain_lower_modules()
            ' Uses the larger module count of the two sides, so both sides get the same padding.
            Dim maxModules As UInteger = Math.Max(_retrieve_number_of_modules(VDFTypes.FeederSide.One), _retrieve_number_of_modules(VDFTypes.FeederSide.Two))
            Dim maxSwitches As UInteger = Math.Max(_find_number_of_switches(VDFTypes.FeederSide.One), _find_number_of_switches(VDFTypes.FeederSide.Two))
            ' The same maximum goes into both module arguments. Example: side one with 12 modules
            ' and side two with 8 gives _set_padding_internal(12, 12, left_lower_modules).
            _set_padding_internal(maxModules, maxModules, left_lower_modules)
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
            ' Only positions reported by _position_information are rebuilt; anything else in the
            ' target containers keeps whatever it held before the call.
            For Each _pf As Groups.PositionInformation In _position_information(False)
                Dim u As Integer = _pf._index
                _circuit_extended(u, False)
                ' _f is late-bound, so Invoke is resolved at run time; the result is the global
                ' source position that fills target position u.
                Dim _new_device_index As Integer = _f.Invoke(u)
                ' Source per-side index and side both come from the mapped position, not from u,
                ' so a device can change side when _f maps across HalfLength.
                Dim _from_device_index As Integer = _internal_index(_new_device_index)
                Dim _from_side As VDFTypes.FeederSide = _side(_new_device_index)
                ' Example with HalfLength 4 and Length 8: u = 6 lies in [HalfLength, Length), so
                ' its devices land on side two.
                Dim _device_index As Integer = _internal_index(u)
                Dim _device_side As VDFTypes.FeederSide = _side(u)
                ' Device indexes here are per-side, while the container transfers below use the
                ' global indexes u and _f(u).
                _ptr_feeder._copy_devices_at(_from_feeder, _device_index, _from_device_index, _device_side, _from_side, True, False)
                ' All three containers receive the same mapping, keeping circuits, managed
                ' switchboards and all-switchboards aligned at each position.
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
            ' HalfLength is read once into a local, and the lambda closes over that local, so the
            ' selector keeps this value even if the half length changes later.
            Dim _ts = HalfLength()
            ' The flag pair False, True is the one also used by _to_alternating_containers and by
            ' _pre_shift_op for _from_function.
            _f = New ItemSelector(Of UInteger, UInteger)(
                 Function(_u As UInteger)
                     Return _new_index_from_old(_u, False, _ts, True, _ts)
                 End Function)
            ' Named arguments pass the ByRef targets through, so any reassignment inside reaches
            ' this method's caller.
            Call _modify_containers_internal(_f:=_f, _ptr_feeder:=_ptr_feeder, _from_feeder:=_from_feeder, _atoms:=_atoms, _managed_switchboards:=_managed_switchboards, _all_switchboards:=_all_switchboards, _from_atoms:=_from_atoms, _from_managed_switchboards:=_from_managed_switchboards, _from_all_switchboards:=_from_all_switchboards)
        End Sub

        ''' <summary>
        ''' Mirror of _to_alternating_containers_internal with the flag pair swapped to True, False;
        ''' the passed _f is also replaced by a freshly built selector.
        ''' </summary>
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
            ' Same captured half length and False, True flag pair as the internal version; _f is
            ' ByRef here, so the caller gets the selector back.
            Dim _ts = HalfLength()
            _f = New ItemSelector(Of UInteger, UInteger)(
                Function(_u As UInteger)
                    Return _new_index_from_old(_u, False, _ts, True, _ts)
                End Function)
            ' The target feeder starts as a clone of the live one, so positions the loop does not
            ' visit keep their current devices.
            _ptr_feeder = Internal._clone()
            _atoms = List.ShallowCopy
            _managed_switchboards = List.ShallowCopy
            _all_switchboards = List.ShallowCopy
            ' Sources are the live List, ListSwitchboards and ListAllSwitchboards; only the copies
            ' assigned above are written.
            Call _modify_containers_internal(_f:=_f, _ptr_feeder:=_ptr_feeder, _from_feeder:=Internal, _atoms:=_atoms, _managed_switchboards:=_managed_switchboards, _all_switchboards:=_all_switchboards, _from_atoms:=List, _from_managed_switchboards:=ListSwitchboards, _from_all_switchboards:=ListAllSwitchboards)
        End Sub

        ''' <summary>
        ''' Like _to_alternating_containers with the reversed True, False flag pair, and it also
        ''' hands back a second clone of the remapped feeder in _feeder_clone.
        ''' </summary>
        Protected Sub _to_non_alternating_containers(ByRef _f As Object,
                                               ByRef _ptr_feeder As Object,
                                               ByRef _feeder_clone As Object,
                                               ByRef _atoms As Groups.BasicContainer(Of CircuitOM),
                                               ByRef _managed_switchboards As Groups.BasicContainer(Of CircuitOM),
                                               ByRef _all_switchboards As Groups.BasicContainer(Of CircuitOM))
            ' HalfLength is captured before any copy is made, so the selector matches the layout
            ' that the copies are taken from.
            Dim _ts = HalfLength()
            _f = New ItemSelector(Of UInteger, UInteger)(
                Function(_u As UInteger)
                    Return _new_index_from_old(_u, True, _ts, False, _ts)
                End Function)
            ' _ptr_feeder and _feeder_clone end up as two separate clones; later changes to one do
            ' not pass through this method into the other.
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
            ' Runs over every position up to Atoms.Length - 1, so an empty busbar gives no
            ' iterations; each position is copied into the same index of all three live lists.
            For u = 0 To Atoms.Length - 1
                List._transfer_from(_from_atoms, u, u)
                ListSwitchboards._transfer_from(_from_managed_switchboards, u, u)
                ListAllSwitchboards._transfer_from(_from_all_switchboards, u, u)
            Next
        End Sub

        ''' <summary>
        ''' Walks from _start_index toward _stop_index, against the direction of _step. Position i
        ''' was filled from position i - _step. Example: start 5, stop 2, step 1 visits 5, 4 and 3.
        ''' Both indexes go through _f before the circuit is told about the move.
        ''' </summary>
        Protected Overridable Sub _post_shift_op_indexes_for_alternating_arrangement(ByVal _f As Object, ByVal _start_index As Integer, ByVal _stop_index As Integer, ByVal _step As Integer, ByVal _atoms As Groups.BasicContainer(Of CircuitOM), ByVal _managed_switchboards As Groups.BasicContainer(Of CircuitOM), ByVal _all_switchboards As Groups.BasicContainer(Of CircuitOM), Optional ByVal _finish As Boolean = True)
            ' Step is minus the sign of _step and the end bound is _stop_index + _step. Example:
            ' start 2, stop 5, step -1 runs To 4 Step 1, visiting 2, 3 and 4, each filled from i +
            ' 1.
            For i As Integer = _start_index To _stop_index + _step Step Math.Sign(-_step)
                ' Entries that are not LayoutOM come back as Nothing from TryCast and are skipped
                ' by this pass.
                Dim _circuit As LayoutOM = TryCast(_atoms.Item(i), LayoutOM)
                ' Switchboards are skipped here so that each one is notified exactly once, by the
                ' second loop over _all_switchboards.
                If _circuit IsNot Nothing AndAlso Not TypeOf _circuit Is SwitchBoardOM Then
                    Dim _index_to = CUInt(i)
                    ' CUInt throws OverflowException if i - _step is negative, so callers must
                    ' keep every source position at zero or above.
                    Dim _index_from = CUInt(i - _step)
                    ' Both positions are passed through _f, so the circuit receives indexes in the
                    ' mapped arrangement rather than positions in the copy being shifted.
                    _circuit._handle_change_of_index(Me, _f.Invoke(_index_from), _f.Invoke(_index_to))
                End If
            Next
            ' Same positions and order as the loop above; switchboards are notified only after
            ' every layout circuit has been.
            For i As Integer = _start_index To _stop_index + _step Step Math.Sign(-_step)
                Dim _db As SwitchBoardOM = _all_switchboards.Item(i)
                If _db IsNot Nothing Then
                    Dim _index_to = CUInt(i)
                    Dim _index_from = CUInt(i - _step)
                    ' The index rule is the same as for circuits: target i, source i - _step, both
                    ' mapped through _f.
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
                ' Looks up the circuit at the target position across all three containers
                ' together, not in _atoms alone.
                Dim circuit As CircuitOM = Groups.BasicGroup(Of SourceType)._circuit_extended_from_containers(_target_position, _atoms, _managed_switchboards, _all_switchboards, False)
                If circuit IsNot Nothing Then
                    _source_position = _target_position - _step
                    ' Example with HalfLength 4: if _f maps the source to 3 and the target to 4,
                    ' the sides are One and Two, so the circuit is handled below.
                    Dim _side_from = _side(_f.Invoke(_source_position))
                    Dim _side_to = _side(_f.Invoke(_target_position))
                    If _side_from <> _side_to Then
                        _layout_circuit = TryCast(circuit, LayoutOM)
                        If _layout_circuit IsNot Nothing Then
                            ' Automatic mode is restored before the orientation check, so it
                            ' applies even to a circuit that is not added to the result.
                            _layout_circuit.IsManualMode = False
                            ' Only runtime types are compared, so any orientation of the same
                            ' class as the old side's orientation counts as a match.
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
            ' Only circuits whose side changed can appear; circuits that stayed on their side are
            ' never included.
            Return _new_orientation_list
        End Function

        ''' <summary>
        ''' A move is handled exactly like a shift.
        ''' </summary>
        Protected Overrides Sub _post_move_op(ByVal _from_function As Object, ByVal _feeder As Object, ByVal _shift_index As Integer, ByVal _free_index As Integer, ByVal _real_index As Integer, ByVal _effective_shift_step As Integer, ByVal _atoms As Groups.BasicContainer(Of CircuitOM), ByVal _managed_switchboards As Groups.BasicContainer(Of CircuitOM), ByVal _all_switchboards As Groups.BasicContainer(Of CircuitOM))
            ' All arguments pass through unchanged, including _effective_shift_step, so a move
            ' uses the shift's index and orientation passes.
            Call _post_shift_op(_from_function, _feeder, _shift_index, _free_index, _real_index, _effective_shift_step, _atoms, _managed_switchboards, _all_switchboards)
        End Sub

        ''' <summary>
        ''' In the alternating arrangement the shift works on a sided (non-alternating) copy.
        ''' _from_function is built with the flag pair that _to_alternating_containers uses.
        ''' _to_non_alternating_containers gives _to_function the opposite pair and fills _feeder,
        ''' _feeder_clone and the three containers.
        ''' </summary>
        Protected Overrides Sub _pre_shift_op(ByRef _to_function As Object, ByRef _from_function As Object, ByRef _feeder As Object, ByRef _feeder_clone As Object, ByRef _atoms As Groups.BasicContainer(Of CircuitOM), ByRef _managed_switchboards As Groups.BasicContainer(Of CircuitOM), ByRef _all_switchboards As Groups.BasicContainer(Of CircuitOM))
            ' With no alternation, the base builds the selectors and copies; everything below
            ' applies only to the alternating case.
            If Not Internal.Alternating Then
                Call MyBase._pre_shift_op(_to_function, _from_function, _feeder, _feeder_clone, _atoms, _managed_switchboards, _all_switchboards)
            Else
                ' The half length is captured once and closed over, as in the container methods,
                ' so _from_function agrees with the copies built next.
                Dim _ts = HalfLength()
                _from_function = New ItemSelector(Of UInteger, UInteger)(
                    Function(_u As UInteger)
                        Return _new_index_from_old(_u, False, _ts, True, _ts)
                    End Function)
                ' _to_function, _feeder, _feeder_clone and the three containers are all filled
                ' through ByRef parameters by this call.
                Call _to_non_alternating_containers(_to_function, _feeder, _feeder_clone, _atoms, _managed_switchboards, _all_switchboards)
            End If
        End Sub

        Protected Sub _fill_extensions_container_side_two()
            ' Side two's range runs from HalfLength to Atoms.Length. Example: Length 10,
            ' HalfLength 5 gives 0 to 5 for side one and 5 to 10 for side two.
            Dim _ts = CInt(HalfLength)
            Call _fill_extensions_container_lu(_ts, Atoms.Length, VDFTypes.FeederSide.Two)
        End Sub

        Protected Sub _fill_extensions_container_side_one()
            Call _fill_extensions_container_lu(0, HalfLength, VDFTypes.FeederSide.One)
        End Sub

        Public Overrides Sub _fill_extensions_container()
            ' Side one is filled before side two.
            Call _fill_extensions_container_side_one()
            Call _fill_extensions_container_side_two()
        End Sub

        Public Overrides Sub _fill_extensions_container(ByVal _side As VDFTypes.FeederSide)
            ' Any value other than One is treated as side two.
            If _side = VDFTypes.FeederSide.One Then
                Call _fill_extensions_container_side_one()
            Else
                Call _fill_extensions_container_side_two()
            End If
        End Sub

        ''' <summary>
        ''' With no argument the property reports side one, so side two's count has to be asked for
        ''' explicitly.
        ''' </summary>
        Public Overrides ReadOnly Property TotalNumberOfModules(Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) As UInteger
            Get
                ' Compacted mode counts modules with the alternative rule, per side.
                If CompactedMode Then
                    ' Each side counts its own half of the circuits together with its own half of
                    ' the switchboards.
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

        ''' <summary>
        ''' The override has an empty body, so the base class's presentation-mode orientation step
        ''' does not run for this class.
        ''' </summary>
        Protected Overrides Sub _handle_orientation_for_presentation_mode()

        End Sub

        Public Overrides Sub Add(ByVal who As CircuitOM, ByVal idx As UInteger)
            ' Circuits that meet the extension condition go to Extend and skip the reorientation
            ' done for ordinary circuits.
            If _condition_for_extension(who) Then
                Call Extend(who, idx)
            Else
                ' The circuit is oriented for the side of idx before it is added.
                _ReorientateDependent(who, idx)
                AddInternal(who, idx)
            End If
        End Sub

        ''' <summary>
        ''' Unlike Add, there is no extension check, so every pasted circuit is reoriented and
        ''' updated.
        ''' </summary>
        Public Overrides Sub Paste(ByVal who As CircuitOM, ByVal idx As UInteger)
            ' The circuit is oriented for the side of idx and updated before pasting.
            _ReorientateDependent(who, idx)
            who.Update()
            Call _Paste(who, idx)
        End Sub

        Public Overrides Sub Remove(ByVal idx As UInteger, Optional ByVal remove_devices As Boolean = True, Optional ByVal dispose As Boolean = True)
            Dim _regrow As Boolean
            ' The extension is removed at the per-side index before the circuit leaves the
            ' containers, while idx still points at it.
            If _condition_for_extension(Atoms.Item(idx)) Then
                _regrow = True
                Dim hl = HalfLength
                If _side_one(idx) Then
                    Internal._remove_extension_at(_internal_index(idx))
                Else
                    Internal._remove_extension_at(_internal_index(idx), VDFTypes.FeederSide.Two)
                End If
            End If
            ' The phase is read before _Remove, while idx still refers to the circuit being
            ' removed; it is needed for device removal.
            Dim _phase = Atoms.ElementAt(idx).Phase
            ' With Small3ph and no phase selected, a regrow is also needed for a non-switchboard
            ' distribution board whose kind is not "0".
            If _phase = ElectricalOMCommon.Elements.Phase.Not_Selected AndAlso Small3ph Then
                ' OrElse keeps a True already set by the extension branch; this test can only add
                ' a regrow, never cancel one.
                _regrow = _regrow OrElse (TypeOf TreeNode Is ElectricalOMCommon.db AndAlso Not CType(TreeNode, ElectricalOMCommon.db).isSwitchboard AndAlso CType(TreeNode, ElectricalOMCommon.db).kind <> "0")
            End If
            Dim hl2 = HalfLength
            ' Devices are removed by per-side index and phase on the circuit's side before the
            ' circuit itself is removed.
            If remove_devices Then
                If _side_one(idx) Then
                    RemoveAllDevices(_internal_index(idx), _phase, VDFTypes.FeederSide.One)
                Else
                    RemoveAllDevices(_internal_index(idx), _phase, VDFTypes.FeederSide.Two)
                End If
            End If
            Call _Remove(Atoms.Item(idx), idx, dispose)
            ' Regrow runs last, after the containers no longer hold the circuit.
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
            ' The position is looked up once and used for the extension, side and device steps
            ' below.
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
            ' The phase comes straight from the circuit being cut rather than by index lookup.
            Dim _phase = where.Phase
            If _phase = ElectricalOMCommon.Elements.Phase.Not_Selected AndAlso Small3ph Then
                _regrow = _regrow OrElse (TypeOf TreeNode Is ElectricalOMCommon.db AndAlso Not CType(TreeNode, ElectricalOMCommon.db).isSwitchboard AndAlso CType(TreeNode, ElectricalOMCommon.db).kind <> "0")
            End If
            If remove_devices Then
                If _side_one(_index) Then
                    RemoveAllDevices(_internal_index(_index), _phase, VDFTypes.FeederSide.One)
                Else
                    RemoveAllDevices(_internal_index(_index), _phase, VDFTypes.FeederSide.Two)
                End If
            End If
            ' CutInternal runs after devices are removed and before any regrow, in the same order
            ' as Remove.
            Call CutInternal(where)
            If _regrow Then
                Regrow()
            End If
        End Sub

        Public Overrides Sub _create_position_for_switchboard(ByRef _index As Integer, ByVal _switchboard As SwitchBoardOM)
            ' Finding a free slot is the whole job here; _index is written back to the caller
            ' through ByRef.
            Call _find_available_index_for_switchboard(_index, _switchboard)
        End Sub

        Protected Sub _clear_containers_information()
            ' Also resets _old_half_length, so after _resize_post_op neither the half length nor
            ' the stored halves are kept.
            _old_half_length = Nothing
            _first_half_atoms = Nothing
            _second_half_atoms = Nothing
            _first_half_managed_switchboards = Nothing
            _second_half_managed_switchboards = Nothing
            _first_half_all_switchboards = Nothing
            _second_half_all_switchboards = Nothing
        End Sub

        Protected Sub _store_devices_information()
            ' The half length is recorded before the resize changes it, so later steps can map old
            ' indexes.
            _old_half_length = HalfLength()
            ' The clone stays held in _ptr_feeder until _clear_devices_information drops it.
            _ptr_feeder = Internal._clone()
        End Sub

        Protected Sub _clear_devices_information()
            _old_half_length = Nothing
            _ptr_feeder = Nothing
        End Sub

        ''' <summary>
        ''' Rearranges first, then re-adds the groups that _resize_pre_op removed, then resets
        ''' switchboard indexes. Downstream circuits are told of their new indexes last, using the
        ''' half length captured before the resize.
        ''' </summary>
        Protected Sub _resize_post_op_for_sided_arrangement()

            ' Rearrangement runs first, so the groups re-added below see the final positions.
            _after_resized()
            ' _supplies starts as Nothing and is passed to _add_group_coord_below.
            Dim _supplies As List(Of Object) = Nothing
            Call _add_group_coord_below(_supplies)
            Call _add_group_all_below()
            Call _reset_switchboards_indexes()


            ' _old_half_length is read here before _resize_post_op clears it through
            ' _clear_containers_information.
            Call _correct_downstream_index_information(_old_half_length)
        End Sub

        ''' <summary>
        ''' _resize_pre_op tests Internal.Alternating directly, not this function, so an override
        ''' changes only the post-resize branch.
        ''' </summary>
        Protected Overridable Function _condition_for_sided_arrangement() As Boolean
            Return Internal.Alternating
        End Function

        ''' <summary>
        ''' Both branches end by clearing the stored halves and regrowing. The device snapshot taken
        ''' in _resize_pre_op for the non-alternating case is still held while _move_devices runs.
        ''' It is dropped right after.
        ''' </summary>
        Protected Overrides Sub _resize_post_op()
            ' The undo check runs before the base post step and before any rearrangement.
            _check_undo()
            Call MyBase._resize_post_op()
            If _condition_for_sided_arrangement() Then
                Call _resize_post_op_for_sided_arrangement()
            Else
                _move_devices()
                Call _clear_devices_information()
                ' Downstream circuits are told of index changes after devices move, and dependents
                ' are reoriented last.
                Call _call_downstream_change_of_index_post_op()
                ReorientateDependents()
            End If
            Call _clear_containers_information()
            ' Every resize ends with a regrow, whichever branch ran.
            Regrow()
        End Sub

        ''' <summary>
        ''' The alternating arrangement removes groups below here and re-adds them after the sided
        ''' rearrangement. Otherwise the feeder devices are snapshotted instead.
        ''' </summary>
        Protected Overrides Sub _resize_pre_op()
            Call MyBase._resize_pre_op()
            ' Container information is stored in both branches; only the device snapshot depends
            ' on alternation.
            Call _store_containers_information()
            If Internal.Alternating Then
                ' Groups below are removed here and re-added by
                ' _resize_post_op_for_sided_arrangement.
                Call _remove_group_all_below()
            Else : _store_devices_information()
            End If
        End Sub

        ''' <summary>
        ''' Both sides are always resized to the same length.
        ''' </summary>
        Protected Overrides Sub _resize_graphic(ByVal u As UInteger)
            ' The first call uses the default side, the second names side two explicitly; both get
            ' the same length u.
            Internal._resize(u)
            Internal._resize(u, VDFTypes.FeederSide.Two)
        End Sub

        Protected Overrides Sub _resize_graphic_extended()
            ' HalfLength is the per-side length, so each side is resized to it.
            Call _resize_graphic(HalfLength())
        End Sub

        Protected Overrides Sub Resize(ByVal u As UInteger, ByVal _container As Groups.Container(Of CircuitOM))
            ' The graphic resize comes first, then _resize_post_op rearranges containers and
            ' devices to match.
            Call _resize_graphic(HalfLength)
            Call _resize_post_op()
        End Sub

        ''' <summary>
        ''' Phase changes are applied at the per-side index of the circuit's side. Spare handling
        ''' then uses the global index.
        ''' </summary>
        Public Overrides Sub ChangeOfKindHandler(ByVal circuit As CircuitOM, ByVal _old_phase As ElectricalOMCommon.Elements.Phase)
            ' CUInt throws OverflowException if the circuit is not in Atoms and IndexOf returns
            ' -1, so the circuit must be present.
            Dim _index = CUInt(Atoms.IndexOf(circuit))
            If _side_one(_index) Then
                Call ChangeOfPhase(_old_phase, circuit.Phase, _internal_index(_index), VDFTypes.FeederSide.One)
            Else
                Call ChangeOfPhase(_old_phase, circuit.Phase, _internal_index(_index), VDFTypes.FeederSide.Two)
            End If
            ' Spare handling takes the global index, not the per-side one used for the phase
            ' change.
            Call _handle_spare(circuit, _index)
        End Sub

        ''' <summary>
        ''' _check_reset runs before the phase change. Afterwards the group's other pages are
        ''' notified.
        ''' </summary>
        Public Overrides Sub ChangeOfPhaseHandler(ByVal circuit As CircuitOM, ByVal _old_phase As ElectricalOMCommon.Elements.Phase)
            Dim _index = CUInt(Atoms.IndexOf(circuit))
            ' The reset check uses the global index, before the per-side phase change.
            _check_reset(_index)
            If _side_one(_index) Then
                Call ChangeOfPhase(_old_phase, circuit.Phase, _internal_index(_index), VDFTypes.FeederSide.One)
            Else
                Call ChangeOfPhase(_old_phase, circuit.Phase, _internal_index(_index), VDFTypes.FeederSide.Two)
            End If
            ' Group can be Nothing, and then no other pages are notified.
            If circuit.Group IsNot Nothing Then
                circuit.Group._notify_other_pages()
            End If
        End Sub

        Public Overridable Overloads Sub InstallRCD(ByVal device As VDFTypes.Device, ByVal index As UInteger)
            Dim inner_index, amount As UInteger
            ' _local_indexes gives the per-side index and an amount; the side test still uses the
            ' global index.
            Call _local_indexes(index, inner_index, amount)
            If _side_one(index) Then
                Call MyBase.InstallRCD(device, inner_index, VDFTypes.FeederSide.One, amount)
            Else
                Call MyBase.InstallRCD(device, inner_index, VDFTypes.FeederSide.Two, amount)
            End If
        End Sub

        Public Overridable Overloads Sub InstallGEMCReader(ByVal device As VDFTypes.Device, ByVal index As Integer)
            Dim inner_index, amount As UInteger
            ' The position arrives as Integer here, unlike the UInteger overloads, and is
            ' converted implicitly for the index helpers.
            Call _local_indexes(index, inner_index, amount)
            If _side_one(index) Then
                Call MyBase.InstallGEMCReader(device, inner_index, VDFTypes.FeederSide.One, amount)
            Else
                Call MyBase.InstallGEMCReader(device, inner_index, VDFTypes.FeederSide.Two, amount)
            End If
        End Sub

        Public Overridable Overloads Sub InstallExternalDevice(ByVal device As VDFTypes.Device, ByVal index As UInteger)
            Dim inner_index, amount As UInteger
            ' Same split as InstallRCD: per-side index and amount to the base, side chosen from
            ' the global index.
            Call _local_indexes(index, inner_index, amount)
            If _side_one(index) Then
                Call MyBase.InstallExternalDevice(device, inner_index, VDFTypes.FeederSide.One, amount)
            Else
                Call MyBase.InstallExternalDevice(device, inner_index, VDFTypes.FeederSide.Two, amount)
            End If

        End Sub

        Public Overridable Overloads Sub RemoveCPD(ByVal index As UInteger, ByRef lindex As Object, ByRef _label_properties As VDFTypes.LabelProperties)
            Dim inner_index, amount As UInteger
            ' lindex and _label_properties are ByRef, so values the base sets reach this method's
            ' caller.
            Call _local_indexes(index, inner_index, amount)
            If _side_one(index) Then
                Call MyBase.RemoveCPD(inner_index, lindex, VDFTypes.FeederSide.One, amount, _label_properties)
            Else
                Call MyBase.RemoveCPD(inner_index, lindex, VDFTypes.FeederSide.Two, amount, _label_properties)
            End If
        End Sub

        Public Overridable Overloads Sub RemoveGEMCReader(ByVal index As Integer, ByRef lindex As Object)
            Dim inner_index, amount As UInteger
            ' Same split as the other removals; lindex is ByRef and may be set by the base.
            Call _local_indexes(index, inner_index, amount)
            If _side_one(index) Then
                Call MyBase.RemoveGEMCReader(inner_index, lindex, VDFTypes.FeederSide.One, amount)
            Else
                Call MyBase.RemoveGEMCReader(inner_index, lindex, VDFTypes.FeederSide.Two, amount)
            End If
        End Sub

        Public Overridable Overloads Sub InstallExternalDevice(ByVal device As VDFTypes.Device, ByVal _grip_selection As Object())
            Dim inner_index, amount, index As UInteger
            ' Element 1 of the grip selection is taken as the global position; CUInt throws if it
            ' is negative.
            index = CUInt(_grip_selection(1))
            Call _local_indexes(index, inner_index, amount)
            If _side_one(index) Then
                Call MyBase.InstallExternalDevice(device, inner_index, VDFTypes.FeederSide.One, amount)
            Else
                Call MyBase.InstallExternalDevice(device, inner_index, VDFTypes.FeederSide.Two, amount)
            End If

        End Sub


        Public Overridable Overloads Sub RemoveExternalDeviceAt(ByVal _grip_selection As Object())
            ' Element 1 of the grip selection is the global position and element 2 is passed on as
            ' lindex.
            Dim index = CUInt(_grip_selection(1))
            Dim lindex = CUInt(_grip_selection(2))

            Dim inner_index, amount As UInteger
            ' Only the global position goes through _local_indexes; lindex is passed on unchanged.
            Call _local_indexes(index, inner_index, amount)
            If _side_one(index) Then
                Call MyBase.RemoveExternalDeviceAt(inner_index, lindex, VDFTypes.FeederSide.One, amount)
            Else
                Call MyBase.RemoveExternalDeviceAt(inner_index, lindex, VDFTypes.FeederSide.Two, amount)
            End If
        End Sub

        Public Overrides Function clone() As ExposedOM
            ' Uses the copy constructor, so the clone has the same generic arguments as this
            ' instance.
            Return New ExtendedSourceToGroupPair(Of SourceType, ContainerType)(Me)
        End Function

        Protected Overridable Function _obtain_atoms_extended_side_one() As IEnumerable(Of CircuitOM)
            ' Side one pairs FirstHalf with FirstHalfSwitchboards, matching the module count and
            ' box methods.
            Return _obtain_atoms_extended_internal(FirstHalf(), FirstHalfSwitchboards())
        End Function

        Protected Overridable Function _obtain_atoms_extended_side_two() As IEnumerable(Of CircuitOM)
            Return _obtain_atoms_extended_internal(SecondHalf(), SecondHalfSwitchboards())
        End Function

        Protected Overridable Function _box_with_final_circuits_side_one() As Box
            ' Box around side one's final circuits, built from the extended atoms returned above.
            Return _box_with_final_circuits_internal(_obtain_atoms_extended_side_one(), VDFTypes.FeederSide.One)
        End Function

        Protected Overridable Function _box_with_final_circuits_side_two() As Box
            ' Box around side two's final circuits, built from the extended atoms returned above.
            Return _box_with_final_circuits_internal(_obtain_atoms_extended_side_two(), VDFTypes.FeederSide.Two)
        End Function

        Public Sub _layout_conductor_side_one(circuit As CircuitOM)
            ' Side one draws with _pdraw_conductor and side two uses _pdraw_conductor_b, each
            ' given the shared Internal feeder.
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

        Public Overrides Sub Layout(ByVal _side As VDFTypes.FeederSide, Optional ByVal _final_circuits As Boolean = True)
            ' Any value other than One is laid out as side two.
            If _side = VDFTypes.FeederSide.One Then
                _layout_side_one(_final_circuits)
            Else
                _layout_side_two(_final_circuits)
            End If

        End Sub

        Private Sub _draw_conductors_managed_sbs_side_one()
            Dim hl = HalfLength()
            ' Inclusive range 0 to HalfLength - 1. Example: HalfLength 6 with 12 switchboards
            ' gives 0 to 5 here and 6 to 11 for side two.
            Call _draw_conductors_managed_sbs_internal(0, hl - 1)
        End Sub

        Private Sub _draw_conductors_managed_sbs_side_two()
            Dim hl = HalfLength()
            Call _draw_conductors_managed_sbs_internal(hl, AllSwitchboards.Length - 1)
        End Sub

        ''' <summary>
        ''' Incremental adjustment is valid only while the last layout padding still equals
        ''' PositionX. Otherwise a full layout runs.
        ''' </summary>
        Public Overrides Sub _HandleAdjustmentDistributionCircuits(Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            ' An exact equality test; any change of PositionX since the last layout forces the
            ' full _RunLayout.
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

        Public Overrides Sub DrawConductor(ByVal who As CircuitOM)
            ' Same drawing as the per-side layout methods, with the side picked from the circuit's
            ' global index; the circuit must be in Atoms for CUInt.
            Dim _index = CUInt(Atoms.IndexOf(who))
            If _side_one(_index) Then
                Call _pdraw_conductor(FirstHalf(), Internal, who)
            Else
                Call _pdraw_conductor_b(SecondHalf(), Internal, who)
            End If

        End Sub

        ''' <summary>
        ''' The two ranges meet at HalfLength, so each position belongs to exactly one side's
        ''' result.
        ''' </summary>
        Public Overridable Overloads Function _obtain_all_dbs(Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) As IEnumerable(Of CircuitOM)
            If _side = VDFTypes.FeederSide.One Then
                Return _obtain_all_dbs_internal(0, HalfLength())
            Else
                Return _obtain_all_dbs_internal(HalfLength, Atoms.Length)
            End If
        End Function

        ''' <summary>
        ''' Everything that _side_one rejects is reported as side two, including positions past the
        ''' end.
        ''' </summary>
        Public Overrides Function _side(ByVal _index As UInt32) As VDFTypes.FeederSide
            If _side_one(_index) Then
                Return VDFTypes.FeederSide.One
            Else
                Return VDFTypes.FeederSide.Two
            End If
        End Function

        Protected Overrides Sub LayoutDependentDevices()
            ' Dependent devices are laid out for side one first, then side two.
            Call MyBase._LayoutDependentDevices(VDFTypes.FeederSide.One)
            Call MyBase._LayoutDependentDevices(VDFTypes.FeederSide.Two)
        End Sub

        Public Overrides Overloads Sub _install_protective_device_cpd(ByVal node As ElectricalOMCommon.element, ByVal index As UInteger, Optional ByVal lindex As Object = Nothing, Optional ByVal _label_properties As VDFTypes.LabelProperties = Nothing)
            Dim inner_index, amount As UInteger
            ' The per-side index and amount go to the side-aware overload of the same name, with
            ' lindex and label properties passed on.
            Call _local_indexes(index, inner_index, amount)
            If _side_one(index) Then
                Call _install_protective_device_cpd(node, inner_index, VDFTypes.FeederSide.One, amount, lindex, _label_properties)
            Else
                Call _install_protective_device_cpd(node, inner_index, VDFTypes.FeederSide.Two, amount, lindex, _label_properties)
            End If
        End Sub

        Public Overrides Overloads Sub _install_protective_device_rcd(ByVal node As ElectricalOMCommon.element, ByVal index As UInteger, Optional ByVal lindex As Object = Nothing, Optional ByVal _label_properties As VDFTypes.LabelProperties = Nothing)
            Dim inner_index, amount As UInteger
            ' Same routing as the CPD install, to the side-aware RCD overload.
            Call _local_indexes(index, inner_index, amount)
            If _side_one(index) Then
                Call _install_protective_device_rcd(node, inner_index, VDFTypes.FeederSide.One, amount, lindex, _label_properties)
            Else
                Call _install_protective_device_rcd(node, inner_index, VDFTypes.FeederSide.Two, amount, lindex, _label_properties)
            End If
        End Sub

        Public Overrides Overloads Sub _install_protective_device_gemcreader(ByVal node As ElectricalOMCommon.element, ByVal index As Integer, Optional ByVal lindex As Object = Nothing, Optional ByVal _label_properties As VDFTypes.LabelProperties = Nothing)
            Dim inner_index, amount As UInteger
            ' The position is Integer here and is converted for the index helpers, as with the
            ' other GEMC reader members.
            Call _local_indexes(index, inner_index, amount)
            If _side_one(index) Then
                Call _install_protective_device_gemcreader(node, inner_index, VDFTypes.FeederSide.One, amount, lindex, _label_properties)
            Else
                Call _install_protective_device_gemcreader(node, inner_index, VDFTypes.FeederSide.Two, amount, lindex, _label_properties)
            End If
        End Sub

        Protected Overrides Sub _remove_protective_device_cpd(ByVal index As UInteger, ByRef lindex As Object, ByRef _label_properties As VDFTypes.LabelProperties)
            Dim inner_index, amount As UInteger
            ' The per-side index and amount go to the side-aware overload; lindex and
            ' _label_properties are ByRef and may come back set.
            Call _local_indexes(index, inner_index, amount)
            If _side_one(index) Then
                Call _remove_protective_device_cpd(inner_index, VDFTypes.FeederSide.One, amount, lindex, _label_properties)
            Else
                Call _remove_protective_device_cpd(inner_index, VDFTypes.FeederSide.Two, amount, lindex, _label_properties)
            End If
        End Sub

        Protected Overrides Sub _remove_protective_device_rcd(ByVal index As UInteger, ByRef lindex As Object, ByRef _label_properties As VDFTypes.LabelProperties)
            Dim inner_index, amount As UInteger
            ' Same routing as the CPD removal, to the side-aware RCD overload.
            Call _local_indexes(index, inner_index, amount)
            If _side_one(index) Then
                Call _remove_protective_device_rcd(inner_index, VDFTypes.FeederSide.One, amount, lindex, _label_properties)
            Else
                Call _remove_protective_device_rcd(inner_index, VDFTypes.FeederSide.Two, amount, lindex, _label_properties)
            End If
        End Sub

        Protected Overrides Sub _remove_protective_device_gemcreader(ByVal index As Integer, ByRef lindex As Object, ByRef _label_properties As VDFTypes.LabelProperties)
            Dim inner_index, amount As UInteger
            ' Same routing as the other removals; the Integer position is converted implicitly for
            ' the helpers.
            Call _local_indexes(index, inner_index, amount)
            If _side_one(index) Then
                Call _remove_protective_device_gemcreader(inner_index, VDFTypes.FeederSide.One, amount, lindex, _label_properties)
            Else
                Call _remove_protective_device_gemcreader(inner_index, VDFTypes.FeederSide.Two, amount, lindex, _label_properties)
            End If
        End Sub

    End Class

End Namespace
