Imports System.Runtime.Serialization
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Undo
Imports PelmeRa.Layouts
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes

Namespace Groups
    Partial Public MustInherit Class BasicGroup(Of SourceType As {Class, FeederOM, New})
        Implements GroupOM
        Implements CircuitOM
        Implements IEnumerable(Of gPoint)
        Implements ISerializable
        Implements IUndoRedo
        Implements IUndoHistoryOwner

#Region "Declaration"

        ' These two below unpacked from structure waysd ....

#End Region

#Region "CircuitOM routines"
        ' This routine depends on the type of containers, hence it is implmented by objects using schematics groups
        Public Overridable Sub _add_to_upstream_group(ByVal _item As Object, Optional ByRef visited As List(Of Object) = Nothing) Implements Primitives.GroupOM._add_to_upstream_group
            ' 1.820.17 - no need for the collect project since you call add for figure only after cartesian is inited ...
        End Sub

        Public Overridable Sub _RAddItem(ByVal item As Object, ByRef visited As List(Of Object)) Implements Primitives.GroupOM._RAddItem
        End Sub

        Protected Sub _handle_coord_and_floating(ByVal where As CircuitOM, ByVal index As UInteger)
            _obtain_root_container()
            Dim _as_group As GroupOM = TryCast(where, GroupOM)                                          '  1.810.02
            If Not Me.Floating Then
                ' Groups are placed without reordering the container; other circuits go through
                ' the ordering _setcoord.
                If Not _as_group Is Nothing Then _setcoord_no_order(index, where) Else _setcoord(index, where)        ' 1.810.05 changed Me._setcoord_no_order to _setcoord_no_order
                ' A floating group that lands in a fixed group is reset first and then made
                ' non-floating, so it joins the fixed tree.
                If Not _as_group Is Nothing AndAlso _as_group.Floating Then                             ' '1.810.01 - This piece is needed 
                    _as_group._reset_ponce()
                    _as_group.MakeNonFloating()
                End If
            End If
        End Sub

        ' 1.810.20
        Protected Function _check_for_layer(ByVal _circuit As CircuitOM)
            ' Only circuits not already keyed in the root container inherit this group's layer;
            ' circuits holding their own layer keep it.
            If _obtain_root_container() IsNot Nothing AndAlso Not _obtain_root_container()._contains_key(_circuit) Then _circuit.Layer = Me.Layer
        End Function

        Protected Sub _prepare_circuit_for_vdraw(ByVal where As CircuitOM, ByVal index As UInteger)
            ' The figure is attached and Group set before the layer check, and Document is set
            ' last so the circuit draws into this group's document.
            where.AddFigureToGroup(Me)
            where.Group = Me
            _check_for_layer(where)
            where.Document = Document           ' This is important too .....
        End Sub

        'Add items to the vdobjects    ???? runs everything from here on !!!!!
        Public Sub doc_all(ByVal Doc As vdDocument) Implements Primitives.GroupOM.doc_all
            For Each figure As CircuitOM In Atoms
                figure.Document = Document                                                                          '1.6.9green
                figure._do_preparations()           '  '  Call the _do_preparations on the figure
                If TypeOf (figure) Is GroupOM Then DirectCast(figure, GroupOM).doc_all(Doc)
            Next
        End Sub

        Public Overridable Sub _remove_to_upstream_group(ByVal _item As Object, ByRef visited As List(Of Object)) Implements Primitives.GroupOM._remove_to_upstream_group
            ' 1.820.17 - no need for the collect project since you call add for figure only after cartesian is inited ...
        End Sub

        Public Overridable Sub _LRemoveItem(ByVal item As Object, ByRef visited As List(Of Object)) Implements Primitives.GroupOM._LRemoveItem
        End Sub

        Public Overridable Sub AddInternal(ByVal where As CircuitOM, ByVal idx As UInteger)
            _check_undo()
            Atoms.Insert(idx, where)
            _handle_coord_and_floating(where, idx)
            _prepare_circuit_for_vdraw(where, idx)
            ' The small three-phase regrow runs only for L1L2L3 circuits and never during a
            ' parallel submit, auto import, open/close switch or copy, where the layout is rebuilt
            ' by other means.
            If Me.Small3ph AndAlso where.Phase = ElectricalOMCommon.Elements.Phase.L1L2L3 AndAlso Not GlobalData.UnderParallelOperationSumbit AndAlso Not GlobalData._flag_under_auto_import AndAlso Not GlobalData.UnderOpenCloseSwitch AndAlso Not _copying Then ' 1.2.39c 
                ' The flag is raised only for the duration of this Regrow call.
                Algo._regrow_no_layout_for_3PhSmall = True
                Me.Regrow()
                Algo._regrow_no_layout_for_3PhSmall = False
            End If
        End Sub


        Public Overridable Function AddInternal(ByVal where As CircuitOM) As UInteger
            _check_undo()
            ' The index returned by Add is what coordinates are set from, so outside references to
            ' this slot match the layout.
            Dim idx As UInteger = Atoms.Add(where)
            ' In other Containers corresponding _Add index is needed for outside refs. we need to follow same architecture in the layout
            _handle_coord_and_floating(where, idx)
            _prepare_circuit_for_vdraw(where, idx)
            If Me.Small3ph AndAlso where.Phase = ElectricalOMCommon.Elements.Phase.L1L2L3 AndAlso Not GlobalData.UnderParallelOperationSumbit AndAlso Not GlobalData._flag_under_auto_import AndAlso Not GlobalData.UnderOpenCloseSwitch AndAlso Not _copying Then ' 1.2.39c added check for GlobalData.UnderOpenCloseSwitch.
                Algo._regrow_no_layout_for_3PhSmall = True
                Me.Regrow()
                Algo._regrow_no_layout_for_3PhSmall = False
            End If
            Return idx
        End Function

        Public Sub _add_group_all_below() Implements CircuitOM._add_group_all_below, Primitives.GroupOM._add_group_all_below
            ' Floating groups are not registered in the root container tree, so they are neither
            ' added nor removed there.
            If Not Me.Floating Then _obtain_root_container()?._add_group_below(Me)
        End Sub

        Public Sub _remove_group_all_below() Implements CircuitOM._remove_group_all_below, Primitives.GroupOM._remove_group_all_below
            If Not Me.Floating Then _obtain_root_container()?._remove_group_all_below(Me)
        End Sub

        Protected Sub _rorder_internal()
            ' A group with no layer has nothing to reorder, so this does nothing.
            If Not Me.Layer Is Nothing Then
                _check_undo()
                Dim _root_container As RootContainer = _obtain_root_container()
                ' A group keyed in the root container owns a layer: the layer is handed over if no
                ' other circuits remain, then removed, which also disposes its document.
                If _root_container._contains_key(Me) Then       '   parent is nothing means that is a group on its own ...
                    ' RIntegrity removes both series missing diagram and insert issues ....
                    If _root_container._other_circuits_remaining(Me) = False Then _root_container._transfer_layer(Me)
                    _root_container._remove_layer(Me)       '  This also disposes the document from the layer
                Else
                    ' A group without its own layer only leaves the tree below.
                    _root_container._remove_group_all(Me)
                End If
            End If
        End Sub

        Public Sub _DisposeStepOne()
            _check_undo()
            ' The group stops supplying downstream switchboards before any further disposal.
            _remove_as_supply_to_downstream_switchboards()
        End Sub

        Public Sub _ROrder() Implements CircuitOM._ROrder, Primitives.GroupOM._ROrder
            _check_undo()
            _rorder_internal()
        End Sub

        ' Aditional call of _setcoord in vdObject is for cabinets etc.....
        Protected Sub _MRemove(ByVal where As CircuitOM, ByVal idx As UInteger, Optional ByVal dispose As Boolean = True)  ' This dispose I do not think is used
            _check_undo()
            ' 1.820.17 / according to my docs removing the figure is independent of the tree status .....
            where.RemoveFigureToGroup(Me)
            where.Cleanup(Me)
            ' 1.810.20 / you do not remove layers as object wants to go from a group to another - no disposal ...
            where.Group = Nothing               '      This is when you move from a group to another ...
        End Sub

        Protected Overridable Sub _remove_internal(ByVal where As CircuitOM, ByVal _dispose As Boolean, Optional ByVal _index As Object = Nothing)
            _check_undo()
            ' _index is an Object so that Nothing can mean "look it up"; any passed index,
            ' including 0, is used as given.
            _index = If(_index Is Nothing, Atoms.IndexOf(where), _index)
            Atoms.RemoveAt(_index)
            If _dispose Then where.Dispose()
            If Me.Small3ph AndAlso where.Phase = ElectricalOMCommon.Elements.Phase.L1L2L3 AndAlso Not GlobalData.UnderParallelOperationSumbit AndAlso Not GlobalData._flag_under_auto_import AndAlso Not GlobalData.UnderOpenCloseSwitch AndAlso Not _copying Then ' 1.2.39c added check for GlobalData.UnderOpenCloseSwitch.
                Algo._regrow_no_layout_for_3PhSmall = True
                Me.Regrow()
                Algo._regrow_no_layout_for_3PhSmall = False
            End If
        End Sub

        Public Overridable Sub _Remove(ByVal where As CircuitOM, Optional ByVal dispose As Boolean = True) Implements CircuitOM._Remove
            _check_undo()
            ' The index is taken before _MRemove so that _remove_internal removes that slot
            ' directly without searching again.
            Dim _index As Integer = Atoms.IndexOf(where)
            _MRemove(where, _index, dispose)
            _remove_internal(where, dispose, _index)
        End Sub

        Public Overridable Sub _Remove(ByVal where As CircuitOM, ByVal idx As UInteger, Optional ByVal dispose As Boolean = True)
            _check_undo()
            _MRemove(where, idx, dispose)
            _remove_internal(where, dispose, idx)
        End Sub

        Sub RemoveConductors() Implements Primitives.CircuitOM.RemoveConductors
            _check_undo()
            Source.RemoveConductors()
        End Sub

#End Region

#Region "Execute - Cartesian"

        Public Overridable Sub AddFigures() Implements CircuitOM.AddFigures, Primitives.GroupOM.AddFigures
            If Not Me.Collapsed Then
                ' During undo/redo the figure may already be in the model; adding it again would
                ' put it in the entity list twice.
                If RootContainer._UnderUndoRedo Then
                    Dim grp As vdFigure = Me.Internal
                    If grp IsNot Nothing AndAlso Document IsNot Nothing AndAlso Document.Model.Entities.FindItem(grp) Then Exit Sub
                End If
                _source.AddFigure()
                For Each figure As CircuitOM In Atoms
                    ' Collapsed children stay hidden, whereas RemoveFigures removes every child
                    ' whatever its collapsed state.
                    If Not figure.Collapsed Then figure.AddFigure()             '  1.820.17 - figure.AddFigure() would not be needed here if we made the tests inside AddFigure itself
                Next
            End If
        End Sub

        ''' <summary>
        ''' Both arguments are ignored; the result always comes from Source.
        ''' </summary>
        Public Overridable Function Reterminal(Optional ByVal _source As LayoutOM = Nothing, Optional ByRef index As UInteger = 0) As gPoint Implements Primitives.CircuitOM.Reterminal
            Return Me.Source.Reterminal
        End Function

        Public Overridable Function Terminal(Optional ByVal _source As LayoutOM = Nothing, Optional ByRef index As UInteger = 0) As gPoint Implements CircuitOM.Terminal
            _check_undo()
            Return Me.Source.Terminal               ' Terminal is the same for all of them
        End Function

        Sub RemoveFigures() Implements Primitives.GroupOM.RemoveFigures
            ' During undo/redo a figure no longer in the model is not removed again.
            If RootContainer._UnderUndoRedo Then
                Dim grp As vdFigure = Me.Internal
                If grp IsNot Nothing AndAlso Document IsNot Nothing AndAlso Document.Model.Entities.FindItem(grp) = False Then Exit Sub
            End If
            _source.RemoveFigure()
            For Each figure As CircuitOM In Atoms
                figure.RemoveFigure()       ' 1.820.17 Whether we remove a child figure depends on the childs state (floating/fixed)
            Next
        End Sub

        Public Sub RemoveFiguresNoDownstreamSections() Implements Primitives.GroupOM.RemoveFiguresNoDownstreamSections

            _check_undo()
            _source.RemoveFigure()
            For Each figure As CircuitOM In Atoms
                ' Trunking children keep their figures so the sections downstream stay drawn.
                If Not TypeOf (figure) Is TrunkingOM Then figure.RemoveFigure()
            Next
        End Sub
#End Region

#Region "Containers Implementation - Atoms (ways and sources)"

        'Defines the content of the container - Attention! assume that item is being placed below the position insert sequence NextPos
        Public Overridable ReadOnly Property ElementFromStore(ByVal idx As Integer) As CircuitOM Implements GroupOM.ElementFromStore
            Get
                Return Atoms.ElementAt(idx)
            End Get
        End Property

#Region "Collapsed"

        Public Overridable Property Collapsed As Boolean Implements Primitives.CircuitOM.Collapsed
            Get
                Return Me.Source.Collapsed
            End Get
            Set(ByVal value As Boolean)
                _check_undo()
                Me.Source.Collapsed = value
            End Set
        End Property

        Public Overridable ReadOnly Property Collapsed(ByVal idx As Integer) As Boolean
            Get
                ' Atoms is checked first, then the managed switchboards; an index with neither
                ' gives False.
                If Atoms.Item(idx) IsNot Nothing Then
                    Return Me.Atoms.Collapsed(idx)
                ElseIf ManagedSwitchboards.Item(idx) IsNot Nothing Then
                    Return ManagedSwitchboards.Collapsed(idx)
                End If
                Return False
            End Get
        End Property

        Public Overridable Sub Collapse(ByVal idx As UInteger) Implements Primitives.GroupOM.Collapse
            _check_undo()
            Dim where As CircuitOM
            Dim where_as_group As GroupOM
            where = Me.Atoms.Item(idx)
            If Not where Is Nothing Then
                where_as_group = TryCast(Atoms.Item(idx), GroupOM)
                ' The child group leaves the tree before its figure is removed and before it is
                ' marked collapsed; Collapse and Expand both need a Source, since the root
                ' container is reached through it.
                If Not where_as_group Is Nothing Then _obtain_root_container()._remove_group_all_below(where_as_group) ' Remove from the tree below    ' 1.810.15 - we need to make the _collect_project on the cirucit root not the layout if we are going to use crtesian run 
                where.RemoveFigure()                        ' 1.820.17 Whether we remove a child figure depends on the childs state (floating/fixed)
                where.Collapsed = True
                Atoms.Collapse(idx)
            End If
        End Sub

        Public Overridable Sub Expand(ByVal idx As UInteger) Implements Primitives.GroupOM.Expand
            _check_undo()
            Dim where As CircuitOM
            Dim where_as_group As GroupOM
            where = Me.Atoms.Item(idx)
            If Not where Is Nothing Then
                where_as_group = TryCast(where, GroupOM)
                Me.Atoms.Expand(idx)
                ' Collapsed must be cleared before AddFigure, because for a child group AddFigure
                ' reaches AddFigures, which draws nothing while the group reports Collapsed.
                where.Collapsed = False
                where.AddFigure()                                        ' 1.820.17 Whether we add a child figure depends on the child's state (floating/fixed) ....
                ' This runs everything below
                If Not where_as_group Is Nothing Then               '  This piece of code makes sure that we add the contents 
                    ' Coordinates below the child group are set before it is put back into the
                    ' tree.
                    where_as_group._add_group_coord_below(Nothing)
                    _obtain_root_container()._add_group_below(where_as_group)
                End If
            End If
        End Sub

        Public Overridable Sub CollapseContainer(ByVal idx As UInteger) Implements Primitives.GroupOM.CollapseContainer
            _check_undo()
            Dim where As CircuitOM
            where = Atoms.Item(idx)
            ' This changes only the container state; figures and the circuit's own Collapsed flag
            ' are left untouched.
            If Not where Is Nothing Then Atoms.Collapse(idx)
        End Sub

        Public Overridable Sub ExpandContainer(ByVal idx As UInteger) Implements Primitives.GroupOM.ExpandContainer
            _check_undo()
            Dim where As CircuitOM
            where = Atoms.Item(idx)
            If Not where Is Nothing Then Atoms.Expand(idx)
        End Sub

        Public Overridable Sub CollapseContainerSwitchboard(ByVal idx As UInteger)
            _check_undo()
            Dim where As CircuitOM
            where = Atoms.Item(idx)
            If Not where Is Nothing Then Atoms.Collapse(idx)
        End Sub

        Public Overridable Sub ExpandContainerSwitchboard(ByVal idx As UInteger)
            _check_undo()
            Dim where As CircuitOM
            where = Atoms.Item(idx)
            If Not where Is Nothing Then         '  We need to check nothing as the getter goes non circuits too (like way container holes)
                Atoms.Expand(idx)       ' Locally this will allow rasterization to take place - collapse is not handled like that ....
            End If
        End Sub
#End Region

#End Region

#Region "Cartesian"              ' 1.820.24

        ' These are the exposed functions of the circuit
        'might need to change with the one below
        Public Overridable Sub AddFigure() Implements CircuitOM.AddFigure
            ' A distribution board with no parent is noted separately, since it must not enter the
            ' group dictionary.
            If TypeOf (Me.TreeNode) Is DistributionBoard AndAlso Me.TreeNode.Parent Is Nothing Then _obtain_root_container()?._note_drawn_while_not_in_the_tree(Me)         '  1.891.6 / this guy should not be in the group dictionary ....
            RootContainer._note_drawn(Me) ' .680.20 / this goes first as it might setup the collapsed property ...
            AddFigures()
        End Sub

        Public Overridable Sub RemoveFigure() Implements CircuitOM.RemoveFigure
            RemoveFigures()
        End Sub

#End Region

#Region "Source and containers"

        Public Sub RaiseFigureAdded(ByVal who As BaseOM)
            RaiseEvent AddFigureEvent(who)
        End Sub

        Public Sub Defaults()
            _check_undo()
            _floating = True
        End Sub

        Public Sub DefaultSource()
            Try
                ' SourceType has a parameterless constructor, so a default source can always be
                ' created here.
                SetSource(Activator.CreateInstance(Of SourceType)())
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ' Do a recursive call looking at the underlying group 
        Public Function _obtain_root_container() As RootContainer Implements CircuitOM._obtain_root_container
            ' The root container is reached only through Source; with no Source this returns
            ' Nothing, and callers that dereference it need a Source set.
            If Not Me.Source Is Nothing Then
                Return Me.Source._obtain_root_container()
            End If
            Return Nothing
        End Function

        Public Function _obtain_tree_view() As ElectricalOMCommon.Tree.TreeView Implements CircuitOM._obtain_tree_view
            ' Without a Source this returns Nothing.
            If Not Me.Source Is Nothing Then
                Return Me.Source._obtain_tree_view()
            End If
        End Function

        Public Overridable Sub _add_to_layers_dictionary(ByVal _root_container As RootContainer, ByVal _layer As vdLayer) Implements CircuitOM._add_to_layers_dictionary
            _root_container._add_to_layers_dictionary(Me, _layer)
        End Sub

        Public Sub _LengthChangingHandler(ByVal u As UInteger)
            ' The pre-op runs before any container is resized; the switchboard containers are
            ' resized only when either length differs from u.
            If _resize_pre_op_necessary() Then _resize_pre_op()        '   1.820.13 / this guy should be before resize of the atoms etc .....
            If Not ManagedSwitchboards.Length = u Or Not AllSwitchboards.Length = u Then        '  1.820.07 / we need the perform redo stuff attached to this belong to the all switchboards elements 
                _check_undo()
                AllSwitchboards._resize(u)
                ManagedSwitchboards._resize(u)
            End If
        End Sub

        Protected Overridable Function _resize_pre_op_necessary() As Boolean
            Return False
        End Function

        Protected Overridable Sub _resize_pre_op()
        End Sub

        ' 1.820.22 / this guy would not be needed, (I think)
        Protected Overridable Sub _resize_post_op()
        End Sub

        Public Sub Resize(ByVal u As UInteger) Implements GroupOM.Resize
            _check_undo()
            ' Unlike _LengthChangingHandler, this always runs the pre-op and resizes all three
            ' containers, Atoms included.
            _resize_pre_op()
            AllSwitchboards._resize(u)
            ManagedSwitchboards._resize(u)
            Atoms._resize(u)
        End Sub

        ''' <summary>
        ''' Reports _begun_dispose.
        ''' </summary>
        Public ReadOnly Property _disposing As Boolean Implements GroupOM._disposing
            Get
                _disposing = _begun_dispose ' _begun_dispose is a field
            End Get
        End Property

        Protected Sub _add_from_group(ByVal group As vdGroup, Optional ByRef visited As List(Of Object) = Nothing)

        End Sub

        Protected Sub _remove_from_group(ByVal group As vdGroup)

        End Sub

        Private Sub _copy_containers(ByVal _old_circuit As GroupOM)
            ' All three containers are copied from the old group: atoms, managed switchboards,
            ' then all switchboards.
            Atoms.QClone(_old_circuit.List)
            ManagedSwitchboards.QClone(_old_circuit.ListSwitchboards)
            AllSwitchboards.QClone(_old_circuit.ListAllSwitchboards)
        End Sub

#End Region

#Region "Position information"

        Public Overridable Function _side(ByVal _index As UInteger) As FeederSide Implements CircuitOM._side, Primitives.GroupOM._side
            Return FeederSide.One
        End Function

        Public Overridable Function _position_information(Optional ByVal _include_inactive As Boolean = False) As List(Of PositionInformation) Implements GroupOM._position_information
            Dim _position_info As New List(Of PositionInformation)
            ' One entry per atom slot, empty slots included, with the slot number as the index.
            For i As Integer = 0 To Atoms.Length - 1            '  We alredy make it for the ways in _getiway method below.
                _position_info.Add(New PositionInformation(Me._circuit_extended(i, _include_inactive), i, Me._internal_index(i), _side(i)))
            Next
            Return _position_info
        End Function

        Public Overridable Function _position_information_of_circuit(ByVal circuit As CircuitOM, Optional ByVal _include_inactive As Boolean = False) As PositionInformation Implements GroupOM._position_information_of_circuit
            Dim _index_of_circuit = Atoms.IndexOf(circuit)
            ' A circuit not in Atoms gives Nothing rather than a position.
            If _index_of_circuit >= 0 Then
                Return New PositionInformation(Me._circuit_extended(_index_of_circuit, _include_inactive), _index_of_circuit, Me._internal_index(_index_of_circuit), _side(_index_of_circuit))
            End If
            Return Nothing
        End Function

        Public Function _get_custom_way_label_from_node(ByVal node As element) As String Implements GroupOM._get_custom_way_label_from_node
            ' Internal must be a CustomFeeder; this cast sits outside the Try, so any other figure
            ' throws instead of returning Nothing.
            Dim _vdf As CustomFeeder = DirectCast(Me.Internal, CustomFeeder)
            If _vdf.CustomWays = False Then Return Nothing
            If node.Parent Is Nothing Then Return Nothing
            Dim idx As Integer = Me._find_real_index_from_node_index(node, node.Parent)
            Dim side_type As FeederSide = FeederSide.One
            ' An index past the last way of side One is looked up on side Two with the same index.
            If idx > _vdf._number_of_ways(side_type) - 1 Then side_type = FeederSide.Two
            Try
                ' A type 3 node spans up to three consecutive ways (idx, idx + 1, idx + 2), and
                ' the label joins their custom labels; any Nothing label gives Nothing for the
                ' whole node.
                If node.type = Electrical.TypeMeasurement.ThreeP Then
                    Dim _way_from_value, _way_to_value As String
                    _way_from_value = "" : _way_to_value = ""
                    Dim _way_three_phases_value As String = ""
                    Dim dot_value As String = Nothing
                    If node.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.FC AndAlso node.TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.SinglePhaseInAllThree Then
                        ' Only the phases listed in phaseForSwitchBoard contribute; a missing
                        ' phase stays "". E.g. L1 and L3 with labels "1.4" and "1.6" give "1.4,6".
                        If node.phaseForSwitchBoard.Contains("L1") Then
                            _way_from_value = _vdf._get_custom_way_label_from_index(idx, side_type)
                            If _way_from_value Is Nothing Then Return Nothing
                            ' The first label holding a dot gives the prefix stripped from the
                            ' later labels, e.g. "3.1", "3.2", "3.3" become "3.1", "2", "3" and
                            ' join as "3.1,2,3".
                            If dot_value Is Nothing AndAlso _way_from_value.Contains(".") = True Then
                                dot_value = _way_from_value.Split(".")(0) + "."
                            End If
                        End If
                        If node.phaseForSwitchBoard.Contains("L2") Then
                            _way_to_value = _vdf._get_custom_way_label_from_index(idx + 1, side_type)
                            If _way_to_value Is Nothing Then Return Nothing
                            If dot_value IsNot Nothing Then _way_to_value = _way_to_value.ToString.Replace(dot_value, "")
                            If dot_value Is Nothing AndAlso _way_to_value.Contains(".") = True Then
                                dot_value = _way_to_value.Split(".")(0) + "."
                            End If
                        End If
                        If node.phaseForSwitchBoard.Contains("L3") Then
                            _way_three_phases_value = _vdf._get_custom_way_label_from_index(idx + 2, side_type)
                            If _way_three_phases_value Is Nothing Then Return Nothing
                            If dot_value IsNot Nothing Then _way_three_phases_value = _way_three_phases_value.ToString.Replace(dot_value, "")
                        End If
                    Else
                        _way_from_value = _vdf._get_custom_way_label_from_index(idx, side_type)
                        If _way_from_value Is Nothing Then Return Nothing
                        ' A small three-phase group shows only the label of the first way.
                        If Me.Small3ph() Then Return _way_from_value
                        If dot_value Is Nothing AndAlso _way_from_value.Contains(".") = True Then
                            dot_value = _way_from_value.Split(".")(0) + "."
                        End If
                        _way_to_value = _vdf._get_custom_way_label_from_index(idx + 1, side_type)
                        If _way_to_value Is Nothing Then Return Nothing
                        If dot_value IsNot Nothing Then _way_to_value = _way_to_value.ToString.Replace(dot_value, "")
                        If dot_value Is Nothing AndAlso _way_to_value.Contains(".") = True Then
                            dot_value = _way_to_value.Split(".")(0) + "."
                        End If
                        _way_three_phases_value = _vdf._get_custom_way_label_from_index(idx + 2, side_type)
                        If _way_three_phases_value Is Nothing Then Return Nothing
                        If dot_value IsNot Nothing Then _way_three_phases_value = _way_three_phases_value.ToString.Replace(dot_value, "")
                    End If


                    ' Matching labels collapse to one, e.g. "5", "5", "5" or "5", "5", "" both
                    ' return "5"; otherwise the non-empty labels are joined with commas.
                    If _way_from_value = _way_to_value AndAlso _way_from_value = _way_three_phases_value Then
                        Return _way_from_value
                    End If
                    If _way_from_value = _way_to_value AndAlso _way_three_phases_value.Length = 0 Then
                        Return _way_from_value
                    ElseIf _way_from_value = _way_three_phases_value AndAlso _way_to_value.Length = 0 Then
                        Return _way_from_value
                    ElseIf _way_to_value = _way_three_phases_value AndAlso _way_from_value.Length = 0 Then
                        Return _way_to_value
                    End If
                    Return If(_way_from_value.Length > 0, _way_from_value + ",", "") + If(_way_to_value.Length > 0, _way_to_value + ",", "") + _way_three_phases_value
                End If
                Return _vdf._get_custom_way_label_from_index(idx, side_type)
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        '1.820.7 _find_way_of_circuit_in_switchboard
        Public Overridable Function _way_of_circuit_in_switchboard(ByVal circuit As CircuitOM, ByVal phase_type As Integer, Optional db_style As Boolean = False) As Integer
            If circuit Is Nothing Then
                Return -1
            End If
            Dim pos_info = _position_information_of_circuit(circuit, True)
            If pos_info IsNot Nothing Then
                ' The way number counts phase_type positions per way, e.g. index 4 with phase_type
                ' 3 gives Ceiling(5 / 3) = 2. In db_style the tree node must be an element and its
                ' next_way is used instead.
                Return If(db_style, DirectCast(circuit.TreeNode, element).next_way, Math.Ceiling((pos_info._index + 1) / phase_type))
            ElseIf TypeOf (circuit) Is SwitchBoardOM Then
                Dim sb_parent As SwitchBoardOM = DirectCast(circuit, SwitchBoardOM)
                If sb_parent.AutoSpareNode IsNot Nothing AndAlso sb_parent.AutoSpareNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Spare Then
                    Return DirectCast(sb_parent.AutoSpareNode, ElectricalOMCommon.spare).next_way
                End If
                ' A switchboard not found here falls back to supply index 0, so it gets way
                ' Ceiling(1 / phase_type), which is 1 for phase_type 1 to 3.
                Dim idx As Integer = sb_parent.Switchboards.IndexOf(sb_parent)
                Dim visited_element_number As Integer = 0
                If idx >= 0 Then visited_element_number = sb_parent.SuppliesIndexes(idx)
                Return Math.Ceiling((visited_element_number + 1) / phase_type)
            End If
            ' -1 means the circuit has no position in this group and is not a switchboard.
            Return -1
        End Function

#End Region

#Region "Downstream"

        Protected Overridable Sub _add_vdgroup_items_upstream() Implements GroupOM._add_vdgroup_items_upstream

        End Sub

        Public Overridable Sub _reset_downstream_group(ByVal _old_supply As LayoutOM) Implements GroupOM._reset_downstream_group
            For Each _info In _position_information(False)      '   We need here to see all regardless of the floating or fixed state
                Dim _circuit = _info._circuit         '   This actually returns the way which is an interfaceelement and has already been tested for fixed/floating
                ' ways without attachement to a circuit are going to return a nothing, also notice that you can add in the future more tests in _getiway which control that
                ' 1.6.16 Here we use _setgroup method without undo since we assume that every step before and after will be covered by methods already having undo....
                If _circuit IsNot Nothing Then
                    ' Group is set back only for circuits held in Atoms; the others are only
                    ' switchboards supplied from here.
                    If Me.Atoms.IndexOf(_circuit) <> -1 Then _circuit.Group = Me
                    Dim _is_top = TryCast(_circuit, LayoutOM)
                    If _is_top IsNot Nothing Then
                        ' -1, -1 are passed for both index arguments when the old supply is
                        ' swapped for this group.
                        _is_top._replace_conductor_padding(_old_supply, Me, -1, -1)                             '   1.820.36 / we need to remove the supply from the _internal_inactive ....
                        Dim _is_sb = TryCast(_is_top, SwitchBoardOM)
                        If _is_sb IsNot Nothing Then _is_sb._reset_supply_information(_old_supply, Me, -1, -1)
                    End If
                End If
            Next
        End Sub

        Protected Sub _reset_occupied_ways(ByVal _atoms As BasicContainer(Of CircuitOM), ByVal _managed_switchboards As BasicContainer(Of CircuitOM), ByVal _all_switchboards As BasicContainer(Of CircuitOM)) Implements GroupOM._reset_occupied_ways
            Dim x As _WaysContainer
            x = TryCast(_atoms, _WaysContainer)
            ' Containers that are not _WaysContainer have no occupied state and are skipped.
            If Not x Is Nothing Then x._reset_occupied()
            x = TryCast(_managed_switchboards, _WaysContainer)
            If Not x Is Nothing Then x._reset_occupied()
            x = TryCast(_all_switchboards, _WaysContainer)
            If Not x Is Nothing Then x._reset_occupied()
        End Sub

        Protected Sub _reset_switchboards_indexes_internal(ByVal _atoms As BasicContainer(Of CircuitOM), ByVal _managed_switchboards As BasicContainer(Of CircuitOM), ByVal _all_switchboards As BasicContainer(Of CircuitOM), ByVal _reset_coords As Boolean)
            Dim _is_sb As SwitchBoardOM
            ' Every switchboard takes its slot number as its supply index from this group; managed
            ' ones also take it as their layout manager index.
            For i As Integer = 0 To _all_switchboards.Length - 1
                _is_sb = _all_switchboards.Item(i)
                If Not _is_sb Is Nothing Then _is_sb._reset_index_for_supply(i, Me)
            Next
            For i As Integer = 0 To _managed_switchboards.Length - 1
                _is_sb = _managed_switchboards.Item(i)
                If Not _is_sb Is Nothing Then _is_sb._reset_layout_manager_index(i)             '  1.800.03
            Next
            ' Coordinates are reset from slot 0 without reordering the managed switchboards.
            If _reset_coords Then _managed_switchboards._reset_coords_no_order(0, Nothing) ' 1.6.16 - we should not order at this level just set the ones which we need ....
        End Sub

        Protected Sub _reset_switchboards_indexes(Optional ByVal _reset_coords As Boolean = True) Implements GroupOM._reset_switchboards_indexes
            _reset_switchboards_indexes_internal(List, ListSwitchboards, ListAllSwitchboards, _reset_coords)
        End Sub

        Public Overridable Sub _downstream_change_of_index(ByVal _f As Func(Of UInteger, UInteger)) Implements GroupOM._downstream_change_of_index
            Dim _as_layout As LayoutOM
            For Each _info In _position_information(False)
                _as_layout = TryCast(_info._circuit, LayoutOM)
                If Not _as_layout Is Nothing Then _as_layout._handle_change_of_index(Me, _f)
            Next
            ' After the downstream indexes are remapped by _f, the switchboard indexes and
            ' coordinates are reset to match.
            Me._reset_switchboards_indexes(True)                 '    This looks at all containers of the underlying group ....
        End Sub

#End Region

    End Class

End Namespace
