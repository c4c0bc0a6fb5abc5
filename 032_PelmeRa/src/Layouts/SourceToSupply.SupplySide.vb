Imports ElectricalOMCommon
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries


Namespace Layouts
Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
    ' SOURCE SIDE

    ''' <returns>the tree node of the switchboards (this switchboard or the one before that is active</returns>
    Protected Function _treenode_for_supply_side_devices() As Tree.TreeNode
        ' A board not in its own switchboard list puts supply-side devices on the former active
        ' switchboard's node.
        If Not _switchboards.Contains(Me) Then
            Return _former_active_switchboard._val.TreeNode
        Else
            Return TreeNode
        End If
    End Function

    ''' <summary>
    ''' Rebuilds protection on the supply side. The supply's layout is suspended throughout, and the
    ''' same token is handed back at the end.
    ''' </summary>
    Protected Sub _supply_side_devices(supply As LayoutOM, _from_index As Object, _secondary_supply As Boolean)

        Dim super = CType(Me.TreeNode, element)
        Dim _guid = supply.DisableLayout
        ' Devices are made afresh for a secondary supply, or when neither this board nor its
        ' parent node has any.
        If _secondary_supply OrElse
            (Devices Is Nothing AndAlso ExternalDevices Is Nothing AndAlso
               Not super.DevicesAvailable) Then
            ' only when parent device doesnt exist

            Dim _treenode = _treenode_for_supply_side_devices()
            ' An explicitly given node takes precedence over the switchboard node.
            If supply.given_node_for_create_switchboard_for_supply IsNot Nothing Then _treenode = supply.given_node_for_create_switchboard_for_supply

            supply._handle_rcd(_treenode, _from_index)
            supply._handle_cpd(_treenode, _from_index)

        Else
            ' Nothing is rebuilt while the supply is copying. Otherwise old devices are removed
            ' before new ones are made, and connections are reset after that.
            If Not supply.Copying Then
                supply.RemoveAllDevices(supply._internal_index(_from_index), [Phase], supply._side(_from_index))
                supply.InitializeDevices(_from_index, Me)
                supply._reset_connections_from_index(_from_index)

            End If
        End If
        supply.EnableLayout(_guid)
    End Sub

    ''' <summary>
    ''' Same four handlers in the same order as _incomer_devices, but with no conductor, no supply
    ''' replacement and no layout suspension.
    ''' </summary>
    Public Sub refreshIncomerDevices()
        _IncomerIsolatorHandler()
        _IncomerSPDHandler()
        _IncomerEarthHandler()
        _IncomerSCHandler()
    End Sub

    Protected Sub _incomer_devices()
        _check_undo()
        Dim _guid_super As Object = Nothing
        ' Each DisableLayout token goes back to the EnableLayout of the same object.
        If Group IsNot Nothing Then _guid_super = Group.DisableLayout

        Dim _guid = DisableLayout()
        ' incomer part
        If Source.ConductorShown Then _incomer_conductor_handler()
        _IncomerIsolatorHandler()
        _IncomerSPDHandler()
        _IncomerEarthHandler()
        _IncomerSCHandler()

        ' SUPPLY SIDE
        _replace_supplies(True, False)

        If Group IsNot Nothing Then Group.EnableLayout(_guid_super)

        EnableLayout(_guid)
    End Sub

    Protected Sub _device_preparations(supply As CircuitOM, _index As UInteger, _from_index As UInteger, _secondary_supply As Boolean)
        Dim con As RootContainer = _obtain_root_container()
        ' No devices are prepared without a root container or while it is copying a switchboard.
        If con Is Nothing OrElse con._copying_db Then Exit Sub
        _check_undo()
        ' supply side part
        Dim _supp_layout As LayoutOM = CType(supply, LayoutOM)
        Dim _guid = DisableLayout()

        Dim _guid_supply = _supp_layout.DisableLayout

        ' Incomer devices come before supply-side devices.
        _incomer_devices()
        _supply_side_devices(_supp_layout, _from_index, _secondary_supply)

        EnableLayout(_guid)
        _supp_layout.EnableLayout(_guid_supply)
    End Sub

    ''' <summary>
    '''Custom management of figure adding
    ''' </summary>
    Public Overrides Sub AddFigure()
        ' Stops re-entry while the supplies' figures are being added or removed.
        If _adding_removing_figures Then Return
        ' An inactive board outside the tree draws nothing. The active board draws anyway and is
        ' recorded with the root container.
        If Not _active_switchboard Then
            If Me.TreeNode Is Nothing OrElse Me.TreeNode.Parent Is Nothing Then Return
        End If

        ' An inactive board hanging from an invisible power source of a coupled active board is
        ' not drawn.
        If Not _active_switchboard AndAlso _hangs_from_a_hidden_coupling_supply() Then
            Return
        End If
        If _active_switchboard Then
            If Me.TreeNode Is Nothing OrElse Me.TreeNode.Parent Is Nothing Then
                _obtain_root_container()?._note_drawn_while_not_in_the_tree(Me)

            End If
        End If

        ' only adding means any switchboard can be active and not just the primary
        _add_figures_supplies()
        MyBase.AddFigure()
    End Sub

    Public Sub _RemoveFigure()
        _source.RemoveFigure()
    End Sub


    ''' <summary>
    '''Custom management figure removal
    ''' </summary>
    Public Overrides Sub RemoveFigure()
        If _adding_removing_figures Then Return
        _remove_figures_supplies()

        MyBase.RemoveFigure()

    End Sub

    Public Sub CopySupplySideDevices(_to_swb As SwitchBoardOM)
        For Each swb As SwitchBoardOM In Switchboards
            If swb Is _to_swb Then
                Dim supply = CType(swb.Supplies(Switchboards.IndexOf(swb)), LayoutOM)
                Dim _ind = swb.SuppliesIndexes(Switchboards.IndexOf(swb))
                supply._handle_rcd(swb.TreeNode, _ind)

                supply._handle_cpd(swb.TreeNode, _ind)
                Exit For
            End If
        Next
    End Sub
    Private Function _hangs_from_a_hidden_coupling_supply() As Boolean
        Try
            If Me.TreeNode Is Nothing OrElse Me.TreeNode.Parent Is Nothing Then Return False
            Dim s = ActiveSwitchboard
            If s Is Nothing OrElse s Is Me OrElse Not s.IsCoupled Then Return False
            Dim p = TryCast(Me.TreeNode.Parent.Tag, SingleSourceOM)
            If p Is Nothing Then Return False
            Dim p1 = TryCast(p.Internal, PowerSource)
            Return p1 IsNot Nothing AndAlso p1.visibility = vdFigure.VisibilityEnum.Invisible
        Catch
            Return False
        End Try
    End Function
    Protected Sub _add_figures_supplies()
        ' supply in only the active switchboard 
        If Not _active_switchboard Then Exit Sub

        ' Supply figures are added only by the active switchboard, and not while the active supply
        ' is copying.
        If _active_supply._val Is Nothing OrElse Not _active_supply._val.Copying Then
            _adding_removing_figures = True
            For i As Integer = 0 To _supplies.Length - 1
                Dim _cir = TryCast(_supplies(i), SingleSourceOM)
                If _cir IsNot Nothing Then
                    _cir.AddFigure()
                End If
            Next
            _adding_removing_figures = False
        End If

    End Sub

    Protected Sub _remove_figures_supplies()
        If Not _active_switchboard Then Exit Sub
        _adding_removing_figures = True
        For i As Integer = 0 To _supplies.Length - 1
            Dim _cir = TryCast(_supplies(i), SingleSourceOM)
            ' The active supply keeps its figure; only the other supplies are removed.
            If _cir IsNot Nothing And Not _cir Is _active_supply._val Then
                _cir.RemoveFigure()

            End If
        Next
        _adding_removing_figures = False
    End Sub

    Public Overrides ReadOnly Property Cumulative As Algo.Cumulative
        Get
            Return Algo._cumulative(Orientation2)

        End Get
    End Property

    Protected Sub _document_switchboards(_doc As vdDocument)
    End Sub

    Public Overrides Property Document As vdDocument
        Get
            Return MyBase.Document
        End Get
        Set(value As vdDocument)
            ' Guards against the document being set again while switchboards and supplies take it
            ' on.
            If _setting_document Then Return
            Me._setting_document = True
            MyBase.Document = value
            _document_switchboards(value)
            _document_supplies(value)

            Me._setting_document = False
        End Set
    End Property

    Public Overridable Sub _document_supplies(doc As vdDocument)
    End Sub

    Protected Sub _make_layer_inactive_switchboards(_layer As vdLayer)
        For i As Integer = 0 To _switchboards.Length - 1
            Dim swb = CType(_switchboards(i), SourceToSupply(Of SourceType, ContainerType))
            If swb IsNot Nothing AndAlso Not swb._is_active Then swb._source.Layer(False) = _layer
        Next

        Dim _swb = CType(_switchboard_next._val, SourceToSupply(Of SourceType, ContainerType))
        If _swb IsNot Nothing AndAlso Not _swb._is_active Then _swb._source.Layer(False) = _layer

        _swb = CType(_switchboard_previous._val, SourceToSupply(Of SourceType, ContainerType))
        If _swb IsNot Nothing AndAlso Not _swb._is_active Then _swb._source.Layer(False) = _layer
    End Sub

    Public Overrides Property Layer(Optional _post_op As Boolean = False) As vdLayer
        Get
            Return MyBase.Layer()
        End Get
        Set(value As vdLayer)

            ' _self_layer stops recursion, and _no_layer turns layer changes off completely.
            If _self_layer OrElse _no_layer Then Return
            _check_undo_layer()
            _self_layer = True
            MyBase.Layer(_post_op) = value
            _self_layer = False
        End Set
    End Property

    Protected Overrides Function _condition_for_change_of_layer() As Boolean
        Dim _root_con = _obtain_root_container()
        Return Not _no_layer AndAlso (_root_con Is Nothing OrElse Not _root_con._changing_active_supply)
    End Function

    Public Overrides Function _layer_ok() As Boolean
        Dim _root_con = _obtain_root_container()
        ' With at most one supply the layer is always acceptable (unless _no_layer); with several,
        ' not while the root is changing the active supply.
        Return Not _no_layer AndAlso (_supplies.Count <= 1 OrElse (_root_con Is Nothing OrElse Not _root_con._changing_active_supply))
    End Function

    Protected Property _Layer As vdLayer
        Get
            Return Layer
        End Get
        Set(value As vdLayer)
            ' MakeLayer runs only when the layer really changes.
            If value IsNot Layer Then MyBase.MakeLayer(value, False)
        End Set
    End Property

    Public Sub MakeLayerForSelf(layer As vdLayer, _post_op As Boolean)
        MyBase.MakeLayerInternal(layer, _post_op)

        For i As Integer = 0 To _supplies.Length - 1
            Dim supply = CType(_supplies(i), LayoutOM)
            If supply Is Nothing Then Continue For
            ' Only single-source supplies follow this board's layer; other supply kinds keep
            ' theirs.
            If TypeOf supply Is SingleSourceOM Then supply.Layer(False) = layer
        Next

    End Sub


    ''' <summary>
    ''' Walks left through active previous boards, each applying the layer to itself; _inclusive
    ''' False skips the starting board.
    ''' </summary>
    Public Sub _make_layer_from_left(_layer As vdLayer, _post_op As Boolean, Optional _inclusive As Boolean = True)
        If _inclusive Then MakeLayerForSelf(_layer, _post_op)


        If _previous_switchboard._val IsNot Nothing AndAlso Not _get_active_previous() Is Nothing Then _get_active_previous()._make_layer_from_left(_layer, _post_op)
    End Sub

    Public Sub _make_layer_from_right(_layer As vdLayer, _post_op As Boolean, Optional _inclusive As Boolean = True)
        If _inclusive Then MakeLayerForSelf(_layer, _post_op)
        If _next_switchboard._val IsNot Nothing AndAlso Not _get_active_next() Is Nothing Then _get_active_next()._make_layer_from_right(_layer, _post_op)
    End Sub

    Protected Sub _make_layer_coupled_switchboards(_layer As vdLayer, _post_op As Boolean)
        If _previous_switchboard._val IsNot Nothing Then _get_active_previous()._make_layer_from_left(_layer, _post_op)
        If _next_switchboard._val IsNot Nothing AndAlso Not _get_active_next() Is Nothing Then _get_active_next()._make_layer_from_right(_layer, _post_op)
    End Sub

    Protected Overrides Sub MakeLayerInternal(layer As vdLayer, _post_op As Boolean)
        ' Guards re-entry while the layer spreads to inactive and coupled switchboards.
        If _making_layer Then Return
        _making_layer = True
        MakeLayerForSelf(layer, _post_op)
        _make_layer_inactive_switchboards(layer)
        _make_layer_coupled_switchboards(layer, _post_op)
        _making_layer = False
    End Sub


    Protected Sub _add_to_supply_sbs(supply As LayoutOM, _index As Integer, _from_index As UInteger)
        ' The Integer index is converted to UInteger, which throws OverflowException for a
        ' negative value.
        supply._add_to_supply_sbs(_from_index, _switchboards(CType(_index, UInteger)))

    End Sub
    Protected Sub _remove_to_supply_sbs(supply As GroupOM, _from_index As UInteger)
        supply._remove_to_supply_sbs(_from_index)
    End Sub


    ' REMOVE CHANGES


    Protected Sub _remove_to_all_supply_sbs()
        For i As Integer = 0 To _supplies.Length - 1
            Dim supply = CType(_supplies(i), LayoutOM)
            If supply IsNot Nothing Then supply._remove_to_supply_sbs(_supplies_indices(i))
        Next
    End Sub

    Protected Sub _remove_to_supply_nodes(supply As GroupOM)
        Dim _treeview As Tree.TreeView = _obtain_tree_view()
        Dim _supply_circuit As CircuitOM = supply
        If Not _treeview Is Nothing Then
            Dim _treenode = _supply_circuit.TreeNode

            ' Removal is requested only when this board is a direct child of the supply's node;
            ' without a tree view nothing happens.
            If _treenode.Nodes.IndexOf(TreeNode) <> -1 Then
                _treeview.RaiseNeedsRemoval(_treenode, TreeNode)
            End If

        End If
    End Sub

    ' ADD CHANGES


    Protected Overridable Sub _add_supply_to_container(supply As CircuitOM, u As UInteger)
        _supplies.Q(u, supply)
    End Sub
    Protected Sub _add_supply(supply As CircuitOM, u As UInteger)
        _check_undo()
        Dim _supp_layout = CType(supply, GroupOM)
        Dim _phase = supply.Phase

        Dim _change_supply = CType(supply, LayoutOM).Copying
        ' Orientation is matched only for single sources, and not while this board is copying.
        If TypeOf supply Is SingleSourceOM And Not Copying Then _make_orientation_same(supply, False, False)
        ' No resizing while the supply is copying.
        If Not _change_supply Then _handle_resizing(supply, u)
        _add_supply_to_container(supply, u)


        _add_supply_figure_to_group(supply)
    End Sub

    Protected Sub _shift_down_supplies_indices(u As UInteger)
        _check_undo()
        ' S-or-T boards shift indices by ways; other phases use a plain array shift.
        If [Phase] = Elements.Phase.PhaseSOrT Then
            Arrays._shift_ways_down(_supplies_indices, _supplies_indices.Length, u)
        Else
            Arrays._shift_array_down(_supplies_indices, _supplies_indices.Length, u)
        End If

    End Sub
    Protected Sub _remove_supply_from_root_container(_supply As CircuitOM)
        If TypeOf _supply Is SingleSourceOM Then
            Dim _root = _obtain_root_container()
            Dim _ind = _root.List.IndexOf(_supply)
            ' Removed only if the root container lists it; this path always calls
            ' _obtain_root_container and expects a result.
            If Not _ind = -1 Then _root._RemoveNoLayout(_supply, True)

        End If

    End Sub


    Protected Sub _delete_conductor_from_supply(u As UInteger)
        Source.DeleteConductor(u)

    End Sub


    Protected Sub _handle_supply_switchboard(_supply As CircuitOM, u As UInteger)
        Dim _supply_swb = TryCast(_supply, SwitchBoardOM)
        ' Only supplies that are switchboards are told about the removal.
        If _supply_swb IsNot Nothing Then _supply_swb._switchboard_removed_handler(u, Me)
    End Sub


End Class
End Namespace
