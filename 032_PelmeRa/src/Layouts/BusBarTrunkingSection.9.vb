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
    <Serializable> _
    Public Class BusBarTrunkingSection(Of SourceType As {New, Class, FeederOM}, ContainerType As {New, BasicContainer(Of CircuitOM), _ContainerPair}) _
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
        ''' <summary>
        ''' The orientation the section was created with. After deserializing, copying and
        ''' mirroring, it, not the current orientation, selects the extension delegate.
        ''' </summary>
        Private _original_orientation As TrunkOrientation = TrunkOrientation.LeftToRight
        Private _force_side_two As Boolean
        Private _has_occupied_supply_by_switchboard As Boolean
#End Region


        ''' <summary>
        ''' Bound by _apply_orientation_function to one of the four Internal._extend_self_*
        ''' routines.
        ''' </summary>
        Private _func As _extend_self_internal = Nothing

        ''' <summary>
        ''' _dw goes in; the change flag and both deltas come back by reference.
        ''' </summary>
        Public Delegate Sub _extend_self_internal(ByVal _dw As Double, ByRef _change As Boolean, ByRef _dx As Double, ByRef _dy As Double)


#Region "Switchboard supply"

        ''' <summary>
        ''' Indicates whether the supply of the section is occupied by a switchboard
        ''' </summary>
        Public Property HasOccupiedSupplyBySwitchboard As Boolean
            Get
                Return _has_occupied_supply_by_switchboard
            End Get
            Set(value As Boolean)
                ' The undo step is taken before the change, and taps are refreshed after it
                ' because side-one taps depend on this flag.
                If value <> _has_occupied_supply_by_switchboard Then
                    _check_undo()
                    _has_occupied_supply_by_switchboard = value
                    _check_taps_appearance()
                End If
            End Set
        End Property

        ''' <summary>
        ''' Clears the flag without an undo step or tap refresh.
        ''' </summary>
        Public Sub RemoveHasOccupiedSupplyBySwitchboardForCopy()
            _has_occupied_supply_by_switchboard = False
        End Sub

        ''' <summary>
        ''' Allows the supply only when the node exists and has at most one child. That child must
        ''' be of type db with its BusBarTrunkingSection flag set. No children also allows it; a
        ''' missing tree node does not.
        ''' </summary>
        Public Function CheckToAllowAvailableSupply() As Boolean
            If TreeNode IsNot Nothing Then
                If TreeNode.Nodes.Count > 1 Then
                    Return False
                End If
                For Each _nd As TreeNode In TreeNode.Nodes
                    If Not TypeOf _nd Is db Then
                        Return False
                    End If
                    If TypeOf _nd Is db AndAlso Not CType(_nd, db).BusBarTrunkingSection Then
                        Return False
                    End If
                Next
                Return True
            End If
            Return False
        End Function

        Protected Overrides Sub _do_the_add_switchboard(_switchboard As SwitchBoardOM, _index As UInteger)
            ' A switchboard supply is installed at slot 0, the side-one tap position.
            _switchboard.InstallPowerSupplyAt(Me, 0, _obtain_root_container(), _switchboard.FormerIndexFromSupply)
        End Sub

        Protected Overrides Sub _added_post_op_finally(node As TreeNode)
            ' A newly added child section inherits ForceSideTwo unless it comes from a copy, which
            ' keeps its own value.
            If Not Copying Then
                Dim _section As BusBarTrunkingSectionOM = TryCast(node.ExtendedTag, BusBarTrunkingSectionOM)
                If _section IsNot Nothing Then
                    _section.ForceSideTwo = ForceSideTwo
                End If
            End If
            MyBase._added_post_op_finally(node)
        End Sub

#End Region

#Region "Side forcing"

        ''' <summary>
        ''' When neither of the first two children is a section, the first is moved behind the
        ''' second, so the two taps trade places. A section among the first two leaves the order as
        ''' it is.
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
                    _nodes.RemoveWithCircuit(_first)
                    _nodes.InsertWithCircuit(1, _first)
                End If
            End If
        End Sub

        Public Property ForceSideTwo As Boolean Implements BusBarTrunkingSectionOM.ForceSideTwo
            Get
                Return _force_side_two
            End Get
            Set(value As Boolean)
                ' Reordering only on an actual change matters because _correct_node_indexes moves
                ' the first child unconditionally. Setting the same value twice would otherwise
                ' flip the order back.
                If value <> _force_side_two Then
                    _check_undo()
                    _force_side_two = value
                    _correct_node_indexes()
                End If
            End Set
        End Property

#End Region

#Region "Serialization and construction"

        ''' <summary>
        ''' Entries are matched by name. Names not listed here are ignored, and absent names keep
        ''' the field defaults.
        ''' </summary>
        Public Sub _deserialize_section(entry As SerializationEntry, info As SerializationInfo)
            If entry.Name = "_length" Then
                _length = CDbl(info.GetValue(entry.Name, GetType(Double)))
            ElseIf entry.Name = "_orientation" Then
                _orientation = CType(info.GetValue(entry.Name, GetType(TrunkOrientation)), TrunkOrientation)
            ElseIf entry.Name = "_original_orientation" Then
                _original_orientation = CType(info.GetValue(entry.Name, GetType(TrunkOrientation)), TrunkOrientation)
            ElseIf entry.Name = "_force_side_two" Then
                _force_side_two = CBool(info.GetValue(entry.Name, GetType(Boolean)))
            ElseIf entry.Name = "_hiding_section_length" Then
                _hiding_section_length = CBool(info.GetValue(entry.Name, GetType(Boolean)))
            ElseIf entry.Name = "_has_occupied_supply_by_switchboard" Then
                _has_occupied_supply_by_switchboard = CBool(info.GetValue(entry.Name, GetType(Boolean)))
            End If
        End Sub

        ''' <summary>
        ''' These names must match those read in _deserialize_section, or saved files no longer
        ''' restore the values.
        ''' </summary>
        Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext) Implements ISerializable.GetObjectData
            MyBase.GetObjectData(info, context)
            info.AddValue("_length", _length)
            info.AddValue("_orientation", _orientation, GetType(TrunkOrientation))
            info.AddValue("_original_orientation", _original_orientation, GetType(TrunkOrientation))
            info.AddValue("_force_side_two", _force_side_two)
            info.AddValue("_hiding_section_length", _hiding_section_length)
            info.AddValue("_has_occupied_supply_by_switchboard", _has_occupied_supply_by_switchboard)
        End Sub

        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
            For Each entry As SerializationEntry In info
                _deserialize_section(entry, info)
            Next
            ' The delegate is not serialized, so it is rebound once every entry has been read.
            _apply_orientation_function(_original_orientation)
        End Sub

        ''' <summary>
        ''' HasOccupiedSupplyBySwitchboard is not taken over here and starts False.
        ''' </summary>
        Public Sub New(cp As BusBarTrunkingSection(Of SourceType, ContainerType))
            MyBase.New(cp)
            _length = cp._length
            _orientation = cp._orientation
            _original_orientation = cp._original_orientation
            _apply_orientation_function(_original_orientation)
            _force_side_two = cp._force_side_two
            _hiding_section_length = cp._hiding_section_length
        End Sub

        Public Sub New(cp As BusBarTrunkingSection(Of SourceType, ContainerType), _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
            _length = cp._length
            _orientation = cp._orientation
            _original_orientation = cp._original_orientation
            ' This constructor binds the delegate from the current orientation rather than the
            ' original.
            _apply_orientation_function(_orientation)
            _force_side_two = cp._force_side_two
            _hiding_section_length = cp._hiding_section_length
        End Sub

        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub

        Public Overrides Function clone() As ExposedOM
            Return New BusBarTrunkingSection(Of SourceType, ContainerType)(Me)
        End Function

        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Return New BusBarTrunkingSection(Of SourceType, ContainerType)(Me, InitializationMethod.Normal)
        End Function

        Public Overrides Sub _mirror(_cp As ComparableBaseOM)
            MyBase._mirror(_cp)
            ' _cp must be this exact generic type or the cast throws. The switchboard-supply flag
            ' is mirrored too, unlike in the constructors.
            Dim _section As BusBarTrunkingSection(Of SourceType, ContainerType) = CType(_cp, BusBarTrunkingSection(Of SourceType, ContainerType))
            _orientation = _section._orientation
            _original_orientation = _section._original_orientation
            _length = _section._length
            _apply_orientation_function(_original_orientation)
            _force_side_two = _section._force_side_two
            _hiding_section_length = _section._hiding_section_length
            _has_occupied_supply_by_switchboard = _section._has_occupied_supply_by_switchboard
        End Sub

#End Region


        Private _hiding_section_length As Boolean = True

        ''' <summary>
        ''' Defines whether a section which has taps set on its both sides, and which, as a consequence,
        ''' has its secondary label set cleared,should have the secondary set back to it on when the section at
        ''' one of its flanks does not have a tap
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Property HidingSectionLength As Boolean Implements BusBarTrunkingSectionOM.HidingSectionLength
            Get
                Return _hiding_section_length
            End Get
            Set(value As Boolean)
                ' Turning it on hides the alternate label. Turning it off asks the tree node,
                ' which must be a db, to redraw the section length.
                If value <> _hiding_section_length Then
                    _check_undo()
                    _hiding_section_length = value
                    If _hiding_section_length Then
                        _hide_alternate_label()
                    Else
                        CType(TreeNode, db)._refresh_diagram_for_section_length()
                    End If
                End If
            End Set
        End Property

#Region "Interface Implementation"

        ''' <summary>
        ''' Walks up through nested sections until the parent is not a section. That parent must be
        ''' a BusBarTrunkingSystemOM, or the final cast throws.
        ''' </summary>
        Function _retrieve_trunking_system_origin() As BusBarTrunkingSystemOM Implements BusBarTrunkingSectionOM._retrieve_trunking_system_origin
            Dim _bas As BusBarTrunkingSectionOM = TryCast(_parent, BusBarTrunkingSectionOM)
            If _bas IsNot Nothing Then
                Return _bas._retrieve_trunking_system_origin
            End If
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
            ' Sections are never returned as managed circuits. Extensions are expanded into their
            ' own circuits instead of being listed.
            Dim atoms As New List(Of CircuitOM)
            _pairs = New List(Of Algo.Triplet)
            Dim _layoutelement As LayoutOM
            For k As Integer = 0 To _atoms.Length - 1
                _layoutelement = TryCast(_atoms.ActualModules(k), LayoutOM)
                If _layoutelement IsNot Nothing AndAlso TypeOf _layoutelement Is BusBarTrunkingSectionOM Then
                    'Exclude circuit
                Else
                    ' A slot that is empty, holds a switchboard or is not managed is looked up
                    ' again at the same index in _switchboards. Both containers are therefore
                    ' indexed alike.
                    If _layoutelement IsNot Nothing And TryCast(_layoutelement, SwitchBoardOM) Is Nothing AndAlso _condition_for_management(_layoutelement) _
                    Then
                        If _layoutelement._acting_extension Then
                            _obtain_managed_dbs_from_extension(_layoutelement, atoms, _pairs, _inclusive)
                        Else
                            ' Triplet indexes are shifted by _offset so several sections can share
                            ' one index space.
                            _pairs.Add(New Algo.Triplet(Me, CType(_layoutelement, CircuitOM), k + _offset))
                            atoms.Add(CType(_layoutelement, CircuitOM))
                        End If
                    Else
                        _layoutelement = CType(_switchboards.ActualModules(k), LayoutOM)
                        If _layoutelement IsNot Nothing AndAlso _condition_for_management(_layoutelement) Then
                            If _layoutelement._acting_extension Then
                                _obtain_managed_dbs_from_extension(_layoutelement, atoms, _pairs, _inclusive)
                            Else
                                Dim _sb As SwitchBoardOM = CType(_layoutelement, SwitchBoardOM)
                                atoms.Add(CType(_layoutelement, CircuitOM))
                                _pairs.Add(New Algo.Triplet(Me, CType(_layoutelement, CircuitOM), k + _offset))
                                ' When inclusive, switchboards coupled to the left and right of a
                                ' managed board are collected as well.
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

        Protected Overrides Sub _playout_distribution_circuits_auto_mode_extension_board_b(_all_dbs As IEnumerable(Of CircuitOM), _source As Object, groupbox As Box, pX As Double, pY As Double)
            Select Case T2.GetType()
                Case GetType(Algo.Left)
                    Algo._mgl(Of Algo.Left, Algo.Vertical)._LayoutDistributionCircuitsFromSection(_all_dbs, _source, groupbox, pX, pY, FeederSide.Two)
                Case GetType(Algo.Right)
                    Algo._mgl(Of Algo.Right, Algo.Vertical)._LayoutDistributionCircuitsFromSection(_all_dbs, _source, groupbox, pX, pY, FeederSide.Two)
                Case GetType(Algo.Bottom)
                    Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._LayoutDistributionCircuitsFromSection(_all_dbs, _source, groupbox, pX, pY, FeederSide.Two)
                Case GetType(Algo.Top)
                    Algo._mgl(Of Algo.Top, Algo.Horizontal)._LayoutDistributionCircuitsFromSection(_all_dbs, _source, groupbox, pX, pY, FeederSide.Two)
            End Select
        End Sub

#End Region


#Region "Taps handling"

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
        ''' Side two shows taps only when its slot holds a circuit.
        ''' </summary>
        Protected Function _taps_should_appear_b() As Boolean
            Select Case _circuit(HalfLength()) IsNot Nothing
                Case True
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' Side one shows taps when its slot holds a circuit or a switchboard occupies the supply.
        ''' </summary>
        Protected Function _taps_should_appear() As Boolean
            Select Case _circuit(0) IsNot Nothing OrElse HasOccupiedSupplyBySwitchboard
                Case True
                    Return True
            End Select
            Return False
        End Function

        Protected Sub _check_taps_appearance_internal_b()
            If _taps_should_appear_b() Then
                _make_taps_appear_b()
            Else
                _make_taps_disappear_b()
            End If
        End Sub

        Protected Sub _check_taps_appearance_internal()
            If _taps_should_appear() Then
                _make_taps_appear()
            Else
                _make_taps_disappear()
            End If
        End Sub

        ''' <summary>
        ''' Each side takes its own undo step and redraws the whole document, so one call redraws
        ''' twice.
        ''' </summary>
        Protected Sub _check_taps_appearance()
            _check_taps_appearance_internal()
            _check_taps_appearance_internal_b()
        End Sub

#End Region


#Region "Extension handling"

        Protected Overrides Sub _treat_layout_bypass(_extension As ExtensionBoardOM)
            _extension._apply_fields_normal_layout()
        End Sub

        ''' <summary>
        ''' Obtains the collection of positions that do not have a circuit in place
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function _positions_available() As List(Of Integer)
            ' Slot indexes in side order, 0 then HalfLength(). Each is listed only if its side
            ' accepts insertion; none gives an empty list.
            Dim _lst As New List(Of Integer)
            Dim _side_one_available As Boolean = _can_accept_insertion_side_one()
            Dim _side_two_avaiable As Boolean = _can_accept_insertion_side_two()
            If _side_one_available Then
                _lst.Add(0)
            End If
            If _side_two_avaiable Then
                _lst.Add(HalfLength())
            End If
            Return _lst
        End Function

        ''' <summary>
        ''' Returns the child index for a tap. When the first child is a section, the tap always
        ''' goes in front of it. Otherwise an empty side-one atom sends it to 0, or to 1 when
        ''' ForceSideTwo is set, and an occupied one does the reverse.
        ''' </summary>
        Protected Function _determine_where_node_should_go(node As TreeNode) As UInteger
            Dim frst As TreeNode = TreeNode.Nodes.Item(0)
            Dim efft As Object = frst.ExtendedTag
            If TypeOf efft Is BusBarTrunkingSectionOM Then
                Return 0
            End If
            If _force_side_two = False Then
                If Atoms(0) Is Nothing Then
                    Return 0
                Else
                    Return 1
                End If
            Else
                If Atoms(0) Is Nothing Then
                    Return 1
                Else
                    Return 0
                End If
            End If
        End Function

        ''' <summary>
        ''' With a single child there is nothing to reorder.
        ''' </summary>
        Protected Sub _fix_node_position(node As TreeNode)
            If TreeNode.Nodes.Count > 1 Then
                TreeNode.Nodes.RemoveWithCircuit(node)
                TreeNode.Nodes.InsertWithCircuit(_determine_where_node_should_go(node), node)
            End If

        End Sub

        ''' <summary>
        ''' A switchboard placed on a section loses manual mode and retained orientation, so the
        ''' section's automatic layout positions it.
        ''' </summary>
        Protected Sub _check_for_switchboard(_circuit As CircuitOM)
            Dim _sb As SwitchBoardOM = TryCast(_circuit, SwitchBoardOM)
            If _sb IsNot Nothing Then
                _sb.RetainOrientation = False
                _sb.IsManualMode = False
            End If
        End Sub

#End Region


#Region "Easy Layering"

        Public Overrides Sub _AddNode(node As TreeNode)
            _check_undo()
            Dim dbNode As db = TryCast(node, db)
            If Not Copying Then
                Dim _root As RootContainer = _obtain_root_container()
                ' Redraw stays off until EnableRedraw with the same token. Exceptions from the
                ' show-length step are caught so it cannot skip the re-enable.
                Dim _guid As Guid = _root.DisableRedraw()
                If dbNode IsNot Nothing AndAlso dbNode.BusBarTrunkingSection Then
                    ' The slot index is found from the node before adding, so the section lands in
                    ' its section slot. It is added without layout and then laid out once.
                    Dim _idx As UInteger = _find_real_index_from_node_index(node, TreeNode)

                    Me._AddNoLayout(dbNode.ExtendedTag, _idx)
                    Me.Layout()
                    dbNode.PlanPrefix = CType(TreeNode, db).PlanPrefix
                    Dim _str As String = CType(TreeNode, db).DescriptionNoPrefix
                    ' A numeric parent description is carried on to the new section plus one,
                    ' keeping one leading "0" if the parent had one. Examples: "07" gives "08",
                    ' and "12" gives "13". Other descriptions are left to the trunking system's
                    ' labelling.
                    If _str IsNot Nothing AndAlso _str.Length > 0 AndAlso IsNumeric(_str) Then
                        Dim start_zero As Boolean = _str.StartsWith("0")
                        Dim yy As String = ""
                        If start_zero Then
                            yy = "0"
                        End If
                        dbNode.DescriptionNoPrefix = yy & (CInt(_str) + 1)
                    Else
                        _retrieve_trunking_system_origin._label_section(node.Tag)
                    End If

                Else
                    _check_for_switchboard(node.Tag)
                    _fix_node_position(node)
                    MyBase._AddNode(node)
                End If
                ' Post-add calculations run for every node except one of kind "103" whose group
                ' list is still empty. The GroupOM cast is only reached for kind "103".
                If dbNode Is Nothing OrElse dbNode.kind <> "103" OrElse CType(dbNode.Tag, GroupOM).List.Count > 0 Then
                    _post_add_calculations(dbNode)
                End If
                _check_taps_appearance()
                If dbNode IsNot Nothing AndAlso dbNode.BusBarTrunkingSection Then
                    Try
                        dbNode._ShowLength = GlobalData.Options_DefaultShowLength
                        Call dbNode._refresh_diagram_for_section_length()
                    Catch ex As Exception

                    End Try
                End If
                _root.EnableRedraw(_guid)
            Else
                ' While copying, the base handles the node without undo-driven relabelling, tap
                ' refresh or ordering fixes.
                MyBase._AddNode(node)
            End If
        End Sub

        ''' <summary>
        ''' False only when both tap slots are filled. It ignores sections blocking a side, unlike
        ''' _can_accept_insertion_side_one/_two.
        ''' </summary>
        Public Function _has_available_positions() As Boolean
            Dim _ln As UInteger = HalfLength()
            If _circuit(0) IsNot Nothing AndAlso _circuit(_ln) IsNot Nothing Then
                Return False
            End If
            Return True
        End Function

        Public Overrides Sub _NodeRemoved(node As TreeNode)
            _check_undo()
            Dim _root As RootContainer = _obtain_root_container()
            Dim _guid As Guid = _root.DisableRedraw()
            Dim nd_b As Boolean = _disable_circuit_add_remove_handler
            MyBase._NodeRemoved(node)
            ' Section slots are compacted after removal unless add/remove handling is disabled.
            ' Taps are refreshed either way.
            Select Case _disable_circuit_add_remove_handler
                Case False
                    Me._shift_down_for_sections()
            End Select
            _check_taps_appearance()
            _root.EnableRedraw(_guid)
        End Sub


        Public Overrides Sub _NodeRemovedAt(idx As Integer)
            _check_undo()
            Dim _root As RootContainer = _obtain_root_container()
            Dim _guid As Guid = _root.DisableRedraw()
            Dim nd_b As Boolean = _disable_circuit_add_remove_handler
            MyBase._NodeRemovedAt(idx)
            Select Case _disable_circuit_add_remove_handler
                Case False
                    Me._shift_down_for_sections()
            End Select
            _check_taps_appearance()
            _root.EnableRedraw(_guid)
        End Sub


        Public Overrides Sub _NodeRemovedNoDisposal(node As TreeNode)
            _check_undo()
            Dim _root As RootContainer = _obtain_root_container()
            Dim _guid As Guid = _root.DisableRedraw()
            Dim nd_b As Boolean = _disable_circuit_add_remove_handler
            MyBase._NodeRemovedNoDisposal(node)
            Select Case _disable_circuit_add_remove_handler
                Case False
                    Me._shift_down_for_sections()
            End Select
            _check_taps_appearance()
            _root.EnableRedraw(_guid)
        End Sub

#End Region


#Region "Section reorientation"

        Public Function _matrix_from_modification_kind(_modification_kind As LayoutModificationKind) As MiviTro.Geometry.Matrix
            Return TrunkingHelpers._reorientation_matrix_from_modification_kind(_modification_kind, TrunkOrientation)
        End Function

        ''' <summary>
        ''' The section is reoriented first; the group then places it using the new orientation. The
        ''' group must be a TrunkingLayout.
        ''' </summary>
        Public Sub _reorientate_section(_kind As LayoutModificationKind)
            Dim mtx As Matrix = _matrix_from_modification_kind(_kind)
            Dim _trs As TrunkingLayout = CType(_effective_group(), TrunkingLayout)
            Reorientate(mtx, False, False, False)
            _trs._place_trunk(Me)
        End Sub


#End Region

#Region "Section alternation"

        Public Function _can_alternate() As Boolean
            ' And/AndAlso bind tighter than Or. Alternation is possible with both taps present, or
            ' with one tap present and the opposite side able to take it.
            Return _circuit(0) IsNot Nothing AndAlso _circuit(HalfLength()) IsNot Nothing Or
                _circuit(0) IsNot Nothing AndAlso _can_accept_insertion_side_two() Or
                _circuit(HalfLength()) IsNot Nothing AndAlso _can_accept_insertion_side_one()
        End Function

        ''' <summary>
        ''' Layout must have been disabled by the caller under _layout_guid. It is re-enabled only
        ''' after both taps are paged, then run once. The first child must exist.
        ''' </summary>
        Protected Overridable Sub _alternate_sides_post_op(_layout_guid As Guid)
            Dim ndfirst As TreeNode = TreeNode.Nodes.Item(0)
            Dim ndsec As TreeNode = Nothing
            If TreeNode.Nodes.Count > 1 Then
                ndsec = TreeNode.Nodes.Item(1)
            End If
            Dim _efftag As Object = ndfirst.ExtendedTag
            Dim _root As RootContainer = _obtain_root_container()
            If _root._contains_key(CType(_efftag, CircuitOM)) Then
                Dim _btidx As Integer = _index_of(CType(_efftag, CircuitOM))
                Dim _ddside As FeederSide = _side(CUInt(_btidx))
                Dim _uz As UInteger = 0
                If _ddside = FeederSide.Two Then
                    _uz = HalfLength()
                End If
                _PageInternal(0, CType(_efftag, CircuitOM), _uz, _ddside)
            End If
            If ndsec IsNot Nothing Then
                _efftag = ndsec.ExtendedTag
                Dim pdx1 As BusBarTrunkingSectionOM
                pdx1 = TryCast(_efftag, BusBarTrunkingSectionOM)
                Dim pdx As Boolean = pdx1 Is Nothing
                If pdx AndAlso _root._contains_key(CType(_efftag, CircuitOM)) Then
                    Dim _btidx As Integer = _index_of(CType(_efftag, CircuitOM))
                    Dim _ddside As FeederSide = _side(CUInt(_btidx))
                    Dim _uz As UInteger = 0
                    If _ddside = FeederSide.Two Then
                        _uz = HalfLength()
                    End If
                    _PageInternal(0, CType(_efftag, CircuitOM), _uz, FeederSide.Two)
                End If
            End If
            EnableLayout(_layout_guid)
            _RunLayout()
        End Sub

        Public Function _section_fully_occupied()
            Return _circuit(0) IsNot Nothing AndAlso _circuit(HalfLength()) IsNot Nothing
        End Function

        ''' <summary>
        ''' Pages are spared, so taps on another layer keep their orientation through the swap.
        ''' </summary>
        Public Overridable Sub _alternate_sides()
            _check_undo()
            _perform_swap_procedure(True)
            _check_taps_appearance()
        End Sub

#End Region


#Region "Trunks placement and sizing"


        ''' <summary>
        ''' _spare_pages arguments indicates that a page should not be sent if it has 
        ''' a different layer from the tap
        ''' </summary>
        ''' <param name="_spare_pages"></param>
        ''' <param name="_circuit"></param>
        ''' <param name="_parent_circuit"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function _condition_to_spare_orientation(_spare_pages As Boolean, _circuit As CircuitOM, _parent_circuit As CircuitOM) As Boolean
            ' And/AndAlso bind tighter than Or. An untethered layout is spared even when
            ' _spare_pages is False. A layer mismatch with the parent spares a circuit only when
            ' _spare_pages is True.
            Dim _llayout As LayoutOM = TryCast(_circuit, LayoutOM)
            Select Case _spare_pages AndAlso
                _parent_circuit.Layer IsNot _circuit.Layer Or
                _llayout IsNot Nothing AndAlso _llayout.Untethered
                Case True
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' When the second child is a section, the two are reinserted at 0 in turn. The section
        ''' ends up ahead of the former first child.
        ''' </summary>
        Protected Sub _fix_nodes_for_swap()
            Dim lst As Integer = TreeNode.Nodes.Count
            Dim ndfirst, ndsec As Object
            If lst > 0 Then
                ndfirst = TreeNode.Nodes.Item(0)
                If lst > 1 Then
                    ndsec = TreeNode.Nodes.Item(1)
                    If TypeOf ndsec.Tag Is BusBarTrunkingSectionOM Then
                        TreeNode.Nodes.RemoveWithCircuit(ndfirst)
                        TreeNode.Nodes.RemoveWithCircuit(ndsec)
                        TreeNode.Nodes.InsertWithCircuit(0, ndfirst)
                        TreeNode.Nodes.InsertWithCircuit(0, ndsec)
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Swaps some special objects that have been added to the layout.
        ''' <para><paramref name="_spare_pages">Defines whether pages
        ''' should not be sent automatically</paramref></para>
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub _perform_swap_procedure(Optional ByVal _spare_pages As Boolean = False)
            ' Exchanges the side-one tap (slot 0) with the side-two tap (slot HalfLength()). This
            ' covers devices, the three circuit containers, tree node order, orientation,
            ' connections and labels. The steps are ordered so every read takes place before the
            ' matching write.
            Dim dbx As CircuitOM = _circuit(0)
            Dim dbl As CircuitOM = _circuit(HalfLength())
            Dim zx As element = Nothing
            Dim ndx As element = Nothing
            If dbx IsNot Nothing Then
                zx = CType(dbx.TreeNode, element)
            End If
            If dbl IsNot Nothing Then
                ndx = CType(dbl.TreeNode, element)
            End If
            Dim _idx1 As Object = Nothing
            Dim _idx2 As Object = Nothing
            Dim _db_tag As db = CType(TreeNode, db)
            Dim _iop As LayoutOM = Me
            Dim _sb1 As SwitchBoardOM = TryCast(dbx, SwitchBoardOM)
            Dim _half As Integer = HalfLength()
            Dim _ct As Integer = 0
            Select Case zx IsNot Nothing AndAlso ndx IsNot Nothing
                Case True
                    _idx1 = CType(zx, System.Windows.Forms.TreeNode).Index
                    _idx2 = CType(ndx, System.Windows.Forms.TreeNode).Index
            End Select
            ' Shallow snapshots and the internal clone are taken before anything moves. Both
            ' transfer directions and both device-copy loops read from these snapshots. Without
            ' them, the second direction would read a slot the first direction had already
            ' overwritten.
            Dim _shallow_list As BasicContainer(Of CircuitOM) = _iop.List.ShallowCopy()
            Dim _list_switchboards As BasicContainer(Of CircuitOM) = _iop.ListSwitchboards.ShallowCopy()
            Dim _list_all_switchboards As BasicContainer(Of CircuitOM) = _iop.ListAllSwitchboards.ShallowCopy()
            Dim _internal_clone As Object = _iop.Internal._clone

            ' Internal indexes and sides are captured before the swap. Later they tell each tap
            ' where its new slot's devices and connections start.
            Dim idx1x As UInteger = _iop._internal_index(_ct)
            Dim idx2y As UInteger = _iop._internal_index(_half)
            Dim s1x As FeederSide = _iop._side(_ct)
            Dim s2x As FeederSide = _iop._side(_half)

            Dim sb_sec_one As SwitchBoardOM = TryCast(dbx, SwitchBoardOM)
            Dim sb_sec_two As SwitchBoardOM = TryCast(dbl, SwitchBoardOM)
            Dim sb_switchboard_device_side As FeederSide = _iop._side(_ct)
            Dim tpdx As Integer = _number()
            ' Devices are exchanged only if at least one tap exists, for each of the _number()
            ' consecutive positions of each slot. An empty section therefore takes no undo step
            ' here.
            If dbx IsNot Nothing Or dbl IsNot Nothing Then
                _iop._check_undo()
                For D1 As Integer = 0 To tpdx - 1
                    _iop.Internal._copy_devices_at(_internal_clone, idx1x + D1, idx2y + D1,
                        s1x, s2x, True, False)
                Next
                For D2 As Integer = 0 To tpdx - 1
                    _iop.Internal._copy_devices_at(_internal_clone, idx2y + D2, idx1x + D2,
                        s2x, s1x, True, False)
                Next
            End If

            Dim layout_sec_one As LayoutOM = TryCast(dbx, LayoutOM)
            Dim layout_sec_two As LayoutOM = TryCast(dbl, LayoutOM)
            ' Groups below are removed before the containers change, and re-added only after
            ' coordinates and switchboard indexes are reset.
            _iop._remove_group_all_below()

            _iop.List._transfer_from(_shallow_list, _ct, _half)
            _iop.ListSwitchboards._transfer_from(_list_switchboards, _ct, _half)
            _iop.ListAllSwitchboards._transfer_from(_list_all_switchboards, _ct, _half)

            _iop.List._transfer_from(_shallow_list, _half, _ct)
            _iop.ListSwitchboards._transfer_from(_list_switchboards, _half, _ct)
            _iop.ListAllSwitchboards._transfer_from(_list_all_switchboards, _half, _ct)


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
            ' Tree nodes are swapped only when both taps exist; a single tap keeps its node.
            ' Inserting at the lower index first keeps the higher index valid. Example: taps at
            ' children 0 and 1 put the former side-two node at 0 and the former side-one node at
            ' 1.
            If zx IsNot Nothing AndAlso ndx IsNot Nothing Then
                CType(zx, TreeNode).RemoveWithCircuit()
                CType(ndx, TreeNode).RemoveWithCircuit()
                If _idx1 < _idx2 Then
                    CType(_db_tag, TreeNode).Nodes.InsertWithCircuit(CInt(_idx1), CType(ndx, TreeNode))
                    CType(_db_tag, TreeNode).Nodes.InsertWithCircuit(CInt(_idx2), CType(zx, TreeNode))
                Else
                    CType(_db_tag, TreeNode).Nodes.InsertWithCircuit(CInt(_idx2), CType(zx, TreeNode))
                    CType(_db_tag, TreeNode).Nodes.InsertWithCircuit(CInt(_idx1), CType(ndx, TreeNode))

                End If
            End If
            _iop.List._reset_coords_no_order(0, Nothing)
            _iop._reset_switchboards_indexes()
            _iop._add_group_coord_below()
            _iop._add_group_all_below()
            Dim dd As FeederSide = _iop._side(_ct)
            Dim dd1 As FeederSide = _iop._side(_half)
            ' Reorientation happens only when the two slots face different sides. Switchboards and
            ' spared circuits are excluded. Manual mode and retained orientation are cleared first
            ' so the reorientation is not ignored. Each tap is reoriented toward its new slot.
            If dd <> dd1 Then
                If dbx IsNot Nothing Then
                    If Not _condition_to_spare_orientation(_spare_pages, dbx, CType(_iop, CircuitOM)) Then
                        If Not TypeOf dbx Is SwitchBoardOM Then
                            dbx.IsManualMode = False
                            dbx.RetainOrientation = False
                            _iop._ReorientateDependent(dbx, _half)
                        End If
                    End If
                End If
                If dbl IsNot Nothing Then
                    If Not _condition_to_spare_orientation(_spare_pages, dbl, CType(_iop, CircuitOM)) Then
                        If Not TypeOf dbl Is SwitchBoardOM Then
                            dbl.RetainOrientation = False
                            dbl.IsManualMode = False
                            _iop._ReorientateDependent(dbl, _ct)
                        End If
                    End If
                End If
            End If
            ' Each tap gets its connections reset at the internal index and side of the slot it
            ' moved into, using its own phase.
            If dbx IsNot Nothing Then
                _iop._reset_all_connections_from_phase(idx2y, dbx.Phase, s2x)
            End If
            If dbl IsNot Nothing Then
                _iop._reset_all_connections_from_phase(idx1x, dbl.Phase, s1x)
            End If
            ' Layout runs once after all data is swapped. Manual-mode taps are not positioned by
            ' it, so they redraw their own conductors afterwards. Labels are rebuilt after layout
            ' so they follow the new positions.
            _iop._RunLayout()
            If dbx IsNot Nothing Then
                If dbx.IsManualMode Then
                    dbx.RaiseDrawConductor()
                End If
            End If
            If dbl IsNot Nothing Then
                If dbl.IsManualMode Then
                    dbl.RaiseDrawConductor()
                End If
            End If
            If layout_sec_one IsNot Nothing Then
                dbx._recreate_db_labels()
            End If
            If layout_sec_two IsNot Nothing Then
                dbl._recreate_db_labels()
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
            _check_undo()
            Internal._shift_devices_down(u, side)
        End Sub

        Protected Sub _remove_conductors_figures(ByVal u As UInteger)

            _check_undo()
            ' The loop is inclusive: u = 2 clears conductors 0, 1 and 2. Each of them must exist.
            For _ctr As Integer = 0 To CInt(u)
                Conductor(_ctr).RemoveFigure()
                Conductor(_ctr) = Nothing
            Next

        End Sub

        Protected Sub _shift_conductors(ByVal u As UInteger)
            _check_undo()
            ' Figures are removed before the shift so no stale drawing stays at the old positions.
            _remove_conductors_figures(u)
            _shift_down_by_phase(Source._conductor, u, Phase)
        End Sub


#End Region


#Region "Enable/Disable shift down"

        ''' <summary>
        ''' Holds the boxed token from _disable_shift_down; Nothing means shifting down is enabled.
        ''' </summary>
        Dim _disable_shift_down_guid As Object

        ''' <summary>
        ''' Disables shift down.
        ''' </summary>
        ''' <remarks></remarks>
        Function _disable_shift_down() As Guid
            ' Only the call that finds shifting enabled gets the stored token back. Calls made
            ' while it is already disabled get no usable token, so only the first caller can
            ' re-enable shifting.
            If _disable_shift_down_guid Is Nothing Then
                _disable_shift_down_guid = Guid.NewGuid()
                Return _disable_shift_down_guid
            End If
        End Function

        ''' <summary>
        ''' A token that does not match the stored one is ignored, so shifting stays disabled.
        ''' </summary>
        Sub _enable_shift_down(_guid As Guid)
            If _disable_shift_down_guid IsNot Nothing Then
                If _guid.Equals(_disable_shift_down_guid) Then
                    _disable_shift_down_guid = Nothing
                End If
            End If
        End Sub


#End Region

#Region "Key Handling"

        Protected Sub _handle_switchboards_change_of_index(_shift_index As UInteger, _number As UInteger)
            ' Each switchboard from _shift_index, stepping by _number, moves up by _number.
            ' Example: with 3 and 3, index 3 goes to 6 and 6 goes to 9. _number must be above
            ' zero. Indexes are reset afterwards.
            For D As Integer = _shift_index To AllSwitchboards.Length - 1 Step _number
                Dim _sb As SwitchBoardOM = CType(AllSwitchboards(D), SwitchBoardOM)
                If _sb IsNot Nothing Then
                    Dim _old_index As UInteger = D
                    Dim _new_index As UInteger = _old_index + _number
                    _sb._handle_change_of_index(Me, _new_index, _old_index)
                End If
            Next
            _reset_switchboards_indexes()
        End Sub

#End Region


#Region "Element_Iteration"


        Public Function _has_already_a_node() As Boolean
            If Atoms.Length > 0 Then
                For Each ct As CircuitOM In Atoms
                    If ct IsNot Nothing AndAlso TypeOf ct.Tag Is BusBarTrunkingSectionOM Then
                        Return True
                    End If
                Next
            End If
            Return False
        End Function


        ''' <summary>
        ''' Counts the children before the first section. With no section it equals the child count.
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

        ''' <summary>
        ''' Maps a section slot index to a child index. Example: HalfLength() = 3 and _number() = 3
        ''' send index 9 to (9 - 3 - 3) / 3 = 1, plus the index of the first section child. idx must
        ''' be at least HalfLength() + _number(), or the UInteger arithmetic goes below zero.
        ''' </summary>
        Protected Function _section_node_index_from_real_index(idx As UInteger) As UInteger
            Dim _acidx As UInteger = idx - HalfLength()
            _acidx -= _number()
            _acidx /= _number()
            _acidx += _sections_start_index()
            Return _acidx
        End Function

        ''' <summary>
        ''' Finds a node index corresponding to the <paramref name="idx">index</paramref>
        ''' of the layout's set of circuits
        ''' </summary>
        ''' <param name="idx">The layout's index in the set of circuits</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Overrides Function _find_node_index_from_real_index(idx As UInteger, Optional _object As CircuitOM = Nothing) As UInteger
            ' With ForceSideTwo off, slot 0 is child 0. Slot HalfLength() is child 1 once a
            ' section is found among the atoms, otherwise child 0. With ForceSideTwo on, the two
            ' tap slots trade these roles. If HalfLength() were 0, the Case 0 branch would win.
            Select Case _force_side_two
                Case False
                    Select Case idx
                        Case 0
                            Return 0
                        Case HalfLength()
                            Select Case Me._has_already_a_node()
                                Case True
                                    Return 1
                                Case Else
                                    Return 0
                            End Select
                        Case Else

                            Return _section_node_index_from_real_index(idx)
                    End Select
                Case True
                    Select Case idx
                        Case 0
                            Select Case _has_already_a_node()
                                Case True
                                    Return 1
                                Case Else
                                    Return 0
                            End Select
                        Case HalfLength()
                            Return 0
                        Case Else
                            Return _section_node_index_from_real_index(idx)
                    End Select
            End Select

        End Function


#End Region


#Region "Conductor paddings"


        Protected Sub _correct_conductor_paddings(_shift_index As UInteger, _number As UInteger)
            ' Each group after the shift point moves down by _number; switchboards are skipped.
            ' Example: with 3 and 3, index 6 goes to 3 and 9 goes to 6. _number must be above
            ' zero.
            For D As Integer = _shift_index + _number To Atoms.Length - 1 Step _number
                Dim _layout As LayoutOM = TryCast(_circuit(D), GroupOM)
                If _layout IsNot Nothing AndAlso Not TypeOf _layout Is SwitchBoardOM Then
                    Dim _old_index As UInteger = D
                    Dim _new_index As UInteger = _old_index - _number
                    _layout._handle_change_of_index(Me, _old_index, _new_index)
                End If
            Next
        End Sub


        Overridable Sub _shift_down_for_sections()
            ' Does nothing while _disable_shift_down holds a token.
            If _disable_shift_down_guid Is Nothing Then
                _check_undo()
                Dim sg As Boolean = False
                Dim _act_circ As Boolean = False
                Dim _pha_current As Phase = element._find_phase(TreeNode)
                Dim upper_shift As UInteger
                Dim _u_startd As UInteger = 0
                Select Case _pha_current
                    Case Phase.ThreePhase
                        upper_shift = 3
                    Case Else
                        upper_shift = 1
                End Select
                Dim _lst_empties As New List(Of Integer)
                ' Section slots begin one step past HalfLength() and advance by 3 for a
                ' three-phase node, otherwise by 1. Compaction runs only when there is at least
                ' one empty slot and at least one section. An empty section list is left
                ' untouched.
                For D As UInteger = HalfLength() + upper_shift To Atoms.Length - 1 Step upper_shift
                    Dim atm As CircuitOM = _circuit_extended(D)
                    If atm Is Nothing Then
                        sg = True
                        _lst_empties.Add(D)
                    Else
                        _act_circ = True
                    End If
                Next
                If sg Then
                    Select Case _act_circ
                        Case True
                            ' Empty indexes are shifted from the highest down. Shifting a slot out
                            ' only moves entries above it, so the lower recorded indexes stay
                            ' correct.
                            _lst_empties.Reverse()
                            _remove_group_all_below()
                            For Each _empty_index As UInteger In _lst_empties
                                Atoms._shift_down(_empty_index)
                                ManagedSwitchboards._shift_down(_empty_index)
                                AllSwitchboards._shift_down(_empty_index, False)
                            Next
                            _add_group_coord_below()
                            _add_group_all_below()
                    End Select
                End If
            End If
        End Sub

        ''' <summary>
        ''' Maps a child tree node to its slot index. Taps come first among the children and
        ''' sections follow. _ctr counts the taps, _brn counts the section children, and _strlen is
        ''' the section count plus one, raised to HalfLength()/_number() when that is larger.
        ''' Example: two taps, three sections and HalfLength()/_number() = 2 give _strlen = 4. The
        ''' second section (child 3) then maps to 1 + 1 + 4 = 6, or to 18 when three-phase. A
        ''' section node must be one of parent's children; otherwise _ind stays 0 and the
        ''' subtraction goes below zero.
        ''' </summary>
        Public Overrides Function _find_real_index_from_node_index(node As TreeNode, parent As TreeNode) As UInteger
            Dim _ind As UInteger
            Dim tcnt As ExtendedTreeNodeCollection = parent.Nodes
            Dim _len As Integer = tcnt.Count
            Dim _strlen As Long
            Dim _ctr As UInteger
            Dim _brn As UInteger
            Dim _is_single_phase As Boolean = _single_ph()
            Dim _hms As Boolean = False
            Dim _split As Boolean = False


            For Each _nd As Object In tcnt
                Dim obj As Object = _nd.ExtendedTag
                If TypeOf obj Is BusBarTrunkingSectionOM Then
                    Exit For
                End If
                _ctr += 1
            Next
            _brn = _len - _ctr
            _strlen = _brn + 1
            Dim clc As Double = HalfLength() / _number()
            If clc > _strlen Then
                _strlen = CLng(clc)
            End If
            If TypeOf node.ExtendedTag Is BusBarTrunkingSectionOM Then
                For ijj As Integer = _ctr To _len - 1
                    Dim tzz As Object = tcnt.Item(ijj)
                    If tzz Is node Then
                        _ind = CUInt(ijj)
                        Exit For
                    End If
                Next
                _ind -= (_len - _brn)
                _ctr = _ind + 1
                _ctr += _strlen
            Else
                ' A tap goes to 0 or to _strlen. A section already leaving on side one sends it to
                ' _strlen, and one on side two sends it to 0. Otherwise its child position
                ' decides, and ForceSideTwo inverts which position gets which slot. The early
                ' returns of 0 skip the three-phase multiplication, which would not change them.
                Select Case _force_side_two
                    Case False
                        Select Case _trunk_occupies_side_one()
                            Case True
                                _ctr = _strlen
                            Case Else
                                Select Case _trunk_occupies_side_two()
                                    Case True
                                        Return 0
                                    Case Else
                                        Select Case tcnt.Item(0) Is node
                                            Case True
                                                Return 0
                                            Case Else
                                                _ctr = _strlen
                                        End Select
                                End Select
                        End Select
                    Case True
                        Select Case _trunk_occupies_side_one()
                            Case True
                                _ctr = _strlen
                            Case Else
                                Select Case _trunk_occupies_side_two()
                                    Case True
                                        Return 0
                                    Case Else
                                        Select Case tcnt.Item(0) Is node
                                            Case True
                                                _ctr = _strlen
                                            Case Else
                                                Return 0
                                        End Select
                                End Select
                        End Select
                End Select
            End If
            Select Case _is_single_phase
                Case False
                    _ctr *= 3
            End Select
            Return _ctr
        End Function
#End Region


#Region "Regrow"

        Public Overrides Sub _Regrow()
            MyBase._Regrow()
        End Sub


#End Region

#Region "Downstream displacement"

        Public Function _circuit_untethered(_circuit As CircuitOM) As Boolean
            Dim _lay As LayoutOM = TryCast(_circuit, LayoutOM)
            Return _lay IsNot Nothing AndAlso _lay.Untethered
        End Function

        ''' <summary>
        ''' Moves every tethered circuit this section manages by _ff. Switchboards move only when
        ''' this section is their layout manager. Displacement and c_Origin receive the step itself,
        ''' not a running total. Movement is set only while a switchboard is being moved.
        ''' </summary>
        Protected Sub _downstream_displacement(_ff As gPoint)
            For D As Integer = 0 To Atoms.Length - 1
                Dim ct As CircuitOM = _circuit(D)
                If ct IsNot Nothing Then
                    Dim _untethered As Boolean = _circuit_untethered(ct)
                    If _switchboard_manageable_alt(ct) AndAlso Not _untethered Then
                        Dim _switchboard As SwitchBoardOM = TryCast(ct, SwitchBoardOM)
                        If _switchboard IsNot Nothing Then
                            _switchboard.Movement = True
                        End If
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

        Public Overrides Sub _SendForInitialLayout(where As CircuitOM, index As UInteger)
            Layout()
        End Sub

        Public Overrides Sub _SendForInitialLayout(where As CircuitOM)
            Layout()
        End Sub

#End Region

#Region "__Extension operations"


        ''' <summary>
        ''' The extension delegates report a length change in _dx and a displacement in _dy. Length
        ''' grows by _dx, and downstream circuits move by _dy along the section direction.
        ''' Bottom-to-top moves +y, top-to-bottom -y, left-to-right +x, and right-to-left -x.
        ''' Example: _dy = 2 on a right-to-left section moves them by (-2, 0, 0).
        ''' </summary>
        Public Sub _extend_self_bt(_dw As Double, ByRef _change As Boolean)
            _check_undo()
            Dim _dx As Double, _dy As Double
            Internal._extend_self(_dw, _change, _dx, _dy)
            _length += _dx
            Dim ff As gPoint = New gPoint(0, _dy, 0)
            _downstream_displacement(ff)
        End Sub

        Public Sub _extend_self_tb(_dw As Double, ByRef _change As Boolean)
            _check_undo()
            Dim _dx As Double, _dy As Double
            Internal._extend_self(_dw, _change, _dx, _dy)
            _length += _dx
            Dim ff As gPoint = New gPoint(0, -_dy, 0)
            _downstream_displacement(ff)
        End Sub

        Public Sub _extend_self_lr(_dw As Double, ByRef _change As Boolean)
            _check_undo()
            Dim _dx As Double, _dy As Double
            Internal._extend_self(_dw, _change, _dx, _dy)
            _length += _dx
            Dim ff As gPoint = New gPoint(_dy, 0, 0)
            _downstream_displacement(ff)
        End Sub


        Public Sub _extend_self_rl(_dw As Double, ByRef _change As Boolean)
            _check_undo()
            Dim _dx As Double, _dy As Double
            Internal._extend_self(_dw, _change, _dx, _dy)
            _length += _dx
            Dim ff As gPoint = New gPoint(-_dy, 0, 0)
            _downstream_displacement(ff)
        End Sub

        Protected Overrides Sub _standard_regrow(length As UInteger)
            MyBase._standard_regrow(length)
        End Sub

        Protected Sub _handle_regrow_post_op_for_tap_offs(_side As FeederSide)
            _check_undo()
            Dim UT As UInteger = 0
            Dim ctx As CircuitOM
            Dim _idx As UInteger = 0
            Select Case _side
                Case FeederSide.Two
                    _idx += HalfLength()
            End Select
            ctx = _circuit_extended(_idx)
            Dim switchboard As SwitchBoardOM = TryCast(ctx, SwitchBoardOM)
            ' And evaluates both operands. A pending reset on an existing tap goes through
            ' ResetConnectionsHandler; otherwise the side's connections are reset from internal
            ' index 0 by the tap's phase. An empty slot is reset without a phase.
            Select Case _has_reset(_idx) And ctx IsNot Nothing
                Case True
                    ResetConnectionsHandler(_idx, ctx)
                Case False
                    Select Case ctx IsNot Nothing
                        Case True
                            _reset_all_connections_from_phase(UT, ctx.Phase, _side)
                        Case Else
                            Select Case switchboard IsNot Nothing
                                Case True
                                    _reset_all_connections_from_phase(UT, switchboard.Phase, _side)
                                Case Else
                                    _reset_all_connections_without_phase(UT, _side)
                            End Select
                    End Select
            End Select
        End Sub

        Protected Overrides Sub _standard_regrow_post_op_one()
            _check_undo()
            _handle_regrow_post_op_for_tap_offs(FeederSide.One)
            _handle_regrow_post_op_for_tap_offs(FeederSide.Two)
            ' Pending resets are consulted by _has_reset for both sides and cleared only after
            ' both have been handled.
            _for_reset = Nothing
        End Sub

        Protected Overrides Sub _standard_regrow_post_op_two()
            _RunLayout()
        End Sub


#End Region


#Region "Primary public framework"

        Function _section_length() As Double
            Return _length
        End Function

        Public Shared Function _trunks_available_from_orientation(_orientation As TrunkOrientation) As List(Of PelmeRa.Primitives.TrunkOrientation)
            ' Every orientation except the reverse of the given one. Example: LeftToRight yields
            ' LeftToRight, BottomToTop and TopToBottom.
            Dim _new_list As New List(Of PelmeRa.Primitives.TrunkOrientation) From {
                PelmeRa.Primitives.TrunkOrientation.LeftToRight,
                PelmeRa.Primitives.TrunkOrientation.RightToLeft,
                PelmeRa.Primitives.TrunkOrientation.BottomToTop,
                PelmeRa.Primitives.TrunkOrientation.TopToBottom
            }
            ' Same list object as _new_list; removal edits it directly.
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

        Public Shared Function _trunks_preventing_insertion_from_orientation(_orientation As TrunkOrientation) As List(Of PelmeRa.Primitives.TrunkOrientation)
            ' Drops both orientations on the given axis, leaving the two perpendicular ones.
            ' Example: LeftToRight yields BottomToTop and TopToBottom.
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


        Function _trunks_preventing_insertion_from_orientation_to_side_one() As List(Of TrunkOrientation)
            Dim _ValueList As New List(Of TrunkOrientation)


            ' Maps the side-A direction to the section orientation pointing toward it, the same
            ' mapping as _layout_orientation_to_section_orientation. An unmatched type yields an
            ' empty list.
            Dim as_orientation As Algo.Relative = _side_a_orientation()
            Select Case as_orientation.GetType
                Case GetType(Algo.Bottom)
                    _ValueList.Add(TrunkOrientation.TopToBottom)
                Case GetType(Algo.Top)
                    _ValueList.Add(TrunkOrientation.BottomToTop)
                Case GetType(Algo.Left)
                    _ValueList.Add(TrunkOrientation.RightToLeft)
                Case GetType(Algo.Right)
                    _ValueList.Add(TrunkOrientation.LeftToRight)
            End Select


            Return _ValueList
        End Function
        Function _trunks_preventing_insertion_from_orientation_to_side_two() As List(Of TrunkOrientation)
            Dim _ValueList As New List(Of TrunkOrientation)

            Dim as_orientation As Algo.Relative = _side_b_orientation()

            Select Case as_orientation.GetType
                Case GetType(Algo.Bottom)
                    _ValueList.Add(TrunkOrientation.TopToBottom)
                Case GetType(Algo.Top)
                    _ValueList.Add(TrunkOrientation.BottomToTop)
                Case GetType(Algo.Left)
                    _ValueList.Add(TrunkOrientation.RightToLeft)
                Case GetType(Algo.Right)
                    _ValueList.Add(TrunkOrientation.LeftToRight)
            End Select

            Return _ValueList
        End Function

        Property TrunkOrientation As TrunkOrientation Implements BusBarTrunkingSectionOM.TrunkOrientation
            Get
                Return _orientation
            End Get
            Set(value As TrunkOrientation)
                ' Changing the current orientation does not rebind the extension delegate; only
                ' OriginalTrunkOrientation does.
                If _orientation <> value Then
                    _check_undo()
                    _orientation = value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Binds the extension delegate to the Internal routine for the direction, so Internal must
        ''' exist when this is called. The parameter shadows the field of the same name.
        ''' </summary>
        Protected Sub _apply_orientation_function(ByVal _orientation As TrunkOrientation)
            Select Case _orientation
                Case TrunkOrientation.BottomToTop
                    _func = AddressOf Internal._extend_self_bt
                Case TrunkOrientation.TopToBottom
                    _func = AddressOf Internal._extend_self_tb
                Case TrunkOrientation.LeftToRight
                    _func = AddressOf Internal._extend_self_lr
                Case TrunkOrientation.RightToLeft
                    _func = AddressOf Internal._extend_self_rl
            End Select
        End Sub

        Property OriginalTrunkOrientation As TrunkOrientation Implements BusBarTrunkingSectionOM.OriginalTrunkOrientation
            Get
                Return _original_orientation
            End Get
            Set(value As TrunkOrientation)
                ' No change check; every assignment takes an undo step and rebinds the delegate.
                _check_undo()
                _original_orientation = value
                _apply_orientation_function(value)
            End Set
        End Property


        Public Property PresentationLength As Double Implements BusBarTrunkingSectionOM.PresentationLength
            Get
                Return _length
            End Get
            Set(value As Double)
                If Not _length = value Then
                    _check_undo()
                    _length = value
                End If
            End Set
        End Property

        Protected Function _trunks_available_without_considering_circuits() As List(Of TrunkOrientation)
            Dim _nx As UInteger
            Dim _lst As List(Of TrunkOrientation) = _trunks_available_from_orientation(TrunkOrientation)
            Select Case _single_ph()
                Case True
                    _nx = 1
                Case False
                    _nx = 3
            End Select
            Dim bt As BusBarTrunkingSectionOM
            ' Section slots step by 1 single-phase and by 3 three-phase, starting one step past
            ' HalfLength().
            For k As Integer = HalfLength() + _nx To Atoms.Length - 1 Step _nx
                bt = TryCast(Atoms(k), BusBarTrunkingSectionOM)
                If bt IsNot Nothing Then
                    Dim obj As TrunkOrientation = bt.TrunkOrientation
                    _lst.RemoveAll(Function(_rel) _rel = obj)
                End If
            Next
            Return _lst
        End Function


        Protected Function _layout_orientation_to_section_orientation(_orientation As Algo.Relative) As TrunkOrientation
            Dim _orientation_kind As Type = _orientation.GetType()
            Select Case _orientation_kind

                Case GetType(Algo.Bottom)
                    Return TrunkOrientation.TopToBottom
                Case GetType(Algo.Top)
                    Return TrunkOrientation.BottomToTop
                Case GetType(Algo.Left)
                    Return TrunkOrientation.RightToLeft
                Case GetType(Algo.Right)
                    Return TrunkOrientation.LeftToRight

            End Select
        End Function


        Protected Function _side_a_orientation() As Algo.Relative
            Return Internal._side_a_orientation
        End Function


        Protected Function _side_b_orientation() As Algo.Relative
            Return Algo._mirror(_side_a_orientation())
        End Function

        ''' <summary>
        ''' Starts from every orientation except this section's reverse, then removes those used by
        ''' existing sections. It also removes the direction facing an occupied tap side. Example: a
        ''' left-to-right section with side A toward Top and a tap on side one leaves LeftToRight
        ''' and TopToBottom. A switchboard on the supply leaves only the current orientation, if it
        ''' is still present.
        ''' </summary>
        Protected Function _trunks_available_with_considering_circuits() As List(Of TrunkOrientation)
            Dim _nx As UInteger
            Dim _lst As List(Of TrunkOrientation) = _trunks_available_from_orientation(TrunkOrientation)


            Select Case _single_ph()
                Case True
                    _nx = 1
                Case False
                    _nx = 3
            End Select
            Dim bt As BusBarTrunkingSectionOM
            Dim understood_orientation_side_one As Algo.Relative = _side_a_orientation()
            Dim understood_orientation_side_two As Algo.Relative = _side_b_orientation()
            Dim section_orientation_side_one As TrunkOrientation = _layout_orientation_to_section_orientation(understood_orientation_side_one)
            Dim section_orientation_side_two As TrunkOrientation = _layout_orientation_to_section_orientation(understood_orientation_side_two)

            For k As Integer = HalfLength() + _nx To Atoms.Length - 1 Step _nx
                bt = TryCast(Atoms(k), BusBarTrunkingSectionOM)
                If bt IsNot Nothing Then
                    Dim obj As TrunkOrientation = bt.TrunkOrientation
                    _lst.RemoveAll(Function(_rel) _rel = obj)
                End If
            Next
            If _circuit(0) IsNot Nothing Then
                _lst.RemoveAll(Function(_rel) _rel = section_orientation_side_one)
            End If
            If _circuit(HalfLength()) IsNot Nothing Then
                _lst.RemoveAll(Function(_rel) _rel = section_orientation_side_two)
            End If

            Dim _switchboard_occupying_orientation As Boolean = HasOccupiedSupplyBySwitchboard
            If _switchboard_occupying_orientation Then
                _lst.RemoveAll(Function(_rel) _rel <> TrunkOrientation)
            End If
            Return _lst

        End Function

        Function _trunks_available_with_considering_circuits_interface() As _
          List(Of TrunkOrientation) Implements BusBarTrunkingSectionOM._trunks_available_with_considering_circuits

            Return _trunks_available_with_considering_circuits()
        End Function

        Function _trunks_available() As List(Of TrunkOrientation) Implements BusBarTrunkingSectionOM._trunks_available
            Return _trunks_available_with_considering_circuits()
        End Function

        ''' <summary>
        ''' Moves the section by the offset between this section's insertion box and its
        ''' orientation. Position and displacement get the same offset.
        ''' </summary>
        Overridable Sub _place_trunk(_trunk As BusBarTrunkingSectionOM) Implements TrunkingLayout._place_trunk
            Dim M As CircuitOM = CType(_trunk, CircuitOM)
            Dim _bx As Box = Internal._insert_box
            Dim offset As gPoint = TrunkingHelpers._get_offset_for_placement(_bx, M.Internal, TrunkOrientation, _trunk.TrunkOrientation)
            M(False) += offset
            M.Displacement(False) = offset
        End Sub

        ''' <summary>
        ''' Always adds three {caption, enabled} entries in the order left, right, mirror. An entry
        ''' is enabled when some available orientation is reached by that turn from the current one.
        ''' Example: left-to-right to bottom-to-top is a left turn. Without a section as effective
        ''' group, all three stay disabled.
        ''' </summary>
        Sub _available_orientations(_functions As List(Of Array)) _
           Implements BusBarTrunkingSectionOM._available_orientations

            Dim bt As BusBarTrunkingSectionOM = _
               TryCast(_effective_group, BusBarTrunkingSectionOM)
            Dim _left As Object() = New Object() {"Rotate left", False}
            Dim _right As Object() = New Object() {"Rotate right", False}
            Dim _mirror As Object() = New Object() {"Mirror", False}
            If bt IsNot Nothing Then
                Dim _available As List(Of TrunkOrientation) = _
                    bt._trunks_available()
                If _available.Count > 0 Then
                    Dim _current_orientation As TrunkOrientation = _
                        TrunkOrientation
                    For Each _or As TrunkOrientation In _available
                        Select Case _or
                            Case TrunkOrientation.BottomToTop
                                Select Case _current_orientation
                                    Case TrunkOrientation.TopToBottom
                                        _mirror(1) = True
                                    Case TrunkOrientation.LeftToRight
                                        _left(1) = True
                                    Case TrunkOrientation.RightToLeft
                                        _right(1) = True
                                End Select
                            Case TrunkOrientation.TopToBottom
                                Select Case _current_orientation
                                    Case TrunkOrientation.BottomToTop
                                        _mirror(1) = True
                                    Case TrunkOrientation.LeftToRight
                                        _right(1) = True
                                    Case TrunkOrientation.RightToLeft
                                        _left(1) = True
                                End Select
                            Case TrunkOrientation.LeftToRight
                                Select Case _current_orientation
                                    Case TrunkOrientation.TopToBottom
                                        _left(1) = True
                                    Case TrunkOrientation.BottomToTop
                                        _right(1) = True
                                    Case TrunkOrientation.RightToLeft
                                        _mirror(1) = True
                                End Select
                            Case TrunkOrientation.RightToLeft
                                Select Case _current_orientation
                                    Case TrunkOrientation.BottomToTop
                                        _left(1) = True
                                    Case TrunkOrientation.TopToBottom
                                        _right(1) = True
                                    Case TrunkOrientation.LeftToRight
                                        _mirror(1) = True
                                End Select
                        End Select
                    Next
                End If
            End If
            _functions.Add(_left)
            _functions.Add(_right)
            _functions.Add(_mirror)
        End Sub

        ''' <summary>
        ''' Sends the tentative trunking section being placed on screen for removal
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub _remove_tentative_trunking_section()

            ' A preview of an existing section lives in its dependents, and a new-section preview
            ' is the single entity. Only one of them is removed, and both references and the
            ' pending flag are cleared.
            If _tentative_trunk IsNot Nothing Then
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
            If _section Is Nothing Then
                _mypage = _create_section()
                _refMatrix = CType(Matrix.Identity.Clone(), Matrix)
                _tree = _obtain_root_container()._schematics_control._main.copy_db(TreeNode, False, False, False, False)
                TrunkingHelpers._join_section_with_circuit(_mypage, _tree)
            Else
                _tree = _obtain_root_container()._schematics_control._main.copy_db(_section.TreeNode)
                _mypage = CType(_tree.Tag, CircuitOM)
                _refMatrix = _mypage.Internal.ECSMatrix.GetInvertion()
            End If
            _tr = CType(_mypage, BusBarTrunkingSectionOM)
            ' The matrix is the section's own undo, then this section's ECS, then the orientation
            ' chosen for direct insertion. Orientation is set after reorientating so it matches
            ' the applied matrix.
            CType(_mypage, LayoutOM).Reorientate(_refMatrix * CType(Internal.ECSMatrix, Matrix) * _obtain_trunking_orientation_for_direct_insertion(_orient), True, True, True)
            _tr.TrunkOrientation = _orient
            _tr.OriginalTrunkOrientation = _orient
            TreeNode.Nodes.Add(_tree)
            created_section_treenode = _tree

        End Sub

        ''' <summary>
        ''' Represents the method that is used to finalize the previously tentative placement of an object on
        ''' screen.
        ''' </summary>
        ''' <remarks></remarks>
        Sub _finalize_extension(Optional ByVal _section As CircuitOM = Nothing)
            ' The pending flag is read first because _remove_tentative_trunking_section clears it.
            ' The outcome is decided by the placement made before this call.
            Dim _pending As Boolean = _tentative_placement_pending
            _remove_tentative_trunking_section()
            If _pending Then

                Dim _mypage As CircuitOM
                Dim _tree As TreeNode
                Dim _refMatrix As Matrix
                If _section Is Nothing Then
                    _mypage = _create_section()
                    _refMatrix = CType(Matrix.Identity.Clone(), Matrix)
                    _tree = _obtain_root_container()._schematics_control._main.copy_db(TreeNode, False, False, False, False)
                    TrunkingHelpers._join_section_with_circuit(_mypage, _tree)
                Else
                    ' An existing section's tree is copied, and its own ECS is undone with the
                    ' inverse matrix. The tentative transform is then applied from an identity
                    ' placement instead of stacking on the old one.
                    _tree = _obtain_root_container()._schematics_control._main.copy_db(_section.TreeNode)
                    _mypage = CType(_tree.Tag, CircuitOM)
                    _refMatrix = _mypage.Internal.ECSMatrix.GetInvertion()
                End If
                Dim _tr As BusBarTrunkingSectionOM = CType(_mypage, BusBarTrunkingSectionOM)
                CType(_mypage, LayoutOM).Reorientate _
                    (_refMatrix * _tentative_trunk_transformation, True, True, True)
                ' Both current and original orientation are set. The original one rebinds the
                ' extension delegate to the new direction.
                _tr.TrunkOrientation = _tentative_trunk_orientation
                _tr.OriginalTrunkOrientation = _tentative_trunk_orientation
                TreeNode.Nodes.Add(_tree)
            Else
                MessageBox.Show("Trunking extension failed.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Hand)
            End If
        End Sub


        ''' <summary>
        ''' Retrieves the reference point of orientation i.e the point from which the section
        ''' is constructed with respect to its orientation
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function _reference_from_orientation(_box As Box) As gPoint
            ' The end of the insertion box the section extends from, on the side it runs toward.
            ' An unmatched orientation returns Nothing.
            With _box
                Select Case TrunkOrientation
                    Case TrunkOrientation.LeftToRight
                        Return New gPoint(.Max.x, .MidPoint.y, 0)
                    Case TrunkOrientation.RightToLeft
                        Return New gPoint(.Min.x, .MidPoint.y, 0)
                    Case TrunkOrientation.BottomToTop
                        Return New gPoint(.MidPoint.x, .Max.y, 0)
                    Case TrunkOrientation.TopToBottom
                        Return New gPoint(.MidPoint.x, .Min.y, 0)
                End Select
            End With
        End Function


        ''' <summary>
        ''' Clones a group of figures.
        ''' </summary>
        ''' <param name="_figures">The figures that are going to be cloned to a new group</param>
        ''' <param name="_existing_section">The section that is being modified in place</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function _clone_figures_to_group(_figures As vdGroup, _existing_section As VDFTypes.BusBarTrunkingSection) As vdGroup
            Dim new_group As New vdGroup
            For Each _cm As VDFTypes.BaseShape In _figures
                If _cm IsNot Nothing Then
                    new_group.AddItem(_cm.Clone())
                End If
            Next
            Return new_group
        End Function

#End Region

#Region "Tentative placement handling"

        Private _tentative_trunk_orientation As TrunkOrientation
        ''' <summary>
        ''' Is used to set or get the tentative object on screen
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ReadOnly Property TentativeTrunkOrientation As TrunkOrientation Implements BusBarTrunkingSectionOM.TentativeTrunkOrientation
            Get
                Return _tentative_trunk_orientation

            End Get
        End Property

        Private _tentative_trunk As VDFTypes.BusBarTrunkingSection
        Property TentativeTrunk As VDFTypes.BusBarTrunkingSection Implements BusBarTrunkingSectionOM.TentativeTrunk
            Get
                Return _tentative_trunk
            End Get
            Set(value As VDFTypes.BusBarTrunkingSection)
                _tentative_trunk = value
            End Set
        End Property

        Private _tentative_trunk_dependents As vdGroup

        ''' <summary>
        ''' Represents the set of dependent figures( circuits,connecting conductors and so on)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Property TentativeTrunkDependents As vdGroup Implements BusBarTrunkingSectionOM.TentativeTrunkDependents
            Get
                Return _tentative_trunk_dependents
            End Get
            Set(value As vdGroup)
                _tentative_trunk_dependents = value
            End Set
        End Property


        ''' <summary>
        '''  Places an existing trunking section on <paramref name="_gp">screen</paramref>.
        ''' </summary>
        ''' <param name="_gp">Represents the point of reference. The placement the section is going to happen,
        ''' for this, at this point.</param>
        ''' <remarks></remarks>
        Sub _place_existing_trunk_tentatively(_gp As gPoint)
            _check_undo()
            Dim tentative_reference_translation As gPoint, _bx As Box, point_of_reference_section As gPoint
            Dim _trunk_section As VDFTypes.BusBarTrunkingSection, _trunk_orientation As TrunkOrientation
            Dim _trunk_transformation As Matrix

            Dim _all_orientations As List(Of TrunkOrientation) = _trunks_available()
            _trunk_section = _tentative_trunk
            _bx = Internal._insert_box
            Dim _init_orientation = New Matrix
            point_of_reference_section = _reference_from_orientation(_bx)
            tentative_reference_translation = _gp - point_of_reference_section
            ' Dependents are taken off the document before the new placement is computed. They
            ' come back only if a placement is found; otherwise they stay off and the placement is
            ' marked not pending.
            TrunkingHelpers._remove_figures_to_document(_tentative_trunk_dependents, Document)
            If TrunkingHelpers._information_for_tentative_placement(_all_orientations, TrunkOrientation, tentative_reference_translation, _trunk_orientation, _trunk_transformation, AddressOf TrunkingHelpers._section_matrix_from_section_orientation, Internal.ECSMatrix) Then
                _tentative_trunk_orientation = _trunk_orientation
                _tentative_trunk_transformation = CType(Internal.ECSMatrix, Matrix) * _trunk_transformation
                _tentative_placement_pending = True
                TrunkingHelpers._add_figures_to_document(_tentative_trunk_dependents, Document)
                TrunkingHelpers._set_waiting_cursor(_obtain_root_container()._schematics_control)
                ' Multiplying by the inverse of the preview's current ECS moves the figures from
                ' where they are to the new placement rather than compounding transforms. The wait
                ' cursor covers only this step.
                TrunkingHelpers._transform_figures(_trunk_section.ECSMatrix.GetInvertion() * _tentative_trunk_transformation, _tentative_trunk_dependents)
                TrunkingHelpers._reset_cursor(_obtain_root_container()._schematics_control)
                TrunkingHelpers._move_figures(TrunkingHelpers._get_offset_for_placement(_bx, _trunk_section, TrunkOrientation, _trunk_orientation), _tentative_trunk_dependents)
            Else
                _tentative_placement_pending = False
            End If
        End Sub


        ''' <summary>
        ''' Places a new trunking section which inherits the orientation from the section which it extends and its length on screen.
        ''' <paramref name="_gp">_gp</paramref>
        ''' represents the point of reference. The placement the section is going to happen, for this, at this point.
        ''' </summary>
        ''' <remarks></remarks>
        Sub _place_new_trunk_tentatively(_gp As gPoint)
            _check_undo()
            Dim tentative_reference_translation As gPoint, _bx As Box, point_of_reference_section As gPoint
            Dim _trunk_section As VDFTypes.BusBarTrunkingSection, _trunk_orientation As TrunkOrientation
            Dim _trunk_transformation As Matrix
            Dim _all_orientations As List(Of TrunkOrientation) = _trunks_available()
            _trunk_section = New VDFTypes.BusBarTrunkingSection()
            _bx = Internal._insert_box
            Dim _init_orientation = New Matrix
            ' Any earlier preview entity is removed, so at most one new-section preview is on the
            ' document at a time.
            If _tentative_trunk IsNot Nothing Then
                Document.ActiveLayOut.Entities.RemoveItem(_tentative_trunk)
                _tentative_trunk = Nothing
                _tentative_trunk_transformation = Nothing
            End If
            _trunk_section.SetUnRegisterDocument(Document)
            _trunk_section.setDocumentDefaults()
            point_of_reference_section = _reference_from_orientation(_bx)
            tentative_reference_translation = _gp - point_of_reference_section
            If TrunkingHelpers._information_for_tentative_placement _
                (_all_orientations, TrunkOrientation, _
                    tentative_reference_translation, _trunk_orientation, _
                    _trunk_transformation, AddressOf TrunkingHelpers._section_matrix_from_section_orientation, Internal.ECSMatrix) Then
                _tentative_trunk = _trunk_section
                _tentative_trunk_orientation = _trunk_orientation
                _tentative_trunk_transformation = CType(Internal.ECSMatrix, Matrix) * _trunk_transformation
                _tentative_placement_pending = True
                Document.ActiveLayOut.Entities.AddItem(_trunk_section)
                _trunk_section._resize(7)
                ' The preview is transformed before being offset, so the placement offset is
                ' applied in world coordinates after rotation.
                _trunk_section.Transformby(_tentative_trunk_transformation)
                _trunk_section.Origin += TrunkingHelpers._get_offset_for_placement(_bx, _trunk_section, TrunkOrientation, _trunk_orientation)
            Else
                _tentative_placement_pending = False
            End If
        End Sub

        Sub _place_trunk_tentatively(_gp As gPoint) Implements BusBarTrunkingSectionOM._place_trunk_tentatively

            ' Existing dependents mean an existing section is being previewed; otherwise a bare
            ' new section is drawn.
            Select Case _tentative_trunk_dependents IsNot Nothing
                Case True
                    _place_existing_trunk_tentatively(_gp)
                Case Else
                    _place_new_trunk_tentatively(_gp)

            End Select

        End Sub

        ''' <summary>
        ''' Establishes the condition for which the way is kept clear for those circuits which
        ''' pass the condition.
        ''' </summary>
        ''' <param name="_kc"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function _condition_for_clear_way(_kc As CircuitOM) As Boolean
            Return TypeOf _kc Is BusBarTrunkingSectionOM
        End Function

        ''' <summary>
        ''' It indicates whether incomer circuit arrangement is automatic/sided
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Overrides Function _condition_for_sided_arrangement() As Boolean
            Return True
        End Function
        ''' <summary>
        ''' Keeps its way clear or not clear based on the situation
        ''' </summary>
        ''' <remarks></remarks>
        Public Overrides Sub _way_visibility_handler()

        End Sub

        ''' <summary>
        ''' Sections skip the base add handling and take no undo step here.
        ''' </summary>
        Public Overrides Sub CircuitAddedHandler(u As UInteger, obj As CircuitOM, _container As BasicContainer(Of CircuitOM))
            If Not TypeOf obj Is BusBarTrunkingSectionOM Then
                _check_undo()
                MyBase.CircuitAddedHandler(u, obj, _container)
            End If
        End Sub

        ''' <summary>
        ''' Sections skip the base reset handling.
        ''' </summary>
        Public Overrides Sub ResetConnectionsHandler(u As UInteger, obj As CircuitOM, _container As BasicContainer(Of CircuitOM))
            If Not TypeOf obj Is BusBarTrunkingSectionOM Then
                _check_undo()
                MyBase.ResetConnectionsHandler(u, obj, _container)
            End If
        End Sub

        ''' <summary>
        ''' Places section elements, the same elements as the section which it extends, also at their ends.
        ''' </summary>
        ''' <remarks></remarks>
        Overridable Sub _place_trunks()
            _check_undo()
            Dim _bx As Box, _gp As gPoint
            Dim _idx As Integer
            Dim section_length As UInteger
            Dim _circuit As CircuitOM
            Dim _bt As BusBarTrunkingSectionOM
            Select Case _single_ph()
                Case True
                    section_length = 1
                Case Else
                    section_length = 3
            End Select
            _bx = Internal._insert_box
            ' Every non-empty slot here must hold a section, or the cast throws.
            For _idx = HalfLength() + section_length To Atoms.Length - 1 Step section_length
                _circuit = Atoms(_idx)
                If _circuit IsNot Nothing Then
                    _bt = CType(_circuit, BusBarTrunkingSectionOM)
                    _gp = TrunkingHelpers._get_offset_for_placement _
                        (_bx, _
                         CType(_circuit.Internal, VDFTypes.BusBarTrunkingSection), TrunkOrientation, _
                         _bt.TrunkOrientation)
                    _circuit(False) += _gp
                    _circuit.Displacement(False) = _gp
                End If
            Next
        End Sub


        ''' <summary>
        ''' Performs tests to figure out whether circuit must be treated as a switchboard and with which layout manager.<br></br>
        ''' Is used during the distribution process of circuits along the layout
        ''' </summary>
        ''' <param name="_circuit"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function _switchboard_manageable(ByRef _circuit As CircuitOM, _actual_index As Integer) As Boolean
            ' A switchboard managed by another layout is not handled. One managed here is
            ' replaced, through ByRef, by its entry in AllSwitchboards at the same index. Other
            ' circuits always pass.
            Dim switchboard As SwitchBoardOM = TryCast(_circuit, SwitchBoardOM)
            If switchboard IsNot Nothing Then
                If switchboard.LayoutManager Is Me Then
                    _circuit = AllSwitchboards(_actual_index)
                    Return True
                End If
                Return False
            End If
            Return True
        End Function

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
                        ' Extensions are placed by Internal; other distribution circuits are laid
                        ' out automatically unless in manual mode.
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

        Protected Sub _layout_distribution_circuit(who As CircuitOM)
            If Not (who.IsManualMode) Then
                If _side(_index_of(who)) = FeederSide.One Then
                    _layout_distribution_circuit_side_one()
                Else
                    _layout_distribution_circuit_side_two()
                End If
            End If
        End Sub

        ''' <summary>
        ''' ManualMode is ignored; the box is always the side's section box.
        ''' </summary>
        Public Overrides Function _layout_box(_side As FeederSide, ManualMode As Boolean) As Box
            Return Internal.SectionBox(_side)
        End Function

        Protected Sub _layout_circuit_side_one()
            _check_undo()
            Dim c As CircuitOM = _circuit(0)
            If c IsNot Nothing Then
                ' Final circuits are laid out at index 0 of their side. Groups are laid out only
                ' when not in manual mode.
                If Not TypeOf c Is GroupOM Then
                    _layout_final_circuit_side_one(c, 0)
                Else
                    If Not c.IsManualMode Then
                        _layout_distribution_circuit_side_one()
                    End If
                End If
            End If
        End Sub

        Protected Sub _layout_circuit_side_two()
            _check_undo()
            Dim idx As UInteger = HalfLength()
            Dim c As CircuitOM = _circuit(idx)
            If c IsNot Nothing Then
                If Not TypeOf c Is GroupOM Then
                    _layout_final_circuit_side_two(c, 0)
                Else
                    If Not c.IsManualMode Then
                        _layout_distribution_circuit_side_two()
                    End If
                End If
            End If
        End Sub

        Protected Sub _layout_circuits()
            _check_undo()
            _layout_circuit_side_one()
            _layout_circuit_side_two()
        End Sub

        Protected Sub _pdraw_conductor_section(_atoms As BasicContainer(Of CircuitOM), _source As Object, _atom As CircuitOM)

            Select Case T1.GetType()
                Case GetType(Algo.Left)
                    Algo._mgl(Of Algo.Left, Algo.Vertical)._DrawConductorSection(_atoms, _source, _atom, FeederSide.One)
                Case GetType(Algo.Right)
                    Algo._mgl(Of Algo.Right, Algo.Vertical)._DrawConductorSection(_atoms, _source, _atom, FeederSide.One)
                Case GetType(Algo.Bottom)
                    Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._DrawConductorSection(_atoms, _source, _atom, FeederSide.One)
                Case GetType(Algo.Top)
                    Algo._mgl(Of Algo.Top, Algo.Horizontal)._DrawConductorSection(_atoms, _source, _atom, FeederSide.One)
            End Select
        End Sub


        Protected Sub _pdraw_conductor_section_b(_atoms As BasicContainer(Of CircuitOM), _source As Object, _atom As CircuitOM)
            Select Case T2.GetType()
                Case GetType(Algo.Left)
                    Algo._mgl(Of Algo.Left, Algo.Vertical)._DrawConductorSection(_atoms, _source, _atom, FeederSide.Two)
                Case GetType(Algo.Right)
                    Algo._mgl(Of Algo.Right, Algo.Vertical)._DrawConductorSection(_atoms, _source, _atom, FeederSide.Two)
                Case GetType(Algo.Bottom)
                    Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._DrawConductorSection(_atoms, _source, _atom, FeederSide.Two)
                Case GetType(Algo.Top)
                    Algo._mgl(Of Algo.Top, Algo.Horizontal)._DrawConductorSection(_atoms, _source, _atom, FeederSide.Two)
            End Select
        End Sub

        Protected Overrides Sub _draw_conductors_final_circuits(_list As BasicContainer(Of CircuitOM), _second_list As BasicContainer(Of CircuitOM), _pdraw_conductor As Action(Of BasicContainer(Of CircuitOM), Object, CircuitOM), Optional _force_drawing As Boolean = False)
            For D As Integer = 0 To _list.Length - 1
                Dim ct As CircuitOM = _list(D)
                If ct Is Nothing Then
                    ' An empty slot falls back to the second list at the same index. Extensions
                    ' draw their own conductors, and groups are drawn only when forced.
                    ct = _second_list(D)
                End If
                If ct IsNot Nothing Then
                    Dim _l As LayoutOM = TryCast(ct, LayoutOM)
                    Select Case _l IsNot Nothing AndAlso _l._acting_extension
                        Case True
                            CType(_l, ExtensionBoardOM)._draw_conductors_extension_board()
                        Case Else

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
                ' This section must be among the switchboard's supplies; its position there picks
                ' the switchboard entry to draw.
                Dim _i As Integer = switchboard.Supplies.IndexOf(Me)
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

        Protected Sub _draw_conductors()
            _check_undo()
            Dim c As CircuitOM = _circuit(0)
            Dim idx As UInteger
            If c IsNot Nothing Then
                If Not TypeOf c Is GroupOM Then
                    ' A final-circuit tap is wrapped in a one-slot container at index 0. The side
                    ' is told apart by the drawing routine passed in.
                    Dim _m As New Container(Of CircuitOM)
                    _m.Q(0, c)
                    _draw_conductors_final_circuits(_m, _m, AddressOf _pdraw_conductor_section, True)
                Else
                    If _condition_for_management(CType(c, LayoutOM)) Then _draw_conductor(c, 0)
                End If
            End If

            idx = HalfLength()
            c = _circuit(idx)
            If c IsNot Nothing Then
                If Not TypeOf c Is GroupOM Then
                    Dim _m As New Container(Of CircuitOM)

                    _m.NoQ(0)
                    _m.Q(0, c)
                    _draw_conductors_final_circuits(_m, _m, AddressOf _pdraw_conductor_section_b, True)

                Else
                    If _condition_for_management(CType(c, LayoutOM)) Then _draw_conductor(c, idx)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Removes all the devices from the containers.
        ''' </summary>
        ''' <remarks></remarks>
        Overrides Sub RemoveAllDevices(index As UInteger, ph As Phase, Optional side As FeederSide = FeederSide.One)
            ' Only index 0 is acted on. Three-phase removes positions 0 to 2 on the given side;
            ' single-phase defers to the base.
            Select Case index = 0
                Case True
                    Select Case _single_ph()
                        Case False
                            Internal._remove_all_devices(index, side)
                            Internal._remove_all_devices(index + 1, side)
                            Internal._remove_all_devices(index + 2, side)
                        Case Else
                            MyBase.RemoveAllDevices(index, ph, side)
                    End Select
            End Select
        End Sub

        ''' <summary>
        ''' Resets connection during regrow operation
        ''' </summary>
        ''' <param name="index"></param>
        ''' <remarks></remarks>
        Overrides Sub _reset_connections_from_phase(index As UInteger, phase As Phase, side As FeederSide)
            ' Only index 0 is handled; other indexes are ignored.
            Select Case index = 0
                Case True

                    Select Case _single_ph()
                        Case False
                            ' Positions 1 and 2 are reset with their events suppressed. The
                            ' unsuppressed reset of position 0 comes last, so its event fires
                            ' after all three are reset.
                            Internal._reset_connections_suppress_event(index + 1, side)
                            Internal._reset_connections_suppress_event(index + 2, side)
                            Internal._reset_connections(index, side)
                        Case Else
                            MyBase._reset_connections_from_phase(index, phase, side)
                    End Select
            End Select
        End Sub

        Protected Overrides Sub _standard_regrow_pre_op(length As UInteger)
            MyBase._standard_regrow_pre_op(length)
        End Sub

        ''' <summary>
        ''' Provides the phase indexes regarding which the regrow operation must take place
        ''' </summary>
        ''' <param name="_phase"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Overrides Function _phase_indexes(_phase As Phase) As UInteger()
            ' In a three-phase section, each individual phase regrows at index 1 only.
            Select Case _single_ph()
                Case False
                    Select Case _phase
                        Case Phase.ThreePhaseIndividualL1
                            Return New UInteger() {1}
                        Case Phase.ThreePhaseIndividualL2
                            Return New UInteger() {1}
                        Case Phase.ThreePhaseIndividualL3
                            Return New UInteger() {1}
                        Case Else
                            Return MyBase._phase_indexes(_phase)
                    End Select
                Case Else
                    Return MyBase._phase_indexes(_phase)
            End Select
        End Function

        ''' <summary>
        ''' Sections are placed first so the taps and conductors use their final positions.
        ''' Conductors follow the circuit layout.
        ''' </summary>
        Protected Sub _do_layout_for_this_section()
            _check_undo()
            _place_trunks()
            _layout_circuits()
            _draw_conductors()
            _after_modification()
        End Sub

        Public Overrides Sub _SendForLayout(where As CircuitOM)
            _check_undo()
            _do_layout_for_this_section()
        End Sub

        Public Overrides Sub _SendForLayout(where As CircuitOM, index As UInteger)
            _check_undo()
            _do_layout_for_this_section()
        End Sub

        ''' <summary>
        ''' The side and final-circuit arguments are ignored; the whole section is laid out.
        ''' </summary>
        Public Overrides Sub Layout(_side As FeederSide, Optional _final_circuits As Boolean = True)

            _check_undo()
            _do_layout_for_this_section()
        End Sub

        Public Overrides Sub Layout(Optional _final_circuits As Boolean = True)
            _check_undo()
            _do_layout_for_this_section()
        End Sub

        ''' <summary>
        ''' Both tap sides are redrawn whatever circuit is given.
        ''' </summary>
        Public Overrides Sub DrawConductor(who As CircuitOM)
            _check_undo()
            _draw_conductors()
        End Sub

        Public Overrides Sub DrawConductorGroups(who As CircuitOM)
            _check_undo()
            MyBase.DrawConductorGroups(who)
        End Sub

        Public Overrides Sub DrawConductorGroupsAutoMode(who As CircuitOM)
            _check_undo()
            _draw_conductors()
        End Sub


        Public Overrides Sub RaiseDrawConductor()
            'Do nothing
        End Sub

        Public Overrides Sub RaiseDrawConductorAbove(Optional force As Boolean = False)
            'Do nothing
        End Sub

        ''' <summary>
        ''' Nested sections are not reoriented here; _place_trunk and _place_trunks position them.
        ''' </summary>
        Protected Overrides Sub _ReorientateDependent(who As CircuitOM, idx As UInteger)
            Select Case TypeOf who Is BusBarTrunkingSectionOM
                Case False
                    MyBase._ReorientateDependent(who, idx)
            End Select
        End Sub

#End Region

#Region "padding"

        Public Shared Function _vector_from_trunking_orientation _
           (_trunking_orientation As TrunkOrientation) As gPoint
            Select Case _trunking_orientation
                Case TrunkOrientation.BottomToTop
                    Return New gPoint(0, 1, 0)
                Case TrunkOrientation.TopToBottom
                    Return New gPoint(0, -1, 0)
                Case TrunkOrientation.LeftToRight
                    Return New gPoint(1, 0, 0)
                Case TrunkOrientation.RightToLeft
                    Return New gPoint(-1, 0, 0)
            End Select
        End Function

        Public Shared Function _trunking_orientation_from_vector(_gp As gPoint)
            ' Picks the axis whose component magnitude is nearer 1; ties go to the y axis.
            ' Example: (0.99, 0.05) compares 0.01 with 0.95, so the result is LeftToRight.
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
            ' The matrix is cloned so the caller's copy is untouched. Its offset is cleared so
            ' only the rotation or mirroring maps the direction vector.
            M = CType(M.Clone, Matrix)
            M.ScaleMatrix(1, 1, 1)
            M.Offset = New gPoint
            M.TransformPt(_vector, _gp)
            ' Assigned through the property, so an undo step is taken on change.
            TrunkOrientation = _trunking_orientation_from_vector(_gp)
        End Sub

        ''' <summary>
        ''' Base reorientation runs first, then the direction is read from the same matrix.
        ''' </summary>
        Public Overrides Sub _post_reorientation(M As Matrix)
            MyBase._post_reorientation(M)
            _adapt_trunking_orientation(M)
        End Sub


        Protected Overrides Sub _default_padding()
            MyBase._default_padding()
            ' After the base defaults, all four paddings are set to 0.3.
            fpX = 0.3
            fpY = 0.3
            pX = 0.3
            pY = 0.3
        End Sub

#End Region

#Region "Clean up"

        ''' <summary>
        ''' Obtains the screen point of the section's insertion box for the bottom-to-top orientation
        ''' </summary>
        ''' <remarks></remarks>
        Public Function _cursor_placement_bt() As Drawing.Point
            ' The pixel position of the same reference point _reference_from_orientation uses.
            ' Converting to Drawing.Point rounds the coordinates.
            Dim pixel As vdDocument, pixelMatrix As Matrix, _gp As gPoint, p0 As Object

            pixel = Document
            pixelMatrix = pixel.World2PixelMatrix
            _gp = New gPoint
            p0 = Internal._insert_box
            pixelMatrix.TransformPt(New gPoint(p0.MidPoint.x, p0.Max.y, 0), _gp)

            Return New Drawing.Point(_gp.x, _gp.y)
        End Function

        ''' <summary>
        ''' Obtains the screen point of the section's insertion box for the top-to-bottom orientation
        ''' </summary>
        ''' <remarks></remarks>
        Public Function _cursor_placement_tb() As Drawing.Point
            Dim pixel As vdDocument, pixelMatrix As Matrix, _gp As gPoint, p0 As Object

            pixel = Document
            pixelMatrix = pixel.World2PixelMatrix
            _gp = New gPoint
            p0 = Internal._insert_box
            pixelMatrix.TransformPt(New gPoint(p0.MidPoint.x, p0.Min.y, 0), _gp)

            Return New Drawing.Point(_gp.x, _gp.y)
        End Function

        ''' <summary>
        ''' Obtains the screen point of the section's insertion box for the left-to-right orientation
        ''' </summary>
        ''' <remarks></remarks>
        Public Function _cursor_placement_lr() As Drawing.Point
            Dim pixel As vdDocument, pixelMatrix As Matrix, _gp As gPoint, p0 As Object

            pixel = Document
            pixelMatrix = pixel.World2PixelMatrix
            _gp = New gPoint
            p0 = Internal._insert_box
            pixelMatrix.TransformPt(New gPoint(p0.Max.x, p0.Midpoint.y, 0), _gp)
            Return New Drawing.Point(_gp.x, _gp.y)
        End Function

        ''' <summary>
        ''' Obtains the screen point of the section's insertion box for the right-to-left orientation
        ''' </summary>
        ''' <remarks></remarks>
        Public Function _cursor_placement_rl() As Drawing.Point
            Dim pixel As vdDocument, pixelMatrix As Matrix

            Dim _gp As gPoint
            Dim p0 As Object
            pixel = Document
            pixelMatrix = pixel.World2PixelMatrix
            _gp = New gPoint
            p0 = Internal._insert_box
            pixelMatrix.TransformPt(New gPoint(p0.Min.x, p0.Midpoint.y, 0), _gp)
            Return New Drawing.Point(_gp.x, _gp.y)
        End Function

        ''' <summary>
        ''' Gets the total number of modules of the section
        ''' </summary>
        Public Overrides ReadOnly Property TotalNumberOfModules(Optional side As FeederSide = FeederSide.One) As UInteger
            Get
                ' The side argument is ignored.
                Return _number()
            End Get
        End Property

        ''' <summary>
        ''' Clears null circuits either to the left or to the right of the layout
        ''' </summary>
        ''' <remarks></remarks>
        Overrides Sub _clear_empty_modules()
            ' An empty tap side has its device positions removed from internal index 0 of that
            ' side. Three-phase removes three.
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
        Public Function _can_accept_insertion() As Boolean

            Dim _orientations_preventing_insertion As List(Of TrunkOrientation)
            ' The list holds available orientations. Insertion is possible on a side whose facing
            ' orientation is still available and whose tap slot is empty. An empty list always
            ' gives False.
            _orientations_preventing_insertion = _trunks_available_with_considering_circuits()
            Dim side_one_section_orientation As TrunkOrientation = _
                      _layout_orientation_to_section_orientation(
                      _side_a_orientation)
            Dim side_two_section_orientation As TrunkOrientation = _
                      _layout_orientation_to_section_orientation(
                      _side_b_orientation)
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

        Protected Function _has_section_orientation(_section_orientation As TrunkOrientation) As Boolean


        End Function

        Public Function _side_one_insertion_allowed() As Boolean
            Dim _section_orientation As TrunkOrientation = TrunkOrientation
            Select Case _section_orientation
                Case TrunkOrientation.BottomToTop


                Case TrunkOrientation.TopToBottom


                Case TrunkOrientation.LeftToRight

            End Select
        End Function

        Public Function _side_two_insertion_allowed() As Boolean

        End Function

        ''' <summary>
        ''' True when the orientation toward side one is not available ignoring taps. That happens
        ''' when a section already uses it, or when it is the reverse of this section's own
        ''' orientation.
        ''' </summary>
        Public Function _trunk_occupies_side_one() As Boolean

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
        Public Function _can_accept_insertion_side_one() As Boolean
            ' A section leaving toward this side blocks insertion even when the tap slot is empty.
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
        Public Function _can_accept_insertion_side_two() As Boolean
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

        Public Sub _apply_section_label(_label As String)
            Dim obj As db = TreeNode
            obj.DescriptionNoPrefix = _label
            Call _general_label(_label)
        End Sub

        Public Overridable Sub _apply_alternate_label(_label As String) _
            Implements BusBarTrunkingSectionOM._apply_alternate_label
            _check_undo()
            Internal._apply_alternate_label(_label)
        End Sub

        Public Overridable Sub _hide_alternate_label() Implements BusBarTrunkingSectionOM._hide_alternate_label
            _check_undo()
            Internal._hide_alternate_label()

        End Sub

#End Region


#Region "-------------------------------"

        Public Overrides Property Document As MiviTro.Professional.vdObjects.vdDocument
            Get
                Return MyBase.Document
            End Get
            Set(value As MiviTro.Professional.vdObjects.vdDocument)
                MyBase.Document = value
            End Set
        End Property

#End Region

#Region "handle tab land taps"

        Public Sub _tap_to_selection(_grip_selection As GripSelection)
            ' No tap is selected while a switchboard occupies the supply. When both flags are set,
            ' only side A is handled.
            If HasOccupiedSupplyBySwitchboard Then Return
            If _grip_selection.HasFlag(GripSelection.SectionTapA) Then
                If _circuit(0) IsNot Nothing Then
                    If _circuit(0).TreeNode.Tag.Layer Is _obtain_root_container()._active_layer Then
                        _obtain_tree_view().SelectedNode = _circuit(0).TreeNode
                    Else
                        ' The root container flag is raised only while selecting a tap on another
                        ' layer, and lowered right after.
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
