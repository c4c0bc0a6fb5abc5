' Manages the two tap slots of a bus-bar trunking section, which the code reads at index 0 (side
' one) and at index HalfLength() (side two) of its circuit list. It builds the list of circuits
' the section manages and lays each tap out, either automatically or as an extension board. It
' draws tap conductors and exchanges the two taps across the circuit lists, devices, tree nodes
' and orientation. Orientation helpers convert between TrunkOrientation values, direction vectors
' and matrices, and decide whether another section may be inserted on either side. Other members
' map the insertion box to screen pixels, place tentative and finalized child sections, and select
' a tap's tree node from a grip.
Imports System.Runtime.Serialization
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon.Elements
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports PelmeRa.Elements
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Geometry

Namespace Layouts

    ''' <summary>
    ''' Represents an sequential array of trunking sections.
    ''' </summary>
    ''' <typeparam name="SourceType">The object that acts as supply to the module</typeparam>
    ''' <typeparam name="ContainerType">The <see cref="Container(Of CircuitOM)">container that contains the modules</see></typeparam>
    ''' <remarks></remarks>
    Partial Public Class BusBarTrunkingSection(Of SourceType As {New, Class, FeederOM}, ContainerType As {New, BasicContainer(Of CircuitOM), _ContainerPair}) _
         : Inherits ExtendedSourceToGroupPair(Of SourceType, ContainerType) : Implements BusBarTrunkingSectionOM, TrunkingLayout, ISerializable


#Region "Fields"

        ''' <summary>
        ''' Represents the length,in meters, of the section
        ''' </summary>
        Private _length As Double = 10
        ''' <summary>
        ''' Represents the current orientation of the trunking section.
        ''' </summary>
        Private _orientation As TrunkOrientation = TrunkOrientation.LeftToRight
        Private _original_orientation As TrunkOrientation = TrunkOrientation.LeftToRight
        Private _force_side_two As Boolean
        Private _has_occupied_supply_by_switchboard As Boolean
#End Region


        ''' <summary>
        ''' Starts as Nothing and no member here assigns it, so any code that invokes it must first
        ''' check it for Nothing.
        ''' </summary>
        Private _func As _extend_self_internal = Nothing

        ''' <summary>
        ''' The signature hands its results back only through the three ByRef arguments _change, _dx
        ''' and _dy, so a caller must pass variables rather than expressions to receive them.
        ''' </summary>
        Public Delegate Sub _extend_self_internal(ByVal _dw As Double, ByRef _change As Boolean, ByRef _dx As Double, ByRef _dy As Double)


#Region "Switchboard supply"


#End Region

#Region "Side forcing"

        ''' <summary>
        ''' Swaps the first two child nodes when neither of them is a trunking section. For example,
        ''' children [A, B, C] become [B, A, C]. If either of the first two nodes is a section, or
        ''' there are fewer than two children, the order is left alone.
        ''' </summary>
        Protected Overridable Sub _correct_node_indexes()
            _check_undo()
            Dim _nodes As ExtendedTreeNodeCollection = TreeNode.Nodes
            If _nodes.Count > 1 Then
                Dim _first_tag As Object
                Dim _first As TreeNode = _nodes(0)
                Dim _second_tag As Object
                Dim _second As TreeNode = _nodes(1)
                _first_tag = _first.ExtendedTag
                _second_tag = _second.ExtendedTag
                If Not TypeOf _first_tag Is BusBarTrunkingSectionOM AndAlso Not TypeOf _second_tag Is BusBarTrunkingSectionOM Then
                    ' After removal the former second node sits at index 0, so inserting the
                    ' removed node at index 1 places it directly after that node.
                    _nodes.RemoveWithCircuit(_first)
                    _nodes.InsertWithCircuit(1, _first)
                End If
            End If
        End Sub

#End Region

#Region "Serialization and construction"


#End Region


        Private _hiding_section_length As Boolean = True

#Region "Interface Implementation"

        ''' <summary>
        ''' Climbs the parent chain recursively: while the parent is itself a section, the question
        ''' is passed up to it, and the first parent that is not a section is returned as the
        ''' trunking system.
        ''' </summary>
        Function _retrieve_trunking_system_origin() As BusBarTrunkingSystemOM Implements BusBarTrunkingSectionOM._retrieve_trunking_system_origin
            Dim _bas As BusBarTrunkingSectionOM = TryCast(_parent, BusBarTrunkingSectionOM)
            If _bas IsNot Nothing Then
                Return _bas._retrieve_trunking_system_origin
            End If
            ' CType here raises InvalidCastException if the top parent is neither a section nor a
            ' BusBarTrunkingSystemOM, while a Nothing parent simply returns Nothing.
            Return CType(_parent, BusBarTrunkingSystemOM)
        End Function

        ''' <summary>
        ''' Obtains the first layer of circuits that are being managed by the current section
        ''' </summary>
        ''' <param name="_atoms">Represents a container of circuits that the trunking section contains.These circuits
        ''' are those which are managed by the trunking section i.e those which are considered as direct sources by the
        ''' layout.
        ''' </param>
        ''' <param name="_switchboards">Represents the container which keeps all the switchboards that are being managed
        ''' by the Trunking layout</param>
        ''' <returns>Returns an ienumerable vector of circuits that represent all the frontier (edge) circuits.</returns>
        ''' <remarks></remarks>
        Public Overrides Function _obtain_managed_dbs_internal(_atoms As BasicContainer(Of CircuitOM),
                                              _switchboards As BasicContainer(Of CircuitOM),
                                              ByRef _pairs As List(Of Algo.Triplet),
                                              _inclusive As Boolean, _offset As UInteger) As IEnumerable(Of CircuitOM) _
                 Implements BusBarTrunkingSectionOM._obtain_managed_dbs_internal
            ' Result circuits accumulate here in the order their positions are visited, with
            ' extension contents and coupled switchboards appended right after the entry that
            ' produced them.
            Dim atoms As New List(Of CircuitOM)
            ' _pairs is replaced by a new list, so whatever the caller passed in is discarded
            ' rather than appended to.
            _pairs = New List(Of Algo.Triplet)
            Dim _layoutelement As LayoutOM
            ' _atoms and _switchboards are read at the same index k, so both containers must be
            ' indexed in parallel and _switchboards must hold at least _atoms.Length modules.
            For k As Integer = 0 To _atoms.Length - 1
                _layoutelement = TryCast(_atoms.ActualModules(k), LayoutOM)
                ' Trunking sections held in the list are skipped entirely; they are neither
                ' returned nor recorded as pairs.
                If _layoutelement IsNot Nothing AndAlso TypeOf _layoutelement Is BusBarTrunkingSectionOM Then
                    'Exclude circuit
                Else
                    ' Only non-switchboard layouts that pass _condition_for_management are taken
                    ' from _atoms. Anything else, including an empty slot, a plain non-layout
                    ' circuit or a switchboard, falls through to the switchboard container at the
                    ' same index.
                    If _layoutelement IsNot Nothing And TryCast(_layoutelement, SwitchBoardOM) Is Nothing AndAlso _condition_for_management(_layoutelement) _
                    Then
                        ' An extension board is not added itself;
                        ' _obtain_managed_dbs_from_extension appends its managed circuits into the
                        ' same atoms and _pairs lists.
                        If _layoutelement._acting_extension Then
                            _obtain_managed_dbs_from_extension(_layoutelement, atoms, _pairs, _inclusive)
                        Else
                            ' The stored position is k + _offset, so several sections can report
                            ' into one shared numbering. For example, k = 3 with _offset = 10
                            ' records position 13.
                            _pairs.Add(New Algo.Triplet(Me, CType(_layoutelement, CircuitOM), k + _offset))
                            atoms.Add(CType(_layoutelement, CircuitOM))
                        End If
                    Else
                        ' CType of an empty module yields Nothing, which the following test
                        ' filters out before anything is added.
                        _layoutelement = CType(_switchboards.ActualModules(k), LayoutOM)
                        If _layoutelement IsNot Nothing AndAlso _condition_for_management(_layoutelement) Then
                            If _layoutelement._acting_extension Then
                                _obtain_managed_dbs_from_extension(_layoutelement, atoms, _pairs, _inclusive)
                            Else
                                Dim _sb As SwitchBoardOM = CType(_layoutelement, SwitchBoardOM)
                                atoms.Add(CType(_layoutelement, CircuitOM))
                                _pairs.Add(New Algo.Triplet(Me, CType(_layoutelement, CircuitOM), k + _offset))
                                ' With _inclusive set, switchboards coupled on the left and then
                                ' on the right are appended after this one, with this section
                                ' passed as the source.
                                If _inclusive Then
                                    _sb._add_from_coupled_switchboards_left(_pairs, atoms, Me, False)
                                    _sb._add_from_coupled_switchboards_right(_pairs, atoms, Me, False)
                                End If
                            End If
                        End If
                    End If
                End If
            Next
            Return atoms
        End Function

        ''' <summary>
        ''' Adds boxes around circuits.<br></br><br></br>
        ''' Arguments:
        ''' <para>_b - Represents the box that draws the boxes</para>
        ''' <para>_b_for_conductors - Represents the box that represents the full tower wich composes of all circuits and
        ''' joining conductors</para>
        ''' <para>_b_no_incomer - Represents the box that draws the boxes around circuits when the incomer is not present</para>
        ''' </summary>
        Protected Overrides Sub _add_circuits_boxes(_b As MiviTro.Geometry.Box, _b_for_conductors As MiviTro.Geometry.Box, _b_no_incomer As MiviTro.Geometry.Box)
            'Do nothing
        End Sub

        ''' <summary>
        ''' Adds conductors and other tower objects below.<br></br><br></br>
        ''' <paramref name="_box">Represents the box in which the symbols must fit.</paramref>
        ''' </summary>
        Public Overrides Sub _add_conductors_below(_box As MiviTro.Geometry.Box)
        End Sub

        ''' <summary>
        ''' The runtime type of T1 selects the generic layout instantiation: Left and Right pair
        ''' with Vertical, Bottom and Top pair with Horizontal. All four cases pass FeederSide.One.
        ''' The match is an exact type comparison, so a type outside these four lays nothing out.
        ''' </summary>
        Protected Overrides Sub _playout_distribution_circuits_auto_mode_extension_board(_all_dbs As IEnumerable(Of CircuitOM), _source As Object, groupbox As Box, pX As Double, pY As Double)
            Select Case T1.GetType()
                Case GetType(Algo.Left)
                    Algo._mgl(Of Algo.Left, Algo.Vertical)._LayoutDistributionCircuitsFromSection(_all_dbs, _source, groupbox, pX, pY, FeederSide.One)
                Case GetType(Algo.Right)
                    Algo._mgl(Of Algo.Right, Algo.Vertical)._LayoutDistributionCircuitsFromSection(_all_dbs, _source, groupbox, pX, pY, FeederSide.One)
                Case GetType(Algo.Bottom)
                    Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._LayoutDistributionCircuitsFromSection(_all_dbs, _source, groupbox, pX, pY, FeederSide.One)
                Case GetType(Algo.Top)
                    Algo._mgl(Of Algo.Top, Algo.Horizontal)._LayoutDistributionCircuitsFromSection(_all_dbs, _source, groupbox, pX, pY, FeederSide.One)
            End Select
        End Sub

#End Region


#Region "Taps handling"

        ''' <summary>
        ''' Each of the four tap wrappers follows the same order: undo check, the matching Internal
        ''' tap operation, then Document.Redraw(True) so the change appears at once.
        ''' </summary>
        Protected Sub _make_taps_disappear_b()

            _check_undo()
            Internal._make_taps_disappear_b()
            Document.Redraw(True)

        End Sub


        Protected Sub _make_taps_appear_b()

            _check_undo()
            Internal._make_taps_appear_b()
            Document.Redraw(True)

        End Sub

        Protected Sub _make_taps_disappear()

            _check_undo()
            Internal._make_taps_disappear()
            Document.Redraw(True)

        End Sub


        Protected Sub _make_taps_appear()

            _check_undo()
            Internal._make_taps_appear()
            Document.Redraw(True)

        End Sub

        ''' <summary>
        ''' True exactly when the side-two slot at HalfLength() holds a circuit; the Select Case is
        ''' equivalent to returning that test directly.
        ''' </summary>
        Protected Function _taps_should_appear_b() As Boolean
            Select Case _circuit(HalfLength()) IsNot Nothing
                Case True
                    Return True
            End Select
            Return False
        End Function

        Protected Function _taps_should_appear() As Boolean
            ' Either condition is enough: a circuit in the side-one slot, or the supply being
            ' taken by a switchboard even when slot 0 is empty.
            Select Case _circuit(0) IsNot Nothing OrElse HasOccupiedSupplyBySwitchboard
                Case True
                    Return True
            End Select
            Return False
        End Function

#End Region


#Region "Extension handling"


#End Region


#Region "Easy Layering"


        ''' <summary>
        ''' Reports no free position only when both the side-one slot (0) and the side-two slot
        ''' (HalfLength()) are filled; one empty slot is enough to return True.
        ''' </summary>
        Public Function _has_available_positions() As Boolean Implements Primitives.BusBarTrunkingSectionOM._has_available_positions
            Dim _ln As UInteger = HalfLength()
            If _circuit(0) IsNot Nothing AndAlso _circuit(_ln) IsNot Nothing Then
                Return False
            End If
            Return True
        End Function

#End Region


#Region "Section reorientation"



#End Region

#Region "Section alternation"


#End Region


#Region "Trunks placement and sizing"


        ''' <summary>
        ''' Swaps some special objects that have been added to the layout.
        ''' <para><paramref name="_spare_pages">Defines whether pages
        ''' should not be sent automatically</paramref></para>
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub _perform_swap_procedure(Optional ByVal _spare_pages As Boolean = False)
            ' Both slot occupants are captured before any list is touched, and every later step
            ' refers to these captured values rather than re-reading the slots.
            Dim tap_sec_one As CircuitOM = _circuit(0)
            Dim tap_sec_two As CircuitOM = _circuit(HalfLength())
            Dim node_sec_one As element = Nothing
            Dim node_sec_two As element = Nothing
            If tap_sec_one IsNot Nothing Then
                node_sec_one = CType(tap_sec_one.TreeNode, element)
            End If
            If tap_sec_two IsNot Nothing Then
                node_sec_two = CType(tap_sec_two.TreeNode, element)
            End If
            ' The tree indexes are held as Object and are filled only when both taps have tree
            ' nodes; otherwise they stay Nothing and the node swap below is skipped.
            Dim _idx1 As Object = Nothing
            Dim _idx2 As Object = Nothing
            Dim _db_tag As db = CType(TreeNode, db)
            Dim _iop As LayoutOM = Me
            Dim _half As Integer = HalfLength()
            Dim _ct As Integer = 0
            Select Case node_sec_one IsNot Nothing AndAlso node_sec_two IsNot Nothing
                Case True
                    _idx1 = CType(node_sec_one, System.Windows.Forms.TreeNode).Index
                    _idx2 = CType(node_sec_two, System.Windows.Forms.TreeNode).Index
            End Select
            ' The transfers below read from these shallow copies and the Internal clone, while
            ' they rewrite the live containers. Taking the copies first means the second direction
            ' of the exchange still sees the pre-swap content.
            Dim _shallow_list As BasicContainer(Of CircuitOM) = _iop.List.ShallowCopy()
            Dim _list_switchboards As BasicContainer(Of CircuitOM) = _iop.ListSwitchboards.ShallowCopy()
            Dim _list_all_switchboards As BasicContainer(Of CircuitOM) = _iop.ListAllSwitchboards.ShallowCopy()
            Dim _internal_clone As Object = _iop.Internal._clone

            ' Internal device index and feeder side of each slot are captured before the swap. The
            ' phase-connection reset at the end uses them to address the slot each tap has moved
            ' into.
            Dim internal_sec_one As UInteger = _iop._internal_index(_ct)
            Dim internal_sec_two As UInteger = _iop._internal_index(_half)
            Dim side_sec_one As FeederSide = _iop._side(_ct)
            Dim side_sec_two As FeederSide = _iop._side(_half)

            Dim sb_sec_one As SwitchBoardOM = TryCast(tap_sec_one, SwitchBoardOM)
            Dim sb_sec_two As SwitchBoardOM = TryCast(tap_sec_two, SwitchBoardOM)
            Dim sb_switchboard_device_side As FeederSide = _iop._side(_ct)
            ' _number() gives the device positions per slot. For example, with 3, positions
            ' internal_sec_one to internal_sec_one + 2 are exchanged with internal_sec_two to
            ' internal_sec_two + 2.
            Dim positions_per_slot As Integer = _number()
            ' Devices are copied only when at least one slot is occupied. Both loops pass
            ' _internal_clone, so the copy back into slot one is taken from the same pre-swap
            ' snapshot as the copy into slot two.
            If tap_sec_one IsNot Nothing Or tap_sec_two IsNot Nothing Then
                _iop._check_undo()
                For D1 As Integer = 0 To positions_per_slot - 1
                    _iop.Internal._copy_devices_at(_internal_clone, internal_sec_one + D1, internal_sec_two + D1,
                        side_sec_one, side_sec_two, True, False)
                Next
                For D2 As Integer = 0 To positions_per_slot - 1
                    _iop.Internal._copy_devices_at(_internal_clone, internal_sec_two + D2, internal_sec_one + D2,
                        side_sec_two, side_sec_one, True, False)
                Next
            End If

            Dim layout_sec_one As LayoutOM = TryCast(tap_sec_one, LayoutOM)
            Dim layout_sec_two As LayoutOM = TryCast(tap_sec_two, LayoutOM)
            ' Groups below are removed before the indexes change and rebuilt by
            ' _add_group_coord_below and _add_group_all_below once the exchange is complete.
            _iop._remove_group_all_below()

            ' Slot 0 and slot _half are exchanged by two directional transfers in each of the
            ' three containers, all reading from the copies taken above.
            _iop.List._transfer_from(_shallow_list, _ct, _half)
            _iop.ListSwitchboards._transfer_from(_list_switchboards, _ct, _half)
            _iop.ListAllSwitchboards._transfer_from(_list_all_switchboards, _ct, _half)

            _iop.List._transfer_from(_shallow_list, _half, _ct)
            _iop.ListSwitchboards._transfer_from(_list_switchboards, _half, _ct)
            _iop.ListAllSwitchboards._transfer_from(_list_all_switchboards, _half, _ct)


            ' Each moved layout is told its old and its new index, and each moved switchboard then
            ' reorders its supplies for the new position.
            If layout_sec_one IsNot Nothing Then
                layout_sec_one._handle_change_of_index(_iop, _ct, _half)
            End If
            If layout_sec_two IsNot Nothing Then
                layout_sec_two._handle_change_of_index(_iop, _half, _ct)
            End If
            If sb_sec_two IsNot Nothing Then
                sb_sec_two._perform_supplies_reordering()
            End If
            If sb_sec_one IsNot Nothing Then
                sb_sec_one._perform_supplies_reordering()
            End If
            ' Both nodes are removed and then reinserted at each other's index. With children [a,
            ' T1, b, c, T2, d] and indexes 1 and 4, removal gives [a, b, c, d]. Inserting T2 at 1
            ' and then T1 at 4 gives [a, T2, b, c, T1, d].
            If node_sec_one IsNot Nothing AndAlso node_sec_two IsNot Nothing Then
                CType(node_sec_one, TreeNode).RemoveWithCircuit()
                CType(node_sec_two, TreeNode).RemoveWithCircuit()
                ' The node bound for the lower index is inserted first, so the higher index still
                ' points to the intended position when the second node is inserted.
                If _idx1 < _idx2 Then
                    CType(_db_tag, TreeNode).Nodes.InsertWithCircuit(CInt(_idx1), CType(node_sec_two, TreeNode))
                    CType(_db_tag, TreeNode).Nodes.InsertWithCircuit(CInt(_idx2), CType(node_sec_one, TreeNode))
                Else
                    CType(_db_tag, TreeNode).Nodes.InsertWithCircuit(CInt(_idx2), CType(node_sec_one, TreeNode))
                    CType(_db_tag, TreeNode).Nodes.InsertWithCircuit(CInt(_idx1), CType(node_sec_two, TreeNode))

                End If
            End If
            ' Coordinates and switchboard indexes are rebuilt from the swapped lists before the
            ' groups below are added back.
            _iop.List._reset_coords_no_order(0, Nothing)
            _iop._reset_switchboards_indexes()
            _iop._add_group_coord_below()
            _iop._add_group_all_below()
            ' Sides are read again after the swap. Taps are reoriented only when the two slots
            ' face different sides.
            Dim slot_side_one As FeederSide = _iop._side(_ct)
            Dim slot_side_two As FeederSide = _iop._side(_half)
            If slot_side_one <> slot_side_two Then
                ' A non-switchboard tap that _condition_to_spare_orientation does not spare is
                ' switched to automatic mode, loses its retained orientation, and is reoriented
                ' toward its new slot index.
                If tap_sec_one IsNot Nothing Then
                    If Not _condition_to_spare_orientation(_spare_pages, tap_sec_one, CType(_iop, CircuitOM)) Then
                        If Not TypeOf tap_sec_one Is SwitchBoardOM Then
                            tap_sec_one.IsManualMode = False
                            tap_sec_one.RetainOrientation = False
                            _iop._ReorientateDependent(tap_sec_one, _half)
                        End If
                    End If
                End If
                If tap_sec_two IsNot Nothing Then
                    If Not _condition_to_spare_orientation(_spare_pages, tap_sec_two, CType(_iop, CircuitOM)) Then
                        If Not TypeOf tap_sec_two Is SwitchBoardOM Then
                            tap_sec_two.RetainOrientation = False
                            tap_sec_two.IsManualMode = False
                            _iop._ReorientateDependent(tap_sec_two, _ct)
                        End If
                    End If
                End If
            End If
            ' Each tap's phase connections are reset at the internal index and side captured
            ' earlier for the slot it now occupies: tap one at slot two's values, tap two at slot
            ' one's.
            If tap_sec_one IsNot Nothing Then
                _iop._reset_all_connections_from_phase(internal_sec_two, tap_sec_one.Phase, side_sec_two)
            End If
            If tap_sec_two IsNot Nothing Then
                _iop._reset_all_connections_from_phase(internal_sec_one, tap_sec_two.Phase, side_sec_one)
            End If
            ' The layout runs before manual-mode taps redraw their conductors. A tap switched to
            ' automatic mode above therefore skips that redraw.
            _iop._RunLayout()
            If tap_sec_one IsNot Nothing Then
                If tap_sec_one.IsManualMode Then
                    tap_sec_one.RaiseDrawConductor()
                End If
            End If
            If tap_sec_two IsNot Nothing Then
                If tap_sec_two.IsManualMode Then
                    tap_sec_two.RaiseDrawConductor()
                End If
            End If
            ' Labels are recreated only for taps that are layouts, and then colours are fixed on
            ' this section's node through the root container.
            If layout_sec_one IsNot Nothing Then
                tap_sec_one._recreate_db_labels()
            End If
            If layout_sec_two IsNot Nothing Then
                tap_sec_two._recreate_db_labels()
            End If
            _obtain_root_container()._schematics_control._main.FixDbColors(_db_tag)
        End Sub

#End Region

#Region "Sending devices"


        ''' <summary>
        ''' Shifts devices both in the layout's list and switchboard lists downwards depending on <paramref name="u">_number</paramref>
        ''' of circuits
        ''' </summary>
        ''' <param name="u">Used to define the index from which the shift must be started</param>
        ''' <remarks></remarks>
        Public Sub _shift_devices(ByVal u As UInteger, ByVal side As FeederSide)
            ' The undo check runs before the Internal shift, which moves devices starting at index
            ' u on the given side.
            _check_undo()
            Internal._shift_devices_down(u, side)
        End Sub

        Protected Sub _remove_conductors_figures(ByVal u As UInteger)

            _check_undo()
            ' The range is inclusive: u = 2 clears conductors 0, 1 and 2. Every conductor in that
            ' range must exist, because RemoveFigure is called on it before the entry is set to
            ' Nothing.
            For _ctr As Integer = 0 To CInt(u)
                Conductor(_ctr).RemoveFigure()
                Conductor(_ctr) = Nothing
            Next

        End Sub

        Protected Sub _shift_conductors(ByVal u As UInteger)
            _check_undo()
            ' Figures up to u are cleared first. The source conductor is then shifted down from u
            ' for this section's Phase.
            _remove_conductors_figures(u)
            _shift_down_by_phase(Source._conductor, u, Phase)
        End Sub


#End Region


#Region "Enable/Disable shift down"

        Dim _disable_shift_down_guid As Object


#End Region

#Region "Key Handling"


#End Region


#Region "Element_Iteration"



        ''' <summary>
        ''' Counts the child nodes that come before the first db flagged as a trunking section,
        ''' counting non-db nodes too. When no child is a section, the result equals the number of
        ''' children.
        ''' </summary>
        Function _sections_start_index() As UInteger
            Dim _t As UInteger = 0
            For Each _nd As Object In TreeNode.Nodes
                Dim tg As db = TryCast(_nd, db)
                If tg IsNot Nothing AndAlso tg.BusBarTrunkingSection Then
                    Exit For
                End If
                _t += 1
            Next
            Return _t
        End Function

        Protected Function _section_node_index_from_real_index(idx As UInteger) As UInteger
            ' Converts a list index into a section node index. For example, with HalfLength() = 6
            ' and _number() = 3, index 12 gives 12 - 6 = 6, then 3, then 3 / 3 = 1, plus the start
            ' index. The index must be at least HalfLength() + _number(), or the unsigned
            ' subtractions underflow.
            Dim _acidx As UInteger = idx - HalfLength()
            _acidx -= _number()
            ' The /= operator on a UInteger performs floating division and converts the result
            ' back with rounding, so a value that is not a multiple of _number() rounds to the
            ' nearest integer (4 / 3 gives 1).
            _acidx /= _number()
            _acidx += _sections_start_index()
            Return _acidx
        End Function


#End Region


#Region "Conductor paddings"

#End Region


#Region "Regrow"



#End Region

#Region "Downstream displacement"


        Protected Sub _downstream_displacement(_ff As gPoint)
            ' Every position of Atoms is visited and empty positions are skipped.
            For D As Integer = 0 To Atoms.Length - 1
                Dim ct As CircuitOM = _circuit(D)
                If ct IsNot Nothing Then
                    Dim _untethered As Boolean = _circuit_untethered(ct)
                    ' Switchboards managed by another layout and circuits reported as untethered
                    ' are not moved.
                    If _switchboard_manageable_alt(ct) AndAlso Not _untethered Then
                        Dim _switchboard As SwitchBoardOM = TryCast(ct, SwitchBoardOM)
                        If _switchboard IsNot Nothing Then
                            ' A switchboard's Movement flag is raised only for the duration of its
                            ' own move and lowered right after.
                            _switchboard.Movement = True
                        End If
                        ' The offset is added to the circuit's position and is also stored as its
                        ' Displacement and c_Origin.
                        ct(False) += _ff
                        ct.Displacement(False) = _ff
                        ct.c_Origin = _ff
                        If _switchboard IsNot Nothing Then
                            _switchboard.Movement = False
                        End If
                    End If
                End If
            Next
        End Sub
#End Region


#Region "Initial layout"


#End Region

#Region "__Extension operations"


        Protected Sub _handle_regrow_post_op_for_tap_offs(_side As FeederSide)
            _check_undo()
            Dim _first_index As UInteger = 0
            Dim ctx As CircuitOM
            Dim _idx As UInteger = 0
            ' Side one works on slot 0, side two on slot HalfLength(), and every other side value
            ' stays on slot 0.
            Select Case _side
                Case FeederSide.Two
                    _idx += HalfLength()
            End Select
            ctx = _circuit_extended(_idx)
            Dim switchboard As SwitchBoardOM = TryCast(ctx, SwitchBoardOM)
            ' The And operator evaluates _has_reset even when no circuit is present. The full
            ' reset handler runs only when both the reset flag and a circuit are present.
            Select Case _has_reset(_idx) And ctx IsNot Nothing
                Case True
                    ResetConnectionsHandler(_idx, ctx)
                Case False
                    Select Case ctx IsNot Nothing
                        Case True
                            ' Without the reset flag, connections are reset from index 0 on the
                            ' given side, using the occupant's phase when there is one.
                            _reset_all_connections_from_phase(_first_index, ctx.Phase, _side)
                        Case Else
                            Select Case switchboard IsNot Nothing
                                Case True
                                    _reset_all_connections_from_phase(_first_index, switchboard.Phase, _side)
                                Case Else
                                    _reset_all_connections_without_phase(_first_index, _side)
                            End Select
                    End Select
            End Select
        End Sub


#End Region


#Region "Primary public framework"


        ''' <summary>
        ''' Returns every orientation except the reverse of the given one. For example, LeftToRight
        ''' gives [LeftToRight, BottomToTop, TopToBottom]. An orientation value outside the four
        ''' cases returns all four.
        ''' </summary>
        Public Shared Function _trunks_available_from_orientation(_orientation As TrunkOrientation) As List(Of PelmeRa.Primitives.TrunkOrientation)
            Dim _new_list As New List(Of PelmeRa.Primitives.TrunkOrientation) From {
                PelmeRa.Primitives.TrunkOrientation.LeftToRight,
                PelmeRa.Primitives.TrunkOrientation.RightToLeft,
                PelmeRa.Primitives.TrunkOrientation.BottomToTop,
                PelmeRa.Primitives.TrunkOrientation.TopToBottom
            }
            ' _original_list is the same list object as _new_list, not a copy; removals act on the
            ' list that is returned.
            Dim _original_list As List(Of PelmeRa.Primitives.TrunkOrientation) = _new_list
            Select Case _orientation
                Case PelmeRa.Primitives.TrunkOrientation.LeftToRight
                    _original_list.Remove(PelmeRa.Primitives.TrunkOrientation.RightToLeft)
                Case PelmeRa.Primitives.TrunkOrientation.RightToLeft
                    _original_list.Remove(PelmeRa.Primitives.TrunkOrientation.LeftToRight)
                Case PelmeRa.Primitives.TrunkOrientation.BottomToTop
                    _original_list.Remove(PelmeRa.Primitives.TrunkOrientation.TopToBottom)
                Case PelmeRa.Primitives.TrunkOrientation.TopToBottom
                    _original_list.Remove(PelmeRa.Primitives.TrunkOrientation.BottomToTop)
            End Select


            Return _original_list
        End Function

        ''' <summary>
        ''' Removes both orientations along the given axis and leaves the perpendicular pair. For
        ''' example, LeftToRight or RightToLeft gives [BottomToTop, TopToBottom].
        ''' </summary>
        Public Shared Function _trunks_preventing_insertion_from_orientation(_orientation As TrunkOrientation) As List(Of PelmeRa.Primitives.TrunkOrientation)
            Dim _new_list As New List(Of PelmeRa.Primitives.TrunkOrientation) From {
                PelmeRa.Primitives.TrunkOrientation.LeftToRight,
                PelmeRa.Primitives.TrunkOrientation.RightToLeft,
                PelmeRa.Primitives.TrunkOrientation.BottomToTop,
                PelmeRa.Primitives.TrunkOrientation.TopToBottom
            }
            Dim _original_list As List(Of PelmeRa.Primitives.TrunkOrientation) = _new_list
            Select Case _orientation
                Case PelmeRa.Primitives.TrunkOrientation.LeftToRight
                    _original_list.Remove(PelmeRa.Primitives.TrunkOrientation.LeftToRight)
                    _original_list.Remove(PelmeRa.Primitives.TrunkOrientation.RightToLeft)
                Case PelmeRa.Primitives.TrunkOrientation.RightToLeft
                    _original_list.Remove(PelmeRa.Primitives.TrunkOrientation.LeftToRight)
                    _original_list.Remove(PelmeRa.Primitives.TrunkOrientation.RightToLeft)
                Case PelmeRa.Primitives.TrunkOrientation.BottomToTop
                    _original_list.Remove(PelmeRa.Primitives.TrunkOrientation.TopToBottom)
                    _original_list.Remove(PelmeRa.Primitives.TrunkOrientation.BottomToTop)
                Case PelmeRa.Primitives.TrunkOrientation.TopToBottom
                    _original_list.Remove(PelmeRa.Primitives.TrunkOrientation.BottomToTop)
                    _original_list.Remove(PelmeRa.Primitives.TrunkOrientation.TopToBottom)
            End Select


            Return _original_list
        End Function


        ''' <summary>
        ''' Side B always faces the mirror of side A's relative orientation.
        ''' </summary>
        Protected Function _side_b_orientation() As Algo.Relative
            Return Algo._mirror(_side_a_orientation())
        End Function

        Function _trunks_available_with_considering_circuits_interface() As _
          List(Of TrunkOrientation)

            Return _trunks_available_with_considering_circuits()
        End Function

        ''' <summary>
        ''' The offset is computed from this section's insertion box, the trunk's Internal object
        ''' and both sections' orientations. It is added to the trunk's position and recorded as its
        ''' Displacement.
        ''' </summary>
        Overridable Sub _place_trunk(_trunk As BusBarTrunkingSectionOM) Implements TrunkingLayout._place_trunk
            Dim trunkCircuit As CircuitOM = CType(_trunk, CircuitOM)
            Dim _bx As Box = Internal._insert_box
            Dim offset As gPoint = TrunkingHelpers._get_offset_for_placement(_bx, trunkCircuit.Internal, TrunkOrientation, _trunk.TrunkOrientation)
            trunkCircuit(False) += offset
            trunkCircuit.Displacement(False) = offset
        End Sub

        ''' <summary>
        ''' Sends the tentative trunking section being placed on screen for removal
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub _remove_tentative_trunking_section() Implements Primitives.TrunkingOM._remove_tentative_trunking_section

            ' Does nothing when no tentative trunk exists. Otherwise the pending-placement flag is
            ' cleared together with the trunk.
            If _tentative_trunk IsNot Nothing Then
                ' When a dependents group exists, its figures are removed instead of the trunk
                ' entity itself, and the group is released.
                If _tentative_trunk_dependents IsNot Nothing Then
                    TrunkingHelpers._remove_figures_to_document(_tentative_trunk_dependents, Document)
                    _tentative_trunk_dependents = Nothing
                Else
                    Document.ActiveLayOut.Entities.RemoveItem(_tentative_trunk)
                End If

                _tentative_trunk = Nothing
                _tentative_placement_pending = False
            End If

        End Sub

        ''' <summary>
        ''' Obtains the trunk orientation provided that insertion takes place without flip()
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function _obtain_trunking_orientation_for_direct_insertion(ByRef _trunk_orientation As TrunkOrientation) As Matrix
            ' Chooses the default orientation among _trunks_available() and returns it through the
            ' ByRef argument. The returned matrix turns this section's orientation into that one
            ' relative to Internal.ECSMatrix.
            _trunk_orientation = CType(TrunkingHelpers._default_trunking_orientation(TrunkOrientation, _trunks_available()), TrunkOrientation)
            Return TrunkingHelpers._section_matrix_from_section_orientation(TrunkOrientation, _trunk_orientation, Internal.ECSMatrix)
        End Function

        ''' <summary>
        ''' Represents the method that is used to finalize the actions of extension of a branch.
        ''' </summary>
        ''' <remarks></remarks>
        Sub _finalize_extension_alt(Optional ByVal _section As CircuitOM = Nothing, Optional ByRef created_section_treenode As db = Nothing)

            Dim _mypage As CircuitOM
            Dim _tree As TreeNode
            Dim _refMatrix As Matrix
            Dim _tr As BusBarTrunkingSectionOM
            Dim _orient As TrunkOrientation
            ' Without a section, a new one is created and joined to a copy of this node's tree.
            ' With a section, that section's tree is copied and the copy's tag becomes the page.
            If _section Is Nothing Then
                _mypage = _create_section()
                ' A newly created section has no transform to undo, so the identity matrix is
                ' used.
                _refMatrix = CType(Matrix.Identity.Clone(), Matrix)
                _tree = _obtain_root_container()._schematics_control._main.copy_db(TreeNode, False, False, False, False)
                TrunkingHelpers._join_section_with_circuit(_mypage, _tree)
            Else
                _tree = _obtain_root_container()._schematics_control._main.copy_db(_section.TreeNode)
                _mypage = CType(_tree.Tag, CircuitOM)
                ' The inverse undoes the copied section's current ECS transform within the product
                ' below.
                _refMatrix = _mypage.Internal.ECSMatrix.GetInvertion()
            End If
            _tr = CType(_mypage, BusBarTrunkingSectionOM)
            ' The product is refMatrix, then this section's ECS matrix, then the direct-insertion
            ' matrix. Evaluating the last factor also fills _orient through its ByRef argument
            ' before the next line reads it.
            CType(_mypage, LayoutOM).Reorientate(_refMatrix * CType(Internal.ECSMatrix, Matrix) * _obtain_trunking_orientation_for_direct_insertion(_orient), True, True, True)
            _tr.TrunkOrientation = _orient
            _tr.OriginalTrunkOrientation = _orient
            ' The new tree is attached under this section's node and handed back to the caller
            ' through created_section_treenode.
            TreeNode.Nodes.Add(_tree)
            created_section_treenode = _tree

        End Sub

#End Region

#Region "Tentative placement handling"

        Private _tentative_trunk_orientation As TrunkOrientation

        Private _tentative_trunk As VDFTypes.BusBarTrunkingSection

        Private _tentative_trunk_dependents As vdGroup

        ''' <summary>
        ''' It indicates whether incomer circuit arrangement is automatic/sided
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Overrides Function _condition_for_sided_arrangement() As Boolean
            ' Incomer arrangement is always reported as sided for a trunking section.
            Return True
        End Function
        ''' <summary>
        ''' Keeps its way clear or not clear based on the situation
        ''' </summary>
        ''' <remarks></remarks>
        Public Overrides Sub _way_visibility_handler()

        End Sub

        Public Overrides Sub CircuitAddedHandler(u As UInteger, obj As CircuitOM, _container As BasicContainer(Of CircuitOM))
            ' Trunking sections are ignored without an undo check; every other circuit goes
            ' through the undo check and the base handler.
            If Not TypeOf obj Is BusBarTrunkingSectionOM Then
                _check_undo()
                MyBase.CircuitAddedHandler(u, obj, _container)
            End If
        End Sub

        Public Overridable Overloads Sub ResetConnectionsHandler(u As UInteger, obj As CircuitOM, _container As BasicContainer(Of CircuitOM))
            If Not TypeOf obj Is BusBarTrunkingSectionOM Then
                _check_undo()
                MyBase.ResetConnectionsHandler(u, obj, _container)
            End If
        End Sub

        ''' <summary>
        ''' Non-switchboard circuits always qualify. A switchboard qualifies only when this section
        ''' is its LayoutManager.
        ''' </summary>
        Protected Function _switchboard_manageable_alt(ByRef _circuit As CircuitOM) As Boolean
            Dim switchboard As SwitchBoardOM = TryCast(_circuit, SwitchBoardOM)
            If switchboard IsNot Nothing Then
                If switchboard.LayoutManager Is Me Then
                    Return True
                End If
                Return False
            End If
            Return True
        End Function

        Protected Sub _layout_distribution_circuit_side_one()
            _check_undo()
            ' Side one always reads slot 0 and lays out into the side-one section box.
            Dim _layout As LayoutOM = TryCast(_circuit(0), LayoutOM)
            If _layout IsNot Nothing Then
                If _condition_for_management(_layout) Then
                    If _switchboard_manageable(_layout, 0) Then

                        Dim _boxes As List(Of CircuitOM)
                        Dim _box As Box
                        Dim immediate_atoms As New List(Of CircuitOM)
                        immediate_atoms.Add(_layout)
                        _boxes = immediate_atoms
                        _box = Internal.SectionBox(FeederSide.One)
                        ' A normal board in automatic mode is laid out through the side-one
                        ' dispatcher, and a manual-mode board is left where it is. An extension
                        ' board is placed through Internal instead.
                        If Not _layout._acting_extension Then
                            Dim dbx As CircuitOM = _layout
                            If Not (dbx.IsManualMode) Then
                                _playout_distribution_circuits_auto_mode_extension_board _
                                    (_boxes, Internal, _box, pX, pY)
                            End If

                        Else
                            Internal._place_extension(0)

                        End If

                    End If
                End If
            End If
        End Sub

        Protected Sub _layout_distribution_circuit_side_two()
            _check_undo()
            Dim _layout As LayoutOM
            Dim idx As UInteger = HalfLength()
            ' Mirrors the side-one routine on slot HalfLength(), using the _b auto-layout variant,
            ' the side-two box, and FeederSide.Two for extension placement.
            _layout = TryCast(_circuit(idx), LayoutOM)
            If _layout IsNot Nothing Then
                If _condition_for_management(_layout) Then
                    If _switchboard_manageable(_layout, idx) Then
                        Dim _boxes As List(Of CircuitOM)
                        Dim _box As Box
                        Dim immediate_atoms As New List(Of CircuitOM)

                        immediate_atoms.Add(_layout)
                        _boxes = immediate_atoms
                        _box = Internal.SectionBox(FeederSide.Two)
                        If Not _layout._acting_extension Then
                            Dim dbx As CircuitOM = _layout
                            If Not dbx.IsManualMode Then
                                _playout_distribution_circuits_auto_mode_extension_board_b(_boxes, Internal, _box, pX, pY)
                            End If
                        Else
                            Internal._place_extension(0, FeederSide.Two)
                        End If
                    End If
                End If
            End If
        End Sub

        Protected Overrides Sub _draw_conductors_final_circuits(_list As BasicContainer(Of CircuitOM), _second_list As BasicContainer(Of CircuitOM), _pdraw_conductor As Action(Of BasicContainer(Of CircuitOM), Object, CircuitOM), Optional _force_drawing As Boolean = False)
            ' For each position the first list is read, and the second list is the fallback when
            ' that entry is empty.
            For D As Integer = 0 To _list.Length - 1
                Dim ct As CircuitOM = _list(D)
                If ct Is Nothing Then
                    ct = _second_list(D)
                End If
                If ct IsNot Nothing Then
                    Dim _l As LayoutOM = TryCast(ct, LayoutOM)
                    ' Extension boards draw their own conductors; the _pdraw_conductor callback is
                    ' not used for them.
                    Select Case _l IsNot Nothing AndAlso _l._acting_extension
                        Case True
                            CType(_l, ExtensionBoardOM)._draw_conductors_extension_board()
                        Case Else

                            ' Group circuits are skipped unless _force_drawing is set. Every other
                            ' circuit is drawn through the supplied callback with this section as
                            ' the source.
                            Select Case TryCast(ct, GroupOM) Is Nothing Or _force_drawing
                                Case True
                                    _pdraw_conductor(_list, Me, ct)
                            End Select
                    End Select

                End If
            Next
        End Sub

        Protected Sub _draw_conductor(_circuit As CircuitOM, _index As UInteger)
            Dim switchboard As SwitchBoardOM = TryCast(_circuit, SwitchBoardOM)
            If switchboard IsNot Nothing Then
                ' The switchboard entry is chosen by this section's position among the
                ' switchboard's supplies, so this section must appear in Supplies; otherwise
                ' IndexOf returns -1.
                Dim _i As Integer = switchboard.Supplies.IndexOf(Me)
                ' Automatic drawing is used only when this section manages the switchboard and the
                ' active switchboard is not in manual mode.
                Select Case switchboard.LayoutManager Is Me AndAlso Not switchboard.ActiveSwitchboard.IsManualMode
                    Case True
                        MyBase.DrawConductorGroupsAutoMode(switchboard.Switchboards(_i))
                    Case False
                        MyBase.DrawConductorGroups(switchboard.Switchboards(_i))
                End Select
            Else
                MyBase.DrawConductorGroups(_circuit)
            End If
        End Sub

        ''' <summary>
        ''' Provides the phase indexes regarding which the regrow operation must take place
        ''' </summary>
        ''' <param name="_phase"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Overrides Function _phase_indexes(_phase As Phase) As UInteger()
            ' In the multi-phase case L1, L2 and L3 all map to index 1. Other phases, and every
            ' phase in the single-phase case, use the base indexes.
            Select Case _single_ph()
                Case False
                    Select Case _phase
                        Case Phase.L1
                            Return New UInteger() {1}
                        Case Phase.L2
                            Return New UInteger() {1}
                        Case Phase.L3
                            Return New UInteger() {1}
                        Case Else
                            Return MyBase._phase_indexes(_phase)
                    End Select
                Case Else
                    Return MyBase._phase_indexes(_phase)
            End Select
        End Function

        Protected Overrides Sub _ReorientateDependent(who As CircuitOM, idx As UInteger)
            ' Trunking sections are never reoriented as dependents; every other circuit goes to
            ' the base routine.
            Select Case TypeOf who Is BusBarTrunkingSectionOM
                Case False
                    MyBase._ReorientateDependent(who, idx)
            End Select
        End Sub

#End Region

#Region "padding"


        ''' <summary>
        ''' Picks the axis whose component is closer to unit length, then uses its sign. For
        ''' example, (0.98, 0.1) compares 0.02 with 0.9, giving LeftToRight, and (0, -1) compares 1
        ''' with 0, giving TopToBottom. A tie falls to the vertical branch.
        ''' </summary>
        Public Shared Function _trunking_orientation_from_vector(_gp As gPoint)
            Select Case Math.Abs(Math.Abs(_gp.x) - 1)
                Case Is < Math.Abs(Math.Abs(_gp.y) - 1)
                    Select Case _gp.x > 0
                        Case True
                            Return TrunkOrientation.LeftToRight
                        Case Else
                            Return TrunkOrientation.RightToLeft
                    End Select
                Case Else
                    Select Case _gp.y > 0
                        Case True
                            Return TrunkOrientation.BottomToTop
                        Case Else
                            Return TrunkOrientation.TopToBottom
                    End Select
            End Select
        End Function

        Protected Sub _adapt_trunking_orientation(M As Matrix)
            Dim _vector As gPoint = _vector_from_trunking_orientation _
                (TrunkOrientation)
            Dim _gp As New gPoint
            ' The matrix is cloned so the caller's matrix is not modified. Its offset is cleared
            ' so only the linear part acts on the direction vector.
            M = CType(M.Clone, Matrix)
            M.ScaleMatrix(1, 1, 1)
            M.Offset = New gPoint
            M.TransformPt(_vector, _gp)
            TrunkOrientation = _trunking_orientation_from_vector(_gp)
        End Sub

#End Region

#Region "Clean up"

        ''' <summary>
        ''' Obtains the screen point of the section's insertion box for the bottom-to-top orientation
        ''' </summary>
        ''' <remarks></remarks>
        Public Function _cursor_placement_bt() As Drawing.Point Implements Primitives.BusBarTrunkingSectionOM._cursor_placement_bt
            Dim pixel As vdDocument, pixelMatrix As Matrix, _gp As gPoint, insertBox As Object

            pixel = Document
            pixelMatrix = pixel.World2PixelMatrix
            _gp = New gPoint
            insertBox = Internal._insert_box
            ' The top-edge midpoint of the insertion box (mid x, max y) is mapped through
            ' World2PixelMatrix, and the pixel coordinates are converted to integers on return.
            pixelMatrix.TransformPt(New gPoint(insertBox.MidPoint.x, insertBox.Max.y, 0), _gp)

            Return New Drawing.Point(_gp.x, _gp.y)
        End Function

        ''' <summary>
        ''' Obtains the screen point of the section's insertion box for the top-to-bottom orientation
        ''' </summary>
        ''' <remarks></remarks>
        Public Function _cursor_placement_tb() As Drawing.Point Implements Primitives.BusBarTrunkingSectionOM._cursor_placement_tb
            Dim pixel As vdDocument, pixelMatrix As Matrix, _gp As gPoint, insertBox As Object

            pixel = Document
            pixelMatrix = pixel.World2PixelMatrix
            _gp = New gPoint
            insertBox = Internal._insert_box
            ' Uses the bottom-edge midpoint (mid x, min y) of the insertion box.
            pixelMatrix.TransformPt(New gPoint(insertBox.MidPoint.x, insertBox.Min.y, 0), _gp)

            Return New Drawing.Point(_gp.x, _gp.y)
        End Function

        ''' <summary>
        ''' Obtains the screen point of the section's insertion box for the left-to-right orientation
        ''' </summary>
        ''' <remarks></remarks>
        Public Function _cursor_placement_lr() As Drawing.Point Implements Primitives.BusBarTrunkingSectionOM._cursor_placement_lr
            Dim pixel As vdDocument, pixelMatrix As Matrix, _gp As gPoint, insertBox As Object

            pixel = Document
            pixelMatrix = pixel.World2PixelMatrix
            _gp = New gPoint
            insertBox = Internal._insert_box
            ' Uses the right-edge midpoint (max x, mid y) of the insertion box.
            pixelMatrix.TransformPt(New gPoint(insertBox.Max.x, insertBox.Midpoint.y, 0), _gp)
            Return New Drawing.Point(_gp.x, _gp.y)
        End Function

        ''' <summary>
        ''' Obtains the screen point of the section's insertion box for the right-to-left orientation
        ''' </summary>
        ''' <remarks></remarks>
        Public Function _cursor_placement_rl() As Drawing.Point Implements Primitives.BusBarTrunkingSectionOM._cursor_placement_rl
            Dim pixel As vdDocument, pixelMatrix As Matrix

            Dim _gp As gPoint
            Dim insertBox As Object
            pixel = Document
            pixelMatrix = pixel.World2PixelMatrix
            _gp = New gPoint
            insertBox = Internal._insert_box
            ' Uses the left-edge midpoint (min x, mid y) of the insertion box.
            pixelMatrix.TransformPt(New gPoint(insertBox.Min.x, insertBox.Midpoint.y, 0), _gp)
            Return New Drawing.Point(_gp.x, _gp.y)
        End Function

        ''' <summary>
        ''' Clears null circuits either to the left or to the right of the layout
        ''' </summary>
        ''' <remarks></remarks>
        Overrides Sub _clear_empty_modules()
            ' Single-phase sections clear device position 0 of each empty side, while multi-phase
            ' sections clear positions 0 to 2; a side is empty when its slot holds no circuit.
            If _single_ph() Then
                If _circuit(0) Is Nothing Then
                    Internal._remove_all_devices(0, FeederSide.One)
                End If
                If _circuit(HalfLength()) Is Nothing Then
                    Internal._remove_all_devices(0, FeederSide.Two)
                End If

            Else
                If _circuit(0) Is Nothing Then

                    Internal._remove_all_devices(0, FeederSide.One)
                    Internal._remove_all_devices(1, FeederSide.One)
                    Internal._remove_all_devices(2, FeederSide.One)
                End If
                If _circuit(HalfLength()) Is Nothing Then
                    Internal._remove_all_devices(0, FeederSide.Two)
                    Internal._remove_all_devices(1, FeederSide.Two)
                    Internal._remove_all_devices(2, FeederSide.Two)

                End If
            End If
        End Sub


#End Region

#Region "_new inserts"

        ''' <summary>
        ''' Determines trunking section orientations that do not
        ''' prevent insertion under its current orientation
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function _can_accept_insertion() As Boolean Implements Primitives.BusBarTrunkingSectionOM._can_accept_insertion

            Dim _orientations_preventing_insertion As List(Of TrunkOrientation)
            ' The list is filled from _trunks_available_with_considering_circuits; the name is
            ' kept as it stands.
            _orientations_preventing_insertion = _trunks_available_with_considering_circuits()
            Dim side_one_section_orientation As TrunkOrientation = _
                      _layout_orientation_to_section_orientation(
                      _side_a_orientation)
            Dim side_two_section_orientation As TrunkOrientation = _
                      _layout_orientation_to_section_orientation(
                      _side_b_orientation)
            ' An empty list always refuses insertion. Otherwise side one is tested first, needing
            ' both its orientation in the list and an empty slot 0, and then side two with slot
            ' HalfLength().
            If _orientations_preventing_insertion.Count > 0 Then
                If _orientations_preventing_insertion.Contains(side_one_section_orientation) AndAlso _
                _circuit(0) Is Nothing Then
                    Return True
                ElseIf _orientations_preventing_insertion.Contains(side_two_section_orientation) AndAlso _
              _circuit(HalfLength()) Is Nothing Then
                    Return True
                End If
                Return False
            Else

                Return False
            End If

        End Function

        Public Function _side_one_insertion_allowed() As Boolean
            Dim _section_orientation As TrunkOrientation = TrunkOrientation
            Select Case _section_orientation
                Case TrunkOrientation.BottomToTop


                Case TrunkOrientation.TopToBottom


                Case TrunkOrientation.LeftToRight

            End Select
        End Function

        Public Function _trunk_occupies_side_one() As Boolean

            ' The side counts as occupied when any orientation in the side-one prevention list is
            ' missing from the orientations available without considering circuits. An empty
            ' prevention list gives False.
            Dim _list_one As List(Of TrunkOrientation) = _
              _trunks_preventing_insertion_from_orientation_to_side_one()
            Dim _list_two As List(Of TrunkOrientation) = _
                _trunks_available_without_considering_circuits()
            For Each _rel As TrunkOrientation In _list_one
                If Not _list_two.Contains(_rel) Then
                    Return True
                End If
            Next
            Return False

        End Function

        Public Function _trunk_occupies_side_two() As Boolean
            Dim _list_one As List(Of TrunkOrientation) = _
              _trunks_preventing_insertion_from_orientation_to_side_two()
            Dim _list_two As List(Of TrunkOrientation) = _
        _trunks_available_without_considering_circuits()
            For Each _rel As TrunkOrientation In _list_one
                If Not _list_two.Contains(_rel) Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Determines whether insertion is allowed at side one
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function _can_accept_insertion_side_one() As Boolean Implements Primitives.BusBarTrunkingSectionOM._can_accept_insertion_side_one
            ' Insertion on side one needs both conditions: no trunk occupying that side, and an
            ' empty slot 0.
            Dim _occupying_side_one As Boolean = _trunk_occupies_side_one()
            If _occupying_side_one Then
                Return False
            End If
            Select Case _circuit(0) Is Nothing
                Case True
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Determines whether insertion is allowed at side two
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function _can_accept_insertion_side_two() As Boolean Implements Primitives.BusBarTrunkingSectionOM._can_accept_insertion_side_two
            ' Insertion on side two needs both conditions: no trunk occupying that side, and an
            ' empty slot HalfLength().
            Dim _occupying_side_two As Boolean = _trunk_occupies_side_two()
            If _occupying_side_two Then
                Return False
            End If
            Select Case _circuit(HalfLength()) Is Nothing
                Case True
                    Return True
                Case Else
                    Return False
            End Select
        End Function


#End Region

#Region "Labels"

        Public Sub _apply_section_label(_label As String) Implements BusBarTrunkingSectionOM._apply_section_label
            ' The label is written to the node's description without prefix before the general
            ' labelling routine is applied.
            Dim sectionNode As db = TreeNode
            sectionNode.DescriptionNoPrefix = _label
            Call _general_label(_label)
        End Sub

#End Region


#Region "-------------------------------"


#End Region

#Region "handle tab land taps"

        Public Sub _tap_to_selection(_grip_selection As GripSelection) Implements Primitives.BusBarTrunkingSectionOM._tap_to_selection
            ' While a switchboard occupies the supply, grip clicks select nothing.
            If HasOccupiedSupplyBySwitchboard Then Return
            ' When both tap flags are set, tap A is handled and tap B is ignored.
            If _grip_selection.HasFlag(GripSelection.SectionTapA) Then
                If _circuit(0) IsNot Nothing Then
                    ' When the tap's layer is not the active one, the root container's flag is
                    ' raised only around the selection and lowered right after it.
                    If _circuit(0).TreeNode.Tag.Layer Is _obtain_root_container()._active_layer Then
                        _obtain_tree_view().SelectedNode = _circuit(0).TreeNode
                    Else
                        _obtain_root_container()._flag_dont_select_page_from_symbol_click = True
                        _obtain_tree_view().SelectedNode = _circuit(0).TreeNode
                        _obtain_root_container()._flag_dont_select_page_from_symbol_click = False
                    End If
                End If
            ElseIf _grip_selection.HasFlag(GripSelection.SectionTapB) Then
                If _circuit(HalfLength()) IsNot Nothing Then
                    If _circuit(HalfLength()).TreeNode.Tag.Layer Is _obtain_root_container()._active_layer Then
                        _obtain_tree_view().SelectedNode = _circuit(HalfLength()).TreeNode
                    Else
                        _obtain_root_container()._flag_dont_select_page_from_symbol_click = True
                        _obtain_tree_view().SelectedNode = _circuit(HalfLength()).TreeNode
                        _obtain_root_container()._flag_dont_select_page_from_symbol_click = False
                    End If
                End If
            End If

        End Sub

#End Region


    End Class

End Namespace
