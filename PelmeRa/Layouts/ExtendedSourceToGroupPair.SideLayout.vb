' Lays out a paired bus-bar view in which the circuits held in Atoms are split by position into
' two sides: indexes below HalfLength() belong to side one, and the rest belong to side two. Each
' public entry point works out the side, then hands shared routines the matching set of delegates
' and the matching FeederSide. Side one gets the plain delegates and side two gets the "_b"
' variants. The per-side steps follow a fixed order: fetch the managed boards with their triplets,
' place them, filter them, and draw group conductors. After placing a final circuit, its half's
' conductors are drawn, the boards are adjusted and _clean_up runs. All of this reads and writes
' shared state: Atoms, ManagedSwitchboards, Internal and the pX/pY positions.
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

    Partial Public Class ExtendedSourceToGroupPair(Of SourceType As {Class, PelmeRa.Primitives.FeederOM, New}, ContainerType As {BasicContainer(Of PelmeRa.Primitives.CircuitOM), _ContainerPair, New})
        Inherits ExtendedSourceToGroup(Of SourceType, ContainerType)
        Implements BusBarOM
        ''' <summary>
        ''' Always reports T1, although circuits placed on side two are given T2 by
        ''' _ReorientateDependent.
        ''' </summary>
        Public Overrides ReadOnly Property Orientation() As Algo.Relative
            Get
                Return T1
            End Get
        End Property


        ''' <summary>
        ''' Extends the base count with the lower-module count of the boards managed on side two,
        ''' and keeps whichever value is larger.
        ''' </summary>
        Protected Overrides Function _obtain_lower_modules() As Integer
            Dim _pairs As New List(Of Triplet)
            Return Math.Max(MyBase._obtain_lower_modules(), _obtain_lower_modules_internal(_obtain_managed_dbs(_pairs, FeederSide.Two)))
        End Function
        ''' <summary>
        ''' Walks every slot of Atoms and copies the devices at each slot's internal index onto that
        ''' same index and side. When Atoms is empty, _len is -1 and the loop does not run.
        ''' </summary>
        Protected Sub _clone_devices(ByVal _feeder As Object)
            Dim _len = Atoms.Length - 1
            For i As Integer = 0 To _len
                Dim _index As Integer = _internal_index(i)
                Dim _index_side As FeederSide = _side(i)
                Internal._copy_devices_at(_index, _index, _index_side, _index_side, True, False)
            Next
        End Sub

        '****************************************************************************************************************************
        'Method like _circuit and _circuit_extended which take extension into consideration should not be invoked in this class!
        'they are however necessary for new pariticles to get working. consider the in
        'Markers: Marker19082015/1     Marker19082015/2     Marker19082015/3     Marker19082015/4      
        '******************************************************************************************************************************


        Protected Sub _fill_extensions_container_lu(_bottom As Integer, _top As Integer, _side As FeederSide)
            ' Fills the extension slots of one side from circuits _bottom up to _top - 1,
            ' renumbered from zero. For example, _bottom 4 and _top 7 fill slots 0, 1 and 2 from
            ' circuits 4, 5 and 6. When _top is not above _bottom, nothing changes.
            Dim l As LayoutOM
            For i As Integer = _bottom To _top - 1
                ' TryCast leaves l as Nothing when the slot is empty or is not a LayoutOM, so such
                ' slots fall to the removal branch.
                l = TryCast(_circuit_extended(i, False), LayoutOM)
                If (l IsNot Nothing) AndAlso l._acting_extension AndAlso (Not l._hidden_for_presentation_mode) Then
                    ' Only extensions that are active and visible in presentation mode keep a
                    ' slot. Any other circuit clears the slot, so stale extensions from an earlier
                    ' pass do not survive.
                    Internal.Extension(i - _bottom, _side) = l.Internal
                Else
                    Internal._remove_extension_at(i - _bottom, _side)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Maps index to its internal index through the ByRef _inner_index. When index already
        ''' equals that internal index, _offset is left as the caller passed it. Otherwise _offset
        ''' is set to HalfLength().
        ''' </summary>
        Protected Function _local_indexes(ByVal index As UInteger, ByRef _inner_index As UInteger, ByRef _offset As UInteger)
            _inner_index = _internal_index(index)
            If index = _inner_index Then Return Nothing
            _offset = HalfLength()
            Return Nothing
        End Function
        ''' <summary>
        ''' Decides which side an atom index belongs to. For example, if HalfLength() returns 5,
        ''' indexes 0 to 4 are side one and 5 upwards are side two.
        ''' </summary>
        Protected Function _side_one(ByVal index As UInteger) As Boolean
            Dim _half_length As UInteger = HalfLength()
            If index < _half_length Then Return True
            Return False
        End Function

        Public Overrides ReadOnly Property ElementFromStore(ByVal idx As Integer) As PelmeRa.Primitives.CircuitOM
            Get
                ' Enumerable.ElementAt throws when idx is outside the sequence, so callers must
                ' pass a valid position.
                Return Atoms.ElementAt(idx)
            End Get
        End Property

        Public Overrides ReadOnly Property Cumulative() As Algo.Cumulative
            Get
                ' Recomputed from T1 on every read rather than cached.
                Return Algo._cumulative(T1)
            End Get
        End Property
        Public Overrides Sub Paste(who As CircuitOM)
            ' Puts the pasted circuit in the first free slot for its phase, so the phase alone
            ' decides which side receives it.
            Dim idx As UInteger = _first_available_index(who.Phase)
            MyBase._Paste(who, idx)
        End Sub


        ''' <summary>
        ''' Side one runs to HalfLength() - 1 with the flag True, and side two runs from
        ''' HalfLength() to the end with False. Empty slots are skipped in both loops.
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
        ''' NoLayoutDependents acts as a one-shot skip. When it is set, this call does nothing but
        ''' clear it, so the next call reorients the circuit normally.
        ''' </summary>
        Protected Overrides Sub _ReorientateDependent(who As CircuitOM, idx As UInt32)
            If (Not who.NoLayoutDependents) Then
                ' Both branches follow the same steps and differ only in the side passed along:
                ' FeederSide.One, False and T1 here, against FeederSide.Two, True and T2 below.
                If _side_one(idx) Then
                    If TryCast(who, LayoutOM) Is Nothing Then
                        ' A circuit that is not a LayoutOM is positioned straight from this
                        ' layout's ECS matrix for side one.
                        who.LayoutDependentFigure(Me.Internal.ECSMatrix, FeederSide.One)
                    Else
                        ' RetainOrientation protects an orientation for a single pass, and
                        ' extensions are always reoriented. In the Else branch the flag is reset,
                        ' so the protection is used up.
                        If Not who.RetainOrientation Or Helper._is_extension(who) Then
                            If TypeOf who.TreeNode Is db Then
                                Dim _d As db = TryCast(who.TreeNode, db)
                                If _d.OrientationAvailable Then
                                    ' A matrix stored on the tree node is applied once.
                                    ' OrientationAvailable is then cleared so later passes fall
                                    ' back to _make_orientation_same.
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
                    ' The receiver is updated when the circuit has no layer or shares this
                    ' layout's layer. It is also updated for a copy in another layer, unless that
                    ' copy is a SwitchBoardOM.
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
                ' Runs after both the figure and the receiver steps, so the circuit refreshes with
                ' its final orientation.
                who.Update()
            Else
                who.NoLayoutDependents = False
            End If
        End Sub

        ''' <summary>
        ''' These are paired first-half and second-half containers for atoms, managed switchboards
        ''' and all switchboards, together with a feeder reference. Being Friend, they can be read
        ''' and set from elsewhere in the assembly.
        ''' </summary>
        Friend _first_half_atoms As Container(Of CircuitOM)
        Friend _second_half_atoms As Container(Of CircuitOM)
        Friend _first_half_managed_switchboards As Container(Of CircuitOM)
        Friend _second_half_managed_switchboards As Container(Of CircuitOM)
        Friend _first_half_all_switchboards As Container(Of CircuitOM)
        Friend _second_half_all_switchboards As Container(Of CircuitOM)
        Friend _ptr_feeder As Object

        Public Overrides Sub LayoutFinalCircuit(circuit As CircuitOM, Optional _handle_adjustment As Boolean = True)
            ' In compacted mode, only circuits marked _forced_display are laid out. Every other
            ' call does nothing.
            If Not CompactedMode OrElse circuit._forced_display Then
                ' The side is decided by the circuit's position in Atoms. The overload below takes
                ' the index from the caller instead of searching for it.
                Dim idx As Integer = Atoms.IndexOf(circuit)
                If _side_one(idx) Then
                    Dim _atoms As IEnumerable(Of CircuitOM) = _obtain_atoms_extended_side_one()
                    ' Order within a side: place the circuit, draw conductors for that half and
                    ' its switchboards, adjust the managed boards, then clean up.
                    _layout_final_circuit_side_one(circuit, idx)
                    _draw_conductors_final_circuits(Me.FirstHalf, Me.FirstHalfSwitchboards, AddressOf _pdraw_conductor, False)
                    _handle_adjustment_dbs_side_one()
                    _clean_up()
                    'Multiple operations triggered for on chain during Sided arrangement
                    'In particular clean_up changes the orientation which explaines _handle_adjustmend
                Else
                    Dim _atoms As IEnumerable(Of CircuitOM) = _obtain_atoms_extended_side_two()
                    _layout_final_circuit_side_two(circuit, idx)
                    ' Side two uses the "_b" conductor drawer and the second halves of Atoms and
                    ' ManagedSwitchboards.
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
                ' Same sequence as the overload above, but trusts the given index for both the
                ' side choice and the placement.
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

        Public Overrides Sub LayoutFinalCircuitFromExtensionBoard(circuit As CircuitOM, index As UInteger, _extension_board As PelmeRa.Primitives.LayoutOM, _extension_index As UInteger, Optional _handle_adjustment As Boolean = True)
            '***************************************************************************
            'We distinguish whether we are side one or side two
            'Due to the particularity, we copy here a simplified version of the Basic case
            'As it seems that basic case approach for drawing conductors. first draw and then address differences would 
            'not work for the timebeing
            'This is due to the fact that the table containing the triplets is not referred to during affichage
            '***********************************************************
            Dim _atoms As IEnumerable(Of CircuitOM)
            ' The side comes from _extension_index, not from index. This is because index is
            ' handed to the placement routine as the circuit's slot, while _extension_index
            ' locates the extension board.
            If _side_one(_extension_index) Then
                _atoms = _obtain_atoms_extended_side_one()
                ' Placement is anchored at fpX/fpY and uses side one's big box taken from
                ' Internal.
                _playout_final_circuit_extension_board(_atoms, circuit, index, _extension_board.Internal, Me.fpX, Me.fpY,
                                                          Internal._BigBoxQ(FeederSide.One))
                _draw_conductors_final_circuits(Me.FirstHalf, Me.FirstHalfSwitchboards, AddressOf _pdraw_conductor, False)
                _handle_adjustment_dbs_side_one()
                _clean_up()
            Else
                _atoms = _obtain_atoms_extended_side_two()
                ' Mirror of side one using the "_b" placement routine and side two's big box.
                _playout_final_circuit_extension_board_b(_atoms, circuit, index, _extension_board.Internal, Me.fpX, Me.fpY,
                                                          Internal._BigBoxQ(FeederSide.Two))
                _draw_conductors_final_circuits(Me.SecondHalf, Me.SecondHalfSwitchboards, AddressOf _pdraw_conductor_b, False)
                _handle_adjustment_dbs_side_two()
                _clean_up()
            End If
        End Sub

        Public Overrides Sub LayoutDistributionCircuitFromExtensionBoard(circuit As CircuitOM, index As UInteger, _extension_board As PelmeRa.Primitives.LayoutOM, _extension_index As UInteger)
            ' Lays out again all distribution circuits on the side that _extension_index falls on,
            ' not just the given circuit.
            If _side_one(_extension_index) Then
                _layout_distribution_circuits_side_one()
            Else
                _layout_distribution_circuits_side_two()
            End If
        End Sub
        ''' <summary>
        ''' Fetches side one's managed boards and triplets, then places them inside the side-one
        ''' final-circuit box. The list is filtered against the triplets before the group conductors
        ''' are drawn, so placement sees the unfiltered list and drawing sees the filtered one.
        ''' </summary>
        Public Sub _layout_distribution_circuits_side_one()
            Dim _triplets As List(Of Triplet) = Nothing
            Dim _managed_dbs As IEnumerable(Of CircuitOM)
            _managed_dbs = _obtain_managed_dbs(_triplets, FeederSide.One)
            _playout_distribution_circuits_auto_mode_extension_board(_managed_dbs, Internal, _box_with_final_circuits_side_one, Me.pX, Me.pY)
            _filter_managed_dbs(_managed_dbs, _triplets)
            _pdraw_conductors_groups_auto_mode(Me, _managed_dbs, _triplets, Me.pX, Me.pY, switchboards_pX, switchboards_pY)
        End Sub
        ''' <summary>
        ''' Mirror of side one using FeederSide.Two, the side-two box and the "_b" routines.
        ''' </summary>
        Public Sub _layout_distribution_circuits_side_two()
            Dim _triplets As List(Of Triplet) = Nothing
            Dim _managed_dbs As IEnumerable(Of CircuitOM)
            _managed_dbs = _obtain_managed_dbs(_triplets, FeederSide.Two)
            _playout_distribution_circuits_auto_mode_extension_board_b(_managed_dbs, Internal, _box_with_final_circuits_side_two, Me.pX, Me.pY)
            _filter_managed_dbs(_managed_dbs, _triplets)
            _pdraw_conductors_groups_auto_mode_b(Me, _managed_dbs, _triplets, Me.pX, Me.pY, switchboards_pX, switchboards_pY)
        End Sub

        ''' <summary>
        ''' Delegate implementation part of the <paramref name="Layout">Layout function</paramref>. As the Layout alorithm is not the same for final
        ''' circuits or distribution circuits in case of extension board for example, it is good to split the work of layouting.
        ''' side one
        ''' </summary>
        ''' <remarks></remarks>
        Protected Overridable Sub _layout_side_one(_final_circuits As Boolean)
            ' With final circuits, the shared routine gets the first halves of atoms and
            ' switchboards and the side-one final-circuit delegates. Without them, only the
            ' distribution placement and group-conductor delegates are passed.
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
            ' Mirror of _layout_side_one, using the second halves, FeederSide.Two and the "_b"
            ' delegates.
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

        ''' <summary>
        ''' Fetches the managed boards and triplets for both sides before doing any layout work.
        ''' </summary>
        Public Overrides Sub Layout(Optional _final_circuits As Boolean = True)
            Dim _triplets1 As List(Of Triplet) = Nothing
            Dim _triplets2 As List(Of Triplet) = Nothing
            Dim _managed_dbs_one As IEnumerable(Of CircuitOM)
            Dim _managed_dbs_two As IEnumerable(Of CircuitOM)
            _managed_dbs_one = _obtain_managed_dbs(_triplets1, FeederSide.One)
            _managed_dbs_two = _obtain_managed_dbs(_triplets2, FeederSide.Two)
            If _final_circuits Then
                ' Step one runs on both sides before step two starts on either. As a result, each
                ' side's step two sees the other side's step one already done.
                _do_layout_step_one(_managed_dbs_one, _triplets1, FirstHalf, FirstHalfSwitchboards, AddressOf Me._playout_final_circuits_extension_board, AddressOf _palign_final_circuits, AddressOf _pdraw_conductor,
                                                                       AddressOf Me._playout_distribution_circuits_auto_mode_extension_board, AddressOf Me._pdraw_conductors_groups_auto_mode, FeederSide.One)
                _do_layout_step_one(_managed_dbs_two, _triplets2, SecondHalf, SecondHalfSwitchboards, AddressOf Me._playout_final_circuits_extension_board_b, AddressOf _palign_final_circuits_b, AddressOf _pdraw_conductor_b,
                                                                       AddressOf Me._playout_distribution_circuits_auto_mode_extension_board_b, AddressOf Me._pdraw_conductors_groups_auto_mode_b, FeederSide.Two)

                _do_layout_step_two(_managed_dbs_one, _triplets1, FirstHalf, FirstHalfSwitchboards, AddressOf Me._playout_final_circuits_extension_board, AddressOf _palign_final_circuits, AddressOf _pdraw_conductor,
                                                                       AddressOf Me._playout_distribution_circuits_auto_mode_extension_board, AddressOf Me._pdraw_conductors_groups_auto_mode, FeederSide.One)
                _do_layout_step_two(_managed_dbs_two, _triplets2, SecondHalf, SecondHalfSwitchboards, AddressOf Me._playout_final_circuits_extension_board_b, AddressOf _palign_final_circuits_b, AddressOf _pdraw_conductor_b,
                                                                       AddressOf Me._playout_distribution_circuits_auto_mode_extension_board_b, AddressOf Me._pdraw_conductors_groups_auto_mode_b, FeederSide.Two)

            Else
                ' Without final circuits, each side is laid out once with only the distribution
                ' placement and group-conductor delegates.
                _do_layout_internal(_managed_dbs_one, _triplets1, AddressOf Me._playout_distribution_circuits_auto_mode_extension_board, AddressOf Me._pdraw_conductors_groups_auto_mode, FeederSide.One)
                _do_layout_internal(_managed_dbs_two, _triplets2, AddressOf Me._playout_distribution_circuits_auto_mode_extension_board_b, AddressOf Me._pdraw_conductors_groups_auto_mode_b, FeederSide.Two)
            End If
        End Sub

        ''' <summary>
        ''' Bounds are inclusive: u 0 and l 3 visit four entries of AllSwitchboards, while u above l
        ''' visits none. Entries that are Nothing are skipped.
        ''' </summary>
        Private Sub _draw_conductors_managed_sbs_internal(u As Integer, l As Integer)
            Dim sb As SwitchBoardOM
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

        ''' <summary>
        ''' Fetches side one's managed boards and filters them by their triplets before adjusting
        ''' them within the side-one box. Their group conductors are drawn afterwards, followed by
        ''' the conductors of side one's managed switchboards, so the drawing reflects the adjusted
        ''' positions.
        ''' </summary>
        Private Sub _handle_adjustment_dbs_side_one()
            Dim _triplets As List(Of Triplet) = Nothing
            Dim _managed_dbs As IEnumerable(Of CircuitOM)
            _managed_dbs = _obtain_managed_dbs(_triplets, FeederSide.One)
            _filter_managed_dbs(_managed_dbs, _triplets)
            _phandle_adjustment(_managed_dbs, _box_with_final_circuits_side_one, Me.pX, Me.pY)
            _pdraw_conductors_groups_auto_mode(Me, _managed_dbs, _triplets, Me.pX, Me.pY, switchboards_pX, switchboards_pY)
            _draw_conductors_managed_sbs_side_one()
        End Sub
        ''' <summary>
        ''' Mirror of side one using FeederSide.Two, the side-two box and the "_b" adjust and draw
        ''' routines.
        ''' </summary>
        Private Sub _handle_adjustment_dbs_side_two()
            Dim _triplets As List(Of Triplet) = Nothing
            Dim _managed_dbs As IEnumerable(Of CircuitOM)
            _managed_dbs = _obtain_managed_dbs(_triplets, FeederSide.Two)
            _filter_managed_dbs(_managed_dbs, _triplets)
            _phandle_adjustment_b(_managed_dbs, _box_with_final_circuits_side_two, Me.pX, Me.pY)
            _pdraw_conductors_groups_auto_mode_b(Me, _managed_dbs, _triplets, Me.pX, Me.pY, switchboards_pX, switchboards_pY)
            _draw_conductors_managed_sbs_side_two()
        End Sub
        Public Overrides Sub DrawConductorGroups(who As CircuitOM)
            ' Nothing is drawn for extensions, or for circuits that _index_of does not find
            ' (negative index).
            If Helper._is_extension(who) Then Return
            Dim _pairs As List(Of Algo.Triplet)
            Dim _index As Integer = _index_of(who)
            If _index < 0 Then
                Return
            End If
            Dim _managed_dbs As IEnumerable(Of CircuitOM)
            ' The side comes from the circuit's index, and only that side's managed boards are
            ' passed to the matching group drawer.
            If _side_one(_index) Then
                _managed_dbs = _obtain_managed_dbs(_pairs, FeederSide.One)
                _pdraw_conductor_groups(_managed_dbs, Me, Me, Me.pX, Me.pY, who)
            Else
                _managed_dbs = _obtain_managed_dbs(_pairs, FeederSide.Two)
                _pdraw_conductor_groups_b(_managed_dbs, Me, Me, Me.pX, Me.pY, who)
            End If
        End Sub

        Public Overrides Sub LayoutDependentReceiver(_r As Algo.Relative)
            ' This compares runtime types, not values, so any Relative of the same type as T1 or
            ' T2 takes the alternative path. Because Or evaluates both sides, both GetType calls
            ' always run.
            If _r.GetType() Is T1.GetType() Or _r.GetType() Is T2.GetType() Then
                _DependentReceiverAlternative(_r)
            Else
                MyBase.LayoutDependentReceiver(_r)
            End If
        End Sub

        '********************************************************************************************************
        '**************************************************************
        '***Sided arrangement part: separating first and second half**
        '**************************************************************
        '********************************************************************************************************
        Protected Function FirstHalf() As Container(Of CircuitOM)
            ' CObj makes the call late-bound, so FirstHalf is resolved on the runtime object
            ' behind Atoms rather than on its declared type. The same holds for the helpers below.
            Return CObj(Atoms).FirstHalf()
        End Function
        Protected Function SecondHalf() As Container(Of CircuitOM)
            Return CObj(Atoms).SecondHalf()
        End Function
        Protected Function FirstHalfSwitchboards() As Container(Of CircuitOM)
            ' The switchboard halves come from ManagedSwitchboards, not from Atoms, so their split
            ' point is that container's own.
            Return CObj(ManagedSwitchboards).FirstHalf()
        End Function
        Protected Function SecondHalfSwitchboards() As Container(Of CircuitOM)
            Return CObj(ManagedSwitchboards).SecondHalf()
        End Function
        Protected Function HalfLength() As UInteger
            ' This is the boundary used by _side_one and _layout_dependents. Atom indexes below it
            ' are side one, and all others are side two.
            Return CObj(Atoms).HalfLength()
        End Function
        Protected Function SecondLength() As UInteger
            Return CObj(Atoms).SecondLength()
        End Function


        '********************************************************************************************************
    End Class

End Namespace
