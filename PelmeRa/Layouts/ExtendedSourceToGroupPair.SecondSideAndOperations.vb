' Handles the second side (FeederSide.Two) of a paired layout whose atom, managed-switchboard and
' all-switchboard containers are each split into two halves at HalfLength(). Positions 0 to
' HalfLength()-1 are side one and are mostly passed to the base type, as the index searches and
' padding ranges below show. Second-side positions are turned into half-relative indexes by
' _internal_index and sent on with FeederSide.Two. Each _p..._b dispatcher picks an Algo._mgl
' instantiation from the runtime type of T2. For a resize, _store_containers_information must
' snapshot the old halves before _after_resized and _move_devices read them.
Imports PelmeRa.Extensions.ElectricalExtension.Utils
Imports PelmeRa.VDFTypes
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports MiviTro.Geometry
Imports PelmeRa.Layouts.Algo

Namespace Layouts

    ''' <summary>
    ''' This type of extended layout is a direct extended layout. Direct extended layout refers to an extended layout that accepts only one LayoutDependent component.
    ''' These LayoutDependent components are basically LayoutOM components of type <see cref="IncomerOM"/>. Their orientation is relative to the source's orientation.  
    ''' This type of layout can therefore have two different orientations each one associated with a side of the layout system. 
    ''' The orientation of the LayoutDependent component will dictate the direction of the new circuits that will be produced. 
    ''' </summary>
    ''' <typeparam name="SourceType">
    ''' </typeparam>
    ''' <typeparam name="ContainerType">
    ''' The type of <see cref="Group"/> dependents of the layout.
    ''' </typeparam>
    Partial Public Class ExtendedSourceToGroupPair(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), _ContainerPair, New})
        Inherits ExtendedSourceToGroup(Of SourceType, ContainerType)

        Implements BusBarOM, System.Runtime.Serialization.ISerializable

#Region "Serialization..."

        ''' <summary>
        ''' Writes nothing of its own, so the serialized state is exactly what the base type writes;
        ''' a field added to this class that must survive serialization has to be written here and
        ''' read back in the matching constructor below.
        ''' </summary>
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)

            MyBase.GetObjectData(info, context)

        End Sub

        ''' <summary>
        ''' ISerializable deserialization looks for this (SerializationInfo, StreamingContext)
        ''' constructor; like GetObjectData, it only forwards to the base, so the two stay
        ''' symmetric.
        ''' </summary>
        Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)

            MyBase.New(info, context)

        End Sub

#End Region

#Region "Sides occupied..."

        Public Function _first_side_occupied() As Object Implements Primitives.BusBarOM._first_side_occupied

        End Function

        Public Function _second_side_occupied() As Object Implements Primitives.BusBarOM._second_side_occupied

        End Function

#End Region

#Region "Second side delegates..."

        ''' <summary>
        ''' Draws one circuit's conductor on side two by passing the call to the Algo._mgl
        ''' instantiation that matches the runtime type of T2, always tagging it FeederSide.Two; the
        ''' side-one counterpart _pdraw_conductor is used by
        ''' _draw_conductors_final_circuits_side_one.
        ''' </summary>
        Protected Sub _pdraw_conductor_b(ByVal _atoms As BasicContainer(Of CircuitOM), ByVal _source As Object, ByVal _atom As CircuitOM)

            ' The runtime type is compared by identity with four types: Left and Right pair with
            ' Algo.Vertical, Bottom and Top with Algo.Horizontal; any other type matches no branch
            ' and the call does nothing, so nothing is drawn and no error is raised.
            Dim _type As System.Type = T2.GetType()

            If _type Is GetType(Algo.Left) Then

                Algo._mgl(Of Algo.Left, Algo.Vertical)._DrawConductor(_atoms, _source, _atom, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Right) Then

                Algo._mgl(Of Algo.Right, Algo.Vertical)._DrawConductor(_atoms, _source, _atom, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Bottom) Then

                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._DrawConductor(_atoms, _source, _atom, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Top) Then

                Algo._mgl(Of Algo.Top, Algo.Horizontal)._DrawConductor(_atoms, _source, _atom, VDFTypes.FeederSide.Two)

            End If

        End Sub

        ''' <summary>
        ''' Side-two conductor-group drawing, returned as a delegate by _func_draw_conductor_groups
        ''' for any side other than One; same four-way choice on the runtime type of T2, with
        ''' _source and _internal_source passed through unchanged.
        ''' </summary>
        Protected Sub _pdraw_conductor_groups_b(ByVal _atoms As IEnumerable(Of CircuitOM), ByVal _source As LayoutOM, ByVal _internal_source As LayoutOM, ByVal pX As Double, ByVal pY As Double, ByVal _atom As CircuitOM)

            Dim _type As System.Type = T2.GetType()

            If _type Is GetType(Algo.Left) Then

                Algo._mgl(Of Algo.Left, Algo.Vertical)._DrawConductorGroups(_atoms, _source, _internal_source, pX, pY, _atom, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Right) Then

                Algo._mgl(Of Algo.Right, Algo.Vertical)._DrawConductorGroups(_atoms, _source, _internal_source, pX, pY, _atom, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Bottom) Then

                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._DrawConductorGroups(_atoms, _source, _internal_source, pX, pY, _atom, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Top) Then

                Algo._mgl(Of Algo.Top, Algo.Horizontal)._DrawConductorGroups(_atoms, _source, _internal_source, pX, pY, _atom, VDFTypes.FeederSide.Two)

            End If

        End Sub

        ''' <summary>
        ''' Auto-mode variant of the group drawing above; it differs only in taking _source as
        ''' Object and calling _DrawConductorGroupsAutoMode, with the same four-way type choice and
        ''' FeederSide.Two.
        ''' </summary>
        Protected Sub _pdraw_conductor_groups_auto_mode_b(ByVal _atoms As IEnumerable(Of CircuitOM), ByVal _source As Object, ByVal _internal_source As LayoutOM, ByVal pX As Double, ByVal pY As Double, ByVal _atom As CircuitOM)

            Dim _type As System.Type = T2.GetType()

            If _type Is GetType(Algo.Left) Then

                Algo._mgl(Of Algo.Left, Algo.Vertical)._DrawConductorGroupsAutoMode(_atoms, _source, _internal_source, pX, pY, _atom, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Right) Then

                Algo._mgl(Of Algo.Right, Algo.Vertical)._DrawConductorGroupsAutoMode(_atoms, _source, _internal_source, pX, pY, _atom, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Bottom) Then

                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._DrawConductorGroupsAutoMode(_atoms, _source, _internal_source, pX, pY, _atom, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Top) Then

                Algo._mgl(Of Algo.Top, Algo.Horizontal)._DrawConductorGroupsAutoMode(_atoms, _source, _internal_source, pX, pY, _atom, VDFTypes.FeederSide.Two)

            End If

        End Sub

        ''' <summary>
        ''' Lays out the distribution circuits of side two inside groupbox, starting from the pX, pY
        ''' padding; an unmatched runtime type of T2 leaves the circuits where they are.
        ''' </summary>
        Protected Sub _playout_distribution_circuits_auto_mode_b(ByVal _atoms As IEnumerable(Of CircuitOM), ByVal _source As Object, ByVal groupbox As MiviTro.Geometry.Box, ByVal pX As Double, ByVal pY As Double)

            Dim _type As System.Type = T2.GetType()

            If _type Is GetType(Algo.Left) Then

                Algo._mgl(Of Algo.Left, Algo.Vertical)._LayoutDistributionCircuits(_atoms, _source, groupbox, pX, pY, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Right) Then

                Algo._mgl(Of Algo.Right, Algo.Vertical)._LayoutDistributionCircuits(_atoms, _source, groupbox, pX, pY, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Bottom) Then

                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._LayoutDistributionCircuits(_atoms, _source, groupbox, pX, pY, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Top) Then

                Algo._mgl(Of Algo.Top, Algo.Horizontal)._LayoutDistributionCircuits(_atoms, _source, groupbox, pX, pY, VDFTypes.FeederSide.Two)

            End If

        End Sub

        ''' <summary>
        ''' Lays out a single final circuit on side two; index must already be half-relative, which
        ''' is why _layout_final_circuit_side_two converts it with _internal_index before calling
        ''' this.
        ''' </summary>
        Protected Sub _playout_final_circuit_extension_board_b(ByVal _atoms As IEnumerable(Of CircuitOM), ByVal _atom As CircuitOM, ByVal index As UInteger, ByVal _source As Object, ByVal pX As Double, ByVal pY As Double, ByVal _box As MiviTro.Geometry.Box)

            Dim _type As System.Type = T2.GetType()

            If _type Is GetType(Algo.Left) Then

                Algo._mgl(Of Algo.Left, Algo.Vertical)._LayoutFinalCircuit(_atoms, _atom, index, _source, pX, pY, _box, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Right) Then

                Algo._mgl(Of Algo.Right, Algo.Vertical)._LayoutFinalCircuit(_atoms, _atom, index, _source, pX, pY, _box, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Bottom) Then

                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._LayoutFinalCircuit(_atoms, _atom, index, _source, pX, pY, _box, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Top) Then

                Algo._mgl(Of Algo.Top, Algo.Horizontal)._LayoutFinalCircuit(_atoms, _atom, index, _source, pX, pY, _box, VDFTypes.FeederSide.Two)

            End If

        End Sub

        ''' <summary>
        ''' Lays out every final circuit of a container on side two within _box; unlike the
        ''' single-circuit version it takes no index, so the layout code works out positions from
        ''' the container itself.
        ''' </summary>
        Protected Sub _playout_final_circuits_extension_board_b(ByVal _atoms As BasicContainer(Of CircuitOM), ByVal _source As Object, ByVal pX As Double, ByVal pY As Double, ByVal _box As MiviTro.Geometry.Box)

            Dim _type As System.Type = T2.GetType()

            If _type Is GetType(Algo.Left) Then

                Algo._mgl(Of Algo.Left, Algo.Vertical)._LayoutFinalCircuits(_atoms, _source, pX, pY, _box, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Right) Then

                Algo._mgl(Of Algo.Right, Algo.Vertical)._LayoutFinalCircuits(_atoms, _source, pX, pY, _box, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Bottom) Then

                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._LayoutFinalCircuits(_atoms, _source, pX, pY, _box, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Top) Then

                Algo._mgl(Of Algo.Top, Algo.Horizontal)._LayoutFinalCircuits(_atoms, _source, pX, pY, _box, VDFTypes.FeederSide.Two)

            End If

        End Sub

        ''' <summary>
        ''' Same dispatch as _playout_distribution_circuits_auto_mode_b, but Overridable, so a
        ''' derived layout can change how side-two extension-board distribution circuits are placed
        ''' without touching the other dispatchers.
        ''' </summary>
        Protected Overridable Sub _playout_distribution_circuits_auto_mode_extension_board_b(ByVal _all_dbs As IEnumerable(Of CircuitOM), ByVal _source As Object, ByVal groupbox As MiviTro.Geometry.Box, ByVal pX As Double, ByVal pY As Double)

            Dim _type As System.Type = T2.GetType()

            If _type Is GetType(Algo.Left) Then

                Algo._mgl(Of Algo.Left, Algo.Vertical)._LayoutDistributionCircuits(_all_dbs, _source, groupbox, pX, pY, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Right) Then

                Algo._mgl(Of Algo.Right, Algo.Vertical)._LayoutDistributionCircuits(_all_dbs, _source, groupbox, pX, pY, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Bottom) Then

                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._LayoutDistributionCircuits(_all_dbs, _source, groupbox, pX, pY, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Top) Then

                Algo._mgl(Of Algo.Top, Algo.Horizontal)._LayoutDistributionCircuits(_all_dbs, _source, groupbox, pX, pY, VDFTypes.FeederSide.Two)

            End If

        End Sub

        ''' <summary>
        ''' Adjustment is the only dispatch here that passes no FeederSide; the side is implied only
        ''' by the Algo._mgl instantiation chosen from T2's runtime type.
        ''' </summary>
        Protected Sub _phandle_adjustment_b(ByVal _circuits As IEnumerable(Of CircuitOM), ByVal _box As MiviTro.Geometry.Box, ByVal pX As Double, ByVal pY As Double)

            Dim _type As System.Type = T2.GetType()

            If _type Is GetType(Algo.Left) Then

                Algo._mgl(Of Algo.Left, Algo.Vertical)._Adjust(_circuits, _box, pX, pY)

            ElseIf _type Is GetType(Algo.Right) Then

                Algo._mgl(Of Algo.Right, Algo.Vertical)._Adjust(_circuits, _box, pX, pY)

            ElseIf _type Is GetType(Algo.Bottom) Then

                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._Adjust(_circuits, _box, pX, pY)

            ElseIf _type Is GetType(Algo.Top) Then

                Algo._mgl(Of Algo.Top, Algo.Horizontal)._Adjust(_circuits, _box, pX, pY)

            End If

        End Sub

        ''' <summary>
        ''' Aligns side-two final circuits against _source; _HandleAdjustment calls it for side two
        ''' after extensions have been replaced by their representatives and before conductors are
        ''' drawn.
        ''' </summary>
        Protected Sub _palign_final_circuits_b(ByVal _final_circuits As IEnumerable(Of CircuitOM), ByVal _source As Object)

            Dim _type As System.Type = T2.GetType()

            If _type Is GetType(Algo.Left) Then

                Algo._mgl(Of Algo.Left, Algo.Vertical)._AlignFinalCircuits(_final_circuits, _source, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Right) Then

                Algo._mgl(Of Algo.Right, Algo.Vertical)._AlignFinalCircuits(_final_circuits, _source, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Bottom) Then

                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._AlignFinalCircuits(_final_circuits, _source, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Top) Then

                Algo._mgl(Of Algo.Top, Algo.Horizontal)._AlignFinalCircuits(_final_circuits, _source, VDFTypes.FeederSide.Two)

            End If

        End Sub

        ''' <summary>
        ''' Draws side-two conductor groups in auto mode from managed distribution circuits and the
        ''' Triplet list that _obtain_managed_dbs filled and _filter_managed_dbs trimmed; both
        ''' padding pairs (circuits and switchboards) are passed through.
        ''' </summary>
        Protected Sub _pdraw_conductors_groups_auto_mode_b(ByVal _source As LayoutOM, ByVal _managed_dbs As IEnumerable(Of CircuitOM), ByVal _pairs As List(Of Triplet), ByVal _pX As Double, ByVal _pY As Double, ByVal _switchboards_pX As Double, ByVal _switchboards_pY As Double)

            Dim _type As System.Type = T2.GetType()

            If _type Is GetType(Algo.Left) Then

                Algo._mgl(Of Algo.Left, Algo.Vertical)._draw_conductors_groups_new(_source, _managed_dbs, _pairs, _pX, _pY, _switchboards_pX, _switchboards_pY, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Right) Then

                Algo._mgl(Of Algo.Right, Algo.Vertical)._draw_conductors_groups_new(_source, _managed_dbs, _pairs, _pX, _pY, _switchboards_pX, _switchboards_pY, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Bottom) Then

                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._draw_conductors_groups_new(_source, _managed_dbs, _pairs, _pX, _pY, _switchboards_pX, _switchboards_pY, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Top) Then

                Algo._mgl(Of Algo.Top, Algo.Horizontal)._draw_conductors_groups_new(_source, _managed_dbs, _pairs, _pX, _pY, _switchboards_pX, _switchboards_pY, VDFTypes.FeederSide.Two)

            End If

        End Sub

#End Region

#Region "Functional Attributes..."

        ''' <summary>
        ''' retrieves the delegate that handles the <see cref="Layout"/> for a given side.
        ''' </summary>
        ''' <param name="_side"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides ReadOnly Property _func_draw_conductor_groups(Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) As System.Action(Of IEnumerable(Of CircuitOM), LayoutOM, LayoutOM, Double, Double, CircuitOM)
            Get
                Dim _result As System.Action(Of IEnumerable(Of CircuitOM), LayoutOM, LayoutOM, Double, Double, CircuitOM)

                ' Side One keeps the base behaviour; every other FeederSide value gets the
                ' side-two dispatcher, so a caller cannot reach the base delegate for side two.
                If _side = VDFTypes.FeederSide.One Then
                    _result = MyBase._func_draw_conductor_groups(_side)
                Else
                    ' AddressOf binds the delegate to this instance, so calling it later uses this
                    ' layout's T2 at call time.
                    _result = AddressOf _pdraw_conductor_groups_b

                End If

                Return _result

            End Get

        End Property

        ''' <summary>
        ''' retrieves the orientation that corresponds to a given index.
        ''' This property is therefore created to suit <see cref="FinalCircuit"/> circuits.  
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides ReadOnly Property Orientation(ByVal index As UInteger) As Relative
            Get
                Dim _result As Relative

                ' Positions that _side_one claims get T1; every other index gets T2, so final
                ' circuits on the two halves are oriented independently.
                If _side_one(index) Then
                    _result = T1

                Else
                    _result = T2

                End If

                Return _result

            End Get

        End Property

#End Region

#Region "Constructors..."


        ''' <summary>
        ''' Used to clone a layout using a specific <see cref="PelmeRa.Elements.InitializationMethod"/>
        ''' </summary>
        ''' <param name="cp"></param>
        ''' <param name="_initialization_method"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal cp As ExtendedSourceToGroupPair(Of SourceType, ContainerType), ByVal _initialization_method As PelmeRa.Elements.InitializationMethod)

            ' Copy constructor; clone_no_children uses it with InitializationMethod.Normal to
            ' build a new layout of the same generic instantiation.
            MyBase.New(cp, _initialization_method)

        End Sub

#End Region

#Region "Orientation..."


#End Region

#Region "Padding..."


#End Region

#Region "Modify Containers...."


#End Region

#Region "_post_shift_op..."


        Protected Overrides Sub _post_shift_op _
            (ByVal _from_function As Object, ByVal _feeder As Object, ByVal _shift_index As Integer, ByVal _free_index As Integer, ByVal _real_index As Integer, _
             ByVal _effective_shift_step As Integer, ByVal _atoms As BasicContainer(Of CircuitOM), ByVal _managed_switchboards As BasicContainer(Of CircuitOM), _
             ByVal _all_switchboards As BasicContainer(Of CircuitOM))

            ' Non-alternating layouts run the base shift and may then only reorient; alternating
            ' layouts skip the base and rebuild indexes, containers and coordinates themselves.
            If Not Internal.Alternating Then

                MyBase._post_shift_op(_from_function, _feeder, _shift_index, _free_index, _real_index, _effective_shift_step, _atoms, _managed_switchboards, _all_switchboards)

                ' Reorientation after a normal shift applies only when the tree node is a db; this
                ' test also guards the narrowing assignment on the next line.
                If TypeOf Me.TreeNode Is db Then

                    Dim _t_node As db = TreeNode

                    ' Switchboard nodes and nodes whose kind is "0" keep the orientation the base
                    ' shift left them with.
                    If Not _t_node.isSwitchboard AndAlso Not _t_node.kind = "0" Then

                        Dim _tmp_res As List(Of CircuitOM) = _post_shift_op_orientation_for_alternating_arrangement _
                                                             (_from_function _
                                                             , _shift_index _
                                                             , _real_index _
                                                             , _effective_shift_step _
                                                             , _atoms _
                                                             , _managed_switchboards _
                                                             , _all_switchboards _
                                                              )

                        ' Reorients each circuit of the returned list, which the same shift
                        ' arguments produced.
                        ReorientateDependentsInclusive(_tmp_res)

                    End If

                End If

            Else

                ' Alternating path, order matters: indexes are rebased first, the list of circuits
                ' to reorient is computed, containers are modified, coordinates and switchboard
                ' indexes are reset, and only then is the reorientation applied.
                _post_shift_op_indexes_for_alternating_arrangement _
                (_from_function, _shift_index, _real_index, _effective_shift_step, _atoms, _managed_switchboards, _all_switchboards)

                ' Computed before _modify_containers_internal changes List and the switchboard
                ' lists, so it is derived from the containers as they stand after the index
                ' rebase.
                Dim _tmp_res As List(Of CircuitOM) = _post_shift_op_orientation_for_alternating_arrangement _
                                                     (_from_function _
                                                     , _shift_index _
                                                     , _real_index _
                                                     , _effective_shift_step _
                                                     , _atoms _
                                                     , _managed_switchboards _
                                                     , _all_switchboards _
                                                      )

                ' Rebuilds List, ListSwitchboards and ListAllSwitchboards from the shifted _atoms,
                ' _managed_switchboards and _all_switchboards for the Internal layout and the
                ' feeder.
                _modify_containers_internal _
                (_from_function, Internal, _feeder, List, ListSwitchboards, ListAllSwitchboards, _atoms, _managed_switchboards, _all_switchboards)

                ' Coordinates are renumbered from zero without reordering, so the circuits keep
                ' their container positions and only get fresh coordinates.
                List._reset_coords_no_order(0, Nothing)
                ' Switchboard indexes are reset after the coordinates so they line up with the
                ' renumbered List.
                _reset_switchboards_indexes_internal(List, ListSwitchboards, ListAllSwitchboards, True)
                ' Reorientation is the last step, so it acts on circuits whose coordinates and
                ' switchboard indexes have already been rebuilt.
                ReorientateDependentsInclusive(_tmp_res)

            End If

        End Sub

#End Region

#Region "_pre_shift_op..."


#End Region

#Region "_find_node_index_for_shift..."

        ''' <summary>
        ''' obtains the node index for shift. 
        ''' </summary>
        ''' <param name="_free_index">the free index where dependents may increment</param>
        ''' <param name="_atoms">the layout list</param>
        ''' <returns>an integer representing the index of the node corresponding to the item shift operation</returns>
        ''' <remarks></remarks>
        Protected Overrides Function _find_node_index_for_shift(ByVal _free_index As Integer, ByVal _atoms As BasicContainer(Of CircuitOM)) As Object

            ' Non-alternating layouts use the base search; alternating ones turn the free index
            ' into a node index with _find_node_index_from_real_index_internal, passing Nothing
            ' and True.
            If Not Internal.Alternating Then

                Return MyBase._find_node_index_for_shift(_free_index, _atoms)

            Else

                Return Me._find_node_index_from_real_index_internal(_free_index, Nothing, _atoms, True)

            End If

        End Function

#End Region

#Region "_fill_final_circuits..."


#End Region

#Region "Operations..."

        ''' <summary>
        ''' When we are operating on containers, some operations are not performed using the current container, rather some other container embedded into
        ''' the current container. 
        ''' In this case, indexes are no longer identical and we therefore use a new convenient index to refer to the underlying index in the embedded container.
        ''' </summary>
        ''' <param name="index">A convenient index used by a vdf user</param>
        ''' <returns>An integer representing the underlying real index of the embedded container used by this type of function</returns>
        ''' <remarks></remarks>
        Public Overrides Function _internal_index(index As UInteger) As UInteger

            ' Converts a layout-wide index into a position within its half. Example with
            ' HalfLength() = 6: index 8 gives 2, index 6 gives 0, and index 3 is below the half
            ' and stays 3.
            Dim _hl As UInteger = HalfLength()

            ' The test is >=, so the first second-side slot (index equal to the half length) maps
            ' to 0; unsigned subtraction can't underflow because this branch only runs when index
            ' is at least _hl.
            If index >= _hl Then

                Return index - _hl

            Else

                Return index

            End If

        End Function

        ''' <summary>
        ''' simply replaces an extension with a given <see cref="CircuitOM"/>. 
        ''' By replacing we mean, eliminating the given extension from the list if it is already present and moving the source circuit to be extended to 
        ''' the partition next to the extended circuit.
        ''' </summary>
        ''' <param name="extension">The extended circuit. The extended circuit should be present in the <see cref="BaseLayoutOM.Atoms"/> list of circuits. otherwise, vdf will ignore the request</param>
        ''' <remarks></remarks>
        Public Overrides Sub _replace_extension(ByVal extension As CircuitOM)

            Dim _hl As UInteger = HalfLength()
            ' The position in the whole Atoms list decides the side; the side-two branch then
            ' works on the half-relative index.
            Dim idx As Integer = Atoms.IndexOf(extension)

            If _side_one(idx) Then

                MyBase._replace_extension(extension)

            Else

                ' Side two places the extension at its half-relative slot and then runs Update, a
                ' full layout and the need-layout notification in that order, so listeners are
                ' told only after the new layout exists.
                Internal._place_extension(_internal_index(idx), FeederSide.Two)
                Update()
                _RunLayout(True)
                RaiseNeedLayout()

            End If

        End Sub

        Protected Overrides Sub _extend_internal(ByVal _extension As CircuitOM, ByVal index As UInteger, ByVal _layout_guid As System.Guid, ByVal _regrow_guid As System.Guid, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)

            ' The layout-wide index picks the side, but Internal._extend always gets the
            ' half-relative index; the side-one call relies on the default side argument.
            If _side_one(index) Then
                Internal._extend(_extension.Internal, _internal_index(index))
            Else
                Internal._extend(_extension.Internal, _internal_index(index), VDFTypes.FeederSide.Two)
            End If

            ' Layout and regrow are enabled with the caller's guids before Regrow below, so the
            ' regrow that follows is not blocked by those guids.
            EnableLayout(_layout_guid)
            EnableRegrow(_regrow_guid)

            ' While copying, the structure is only extended: no regrow and no connection reset
            ' run.
            If Not Copying Then

                Regrow()

                If CompactedMode Then

                    ' In compacted mode, connections are reset from the extension's phase at its
                    ' half-relative index on the side _side reports for the same index.
                    _reset_connections_from_phase(_internal_index(index), _extension.Phase, _side(index))

                End If

            End If

        End Sub

#End Region

#Region "Analysis..."

        Public Overrides ReadOnly Property LayoutOrientation() As System.Type
            Get
                ' Reports the runtime type of T1 alone; T2 does not affect this value.
                Return T1.GetType()

            End Get

        End Property

        Public Overrides ReadOnly Property Collapsed(ByVal idx As Integer) As Boolean
            Get
                ' CBool converts whatever Atoms.Collapsed returns for idx; idx is a position in
                ' the whole container, not a half-relative one.
                Return CBool(Atoms.Collapsed(idx))

            End Get

        End Property

        ''' <summary>
        ''' Obtains the gPoint pivot from a given side
        ''' </summary>
        ''' <param name="side">The <see cref="FeederSide"/> from which the pivot may be determined. It is essential for the sake of defining the orientation.</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function Pivot(ByVal side As VDFTypes.FeederSide) As MiviTro.Geometry.gPoint

            Dim _filter As IEnumerable(Of CircuitOM)
            Dim _result As List(Of CircuitOM)
            Dim _triplet As List(Of Triplet)
            Dim _orientation As Object

            ' The side picks which orientation value the pivot is measured against: T1 for side
            ' One, T2 for any other value.
            If side = VDFTypes.FeederSide.One Then

                _orientation = T1

            Else

                _orientation = T2

            End If

            ' Managed distribution circuits of that side are fetched with _inclusive = True; the
            ' Triplet list is filled through ByRef and not used afterwards.
            _result = _obtain_managed_dbs(_triplet, side, True)

            ' Acting extensions and manual-mode circuits are left out of the pivot; And evaluates
            ' both tests, and CType raises InvalidCastException for any circuit that is not a
            ' LayoutOM. The query is deferred and runs when Pivot enumerates it.
            _filter = From circuit As CircuitOM In _result
                      Where Not CType(circuit, LayoutOM)._acting_extension And Not circuit.IsManualMode

            Return Pivot(_filter, _orientation)

        End Function

#End Region

#Region "IOperatorHelper..."


#Region "Add V1..."

        Public Overrides Sub Add(ByVal who As CircuitOM)

            ' Circuits that meet the extension condition go through Extend instead of taking a
            ' regular slot.
            If _condition_for_extension(who) Then

                Extend(who)

            Else

                ' Other circuits take the first free index for their phase, so the slot follows
                ' phase availability, not the end of the list.
                Dim idx As UInteger = _first_available_index(who.Phase)

                MyBase._Add(who, idx)

            End If

        End Sub

#End Region

#Region "Remove V1..."

        Public Overrides Sub Remove _
            (ByVal where As CircuitOM, Optional ByVal remove_devices As Boolean = True, _
             Optional ByVal dispose As Boolean = True)

            ' IndexOf gives -1 when where is not in Atoms; the guard below then makes the whole
            ' call a no-op, including the final regrow.
            Dim _idx As Integer = Atoms.IndexOf(where)
            Dim _layout_dependents As Boolean

            If _idx >= 0 Then

                ' For an extension, the extension record is removed from the Internal layout at
                ' the half-relative index on the matching side, and a regrow is scheduled for the
                ' end.
                If _condition_for_extension(where) Then

                    _layout_dependents = True

                    Dim _summary As UInteger = HalfLength()

                    If _side_one(_idx) Then

                        Internal._remove_extension_at(_internal_index(_idx))

                    Else

                        Internal._remove_extension_at(_internal_index(_idx), VDFTypes.FeederSide.Two)

                    End If

                End If

                ' The phase is read before _Remove runs, so RemoveAllDevices still sees the
                ' circuit's phase.
                Dim _phase As Phase = where.Phase

                If remove_devices Then

                    If _side_one(_idx) Then

                        RemoveAllDevices(_internal_index(_idx), _phase, VDFTypes.FeederSide.One)

                    Else

                        RemoveAllDevices(_internal_index(_idx), _phase, VDFTypes.FeederSide.Two)

                    End If

                End If

                ' _idx is known to be non-negative here, so CUInt cannot overflow; the base
                ' removal gets the layout-wide index, not the half-relative one.
                MyBase._Remove(where, CUInt(_idx), dispose)

            End If

            ' Regrow runs only when an extension was removed; ordinary circuit removal leaves
            ' regrowing to the base _Remove.
            If _layout_dependents Then Regrow()

        End Sub

#End Region

#Region "Increase Ways..."

        Protected Overrides Sub _increase_ways_value_internal _
            (ByVal dbNode As db, ByVal oldWaysValue As Integer, ByRef newWaysValue As Integer, ByVal _switchboard As SwitchBoardOM, ByVal _side As VDFTypes.FeederSide)

            Dim _min_m As Integer

            ' Alternating layouts grow by exactly two ways per call, e.g. 10 becomes 12, whatever
            ' the side.
            If Internal.Alternating Then

                newWaysValue = oldWaysValue + 2

            ElseIf _side = VDFTypes.FeederSide.One Then

                ' Side one sizes the board from the first free index for the switchboard's phase,
                ' not from the old value.
                Dim _phase As Phase = _switchboard.Phase
                Dim _n As UInteger = _num_from_phase(Phase)

                ' The loop starts from _min_m's declared value of 0; if no index is free it ends
                ' with _min_m equal to Atoms.Length, which then drives the size.
                For _min_m = _min_m To Atoms.Length - 1

                    If _available_index(_min_m, _phase) Then

                        Exit For

                    End If

                Next

                ' Example: first free index 7 with _n = 3 gives Math.Floor(7 / 3) + 1 = 3 way
                ' pairs, so newWaysValue becomes 6; index 0 gives one pair and 2 ways.
                Dim _way_pairs As Double = Math.Floor(_min_m / _n) + 1
                newWaysValue = _way_pairs * 2

            Else

                ' Other sides add one way and double it, e.g. 5 becomes 12, so the value stays
                ' even.
                newWaysValue = (oldWaysValue + 1) * 2

            End If

            ' The new value is written to the node and also returned through the ByRef
            ' newWaysValue.
            dbNode.ways_value = newWaysValue

        End Sub

#End Region

#End Region

#Region "Create Position..."

        Protected Sub _find_available_index_for_switchboard(ByRef _index As Integer, ByVal _switchboard As SwitchBoardOM)

            Dim _sbi As Integer = _switchboard.Supplies.IndexOf(Me)
            ' The side comes from the switchboard, so the search below only looks in that
            ' switchboard's half.
            Dim _side As VDFTypes.FeederSide = _side_from_switchboard(_switchboard)
            Dim _phase As Phase = _switchboard.Phase
            Dim _n As UInteger = _num_from_phase(_phase)
            Dim _found As Boolean = False

            ' Side one searches indexes 0 to HalfLength()-1 and side two searches HalfLength() to
            ' Atoms.Length-1; _index ends at the first free index for the phase, or past the range
            ' if none is free.
            If _side = VDFTypes.FeederSide.One Then

                For _index = 0 To HalfLength() - 1

                    _found = _available_index(_index, _phase)

                    If _found Then Exit For

                Next

            Else

                For _index = HalfLength() To Atoms.Length - 1

                    _found = _available_index(_index, _phase)

                    If _found Then Exit For

                Next

            End If

            ' When the half is full, the ways value is increased for that side and the search runs
            ' again; the recursion ends only once the increase leaves an index free in that half.
            If Not _found Then

                _increase_ways_value(_switchboard, _side)
                _find_available_index_for_switchboard(_index, _switchboard)

            End If

        End Sub

#End Region

#Region "Dependents..."


#End Region

#Region "Page, Restore..."

        Public Overrides Sub Page(ByVal circuit As CircuitOM, Optional ByVal force_layer As MiviTro.Professional.vdPrimaries.vdLayer = Nothing)

            ' _local_indexes fills _i and _j from the layout-wide index; only _i and the
            ' side-dependent offset are passed to _PageInternal.
            Dim _idx As Integer = _index_of_incl(circuit)
            Dim _i As UInteger
            Dim _j As UInteger
            ' Base Page runs first with the layout-wide index, then the per-side internal paging.
            _local_indexes(_idx, _i, _j)

            '' Delegating to base class.
            MyBase.Page(circuit, _idx, force_layer)

            Dim _hl As UInteger = HalfLength()

            ' Side one pages with offset 0, side two with offset HalfLength(), together with the
            ' same _i, so the internal paging knows where the half starts.
            If _side_one(_idx) Then

                MyBase._PageInternal(_i, circuit, 0, VDFTypes.FeederSide.One)

            Else

                MyBase._PageInternal(_i, circuit, _hl, VDFTypes.FeederSide.Two)

            End If

        End Sub

        Public Overrides Sub Restore(ByVal circuit As CircuitOM)

            ' The index is looked up inclusively from the circuit, then split into _i and _j for
            ' the per-side internal restore.
            Dim _idx As Integer = _index_of_incl(circuit)

            Dim _i As UInteger
            Dim _j As UInteger
            _local_indexes(_idx, _i, _j)
            '' Delegating to base class.
            MyBase.Restore(circuit, _idx)

            ' Base Restore runs first; the side-specific _Restore then gets the split indexes and
            ' the side.
            If _side_one(_idx) Then

                Me._Restore(_i, _j, VDFTypes.FeederSide.One)

            Else

                Me._Restore(_i, _j, VDFTypes.FeederSide.Two)

            End If

        End Sub

        Public Overrides Sub Restore(ByVal index As UInteger)

            ' Same as the circuit overload but starting from an index; the circuit is fetched so
            ' base Restore gets both.
            Dim circuit As CircuitOM = _circuit(index)
            Dim _i As UInteger
            Dim _j As UInteger
            _local_indexes(index, _i, _j)
            '' Delegating to base class.
            MyBase.Restore(circuit, index)

            If _side_one(index) Then

                Me._Restore(_i, _j, VDFTypes.FeederSide.One)

            Else

                Me._Restore(_i, _j, VDFTypes.FeederSide.Two)

            End If

        End Sub

        Public Overrides Sub Collapse(ByVal index As UInteger)

            Dim circuit As CircuitOM = _circuit(index)

            ' The phase is captured before base Collapse, and the internal collapse uses that
            ' captured value.
            Dim _phase As Phase = circuit.Phase

            ' Base Collapse gets the layout-wide index; the internal collapse below gets the
            ' half-relative one.
            MyBase.Collapse(index)

            If _side_one(index) Then

                MyBase._CollapseInternal(_internal_index(index), _phase, VDFTypes.FeederSide.One)

            Else

                MyBase._CollapseInternal(_internal_index(index), _phase, VDFTypes.FeederSide.Two)

            End If

        End Sub

        Public Overrides Sub _CollapseNoLayout(ByVal index As UInteger)

            ' Unlike Collapse, base Collapse runs before the circuit and its phase are read, and
            ' the internal step is the no-layout variant.
            MyBase.Collapse(index)

            Dim circuit As CircuitOM = _circuit(index)

            Dim _phase As Phase = circuit.Phase

            If _side_one(index) Then

                MyBase._CollapseInternalNoLayout(_internal_index(index), _phase, VDFTypes.FeederSide.One)

            Else

                MyBase._CollapseInternalNoLayout(_internal_index(index), _phase, VDFTypes.FeederSide.Two)

            End If

        End Sub

        Public Overrides Sub Expand(ByVal index As UInteger)
            '' Delegating to base class.
            MyBase.Expand(index)

            Dim _inner_index As UInteger
            Dim _i As UInteger

            ' _local_indexes fills the inner index and a second value, which _ExpandInternal
            ' receives after the phase.
            _local_indexes(index, _inner_index, _i)

            Dim circuit As CircuitOM = _circuit(index)

            Dim _phase As Phase = circuit.Phase

            If _side_one(index) Then

                MyBase._ExpandInternal(_inner_index, _phase, _i, VDFTypes.FeederSide.One)

            Else

                MyBase._ExpandInternal(_inner_index, _phase, _i, VDFTypes.FeederSide.Two)

            End If

        End Sub

#End Region

#Region "_correct_downstream_index_information..."

        ''' <summary>
        ''' detects information that is not correct and corrects it.
        ''' </summary>
        ''' <param name="_old_hl">The old half length</param>
        ''' <remarks></remarks>
        Protected Sub _correct_downstream_index_information _
            (ByVal _old_hl As UInteger)

            ' Called first, as in the other structural helpers of this file.
            _check_undo()

            Dim _m As LayoutOM
            Dim _hl As UInteger = HalfLength()
            Dim _nidx As UInteger

            ' Every position record whose circuit is a LayoutOM is told about its index; other
            ' circuits are skipped.
            For Each _info As PositionInformation In _position_information(False)

                _m = TryCast(_info._circuit, LayoutOM)

                If _m IsNot Nothing Then

                    _nidx = _info._index

                    ' Second-side indexes are moved to the old half length. Example: HalfLength()
                    ' = 8, old half length 6, index 10 gives 10 - 8 + 6 = 8; indexes below 8 pass
                    ' unchanged. Subtracting before adding keeps the UInteger arithmetic from
                    ' underflowing.
                    If _info._index >= _hl Then

                        _nidx = _nidx - _hl
                        _nidx = _nidx + _old_hl

                    End If

                    ' The dependent receives both the index recomputed for the old half length and
                    ' its current index.
                    _m._handle_change_of_index(Me, _nidx, _info._index)

                End If

            Next

        End Sub

#End Region

#Region "Resize Post Op..."

        Protected Overrides Function _resize_pre_op_necessary() As Boolean

            ' A pre-op is needed only while no snapshot exists; once _store_containers_information
            ' has set _old_half_length, this returns False.
            If _old_half_length Is Nothing Then

                Return True

            Else

                Return False

            End If

        End Function

#Region "Helper Functions..."

        ''' <summary>
        ''' stores some <see cref="BasicContainer(Of CircuitOM)"/> information in case it is needed by post operations.
        ''' </summary>
        ''' <remarks></remarks>
        Protected Sub _store_containers_information()

            ' Snapshots the half length and both halves of all three pair containers;
            ' _after_resized and _move_devices read these fields, so this must run before them.
            _old_half_length = HalfLength()

            ' DirectCast raises InvalidCastException if Atoms, ManagedSwitchboards or
            ' AllSwitchboards is not a _ContainerPair.
            _first_half_atoms = DirectCast(Atoms, _ContainerPair).First()
            _second_half_atoms = DirectCast(Atoms, _ContainerPair).Second()
            _first_half_managed_switchboards = DirectCast(ManagedSwitchboards, _ContainerPair).First()
            _second_half_managed_switchboards = DirectCast(ManagedSwitchboards, _ContainerPair).Second()
            _first_half_all_switchboards = DirectCast(AllSwitchboards, _ContainerPair).First()
            _second_half_all_switchboards = DirectCast(AllSwitchboards, _ContainerPair).Second()

        End Sub

#End Region

#Region "Sided Arrangement..."

        Protected Sub _keep_sided_arrangement _
            (ByVal _first_half As Container(Of CircuitOM), _
             ByVal _second_half As Container(Of CircuitOM), _
             ByVal _new_container As Container(Of CircuitOM), _
             Optional ByVal _set_coord As Boolean = False)

            _check_undo()

            Dim _item As CircuitOM
            Dim _new_coord As Elements.IntRef()
            Dim _hl As UInteger = HalfLength()
            Dim _cc As UInteger
            Dim _u As UInteger
            Dim _a As CircuitOM()
            Dim _b As CircuitOM()
            Dim _c As UInteger
            Dim _h As WaysContainer(Of CircuitOM)

            ' The backing arrays and count are captured before Clear, and the count is put back
            ' right after, so the copies below write into those arrays at a fixed size.
            _a = _new_container._modules
            _b = _new_container._store
            _c = _new_container._count
            _h = TryCast(_new_container, WaysContainer(Of CircuitOM))
            ' At most HalfLength() items are taken from each old half; items beyond a shrunken
            ' half are not copied.
            _u = _first_half.Length
            _new_container.Clear()
            _new_container._count = _c

            ' First-half items keep their slots. Example: old halves of 4 and new HalfLength() 6
            ' put the first half in 0 to 3, leave 4 and 5 empty, and move the second half to 6 to
            ' 9.
            For i As Integer = 0 To Math.Min(_u, _hl) - 1

                _a(i) = _first_half._modules(i)
                _b(i) = _first_half._store(i)

                If _set_coord Then

                    _item = _b(i)

                    If _item IsNot Nothing Then

                        ' The coordinate array is cloned and only its last element is set to the
                        ' new slot, so the other coordinate levels stay the same and the old array
                        ' is not changed in place.
                        _new_coord = DirectCast(_item.coord.Clone(), Elements.IntRef())
                        _new_coord(_new_coord.Length - 1)._val = i
                        _item.coord_no_order = _new_coord

                    End If

                End If

            Next

            _u = _second_half.Length

            ' Second-half items are shifted by the new half length, so they stay on side two after
            ' the split point moves.
            For i As Integer = 0 To Math.Min(_u, _hl) - 1

                _a(i + _hl) = _second_half._modules(i)
                _b(i + _hl) = _second_half._store(i)

                If _set_coord Then

                    _item = _b(i + _hl)

                    If _item IsNot Nothing Then

                        _new_coord = DirectCast(_item.coord.Clone(), Elements.IntRef())
                        _new_coord(_new_coord.Length - 1)._val = i + _hl
                        _item.coord_no_order = _new_coord

                    End If

                End If

            Next

            ' Only a WaysContainer has occupancy to rebuild; other containers skip this.
            If _h IsNot Nothing Then

                _h._reset_occupied()

            End If

        End Sub

        ''' <summary>
        ''' invoked after the resize. Apply operations based on structural properties of the layout and based on the end user settings
        ''' </summary>
        ''' <remarks></remarks>
        Protected Sub _after_resized()

            _check_undo()

            ' Only atoms get their coordinates renumbered; the two switchboard containers are only
            ' re-split.
            _keep_sided_arrangement(_first_half_atoms, _second_half_atoms, Me.Atoms, True)
            _keep_sided_arrangement(_first_half_managed_switchboards, _second_half_managed_switchboards, Me.ManagedSwitchboards, False)
            _keep_sided_arrangement(_first_half_all_switchboards, _second_half_all_switchboards, Me.AllSwitchboards, False)

        End Sub

        ''' <summary>
        ''' moves some devices from a side to another side in cases where the number of modules on that side has changed.
        ''' </summary>
        ''' <remarks></remarks>
        Protected Sub _move_devices()

            _check_undo()

            Dim _idx As UInteger

            Dim _hl As UInteger = HalfLength()
            Dim _prev_dev As VDFTypes.FeederSide
            Dim _later_dev As VDFTypes.FeederSide
            Dim _upper_limit As UInteger

            ' All devices are removed first and then copied back slot by slot, so each device ends
            ' up at its rebased index.
            Internal._remove_all_devices()
            _prev_dev = VDFTypes.FeederSide.One
            ' The first pass covers the old first half, capped at the current length. Example: old
            ' first half 4 and Atoms.Length 8 give 4 iterations.
            _upper_limit = Math.Min(Atoms.Length, _first_half_atoms.Length)

            For _u As Integer = 0 To _upper_limit - 1

                _later_dev = _side(_u)
                ' _prev_dev and _later_dev carry the side of the previous and current slot, so the
                ' copy knows when the walk crosses from one side to the other.
                Internal._copy_devices_at(_ptr_feeder, _u, _internal_index(_u), _prev_dev, _later_dev)
                _prev_dev = _later_dev

                ' A slot counts as occupied if the old first half holds an atom there, or else a
                ' managed switchboard, or else any switchboard.
                Dim _item As CircuitOM = _first_half_atoms.Item(_u)

                If _item Is Nothing Then

                    _item = _first_half_managed_switchboards.Item(_u)

                    If _item Is Nothing Then

                        _item = _first_half_all_switchboards.Item(_u)

                    End If

                End If

                If _item IsNot Nothing Then

                    _check_reset(_u)
                    '' very important to reset the circuit or to keep the circuit informations. When we come to the second side, we need to keep the same coordinate and the same phase.

                End If

            Next

            ' The second pass runs only when the whole container is longer than the old first
            ' half.
            If Atoms.Length > _first_half_atoms.Length Then

                _prev_dev = VDFTypes.FeederSide.Two

                ' Iterations are capped at the smaller of the remaining length and the first-pass
                ' count; with old first half 4 and Atoms.Length 8 it copies old second-half slots
                ' 0 to 3 to destinations 4 to 7.
                For _u As Integer = 0 To Math.Min(Atoms.Length - _upper_limit, _upper_limit) - 1

                    _idx = _u + _upper_limit
                    _later_dev = _side(_idx)
                    Internal._copy_devices_at(_ptr_feeder, _u, _internal_index(_idx), _prev_dev, _later_dev)
                    _prev_dev = _later_dev

                    Dim _item As CircuitOM = _second_half_atoms.Item(_u)

                    If _item Is Nothing Then

                        _item = _second_half_managed_switchboards.Item(_u)

                        If _item Is Nothing Then

                            _item = _second_half_all_switchboards.Item(_u)

                        End If

                    End If

                    If _item IsNot Nothing Then

                        _check_reset(_idx)
                        '' very important to reset the circuit or to keep the circuit informations. When we come to the second side, we need to keep the same coordinate and the same phase.

                    End If

                Next

            End If

        End Sub

#End Region


#End Region

#Region "Change of Kind..."


#End Region

#Region "Protective Devices..."

        ''' <summary>
        ''' installs a device (SPD or other devices) on a given item whose index is specified by the variable <paramref name="index"/>
        ''' </summary>
        ''' <param name="device"></param>
        ''' <param name="index"></param>
        ''' <remarks></remarks>
        Public Overridable Overloads Sub InstallDevice _
            (ByVal device As VDFTypes.Device, ByVal index As UInteger)

            '' We cannot install spd at the source. except in a particular case of an extended layout case where the second layout has no device installed...

            Dim _summary As UInteger = HalfLength()

            If _side_one(index) Then

                MyBase.InstallDevice(device, _internal_index(index), 0, VDFTypes.FeederSide.One)

            Else

                MyBase.InstallDevice(device, _internal_index(index), 1, VDFTypes.FeederSide.One)

            End If

        End Sub

        ''' <summary>
        ''' Installs a <see cref="CPD"/> at the given <paramref name="index"/>
        ''' </summary>
        ''' <param name="device">The <see cref="CPD"/> to handle</param>
        ''' <param name="index">The index at which the <see cref="CPD"/> is to be installed</param>
        ''' <remarks></remarks>
        Public Overridable Overloads Sub InstallCPD _
            (ByVal device As VDFTypes.Device, ByVal index As UInteger)

            Dim _i As UInteger
            Dim _j As UInteger
            ' The layout-wide index is split into _i and _j, which the base call receives with the
            ' side chosen below.
            _local_indexes(index, _i, _j)

            If _side_one(index) Then

                MyBase.InstallCPD(device, _i, VDFTypes.FeederSide.One, _j)

            Else

                MyBase.InstallCPD(device, _i, VDFTypes.FeederSide.Two, _j)

            End If

        End Sub

        Public Overridable Overloads Sub InstallDeviceAt _
            (ByVal device As VDFTypes.Device, ByVal index As UInteger, ByVal lindex As UInteger)

            Dim _i As UInteger
            Dim _j As UInteger

            _local_indexes(index, _i, _j)

            If _side_one(index) Then

                MyBase.InstallDeviceAt(device, _i, lindex, _j, VDFTypes.FeederSide.One)

            Else

                MyBase.InstallDeviceAt(device, _i, lindex, _j, VDFTypes.FeederSide.Two)

            End If

        End Sub

        Public Overridable Overloads Sub InstallExternalDeviceAt _
            (ByVal device As VDFTypes.Device, ByVal index As UInteger, ByVal lindex As UInteger)

            Dim _i As UInteger
            Dim _j As UInteger

            _local_indexes(index, _i, _j)

            If _side_one(index) Then

                MyBase.InstallExternalDeviceAt(device, _i, lindex, VDFTypes.FeederSide.One, _j)

            Else

                MyBase.InstallExternalDeviceAt(device, _i, lindex, VDFTypes.FeederSide.Two, _j)

            End If

        End Sub

        Public Overridable Overloads Sub RemoveDeviceAt _
            (ByVal index As UInteger, ByVal lindex As UInteger)

            Dim _i As UInteger
            Dim _j As UInteger

            _local_indexes(index, _i, _j)

            If _side_one(index) Then

                MyBase.RemoveDeviceAt(_i, lindex, _j, VDFTypes.FeederSide.One)

            Else

                MyBase.RemoveDeviceAt(_i, lindex, _j, VDFTypes.FeederSide.Two)

            End If

        End Sub

        Public Overridable Overloads Sub RemoveExternalDeviceAt _
            (ByVal index As UInteger, ByVal lindex As UInteger)

            Dim _i As UInteger
            Dim _j As UInteger

            _local_indexes(index, _i, _j)

            If _side_one(index) Then

                MyBase.RemoveExternalDeviceAt(_i, lindex, VDFTypes.FeederSide.One, 0)

            Else

                MyBase.RemoveExternalDeviceAt(_i, lindex, VDFTypes.FeederSide.Two, _j)

            End If

        End Sub

        Public Overridable Overloads Sub RemoveRCD _
            (ByVal index As UInteger, ByRef lindex As Object)

            Dim _i As UInteger
            Dim _j As UInteger

            _local_indexes(index, _i, _j)

            If _side_one(index) Then

                MyBase.RemoveRCD(_i, lindex, VDFTypes.FeederSide.One, _j, Nothing)

            Else

                MyBase.RemoveRCD(_i, lindex, VDFTypes.FeederSide.Two, _j, Nothing)

            End If

        End Sub

#End Region

#Region "Device..."

        Public Overridable Overloads Sub InstallDevice _
            (ByVal device As VDFTypes.Device, ByVal _grip_selection As Object())

            Dim _i As UInteger
            Dim _j As UInteger

            ' The grip selection carries the layout-wide index at element 1; Object to UInteger is
            ' converted implicitly and fails at run time if the element is not numeric.
            Dim _index As UInteger = _grip_selection(1)
            _local_indexes(_index, _i, _j)

            If _side_one(_index) Then

                MyBase.InstallDevice(device, _i, _j, VDFTypes.FeederSide.One)

            Else

                MyBase.InstallDevice(device, _i, _j, VDFTypes.FeederSide.Two)

            End If

        End Sub

        Public Overridable Overloads Sub InstallDeviceAt _
            (ByVal device As VDFTypes.Device, ByVal _grip_selection As Object())

            Dim _i As UInteger
            Dim _j As UInteger

            Dim _index As UInteger = _grip_selection(1)
            ' Element 2 is the local device index; element 0 is not read.
            Dim _lindex As UInteger = _grip_selection(2)
            _local_indexes(_index, _i, _j)

            If _side_one(_index) Then

                MyBase.InstallDeviceAt(device, _i, _lindex, _j, VDFTypes.FeederSide.One)

            Else

                MyBase.InstallDeviceAt(device, _i, _lindex, _j, VDFTypes.FeederSide.Two)

            End If

        End Sub

        Public Overridable Overloads Sub InstallExternalDeviceAt _
            (ByVal device As VDFTypes.Device, ByVal _grip_selection As Object())

            Dim _i As UInteger
            Dim _j As UInteger

            Dim _index As UInteger = _grip_selection(1)
            Dim _lindex As UInteger = _grip_selection(2)
            _local_indexes(_index, _i, _j)

            If _side_one(_index) Then

                MyBase.InstallExternalDeviceAt(device, _i, _lindex, VDFTypes.FeederSide.One, _j)

            Else

                MyBase.InstallExternalDeviceAt(device, _i, _lindex, VDFTypes.FeederSide.Two, _j)

            End If

        End Sub

        Public Overridable Overloads Sub RemoveDeviceAt(ByVal _grip_selection As Object())

            Dim _i As UInteger
            Dim _j As UInteger

            Dim _index As UInteger = _grip_selection(1)
            Dim _lindex As UInteger = _grip_selection(2)
            _local_indexes(_index, _i, _j)

            If _side_one(_index) Then

                MyBase.RemoveDeviceAt(_i, _lindex, _j, VDFTypes.FeederSide.One)

            Else

                MyBase.RemoveDeviceAt(_i, _lindex, _j, VDFTypes.FeederSide.Two)

            End If

        End Sub

#End Region

#Region "CLONE..."


        Public Overrides Function clone_no_children() As PelmeRa.Primitives.ExposedLayoutOM

            ' Builds a new instance through the copy constructor with InitializationMethod.Normal.
            Return New ExtendedSourceToGroupPair(Of SourceType, ContainerType)(Me, PelmeRa.Elements.InitializationMethod.Normal)

        End Function

#End Region

#Region "Final Circuits..."

#Region "Box with Final circuits..."

        Private Function _box_with_final_circuits_internal(ByVal _atoms As IEnumerable(Of CircuitOM), ByVal side As VDFTypes.FeederSide) As MiviTro.Geometry.Box

            Dim _result As New MiviTro.Geometry.Box

            ' The box starts as the Internal big box of the given side and is then enlarged by
            ' _final_circuits_to_layout_box.
            _result.AddBox(Internal._BigBoxQ(side))
            _final_circuits_to_layout_box(_result)

            Return _result

        End Function

#End Region

#End Region

#Region "index Functions..."


        ''' <summary>
        ''' handles the layout of a distribution circuit based on its index <see cref="CircuitOM.Index"/> inside the layout.
        ''' </summary>
        ''' <param name="circuit">The distribution circuit to layout</param>
        ''' <remarks></remarks>
        Public Overrides Sub LayoutDistributionCircuit(ByVal circuit As CircuitOM)

            ' The circuit's own position only picks the side; the whole side's distribution
            ' circuits are then laid out again, not only this one.
            Dim _idx As Integer = _index_of_incl(circuit)

            If _side_one(_idx) Then

                _layout_distribution_circuits_side_one()

            Else

                _layout_distribution_circuits_side_two()

            End If

        End Sub

        ''' <summary>
        ''' responsible for handling the layout of a given distribution circuit using a given index. 
        ''' This function is NOT used in the case of a forced algorithm. rather, is invoked in a loop in order to perform a layout of distributions circuits.
        ''' </summary>
        ''' <param name="circuit"></param>
        ''' <param name="index"></param>
        ''' <remarks></remarks>
        Public Overrides Sub LayoutDistributionCircuit _
            (ByVal circuit As CircuitOM, ByVal index As UInteger)

            ' The given index picks the side; circuit is not read by this overload.
            If _side_one(index) Then

                _layout_distribution_circuits_side_one()

            Else

                _layout_distribution_circuits_side_two()

            End If

        End Sub

        ''' <summary>
        ''' Crucially responsible for handling the layout of <paramref name="circuit"/>
        ''' </summary>
        ''' <param name="circuit">The circuit to be laid out</param>
        ''' <remarks></remarks>
        Public Overridable Sub _layout_final_circuit_side_one(ByVal circuit As CircuitOM, ByVal index As UInteger)

            ' Side one passes the index as is; side two below converts it with _internal_index,
            ' e.g. 7 becomes 1 when HalfLength() is 6.
            _playout_final_circuit_extension_board(_obtain_atoms_extended_side_one(), circuit, index, Internal, fpX, fpY, Internal._BigBoxQ(VDFTypes.FeederSide.One))

        End Sub

        Public Overridable Sub _layout_final_circuit_side_two(ByVal circuit As CircuitOM, ByVal index As UInteger)

            _playout_final_circuit_extension_board_b(_obtain_atoms_extended_side_two(), circuit, _internal_index(index), Internal, fpX, fpY, Internal._BigBoxQ(VDFTypes.FeederSide.Two))

        End Sub

#End Region

#Region "Handle Adjustment/Alignment..."


        ''' <summary>
        ''' responsible for attaching conductors of subsequent <see cref="FinalCircuit"/> instances.
        ''' </summary>
        ''' <param name="_final_circuits">The set of <see cref="FinalCircuit"/> that we want to adjust.</param>
        ''' <remarks></remarks>
        Private Sub _draw_conductors_final_circuits_side_one(ByVal _final_circuits As IEnumerable(Of CircuitOM))

            ' Each final circuit is drawn against the whole set, so every conductor can connect to
            ' its neighbours.
            For Each circuit As CircuitOM In _final_circuits

                _pdraw_conductor(_final_circuits, Internal, circuit)

            Next

        End Sub

        ''' <summary>
        ''' responsible for attaching conductors of subsequent <see cref="FinalCircuit"/> instances.
        ''' </summary>
        ''' <param name="_final_circuits">The set of <see cref="FinalCircuit"/> that we want to adjust.</param>
        ''' <remarks></remarks>
        Private Sub _draw_conductors_final_circuits_side_two(ByVal _final_circuits As IEnumerable(Of CircuitOM))

            For Each circuit As CircuitOM In _final_circuits

                _pdraw_conductor_b(_final_circuits, Internal, circuit)

            Next

        End Sub

        ''' <summary>
        ''' Performs an adjustment of the final circuits on the given side.
        ''' </summary>
        ''' <param name="_side">The side to perform the adjustment Upon</param>
        ''' <remarks>
        ''' This could be invoked by a vdf user</remarks>
        Public Overrides Sub _HandleAdjustment _
            (Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)

            ' Adjustment runs only when the last layout used the current padding pX; otherwise a
            ' full layout is run instead.
            If LastLayoutPadding = pX Then

                If _side = VDFTypes.FeederSide.One Then

                    ' The side's atoms are fetched before extensions are replaced; alignment,
                    ' conductor drawing and distribution-board adjustment then follow in that
                    ' order.
                    Dim _all_dbs As IEnumerable(Of CircuitOM) = _obtain_atoms_extended_side_one()
                    '**** Replacing all extensions with their equivalent representatives
                    Internal._replace_extensions()
                    _palign_final_circuits(_all_dbs, Internal)
                    _draw_conductors_final_circuits(FirstHalf, FirstHalfSwitchboards, AddressOf _pdraw_conductor, False)
                    _handle_adjustment_dbs_side_one()

                Else

                    Dim _all_dbs As IEnumerable(Of CircuitOM) = _obtain_atoms_extended_side_two()
                    '**** Replacing all extensions with their equivalent representatives
                    Internal._replace_extensions(VDFTypes.FeederSide.Two)
                    _palign_final_circuits_b(_all_dbs, Internal)
                    ' The side-two dispatcher is passed as the drawing callback together with the
                    ' second halves.
                    _draw_conductors_final_circuits(SecondHalf, SecondHalfSwitchboards, AddressOf _pdraw_conductor_b, False)
                    _handle_adjustment_dbs_side_two()

                End If

            Else

                _RunLayout(True)

            End If

        End Sub

#End Region

#Region "DrawConductor..."


        ''' <summary>
        ''' handles the appropriate connections on the who level and with a view to near hide the connections that are to be hidden.
        ''' </summary>
        ''' <param name="who"></param>
        ''' <remarks></remarks>
        Public Overrides Sub DrawConductorGroupsAutoMode(ByVal who As CircuitOM)

            Dim _item As CircuitOM
            Dim _idx As Integer
            Dim _all_dbs As IEnumerable(Of CircuitOM)
            Dim _pairs As List(Of Triplet)
            Dim _all_dbs2 As IEnumerable(Of CircuitOM)
            Dim _pairs2 As List(Of Triplet)

            ' A circuit being replaced is drawn through the plain DrawConductorGroups path, and
            ' this method stops there.
            If who.UndergoingReplacement Then

                DrawConductorGroups(who)
                Exit Sub

            End If

            ' Extensions get no auto-mode conductors here.
            If Helper._is_extension(who) Then Exit Sub

            _idx = _index_of(who)
            _item = who

            ' The walk goes up the Group chain until some ancestor is in the layout; who or one of
            ' its ancestors must be present, because reaching a Nothing group ends the walk with a
            ' NullReferenceException.
            While _idx = -1

                _idx = _index_of(_item.Group)
                _item = _item.Group

            End While

            ' The position of that first indexed ancestor decides which side's managed circuits
            ' are drawn again.
            If _side_one(_idx) Then

                ' The pairs list is filled by _obtain_managed_dbs and trimmed by
                ' _filter_managed_dbs before drawing.
                _all_dbs = _obtain_managed_dbs(_pairs)
                _filter_managed_dbs(_all_dbs, _pairs)
                _pdraw_conductors_groups_auto_mode(Me, _all_dbs, _pairs, pX, pY, switchboards_pX, switchboards_pY)

            Else

                _all_dbs2 = _obtain_managed_dbs(_pairs2, _side:=VDFTypes.FeederSide.Two)
                _filter_managed_dbs(_all_dbs2, _pairs2)
                _pdraw_conductors_groups_auto_mode_b(Me, _all_dbs2, _pairs2, pX, pY, switchboards_pX, switchboards_pY)

            End If

        End Sub

#End Region

#Region "_obtain_all_dbs..."

        ''' <summary>
        ''' obtains and returns all the distribution circuits that must be used to adjust the extension board for the padding purposes of the vdf
        ''' </summary>
        ''' <param name="_side">The side we want to obtain circuits from</param>
        ''' <returns></returns>
        ''' <remarks>
        ''' Important to note that if an extension is intended to be excluded from the adjustment process, we should hide the extension. 
        ''' when the layout function is invoked, the algorithm will iterate through non hidden circuits, therefore the option to exclude circuits from the computation
        ''' algorithm of the vdf. Otherwise the purpose is useless.
        ''' </remarks>
        Public Overrides Function _obtain_all_dbs_for_supply_side_padding(Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) As System.Collections.Generic.List(Of CircuitOM)

            ' Side One covers indexes 0 up to HalfLength(), exclusive; other sides cover
            ' HalfLength() up to Atoms.Length. Example: 12 atoms give 0 to 5 and 6 to 11.
            If _side = VDFTypes.FeederSide.One Then

                Return _obtain_all_dbs_for_supply_side_padding_internal(0, HalfLength())

            Else

                Return _obtain_all_dbs_for_supply_side_padding_internal(HalfLength(), Atoms.Length)

            End If

        End Function

        ''' <summary>
        ''' obtains all distribution circuits that are managed circuits. Managed circuits are circuits that are contained inside switchboards.
        ''' </summary>
        ''' <param name="_pairs">A list of pairs used to filter dq and sq. dq and sq concerns particular cases that have to do with managed switchboards standing alone and not connected with anything.</param>
        ''' <param name="_side">The side to obtain circuits from</param>
        ''' <param name="_inclusive">specifies whether the limit index should be inclusive or exclusive of any side computed upstream</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function _obtain_managed_dbs _
            (ByRef _pairs As List(Of Triplet), _
             Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One, Optional ByVal _inclusive As Boolean = False) As IEnumerable(Of CircuitOM)

            Dim _atoms As Object
            Dim _summary As UInteger
            Dim _sbs As Object

            ' Side one leaves _summary at its default of 0; side two sets it to HalfLength(), and
            ' the base call gets it as the offset of the second halves.
            If _side = VDFTypes.FeederSide.One Then
                _atoms = FirstHalf()
                _sbs = FirstHalfSwitchboards()

            Else

                _atoms = SecondHalf()
                _sbs = SecondHalfSwitchboards()
                _summary = HalfLength()

            End If

            Return MyBase._obtain_managed_dbs(_atoms, _sbs, _pairs, _inclusive, _summary)

        End Function

        Public Overrides Sub _make_no_downstream_db_manual_mode(Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)

            ' The _side argument is ignored; both sides are always switched.
            MyBase._make_no_downstream_db_manual_mode(VDFTypes.FeederSide.One)
            MyBase._make_no_downstream_db_manual_mode(VDFTypes.FeederSide.Two)

        End Sub

        Public Overrides Sub _make_downstream_db_manual_mode(Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)

            MyBase._make_downstream_db_manual_mode(VDFTypes.FeederSide.One)
            MyBase._make_downstream_db_manual_mode(VDFTypes.FeederSide.Two)

        End Sub

#End Region

#Region "_side..."


#End Region

#Region "_layout_box..."

        Public Overrides Function _layout_box _
            (ByVal _side As VDFTypes.FeederSide, ByVal _manual_mode As Boolean) As MiviTro.Geometry.Box

            ' Starts from a copy of the side's Internal big box.
            Dim _result As New MiviTro.Geometry.Box(Internal._BigBoxQ(_side))

            If Not _manual_mode Then

                ' Outside manual mode the box is enlarged to take in the final circuits.
                _final_circuits_to_layout_box(_result) 'the purpose is to detect cases where we have a box located outside the specified KCC...

            End If

            Return _result

        End Function

#End Region

#Region "Dependents Layout..."


#End Region

#Region "Protective Devices Internal..."


#End Region

#Region "Incremental Operator Helper..."

        Public Overrides Sub _ways_repositioned_handler _
            (ByVal who As VDFTypes.LinearArrangement, ByVal feeder As Primitives.DeviceManager, ByVal idx As Integer, ByVal side As VDFTypes.FeederSide)

            ' Side One repositions from Algo._bottom with offset 0, side Two from Algo._top with
            ' offset HalfLength(); any other side value does nothing, and idx is passed to
            ' _place_extension unchanged.
            If side = VDFTypes.FeederSide.One Then

                _ways_repositioned(Algo._bottom, who, feeder, idx, 0, VDFTypes.FeederSide.One)
                Internal._place_extension(idx)

            ElseIf side = VDFTypes.FeederSide.Two Then

                _ways_repositioned(Algo._top, who, feeder, idx, HalfLength(), side)
                Internal._place_extension(idx, VDFTypes.FeederSide.Two)

            End If

        End Sub

#End Region

#Region "Filters..."


#End Region

    End Class

End Namespace
