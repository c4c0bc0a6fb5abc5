' Redraws conductors, toggles the untethered state, installs power supplies into a switchboard and
' removes automatic spare nodes. Full redraws prepare paddings, draw this board, then its left and
' right neighbours; the restricted redraw draws each supply into the switchboard at the same
' index, so _supplies and _switchboards are index-aligned. InstallPowerSupply runs the full
' activation sequence for the first supply and _grow_supply_catalogue for later ones. Both paths
' run while redraws above are suspended by a Guid token, and Algo._possition_locked is cleared,
' then set again at the end.
Imports ElectricalCommand
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Groups
Imports PelmeRa.Layouts
Imports PelmeRa.Primitives
Imports PelmeRa.Primitives.HVTransformerOM
Imports PelmeRa.figures
Imports PelmeRa.VDFTypes

Namespace Layouts

    
    Partial Public Class SourceToSupply(Of SourceType As {New,
                                         Class, FeederOM}, ContainerType As {New, BasicContainer(Of CircuitOM)})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM, Runtime.Serialization.ISerializable

#Region "Members"
        ''' <summary>
        ''' Returns early when there are no triplets or the padding would not change. It then picks
        ''' the layout to pad: the upstream db when the layout manager is an extension acting as
        ''' one, otherwise the layout manager itself. It then hands the triplets to the LayoutEngine
        ''' specialization that matches that layout's orientation.
        ''' </summary>
        Public Sub _handle_drawing_of_conductors_coupled_arrangement() Implements Primitives.SwitchBoardOM._handle_drawing_of_conductors_coupled_arrangement
            _check_undo()
            Dim triplets As List(Of Algo.Triplet)
            triplets = _obtain_pairs()
            If triplets.Count > 0 Then
                If Not _check_that_padding_should_not_change(triplets) Then
                    Dim _effective_supply As LayoutOM = LayoutManager
                    Dim _ext As ExtensionBoardOM = TryCast(LayoutManager, ExtensionBoardOM)
                    Dim _dummy_db As Object = Nothing
                    Dim _dummy_int As Object = Nothing
                    Dim _dummy_side As Object = Nothing

                    If _ext IsNot Nothing Then

                        ' An extension that is not acting as one is treated like any other layout
                        ' manager, so its side comes from LayoutManagerFromIndex.
                        If CType(_ext, LayoutOM)._acting_extension Then

                            _effective_supply = _ext._obtain_upstream_db()
                            _ext._upstream_index(_dummy_db, _dummy_int, _dummy_side)
                        Else
                            _dummy_side = _effective_supply._side(LayoutManagerFromIndex)
                        End If
                    ElseIf _effective_supply IsNot Nothing Then
                        _dummy_side = _effective_supply._side(LayoutManagerFromIndex)
                    End If
                    If _effective_supply IsNot Nothing Then
                        Dim _orientation As Type
                        ' The effective supply's orientation for the resolved side is used only
                        ' when managed conductors apply; otherwise this board's own Orientation2
                        ' decides.
                        If CType(
                            (_effective_supply IsNot Nothing AndAlso _condition_for_managed_conductors()), Boolean) _
                            Then
                            _orientation = _effective_supply.Orientation(_dummy_side).GetType()
                        Else
                            _orientation = Orientation2.GetType()
                        End If
                        ' Bottom and Top pair with the Horizontal axis, Left and Right with
                        ' Vertical. Each call passes the effective supply's position, switchboard
                        ' spacing and module spacing, with FeederSide.One. Any other orientation
                        ' type leaves the paddings untouched.
                        If _orientation = GetType(Algo.Bottom) Then
                            Algo.LayoutEngine(Of Algo.Bottom, Algo.Horizontal)._prepare_switchboards_conductor_paddings(
                                _effective_supply, triplets, _effective_supply.PositionX, _effective_supply.PositionY,
                                _effective_supply.SwitchboardspX,
                                _effective_supply.SwitchboardspY, _effective_supply.ModulespX,
                                _effective_supply.ModulespY, FeederSide.One)
                            Return
                        ElseIf _orientation = GetType(Algo.Top) Then
                            Algo.LayoutEngine(Of Algo.Top, Algo.Horizontal)._prepare_switchboards_conductor_paddings(
                                _effective_supply, triplets, _effective_supply.PositionX, _effective_supply.PositionY,
                                _effective_supply.SwitchboardspX,
                                _effective_supply.SwitchboardspY, _effective_supply.ModulespX,
                                _effective_supply.ModulespY, FeederSide.One)
                            Return
                        ElseIf _orientation = GetType(Algo.Left) Then
                            Algo.LayoutEngine(Of Algo.Left, Algo.Vertical)._prepare_switchboards_conductor_paddings(
                                _effective_supply, triplets, _effective_supply.PositionX, _effective_supply.PositionY,
                                _effective_supply.SwitchboardspX,
                                _effective_supply.SwitchboardspY, _effective_supply.ModulespX,
                                _effective_supply.ModulespY, FeederSide.One)
                            Return
                        ElseIf _orientation = GetType(Algo.Right) Then
                            Algo.LayoutEngine(Of Algo.Right, Algo.Vertical)._prepare_switchboards_conductor_paddings(
                                _effective_supply, triplets, _effective_supply.PositionX, _effective_supply.PositionY,
                                _effective_supply.SwitchboardspX,
                                _effective_supply.SwitchboardspY, _effective_supply.ModulespX,
                                _effective_supply.ModulespY, FeederSide.One)
                        End If
                    End If
                End If
            End If
        End Sub
        Protected Shared Sub _do_nothing()

        End Sub
        ''' <summary>
        ''' The pre-operation delegate runs before the base behaviour and must be assigned, since
        ''' Invoke on Nothing throws NullReferenceException.
        ''' </summary>
        Public Overrides Sub RaiseDrawConductorForMovement() Implements Primitives.CircuitOM.RaiseDrawConductorForMovement
            _raise_draw_conductor_for_movement_preop.Invoke()
            MyBase.RaiseDrawConductorForMovement()
        End Sub

        ''' <summary>
        ''' Paddings are prepared first so the drawing of this board and of both neighbours uses the
        ''' updated values.
        ''' </summary>
        Public Overrides Sub _RaiseDrawConductor()
            _prepare_conductor_paddings()
            RaiseDrawConductorForSelf()
            _raise_draw_conductor_from_left(False)
            _raise_draw_conductor_from_right(False)
        End Sub
        ''' <summary>
        ''' _drawing_conductor blocks re-entry while the loop runs. skiped keeps its default True
        ''' unless at least one supply actually draws its conductor groups, so callers can tell
        ''' whether anything was drawn.
        ''' </summary>
        Public Sub _RaiseDrawConductorRestrictedForSelf(Optional ByRef skiped As Boolean = True)
            If Not _drawing_conductor AndAlso _condition_to_raise_draw_conductor() Then
                _drawing_conductor = True
                Dim _dbs = _obtain_root_container._get_displaced_dbs()
                Dim _active As LayoutOM
                For _ind As Integer = 0 To _supplies.Length - 1
                    _active = _supplies(_ind)
                    ' A supply is drawn only if it is present, not displaced under the root
                    ' container, not a managed pair at its index, not being disposed and not
                    ' hidden by presentation mode. It must also not be a SingleSourceOM and must
                    ' sit on the same layer object as this board.
                    If _active IsNot Nothing AndAlso Not _dbs.Contains(_active) AndAlso _
                        Not _is_managed_pair(
                            _active, _ind) AndAlso
                             Not _active.BegunDispose AndAlso
                            Not _condition_not_to_draw_conductor_for_presentation_mode(_active) AndAlso
                            (TypeOf _active Is SingleSourceOM = False And CObj(_active.Layer(False)) Is CObj(
                                                                                                        Layer(False
                                                                                                        ))) Then

                        _check_undo()

                        If Not _active.BegunDispose Then
                            skiped = False
                            ' The switchboard is taken from _switchboards at the same index as the
                            ' supply.
                            _active.DrawConductorGroups(_switchboards(_ind))
                        End If
                    End If
                Next
                _drawing_conductor = False
            End If
        End Sub
        ''' <summary>
        ''' Drawing this board is skipped during movement or when displacement redrawing is
        ''' disabled, but both neighbours are still redrawn.
        ''' </summary>
        Public Sub _RaiseDrawConductorRestricted() Implements Primitives.SwitchBoardOM._RaiseDrawConductorRestricted
            Dim _skipped As Boolean = True
            If Not Movement AndAlso Not DisableConductorsRedrawingForDisplacement Then
                _RaiseDrawConductorRestrictedForSelf(_skipped)
            End If
            _raise_draw_conductor_from_left(False)
            _raise_draw_conductor_from_right(False)
        End Sub

        ''' <summary>
        ''' The getter reads the base value. The setter pushes the value to every switchboard group,
        ''' to this board only when it is coupled, and then runs _post_untether.
        ''' </summary>
        Protected Property UntetheredForSelf() As Boolean
            Get
                Return MyBase.Untethered
            End Get
            Set(ByVal value As Boolean)
                _check_undo()
                For Each _sub As GroupOM In _switchboards
                    _sub.UntetheredInternal = value
                Next
                If IsCoupled() Then
                    UntetheredInternal = value
                End If
                _post_untether(value)
            End Set
        End Property
        ''' <summary>
        ''' Private forwarders that pass both arguments unchanged to the left and right untether
        ''' routines.
        ''' </summary>
        Private Sub SwitchBoardOM_untethered_from_left(_value As Boolean, Optional _inclusive As Boolean = False)
            Me._untethered_from_left(_value, _inclusive)
        End Sub
        Private Sub SwitchBoardOM_untethered_from_right(_value As Boolean, Optional _inclusive As Boolean = False)
            Me._untethered_from_right(_value, _inclusive)
        End Sub
        ''' <summary>
        ''' When this object is its own active switchboard, the value spreads both ways, with the
        ''' left pass inclusive and the right pass not. Otherwise only this board's internal flag
        ''' changes.
        ''' </summary>
        Public Overrides Property Untethered() As Boolean
            Get
                Return MyBase.Untethered
            End Get
            Set(ByVal value As Boolean)
                _check_undo()
                If CObj(Me._retrieve_active_switchboard()) Is CObj(Me) Then
                    Me._untethered_from_left(value, True)
                    Me._untethered_from_right(value, False)
                Else
                    UntetheredInternal = value
                End If
            End Set
        End Property
#End Region

#Region "Installation Power Supply"
        ''' <summary>
        ''' Both the early path and the catalogue path end in the layout manager check and padding
        ''' adjustment before redraws above are re-enabled with the same token. The post-operation
        ''' step runs last.
        ''' </summary>
        Public Sub InstallPowerSupply(supply As CircuitOM, root_container As RootContainer,
                                                          Optional ByVal _from_index As Object = Nothing,
                                                          Optional ByVal _to_index As Object = Nothing) Implements SwitchBoardOM.InstallPowerSupply
            Algo._possition_locked = False
            _check_undo()
            Dim index As Integer
            Dim _sp As Guid = DisableRaiseDrawConductorAbove()
            With supply.Phase
            End With
            Dim _lp As LayoutOM = supply
            ' Without _to_index, the first index available for this Phase is taken. If none is
            ' available, the For loop leaves index equal to _supplies.Length, e.g. 3 for three
            ' slots.
            If _to_index IsNot Nothing Then
                index = _to_index
            Else
                For index = 0 To _supplies.Length - 1
                    If _supplies._available_index(index, Phase) Then
                        Exit For
                    End If
                Next
            End If
            ' With no active supply yet, this supply becomes active. Its switchboard slot is
            ' assigned, and its layout is disabled while it is activated, registered, prepared and
            ' closed at the index. The same token then re-enables it.
            If Me._active_supply._val Is Nothing Then
                Me._switchboards.Q(index, Me)
                _set_switchboard_for_supply(supply, Me)
                Dim _id As Guid = _lp.DisableLayout()
                Me._make_active_supply(supply, index)
                Me._activate_supply(supply, _from_index, index, root_container)
                Me._set_from_index(index, _from_index)
                Me._add_supply(supply, index)
                Me._add_to_supply_sbs(_lp, index, _from_index)
                Me._device_preparations(supply, index, _from_index, False)
                Me._internal_make_closed(index)
                Me._add_figures_supplies()
                Me._replace_supplies(True, False)
                _lp.EnableLayout(_id)
            Else
                Dim _root As RootContainer = _obtain_root_container()
                ' A single source is registered with the root container without layout, only when
                ' the root is not copying and the supply is not already in root_container.List, so
                ' a repeated install adds no duplicate.
                If TypeOf (supply) Is SingleSourceOM AndAlso _root IsNot Nothing AndAlso _root._copying_db = False Then

                    If root_container.List.IndexOf(supply) = -1 Then
                        root_container._AddSingleSourceNoLayout(supply)
                    End If

                End If
                Me._grow_supply_catalogue(supply, index, _from_index)
            End If
            Me._check_layout_manager(_lp, _from_index, index)
            Me._layout_manager_padding_adjustment_internal()
            EnableRaiseDrawConductorAbove(_sp)
            Me._install_power_supply_post_op(supply, index)
            Algo._possition_locked = True
        End Sub
        ''' <summary>
        ''' Only single sources have their conductor at the given index deleted from Source.
        ''' </summary>
        Protected Sub _delete_conductors_if_needed(_supply As CircuitOM, _index As UInteger)
            If TypeOf (_supply) Is SingleSourceOM Then
                _check_undo()
                Source.DeleteConductor(_index)
            End If
        End Sub
        ''' <summary>
        ''' After regrowing, connections on FeederSide.Two are reset from the supply's phase. An
        ''' inverter distribution board uses Phase.CUSTOM instead.
        ''' </summary>
        Protected Sub _prepare_db_figure_for_supply(supply As CircuitOM, u As UInteger)
            Regrow()
            If supply.TreeNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db AndAlso CType(supply.TreeNode, DistributionBoard).
                                                                                                    IsInverter Then
                _reset_connections_from_phase(u, ElectricalOMCommon.Elements.Phase.CUSTOM, FeederSide.Two)
            Else
                _reset_connections_from_phase(u, supply.Phase, FeederSide.Two)
            End If
        End Sub
        ''' <summary>
        ''' The active supply's switch is forced closed. With no active supply (index -1) but at
        ''' least one supply, switch 0 is forced closed only if it is not found opened. For example,
        ''' two supplies and a closed switch 0 leave switch 0 closed.
        ''' </summary>
        Public Sub _check_if_need_switch()
            If _active_supply_index._val <> -1 Then
                Internal._force_make_closed(_active_supply_index._val)
            ElseIf Supplies.Count > 0 AndAlso Not Internal._find_switch_opened(0) Then
                Internal._force_make_closed(0)
            End If
        End Sub
        ''' <summary>
        ''' Adds a further supply beside the active one: the new switch is left open, so the
        ''' existing active supply keeps feeding. RootContainer.UnderAddingSupplyGlobal stays True
        ''' for the whole sequence, and the supply's given node is cleared at the end.
        ''' </summary>
        Protected Sub _grow_supply_catalogue(supply As CircuitOM, index As UInteger,
                                                         _from_index As Object)
            _check_undo()
            _obtain_root_container()?._give_template_for_new_supply(Me, supply)
            _check_if_need_switch()
            RootContainer.UnderAddingSupplyGlobal = True
            Dim _lp As LayoutOM = supply
            ' A supply from another document is moved to this one through its GroupOM Source, so
            ' the supply must be a GroupOM here or the cast throws.
            If supply.Document IsNot Document Then
                CType(supply, GroupOM).Source.Document = Document
            End If
            Me._add_supply(supply, index)
            Me._create_switchboard_for_supply(supply, index)
            Me._add_to_supply_sbs(_lp, index, _from_index)
            Me._set_from_index(index, _from_index)
            Me._prepare_db_figure_for_supply(supply, index)
            Me._device_preparations(supply, index, _from_index, True)
            Me._internal_make_open(index, False)
            Me._make_supply_nodes_occupied(index)
            _lp._padding_adjustment_handler()
            Me._replace_supplies(True, False)
            ' Page handling is skipped while an auto import is running.
            If Not GlobalData._flag_under_auto_import Then
                _HandlePage(False)
            End If

            Me._have_placement()
            RootContainer.UnderAddingSupplyGlobal = False
            supply.given_node_for_create_switchboard_for_supply = Nothing
        End Sub
#End Region


        ''' <summary>
        ''' Auto spare nodes are collected first and removed in a second pass, because removing them
        ''' inside For Each over TreeNode.Nodes would change the collection being enumerated. For
        ''' each one, the owning switchboard's AutoSpareNode reference is cleared and its
        ''' auto_node_way is reset to 0.
        ''' </summary>
        Public Sub ClearAutoSpareNodes() Implements Primitives.SwitchBoardOM.ClearAutoSpareNodes
            Dim _to_remove As New List(Of Tree.TreeNode)
            Dim _tree As TreeViewEx
            Dim _skip As Boolean
            Dim _node As Tree.TreeNode
            For Each _node In TreeNode.Nodes
                If TypeOf _node Is ElectricalOMCommon.spare AndAlso CType(_node, ElectricalOMCommon.spare)._auto_node Then
                    CType(CType(_node, ElectricalOMCommon.spare).Switchboard, SwitchBoardOM).AutoSpareNode = Nothing
                    CType(CType(_node, ElectricalOMCommon.spare).Switchboard.TreeNode, element).auto_node_way = 0
                    _to_remove.Add(_node)
                End If
            Next
            _tree = Nothing
            For Each _item As Tree.TreeNode In _to_remove
                ' The tree and its SkipTreeSelectEvent value are captured once, from the first
                ' node still attached to a tree. Selection events stay suppressed during removal,
                ' and the saved value is restored afterwards.
                If _item.TreeView IsNot Nothing AndAlso _tree Is Nothing Then
                    _tree = CType(_item.TreeView, TreeViewEx)
                    _skip = _tree.SkipTreeSelectEvent
                    _tree.SkipTreeSelectEvent = True
                End If
                _item.Remove()
            Next
            If _tree IsNot Nothing Then
                _tree.SkipTreeSelectEvent = _skip
            End If
        End Sub
    End Class
End Namespace
