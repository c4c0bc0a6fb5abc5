Imports PelmeRa.VDFTypes
Imports ElectricalOMCommon.Functions
Imports MiviTro.Geometry
Imports MiviTro.Serialize
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdObjects
Imports PelmeRa.Groups
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Render
Imports PelmeRa.Primitives
Imports PelmeRa.Layouts
Imports ElectricalOMCommon.Tree
Imports System.Windows.Forms
Namespace Layouts

''' <summary>
''' Defines the bus based SourceToSupply group.
''' </summary>
''' <remarks>
''' The SourceToSupply contains the incomers that derive from a common source feeder bus with its root.
''' It represents the first level of arrangement in the electricaal network after the source.
'''<para><paramref name="SourceType">
''' SourceType define the type of the source feeder. It must be a class inherited from the FeederOM interface
'''</paramref></para>
'''<para><paramref name="ContainerType">
''' ContainerType define the type of the incomers switchboards.
'''It must be inherited from the BasicContainer class.
'''</paramref></para>
''' </remarks>
<Serializable()> Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {New, BasicContainer(Of CircuitOM)})
    Inherits BaseExtensionBoard(Of SourceType, ContainerType)
    Implements SwitchBoardOM





    ''' <summary>
    ''' Returns only the supplies that implement LeveledOM and have at least one level; other
    ''' supplies are skipped, and the list is empty when none qualify.
    ''' </summary>
    Public Function _leveled_supplies() As List(Of CircuitOM)
        Dim sup As LeveledOM

        Dim sups As New List(Of CircuitOM)
        For m As Integer = 0 To _supplies.Length - 1
            sup = TryCast(_supplies(m), LeveledOM)
            If Not sup Is Nothing Then
                If sup.NumberOfLevels > 0 Then
                    sups.Add(sup)
                End If
            End If
        Next

        Return sups
    End Function
    ''' <summary>
    ''' Same test as _leveled_supplies, but it stops at the first qualifying supply.
    ''' </summary>
    Public Function _has_leveled_supply_internal() As Boolean
        Dim sup As LeveledOM

        For m As Integer = 0 To _supplies.Length - 1
            sup = TryCast(_supplies(m), LeveledOM)
            If Not sup Is Nothing Then
                If sup.NumberOfLevels > 0 Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Walks the chain of active previous switchboards. Neighbours are always checked inclusively,
    ''' so _inclusive only decides whether this board's own supplies count.
    ''' </summary>
    Public Function _has_leveled_supply_from_left(Optional ByVal _inclusive As Boolean = True) As Boolean
        Dim pswb As SwitchBoardOM = _get_active_previous()
        Dim b As Boolean = False
        If _inclusive Then
            b = b Or _has_leveled_supply_internal()
        End If


        If pswb IsNot Nothing Then
            b = b Or pswb._has_leveled_supply_from_left(True)
        End If
        Return b
    End Function
    Public Function _has_leveled_supply_from_right(Optional ByVal _inclusive As Boolean = True) As Boolean
        Dim nswb As SwitchBoardOM = _get_active_next()
        Dim b As Boolean = False
        If _inclusive Then
            b = b Or _has_leveled_supply_internal()
        End If


        If nswb IsNot Nothing Then
            b = b Or nswb._has_leveled_supply_from_right(True)
        End If
        Return b
    End Function
    Public Function _has_leveled_supply() As Boolean

        Dim b As Boolean = False
        b = _has_leveled_supply_from_left(True)
        ' The right walk passes False because the left walk has already checked this board.
        b = b Or _has_leveled_supply_from_right(False)

        Return b
    End Function
    ''' <summary>
    ''' True when the circuit sits directly in one of this board's positions, below a group in a
    ''' position, or among the switchboards coupled to a switchboard in a position.
    ''' </summary>
    Public Overridable Function _downstream_for_layout_management(ByVal _circuit As CircuitOM) As Boolean Implements SwitchBoardOM._downstream_for_layout_management
        Dim b As Boolean
        Dim grp As GroupOM
        ' Re-entry guard. A nested call that reaches this board again returns False instead of
        ' recursing without end. The loop has no early exit, so the flag is always cleared at the
        ' end.
        If Not _going_downstream_for_layout_management Then
            _going_downstream_for_layout_management = True
            For Each _position In _position_information(False)
                If Object.ReferenceEquals(_position._circuit, _circuit) Then
                    b = True
                Else
                    grp = TryCast(_position._circuit, GroupOM)
                    If Not grp Is Nothing Then
                        If grp._downstream(_circuit) Then
                            b = True
                        End If
                    End If
                    Dim swb As SwitchBoardOM = TryCast(_position._circuit, SwitchBoardOM)
                    ' A switchboard position counts when the circuit is any board in the coupled
                    ' chain of its active switchboard.
                    If swb IsNot Nothing AndAlso swb.ActiveSwitchboard IsNot Nothing AndAlso swb.ActiveSwitchboard._coupled_switchboards_contains(_circuit) Then b = True
                End If
            Next


            _going_downstream_for_layout_management = False
        End If
        Return b
    End Function
    ''' <summary>
    ''' Checks this board and then each coupled side. The one-sided variants walk in a single
    ''' direction, so the walk never bounces back between neighbours.
    ''' </summary>
    Public Function _downstream_group_not_eligible_for_layout_management(ByVal _circuit As CircuitOM) As Boolean Implements SwitchBoardOM._downstream_group_not_eligible_for_layout_management
        Dim nswb As SwitchBoardOM = _get_active_next()
        Dim pswb As SwitchBoardOM = _get_active_previous()
        Dim b As Boolean = _downstream_for_layout_management(_circuit)
        If nswb IsNot Nothing Then b = b Or nswb._downstream_group_not_eligible_for_layout_management_from_right(_circuit)
        If pswb IsNot Nothing Then b = b Or pswb._downstream_group_not_eligible_for_layout_management_from_left(_circuit)
        Return b
    End Function
    Public Function _downstream_group_not_eligible_for_layout_management_from_left(ByVal _circuit As CircuitOM) As Boolean Implements SwitchBoardOM._downstream_group_not_eligible_for_layout_management_from_left
        Dim pswb As SwitchBoardOM = _get_active_previous()
        Dim b As Boolean = _downstream_for_layout_management(_circuit)
        If pswb IsNot Nothing Then b = b Or pswb._downstream_group_not_eligible_for_layout_management_from_left(_circuit)
        Return b
    End Function
    Public Function _downstream_group_not_eligible_for_layout_management_from_right(ByVal _circuit As CircuitOM) As Boolean Implements SwitchBoardOM._downstream_group_not_eligible_for_layout_management_from_right
        Dim nswb As SwitchBoardOM = _get_active_next()
        Dim b As Boolean = _downstream_for_layout_management(_circuit)
        If nswb IsNot Nothing Then b = b Or nswb._downstream_group_not_eligible_for_layout_management_from_right(_circuit)
        Return b
    End Function
    Public Function _coupled_switchboards_contains(ByVal _circuit As CircuitOM)
        Dim nswb As SwitchBoardOM = _get_active_next()
        Dim pswb As SwitchBoardOM = _get_active_previous()
        ' Reference identity, not value equality.
        Dim b As Boolean = Object.ReferenceEquals(_circuit, Me)

        If pswb IsNot Nothing Then b = b Or pswb._coupled_switchboards_contains_from_left(_circuit)
        If nswb IsNot Nothing Then b = b Or nswb._coupled_switchboards_contains_from_right(_circuit)
        Return b
    End Function

    Public Function _coupled_switchboards_contains_from_left(ByVal _circuit As CircuitOM)
        Dim pswb As SwitchBoardOM = _get_active_previous()
        Dim b As Boolean = Object.ReferenceEquals(_circuit, Me)
        If pswb IsNot Nothing Then b = b Or pswb._coupled_switchboards_contains_from_left(_circuit)
        Return b
    End Function
    Public Function _coupled_switchboards_contains_from_right(ByVal _circuit As CircuitOM)

        Dim nswb As SwitchBoardOM = _get_active_next()
        Dim b As Boolean = Object.ReferenceEquals(_circuit, Me)
        If nswb IsNot Nothing Then b = b Or nswb._coupled_switchboards_contains_from_right(_circuit)
        Return b
    End Function
    ''' <summary>
    ''' Only neighbours are tested, never this board itself. With no active neighbours the result
    ''' stays False.
    ''' </summary>
    Public Function _coupled_switchboards_not_contained_by(ByVal _groups As List(Of GroupOM))
        Dim b As Boolean


        Dim pswb As SwitchBoardOM = _get_active_previous()
        Dim nswb As SwitchBoardOM = _get_active_next()

        If pswb IsNot Nothing Then b = b Or pswb._coupled_switchboards_not_contained_by_from_left(_groups)

        If nswb IsNot Nothing Then b = b Or nswb._coupled_switchboards_not_contained_by_from_right(_groups)

        Return b
    End Function
    Public Function _coupled_switchboards_not_contained_by_from_left(ByVal _groups As List(Of GroupOM))
        Dim b As Boolean
        Dim pswb As SwitchBoardOM = _get_active_previous()


        ' True when any board in this direction is missing from _groups.
        b = Not _groups.Contains(Me)
        If pswb IsNot Nothing Then
            b = b Or pswb._coupled_switchboards_not_contained_by_from_left(_groups)
        End If

        Return b
    End Function

    Public Function _coupled_switchboards_not_contained_by_from_right(ByVal _groups As List(Of GroupOM))
        Dim b As Boolean

        Dim nswb As SwitchBoardOM = _get_active_next()


        b = Not _groups.Contains(Me)
        If nswb IsNot Nothing Then
            b = b Or nswb._coupled_switchboards_not_contained_by_from_right(_groups)
        End If


        Return b
    End Function

    Protected Overrides Sub _handle_conductors_on_separate_pages(Optional ByVal _hide_conductor As Boolean = True)
        If Not Orphaned Then
            _check_undo()
            ' Acts only when the active supply lies on a different layer from this board, that is,
            ' when its conductor is drawn on a separate page.
            If Not CType(ActiveSupply, BaseOM).Layer(False) Is Layer(False) Then
                If _hide_conductor Then
                    ActiveSupply._hide_conductor_on_separate_page(_supplies_indices(_active_supply_index._val))
                Else
                    ActiveSupply._show_conductor_on_separate_page(_supplies_indices(_active_supply_index._val))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closes the coupler between this board and the next one. The caller that issued the command
    ''' checks the next board; the other side checks itself. A refusal shows an error and returns
    ''' False before any undo step begins.
    ''' </summary>
    Private Function On_couple_me(_switchboard As SwitchBoardOM) As Boolean
        Dim tview As ElectricalOMCommon.Tree.TreeView
        Dim oldUndo As Integer
        Dim _issued_by_me As Boolean
        tview = Me._obtain_tree_view()
        If Object.ReferenceEquals(_switchboard, Me) Then
            '' if we are the switchboard that issued the command
            _issued_by_me = True
            If Not Me._get_next_switchboard()._can_be_supplied_by_previous_switchboard() Then
                MessageBox.Show("This action cannot be allowed.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        Else
            _issued_by_me = False
            If Not Me._can_be_supplied_by_next_switchboard() Then
                MessageBox.Show("This action cannot be allowed.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        End If


        ' Begun only after validation, so a refused action leaves no empty undo step. oldUndo must
        ' be passed back to _RaiseNeedsEndUndo.
        tview._RaiseNeedsBeginUndo("Coupler closing", True, oldUndo)

        ' Suppresses conductor redraws while switches change, so only the single redraw below
        ' runs. The previous value is restored rather than False, so an outer caller's setting
        ' survives.
        Dim _old_skip As Boolean = ElectricalOMCommon.Functions.SkipRaiseDrawConductor
        ElectricalOMCommon.Functions.SkipRaiseDrawConductor = True
        Me._close_next_switch(_issued_by_me)
        ' Forcing the active supply closed and regrowing applies only when there is more than one
        ' module.
        If _switchboard.Switchboards._ModulesCount > 1 Then
            _switchboard.Internal._force_make_closed(_switchboard.ActiveSupplyIndex)
            _switchboard.Regrow()
        End If

        _switchboard.ActiveSwitchboard.RaiseDrawConductor()
        ElectricalOMCommon.Functions.SkipRaiseDrawConductor = _old_skip
        ' The tree selection is moved inside the undo step, before it ends.
        tview.SelectedNode = _switchboard.ActiveSwitchboard.TreeNode
        tview._RaiseNeedsEndUndo(oldUndo)

        Return True
    End Function

End Class
End Namespace
