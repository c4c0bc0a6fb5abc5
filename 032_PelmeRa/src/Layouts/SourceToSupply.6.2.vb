Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Geometry
Imports MiviTro.Professional.ComponentOthers
Imports MiviTro.Professional.dSectionPool
Imports PelmeRa.FigureOM
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports System.Windows.Forms
Imports MiviTro.Actions
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render
Imports MiviTro.Professional.Constants
Imports MiviTro.Generics
Imports ElectricalOMCommon.bars
Imports PelmeRa.VDFTypes

Namespace Layouts
    <Serializable>
    Partial Public Class SourceToSupply(Of SourceType As {Class, New, FeederOM},
                                           ContainerType As {New, BasicContainer(Of CircuitOM)})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM

#Region "install power supply"
        Public Sub InstallPowerSupply(supply As CircuitOM, root_container As RootContainer, Optional _from_index As Object = Nothing, Optional _to_index As Object = Nothing)

            ' Position stays unlocked for the whole install and is locked again only after the
            ' post operation.
            Algo._possition_locked = False
            _check_undo()
            Dim _supply_index As Integer
            Dim guid_1 = DisableRaiseDrawConductorAbove()

            Dim _ph As Phase = supply.Phase
            Dim layoutsupply = CType(supply, LayoutOM)
            ' Without an explicit index, the first slot free for this board's phase is taken. If
            ' none is free, the loop leaves the index at _supplies.Length.
            If _to_index IsNot Nothing Then
                _supply_index = _to_index
            Else
                For _supply_index = 0 To _supplies.Length - 1
                    If _supplies._available_index(_supply_index, Phase) Then
                        Exit For
                    End If
                Next
            End If
            ' The first supply becomes the active one and is closed. Any later supply goes through
            ' _grow_supply_catalogue and is left open.
            If _active_supply._val Is Nothing Then
                _switchboards.Q(_supply_index, Me)
                _set_switchboard_for_supply(supply, Me)
                ' Layout is suspended while the slot is filled and is re-enabled with the same
                ' guid.
                Dim guid = layoutsupply.DisableLayout
                _make_active_supply(supply, _supply_index)
                _activate_supply(layoutsupply, _from_index, _supply_index, root_container)
                _set_from_index(_supply_index, _from_index)
                _add_supply(supply, _supply_index)
                _add_to_supply_sbs(layoutsupply, _supply_index, _from_index)
                _device_preparations(supply, _supply_index, _from_index, False)
                _internal_make_closed(_supply_index)
                _add_figures_supplies()
                _replace_supplies(True)

                layoutsupply.EnableLayout(guid)
            Else
                Dim supply_root_container As RootContainer = _obtain_root_container()

                If TypeOf supply Is SingleSourceOM AndAlso supply_root_container IsNot Nothing AndAlso Not supply_root_container._copying_db Then
                    ' The list is checked first so the supply is never added to the root container
                    ' twice.
                    If root_container.List.IndexOf(supply) = -1 Then
                        root_container._AddSingleSourceNoLayout(supply)
                    End If
                End If
                _grow_supply_catalogue(supply, _supply_index, _from_index)
            End If
            _check_layout_manager(supply, _from_index, _supply_index)
            _layout_manager_padding_adjustment_internal()
            EnableRaiseDrawConductorAbove(guid_1)
            _install_power_supply_post_op(supply, _supply_index)
            Algo._possition_locked = True
        End Sub
        ''' <summary>
        ''' The index is passed as _to_index, so the free-slot search is skipped.
        ''' </summary>
        Public Sub InstallPowerSupplyAt(supply As CircuitOM, index As UInt32, root_container As RootContainer, Optional _from_index As Object = Nothing)
            _check_undo()
            InstallPowerSupply(supply, root_container, _from_index, index)
        End Sub
        Protected Sub _check_layout_manager_internal(supply As LayoutOM, index As UInt32, _supply_index As UInt32)
            _check_undo()
            _make_layout_manager(supply, index, _supply_index)
            _layout_manager._val._padding_adjustment_handler()
        End Sub
        ''' <summary>
        ''' A manager is created only when none exists. True means one was created just now.
        ''' </summary>
        Public Function _check_layout_manager() As Boolean
            Dim _supply_index As Integer
            If LayoutManager Is Nothing Then
                Dim supply = _first_available_supply(_supply_index)

                If supply Is Nothing Then
                    Return False
                End If
                _check_layout_manager_internal(supply, _supplies_indices(_supply_index), _supply_index)
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Unlike _check_layout_manager, this creates a manager even if one already exists, and it
        ''' marks the board as not central.
        ''' </summary>
        Function _force_layout_manager_for_coupling() As Boolean
            _making_not_central = True
            Dim _supply_index As Integer
            Dim supply = _first_available_supply(_supply_index)

            If supply Is Nothing Then
                Return False
            End If
            _check_layout_manager_internal(supply, _supplies_indices(_supply_index), _supply_index)
            Return True
        End Function
        Protected Function _check_layout_manager(supply As LayoutOM, index As UInt32, _supply_index As UInt32) As Boolean
            If LayoutManager Is Nothing Then
                _check_layout_manager_internal(supply, index, _supply_index)
                Return True
            End If
            Return False
        End Function

        Protected Sub _delete_conductors_if_needed(_supply As CircuitOM, _index As UInt32)
            ' Conductors are deleted only for single sources.
            If TypeOf (_supply) Is SingleSourceOM Then
                _check_undo()
                Source.DeleteConductor(_index)
            End If
        End Sub
        Protected Sub _set_from_index(index As UInt32, from_index As Object)
            _check_undo()
            Me._supplies_indices(index) = from_index
        End Sub


        Protected Sub _prepare_db_figure_for_supply(supply As CircuitOM, u As UInt32)

            ' The board is regrown before connections on side Two are reset from the supply's
            ' phase.
            Me.Regrow()
            Me._reset_connections_from_phase(u, supply.Phase, FeederSide.Two)
        End Sub
        ''' <summary>
        ''' Before a new supply is added, the current active supply, or slot 0 if none is active
        ''' (-1), is forced closed. The new one is then opened, so exactly one stays closed.
        ''' </summary>
        Sub _check_if_need_switch()
            If Not _active_supply_index._val = -1 Then
                Internal._force_make_closed(_active_supply_index._val)
            Else
                If Supplies.Count > 0 Then
                    Internal._force_make_closed(0)
                End If
            End If
        End Sub
        Protected Sub _grow_supply_catalogue(supply As CircuitOM, index As UInt32, _from_index As Object)



            _check_undo()
            _check_if_need_switch()
            Dim layoutsupply = CType(supply, LayoutOM)
            ' The supply's document is aligned before _add_supply, so its figure is added into
            ' this board's document.
            If Not supply.Document Is Document Then
                CType(supply, GroupOM).Source.Document = Document

            End If

            _add_supply(supply, index)

            _create_switchboard_for_supply(supply, index)
            _add_to_supply_sbs(layoutsupply, index, _from_index)
            _set_from_index(index, _from_index)
            _prepare_db_figure_for_supply(supply, index)
            _device_preparations(supply, index, _from_index, True)
            _internal_make_open(index)
            _make_supply_nodes_occupied(index)
            layoutsupply._padding_adjustment_handler()
            _replace_supplies(True)
            ' Page handling is skipped during auto import.
            If Not GlobalData._flag_under_auto_import Then
                _HandlePage()
            End If
            _have_placement()
        End Sub

#End Region

#Region "spare node for switchboard"

        Private _autoSpare As ElectricalOMCommon.Tree.TreeNode
        Public Property AutoSpareNode As ElectricalOMCommon.Tree.TreeNode Implements SwitchBoardOM.AutoSpareNode
            Get
                Return _autoSpare
            End Get
            Set(value As ElectricalOMCommon.Tree.TreeNode)
                _autoSpare = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the first switchboard's spare that is attached to a tree view, otherwise this
        ''' board's own spare, which may be Nothing or detached.
        ''' </summary>
        Public Function getAutoSpareNodeFromAll() As ElectricalOMCommon.Tree.TreeNode

            For Each sb In Switchboards
                Dim swt = CType(sb, SwitchBoardOM)
                If swt.AutoSpareNode IsNot Nothing Then
                    If swt.AutoSpareNode.TreeView IsNot Nothing Then
                        Return swt.AutoSpareNode
                    End If
                End If
            Next
            Return _autoSpare
        End Function
        Sub ClearAutoSpareNodes()
            ' Nodes are collected first and removed afterwards, because removing while enumerating
            ' TreeNode.Nodes would change the collection mid-loop.
            Dim _auto_nodes As New List(Of ElectricalOMCommon.Tree.TreeNode)


            For Each n As ElectricalOMCommon.Tree.TreeNode In TreeNode.Nodes
                If TypeOf n Is spare Then
                    If CType(n, spare)._auto_node = True Then
                        CType(CType(n, spare).Switchboard, SwitchBoardOM).AutoSpareNode = Nothing
                        ' The owning switchboard's way is reset to 0 together with its spare
                        ' reference.
                        CType(CType(n, spare).Switchboard.TreeNode, element).auto_node_way = 0
                        _auto_nodes.Add(n)
                    End If
                End If
            Next
            Dim tv As TreeViewEx = Nothing
            Dim skip As Boolean
            For Each D In _auto_nodes
                If D.TreeView IsNot Nothing Then
                    ' Select events are silenced on the first tree view found and restored to
                    ' their prior value after all removals.
                    If tv Is Nothing Then
                        tv = D.TreeView
                        skip = tv.SkipTreeSelectEvent
                        tv.SkipTreeSelectEvent = True
                    End If
                End If
                D.Remove()
            Next
            If tv IsNot Nothing Then
                tv.SkipTreeSelectEvent = skip
            End If
        End Sub
        Sub SetSpareAutonodes()
            ' Earlier auto spares are removed first, so repeated calls do not stack duplicates.
            ClearAutoSpareNodes()

            Dim n As Double = 0
            Dim sumup As Double
            ' A spare is made only for a switchboard whose tree node exists but is not attached to
            ' a tree view.
            For Each D In _position_information(True)
                Dim sb = D._circuit

                If TypeOf sb Is SwitchBoardOM AndAlso sb IsNot Nothing AndAlso sb.TreeNode IsNot Nothing AndAlso sb.TreeNode.TreeView Is Nothing Then

                    Dim ns As New spare
                    ns._watt = 0
                    ns.type = CType(sb.TreeNode, element).type
                    ns.__color = CType(sb.TreeNode, element).Color
                    ns._DC = CType(sb.TreeNode, element).DC
                    Dim phases As String = ""
                    ' The colour picks the phase label: Sienna is L1, Black is L2, Gray is L3 and
                    ' White lists all three.
                    If ns.Color = Color.Sienna Then
                        ns.ImageIndex = 27
                        ns.SelectedImageIndex = 27
                        phases = element.PhaseLabelL1(ns)
                    ElseIf ns.Color = Color.Black Then
                        ns.ImageIndex = 28
                        ns.SelectedImageIndex = 28
                        phases = element.PhaseLabelL2(ns)
                    ElseIf ns.Color = Color.Gray Then
                        ns.ImageIndex = 29
                        ns.SelectedImageIndex = 29
                        phases = element.PhaseLabelL3(ns)
                    ElseIf ns.Color = Color.White Then
                        ns.ImageIndex = 30
                        ns.SelectedImageIndex = 30
                        phases = element.PhaseLabelL1(ns) &
                            "," & element.PhaseLabelL2(ns) &
                            "," & element.PhaseLabelL3(ns)
                    End If
                    ns.ImageIndex = sb.TreeNode.ImageIndex
                    ns.SelectedImageIndex = sb.TreeNode.SelectedImageIndex
                    ns.OccupiedBySwitchboard = True
                    ns.Switchboard = sb
                    ns.ForeColor = Color.Gray
                    ns._auto_node = True
                    ns._PlanPrefix = CType(sb.TreeNode, element)._PlanPrefix
                    ns._Description = CType(sb.TreeNode, element)._Description
                    Dim n_cross As Integer

                    If GlobalData.SwitchBoardWaysASDB AndAlso TreeNode IsNot Nothing AndAlso CType(TreeNode, db).kind = "0" Then
                        sumup += CDbl(CType(sb.TreeNode, element).type) / CDbl(CType(TreeNode, element).type)

                        ' Ceiling of sumup minus 0.1 gives the way number and absorbs float error
                        ' in the fractions. Example: on a type 3 board, three type 1 boards add
                        ' 1/3 each, so sumup is 0.33, 0.67 and 1.0, and all three get way 1. The
                        ' sum 1.0 could come out slightly above 1, and without the 0.1 it would
                        ' round up to 2.
                        n_cross = Math.Ceiling(sumup - 0.1)
                        ' A type 3 board takes a whole way, so sumup is raised to its way number.
                        ' The next board then starts a fresh way: 0.33 + 1 = 1.33 gives way 2, and
                        ' sumup becomes 2.
                        If CType(sb.TreeNode, element).type = 3 Then
                            sumup = n_cross
                        End If
                    Else
                        n_cross = n + 1
                    End If

                    ns.Text = "[" & n_cross & "." & phases & "] " & CType(sb.TreeNode, element).Description

                    CType(sb.TreeNode, element).auto_node_way = n_cross

                    CType(sb, SwitchBoardOM).AutoSpareNode = ns
                    TreeNode.Nodes.Insert(n, ns)
                ElseIf GlobalData.SwitchBoardWaysASDB Then
                    If sb IsNot Nothing Then
                        If sb.TreeNode IsNot Nothing Then
                            If TreeNode IsNot Nothing Then
                                sumup += CDbl(CType(sb.TreeNode, element).type) / CDbl(CType(TreeNode, element).type)
                            End If
                        End If


                    End If
                End If
                ' n counts every non-null board, shown or not. It is both the insert position and,
                ' outside ASDB mode, the way number minus one.
                If sb IsNot Nothing Then
                    n += 1
                End If

            Next
        End Sub

#End Region

#Region "supply side elements handling "

        Protected Function _treenode_for_supply_side_devices() As ElectricalOMCommon.Tree.TreeNode

            ' When this board is not in _switchboards, devices go under the former active
            ' switchboard's node.
            If Not _switchboards.Contains(CType(Me, CircuitOM)) Then
                Return _former_active_switchboard._val.TreeNode
            End If
            Return Me.TreeNode

        End Function
        Protected Sub _supply_side_devices(supply As LayoutOM,
                                            _from_index As Object,
                                            _secondary_supply As Boolean)

            Dim tree_node = CType(TreeNode, element)
            Dim guid_1 = supply.DisableLayout
            ' A secondary supply, or a board with no devices of any kind, only gets RCD and CPD
            ' handling. Otherwise the supply's devices for that index are rebuilt, unless it is
            ' being copied.
            If _secondary_supply Or (Devices Is Nothing AndAlso
                                     ExternalDevices Is Nothing AndAlso
                                     tree_node.DevicesAvailable = False) Then
                Dim Tc = _treenode_for_supply_side_devices()
                supply._handle_rcd(Tc, _from_index)
                supply._handle_cpd(Tc, _from_index)

            Else
                If Not supply.Copying Then
                    CType(supply, ExposedLayoutOM).RemoveAllDevices(supply._internal_index(_from_index), Phase, supply._side(_from_index))
                    supply.InitializeDevices(_from_index, Me)
                    supply._reset_connections_from_index(_from_index)
                End If

            End If

            supply.EnableLayout(guid_1)

        End Sub

        Protected Sub _incomer_devices()
            _check_undo()
            ' The group's layout is suspended too, when there is a group, and restored after the
            ' board's own layout order is set.
            Dim groupguid
            If Not Group Is Nothing Then
                groupguid = Group.DisableLayout
            End If
            Dim layoutguid = DisableLayout()
            ' The incomer conductor is handled only when it is shown, and this runs before
            ' isolator, earth and short-circuit handling.
            If Source.ConductorShown Then

                _incomer_conductor_handler()
            End If

            _IncomerIsolatorHandler()

            _IncomerEarthHandler()

            _IncomerSCHandler()
            _replace_supplies(True)
            If Not Group Is Nothing Then
                Group.EnableLayout(groupguid)
            End If
            EnableLayout(layoutguid)
        End Sub
        ''' <summary>
        ''' An Object argument of Nothing converts to 0 for _from_index.
        ''' </summary>
        Protected Sub _device_preparations(supply As CircuitOM,
                                           ByVal _index As UInt32,
                                           ByVal _from_index As UInt32,
                                           ByVal _secondary_supply As Boolean)

            Dim supply_root_container As RootContainer = _obtain_root_container()


            ' Nothing is prepared while there is no root container or while it is copying the
            ' database.
            If supply_root_container IsNot Nothing AndAlso Not supply_root_container._copying_db Then
                _check_undo()
                Dim _layout_supply As LayoutOM = CType(supply, LayoutOM)
                Dim guid_1 = DisableLayout()
                Dim guid_2 = _layout_supply.DisableLayout()
                _incomer_devices()
                _supply_side_devices(_layout_supply, _from_index, _secondary_supply)
                EnableLayout(guid_1)
                _layout_supply.EnableLayout(guid_2)
            End If

        End Sub
#End Region

#Region "variations in type "

        Public Overrides Sub AddFigure()
            ' Nested calls made while supply figures are being added or removed return at once.
            If _adding_removing_figures Then Exit Sub


            Me._add_figures_supplies()
            MyBase.AddFigure()
        End Sub
        Sub _RemoveFigure()

            _source.RemoveFigure()

        End Sub
        Public Overrides Sub RemoveFigure()
            If _adding_removing_figures Then Exit Sub

            Me._remove_figures_supplies()
            MyBase.RemoveFigure()
        End Sub
        Protected Sub _add_figures_supplies()
            ' Only the active switchboard manages supply figures, and nothing is added while its
            ' active supply is being copied.
            If Not _active_switchboard Then Exit Sub
            If _active_supply._val.Copying Then Exit Sub

            _adding_removing_figures = True
            For i = 0 To _supplies.Length - 1
                Dim supply As SingleSourceOM = TryCast(_supplies(i), SingleSourceOM)
                If Not supply Is Nothing Then
                    supply.AddFigure()
                End If
            Next
            _adding_removing_figures = False
        End Sub
        Protected Sub _remove_figures_supplies()
            If Not _active_switchboard Then Exit Sub
            _adding_removing_figures = True
            For i = 0 To _supplies.Length - 1
                Dim supply As SingleSourceOM = TryCast(_supplies(i), SingleSourceOM)
                ' The active supply's figure is kept. Only the other supplies' figures are
                ' removed.
                If Not supply Is Nothing And Not supply Is Me._active_supply._val Then
                    supply.RemoveFigure()
                End If

            Next
            _adding_removing_figures = False
        End Sub
#End Region

#Region "cumulative"


        Public Overrides ReadOnly Property Cumulative As Algo.Cumulative
            Get
                Return Algo._cumulative(T1)
            End Get
        End Property


#End Region

#Region "document"

        Protected Sub _document_switchboards(_doc As vdDocument)
            For Each sbrd_sb In _switchboards
                Dim sbrd = CType(sbrd_sb, SourceToSupply(Of SourceType, ContainerType))

            Next
        End Sub

        Public Overrides Property Document() As vdDocument
            Get
                Return MyBase.Document
            End Get
            Set(ByVal value As vdDocument)
                ' The guard stops recursion when switchboards or supplies set the document back on
                ' this board.
                If Not _setting_document Then

                    _setting_document = True
                    MyBase.Document = value

                    _document_switchboards(value)
                    _document_supplies(value)
                    _setting_document = False
                End If
            End Set
        End Property
#End Region

#Region "layer"
        ''' <summary>
        ''' Only inactive switchboards take the layer here, including the previous and next ones.
        ''' </summary>
        Protected Sub _make_layer_inactive_switchboards(_layer As vdLayer)

            For i = 0 To _switchboards.Length - 1
                Dim sbrd = CType(_switchboards(i), SourceToSupply(Of SourceType, ContainerType))
                If Not sbrd Is Nothing Then
                    If sbrd._is_active = False Then
                        sbrd._source.Layer = _layer
                    End If
                End If

            Next
            Dim sbrd_1 = CType(_switchboard_next._val, SourceToSupply(Of SourceType, ContainerType))
            If Not sbrd_1 Is Nothing Then
                If sbrd_1._is_active = False Then
                    sbrd_1._source.Layer = _layer
                End If
            End If


            sbrd_1 = CType(_switchboard_previous._val, SourceToSupply(Of SourceType, ContainerType))
            If Not sbrd_1 Is Nothing Then
                If sbrd_1._is_active = False Then
                    sbrd_1._source.Layer = _layer
                End If
            End If
        End Sub
        Public Overrides Property Layer(Optional _post_op As Boolean = False) As vdLayer
            Get
                Return MyBase.Layer(False)
            End Get
            Set(value As vdLayer)
                ' _self_layer guards re-entry, _no_layer blocks any change, and undo is recorded
                ' before the layer is set.
                If Not _self_layer Then
                    If Not _no_layer Then
                        _check_undo_layer()
                        _self_layer = True

                        MyBase.Layer(_post_op) = value

                        _self_layer = False
                    End If
                End If
            End Set
        End Property
        Protected Overrides Function _condition_for_change_of_layer() As Boolean
            Dim root_container = _obtain_root_container()
            Return Not _no_layer AndAlso (root_container Is Nothing OrElse Not root_container._changing_active_supply)
        End Function
        Public Overrides Function _layer_ok() As Boolean
            Dim root_container = _obtain_root_container()
            ' With at most one supply the layer may change even while the active supply is being
            ' switched.
            Return Not _no_layer AndAlso (_supplies.Count <= 1 OrElse
                                          (root_container Is Nothing OrElse
                                           Not root_container._changing_active_supply))
        End Function
        Protected Property _Layer As vdLayer
            Get
                Return Layer(False)
            End Get
            Set(value As vdLayer)
                MyBase.MakeLayer(value)
            End Set
        End Property
        Sub MakeLayerForSelf(layer As vdLayer, _post_op As Boolean)

            MyBase.MakeLayerInternal(layer, _post_op)
            For i = 0 To _supplies.Length - 1
                Dim item = CType(_supplies(i), LayoutOM)
                If Not item Is Nothing Then
                    If TypeOf item Is SingleSourceOM Then
                        CType(item, BaseOM).Layer = layer
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' The walk goes left only, so a coupled board never sends the call back to its right-hand
        ''' neighbour.
        ''' </summary>
        Sub _make_layer_from_left(_layer As vdLayer, _post_op As Boolean, Optional _inclusive As Boolean = True)
            If _inclusive Then
                MakeLayerForSelf(_layer, _post_op)
            End If
            If Not _previous_switchboard._val Is Nothing Then

                _get_active_previous()._make_layer_from_left(_layer, _post_op)

            End If
        End Sub
        Sub _make_layer_from_right(_layer As vdLayer, _post_op As Boolean, Optional _inclusive As Boolean = True)
            If _inclusive Then
                MakeLayerForSelf(_layer, _post_op)
            End If
            If Not _next_switchboard._val Is Nothing Then
                _get_active_next()._make_layer_from_right(_layer, _post_op)
            End If
        End Sub
        ''' <summary>
        ''' This board is left out here, since MakeLayerInternal has already set it.
        ''' </summary>
        Protected Sub _make_layer_coupled_switchboards(_layer As vdLayer, _post_op As Boolean)
            If Not _previous_switchboard._val Is Nothing Then
                _get_active_previous()._make_layer_from_left(_layer, _post_op)
            End If

            If Not _next_switchboard._val Is Nothing Then
                _get_active_next()._make_layer_from_right(_layer, _post_op)
            End If
        End Sub
        Protected Overrides Sub MakeLayerInternal(layer As vdLayer, _post_op As Boolean)
            ' _making_layer stops loops when coupled boards reach this board again.
            If Not _making_layer Then
                _making_layer = True
                MakeLayerForSelf(layer, _post_op)
                _make_layer_inactive_switchboards(layer)
                _make_layer_coupled_switchboards(layer, _post_op)
                _making_layer = False
            End If

        End Sub
#End Region

#Region "document supplies"
        Public Overridable Sub _document_supplies(doc As vdDocument)

            For Each supply As SingleSourceOM In _supplies
                If Not supply Is Nothing Then

                    If TypeOf supply Is SingleSourceOM Then
                        ' The board's phase follows each supply that is not temporarily imported,
                        ' so the last such supply in the list decides it.
                        If Not CType(supply, SingleSourceOM)._tempImportedSource Then
                            Source.Phase = supply.Phase
                        End If

                    End If
                    CType(supply, CircuitOM).Source.Document = doc

                End If
            Next

            ' Supplies of coupled neighbour boards are moved to the same document.
            If SwitchboardPrevious IsNot Nothing Then
                If SwitchboardPrevious.TreeNode IsNot Nothing Then
                    Dim sb = CType(SwitchboardPrevious.TreeNode.Tag, SwitchBoardOM)
                    For Each supply As SingleSourceOM In sb._supplies
                        If supply IsNot Nothing Then
                            supply.Source.Document = doc
                        End If
                    Next
                End If

            End If

            If SwitchboardNext IsNot Nothing Then
                If SwitchboardNext.TreeNode IsNot Nothing Then
                    Dim sb = CType(SwitchboardNext.TreeNode.Tag, SwitchBoardOM)
                    For Each supply As SingleSourceOM In sb._supplies
                        If supply IsNot Nothing Then
                            supply.Source.Document = doc
                        End If
                    Next
                End If

            End If

        End Sub
#End Region

#Region "remove add to supply sbs "
        Protected Sub _add_to_supply_sbs(supply As LayoutOM, _index As Integer, _from_index As UInt32)


            supply._add_to_supply_sbs(_from_index, _switchboards(_index))
        End Sub
        Protected Sub _remove_to_supply_sbs(supply As GroupOM, _from_index As UInt32)


            supply._remove_to_supply_sbs(_from_index)
        End Sub
        Protected Sub _remove_to_all_supply_sbs()
            For i = 0 To _supplies.Length - 1

                Dim supply = CType(_supplies(i), LayoutOM)
                If Not supply Is Nothing Then
                    supply._remove_to_supply_sbs(_supplies_indices(i))
                End If

            Next
        End Sub
        Protected Sub _remove_to_supply_nodes(supply As GroupOM)
            Dim layout As ElectricalOMCommon.Tree.TreeView = _obtain_tree_view()
            Dim base = CType(supply, CircuitOM)
            If layout IsNot Nothing Then
                Dim supply_node = base.TreeNode
                ' Removal is raised only if this board's node sits directly under the supply's
                ' node.
                If Not supply_node.Nodes.IndexOf(TreeNode) = -1 Then
                    layout.RaiseNeedsRemoval(supply_node, TreeNode)
                End If
            End If
        End Sub
#End Region

#Region "supply management "
        Protected Overridable Sub _add_supply_to_container(supply As CircuitOM, u As UInt32)
            _supplies.Q(u, supply)
        End Sub
        Protected Sub _add_supply(supply As CircuitOM, u As UInt32)
            _check_undo()
            Dim supply_group = CType(supply, GroupOM)
            Dim _ph As Phase = supply.Phase
            Dim _copying As Boolean = CType(supply, LayoutOM).Copying
            ' Orientation is matched only for a single source when this board itself is not
            ' copying. Resizing is skipped when the supply is copying.
            If TypeOf supply Is SingleSourceOM And Not Copying Then
                Me._make_orientation_same(supply)
            End If
            If Not _copying Then
                Me._handle_resizing(supply, u)

            End If
            _add_supply_to_container(supply, u)

            Me._add_supply_figure_to_group(supply)
        End Sub

        Protected Sub _shift_down_supplies_indices(u As UInt32)
            _check_undo()
            ' Three-phase boards shift whole ways. Other boards shift single entries.
            If Not Phase = Phase.ThreePhase Then
                _shift_array_down(_supplies_indices, _supplies_indices.Length, u)
            Else
                _shift_ways_down(_supplies_indices, _supplies_indices.Length, u)
            End If

        End Sub

#End Region

    End Class


End Namespace
