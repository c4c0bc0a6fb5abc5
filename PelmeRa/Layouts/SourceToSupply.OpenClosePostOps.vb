' Runs the steps around an open/close change of a switchboard's supply: a pre-op that detaches
' this board and hands its state to a floating switchboard, and a post-op that rebuilds figures,
' layout and flags on that switchboard. The pre-op disables layout and returns a guid through its
' ByRef parameter, and the post-op needs that same guid to re-enable layout, so the two must run
' in that order. Both set or clear _changing_supply, which _ReorientateDependent reads to skip
' reorientation while a change is under way. The other members mark bus bar sections, copy
' paddings, reset supply data and build a layout manager.
Imports ElectricalOMCommon
Imports PelmeRa.Groups
Imports PelmeRa.Layouts
Imports PelmeRa.Primitives
Imports PelmeRa.Symbols.Connectors
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry
Imports MiviTro.Serialize
Imports System.Runtime.Serialization

Namespace Layouts
    
    Partial Public Class SourceToSupply(Of SourceType As {Class, Primitives.FeederOM, New}, ContainerType As {Groups.BasicContainer(Of Primitives.CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements Primitives.SwitchBoardOM, ISerializable
#Region "Overriden to do after the make_closed"
        ''' <summary>
        ''' Finishes the change on the switchboard returned by the pre-op. Elements and paddings are
        ''' moved before extensions and the figure are rebuilt, and layout is re-enabled with the
        ''' guid from _open_close_pre_op before the changing flags drop back to False.
        ''' </summary>
        Public Sub _make_closed_post_op(ByVal _switchboard As SourceToSupply(Of SourceType, ContainerType),
                               ByVal _supply As LayoutOM,
                               ByVal _from_index As Integer,
                               ByVal _root_container As RootContainer,
                               ByVal _guid As Guid)
            _check_undo()
            MoveElements(_switchboard)

            _clear_conductor_paddings(_switchboard)
            _switchboard._fill_extensions_container()
            _switchboard.AddFigure()
            _root_container.EnableLayout(_guid)
            _changing_supply = False
            _switchboard.ChangingSupply = False
            _switchboard._add_group_coord_below(Nothing)
            ' If the root container still holds this board, its layer item is rebuilt for the new
            ' switchboard. The supply then collapses the container at _from_index unless the index
            ' is -1, which skips the collapse.
            If CBool(_root_container._contains_key(Me)) Then

                _root_container._recreate_layers_item(Me, _switchboard)
                If _from_index <> -1 Then
                    _supply.CollapseContainer(_from_index)
                End If
            Else 'NOT CONTAINS
                ' Otherwise the central switchboard is refreshed, and it is sent for layout only
                ' when it has a layout manager, so a Nothing manager just skips that step.
                Dim _centrals As Primitives.SwitchBoardOM = _switchboard._obtain_central_switchboard
                _centrals.Update()
                If _centrals.LayoutManager IsNot Nothing Then
                    _centrals.LayoutManager._SendForLayout(_centrals)
                End If
            End If
        End Sub
#End Region
#Region "Overriden to set figure floating before _open_close_pre_op is being called"
        ''' <summary>
        ''' Raising the changing flags first stops _ReorientateDependent from reorienting during the
        ''' steps below. The switchboard mirrors this board's data and points to the same objects
        ''' before this board's layout manager entry and figure are removed. _guid is filled by
        ''' DisableLayout for the later post-op.
        ''' </summary>
        Public Sub _open_close_pre_op(ByRef _guid As Guid,
                               ByVal _root_container As RootContainer,
                               ByVal _switchboard As SourceToSupply(Of SourceType, ContainerType),
                               Optional ByVal forParallel As Boolean = False,
                               Optional ByVal following_path As Boolean = False)

            _check_undo()
            _changing_supply = True
            _switchboard._changing_supply = True
            _switchboard._Layer = Layer(False)
            _guid = _root_container.DisableLayout
            _replace_all_conductor_paddings(_switchboard)
            _switchboard._mirror_db(Me)
            _switchboard._point_to_same_objects(Me)
            _switchboard.__active_switchboard = False
            _switchboard.Floating = True

            _remove_to_layout_manager()
            _remove_figure_to_vdgroup()
            RemoveFigure()
            _make_open(_switchboard, following_path)
            _switchboard._move_nodes(TreeNode)
        End Sub
#End Region
#Region "Makes the source or this board closed"
        ''' <summary>
        ''' Flags each BusBarTrunkingSectionOM supply of every child switchboard as occupied by a
        ''' switchboard. Other supply types are left alone, and empty collections change nothing.
        ''' </summary>
        Public Sub _btsection_care(ByVal switchboard As SourceToSupply(Of SourceType, ContainerType))
            Dim sb As Primitives.SwitchBoardOM
            Dim layout As CircuitOM
            For Each sb In switchboard.Switchboards
                For Each layout In sb.Supplies

                    If TypeOf layout Is BusBarTrunkingSectionOM Then
                        CType(layout, BusBarTrunkingSectionOM).HasOccupiedSupplyBySwitchboard = True
                    End If
                Next
            Next
        End Sub
#End Region

#Region "Overridden Db property copying to treenode"

#End Region

#Region "Change positions along the track during extension"
#End Region

#Region "Cables activation/deactivation symbolization"
#End Region

#Region "Activation Deactivation"
#End Region

#Region "Activate/DeactivateSupply supply"
#Region "Obtain DropConductors"
#End Region
#Region "Move Conductor Paddings"

        Protected Sub MoveConductorPaddings(ByVal switchboard As SourceToSupply(Of SourceType, ContainerType))
            _check_undo()
            ' Gives the target board the dictionary returned by
            ' _copy_conductor_padding_dictionary, replacing whatever padding it had before.
            switchboard._conductor_padding = _copy_conductor_padding_dictionary()
        End Sub
#End Region

#Region "Update Parallel Indices"
        Protected Overrides Sub _ReorientateDependent(ByVal who As Primitives.CircuitOM, ByVal index As UInteger) Implements Primitives.LayoutOM._ReorientateDependent
            ' While a supply change is in progress, this does nothing, so dependents are not
            ' reoriented against a half-built layout.
            If Not _changing_supply Then
                MyBase._ReorientateDependent(who, index)
            End If
        End Sub
#End Region

#Region "General Description"
#End Region

#Region "Reset Supply Information, and RemoveElements"
        Protected Sub _reset_supply_information_for_change_of_shape(ByVal _old_supply As CircuitOM, ByVal _new_supply As CircuitOM,
                                                        ByVal _old_index As Integer, ByVal _new_index As Integer) Implements Primitives.SwitchBoardOM._reset_supply_information_for_change_of_shape
            _reset_supply_information(_old_supply, _new_supply, _old_index, _new_index)
            ' After the shared reset, the active supply value is cleared, so no supply stays
            ' marked active across the change of shape.
            _active_supply._val = Nothing
        End Sub
#End Region

#Region "Mirror Containers"
#End Region

#Region "Move Nodes"
#End Region

#Region "Deactivate Supply"
#End Region
#End Region

#Region "Add/Remove Figures for this switchboard"
#End Region

#Region "Remove extension cable"


#End Region

#Region "Post Increase Ways"
#End Region

#Region "Layout Manager"

#Region "Make Layout Manager Reference function"
        Protected Sub _make_layout_manager(ByVal _supply As Primitives.GroupOM, ByVal _from_index As UInteger, ByVal _supply_index As UInteger) Implements Primitives.SwitchBoardOM._make_layout_manager
            ' As in the other mutating members here, _check_undo runs before any state changes.
            _check_undo()
            _make_layout_manager_internal(_supply, _from_index, _supply_index)
        End Sub
#End Region

#Region "Change Layout Manager Reference function"

#End Region

#Region "Remove Layout Manager Reference function"
#End Region

#End Region

#Region "Reset Downstream group"
#End Region

    End Class

End Namespace
