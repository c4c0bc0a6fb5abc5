' Controls how supplies create the devices on this switchboard's supply side, and how its supply
' figures get drawn. Device setup runs between a layout disable and the matching enable, using the
' returned token. A board with no devices, or a secondary supply, has its RCD and CPD handled on a
' tree node. Otherwise its devices are removed, re-created and reconnected from the given index.
' Figures are added only for the active switchboard, with a flag that blocks re-entry while its
' supplies draw.
Imports ElectricalOMCommon
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries


Namespace Layouts
Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})

    Protected Sub _supply_side_devices(supply As LayoutOM, _from_index As Object, _secondary_supply As Boolean)

        Dim super = CType(Me.TreeNode, element)
        ' The token from disabling must be passed back to EnableLayout at the end, on both
        ' branches.
        Dim _guid = supply.DisableLayout
        If _secondary_supply OrElse
            (Devices Is Nothing AndAlso ExternalDevices Is Nothing AndAlso
               Not super.DevicesAvailable) Then
            ' only when parent device doesnt exist

            Dim _treenode = _treenode_for_supply_side_devices()
            ' A node given by the supply takes precedence over the node found by this board.
            If supply.given_node_for_create_switchboard_for_supply IsNot Nothing Then _treenode = supply.given_node_for_create_switchboard_for_supply

            supply._handle_rcd(_treenode, _from_index)
            supply._handle_cpd(_treenode, _from_index)

        Else
            If Not supply.Copying Then
                ' The order matters here: old devices are removed before new ones are set up, and
                ' connections are reset last. Copying supplies are left as they are.
                supply.RemoveAllDevices(supply._internal_index(_from_index), [Phase], supply._side(_from_index))
                supply.InitializeDevices(_from_index, Me)
                supply._reset_connections_from_index(_from_index)

            End If
        End If
        supply.EnableLayout(_guid)
    End Sub

    Public Sub refreshIncomerDevices() Implements Primitives.LayoutOM.refreshIncomerDevices
        _IncomerIsolatorHandler()
        _IncomerSPDHandler()
        _IncomerEarthHandler()
        _IncomerSCHandler()
    End Sub

    ''' <summary>
    '''Custom management of figure adding
    ''' </summary>
    Public Overrides Sub AddFigure()
        ' Stops re-entry while the supplies' own figures are being added.
        If _adding_removing_figures Then Return
        If Not _active_switchboard Then
            If Me.TreeNode Is Nothing OrElse Me.TreeNode.Parent Is Nothing Then Return
        End If

        If Not _active_switchboard AndAlso _hangs_from_a_hidden_coupling_supply() Then
            Return
        End If
        If _active_switchboard Then
            If Me.TreeNode Is Nothing OrElse Me.TreeNode.Parent Is Nothing Then
                ' The active board is still drawn while detached from the tree. The root container
                ' is only told about it.
                _obtain_root_container()?._note_drawn_while_not_in_the_tree(Me)

            End If
        End If

        ' only adding means any switchboard can be active and not just the primary
        _add_figures_supplies()
        MyBase.AddFigure()
    End Sub

    Public Sub CopySupplySideDevices(_to_swb As SwitchBoardOM) Implements Primitives.SwitchBoardOM.CopySupplySideDevices
        For Each swb As SwitchBoardOM In Switchboards
            If swb Is _to_swb Then
                ' The target's position in Switchboards selects both its supply and the index
                ' passed to that supply.
                Dim supply = CType(swb.Supplies(Switchboards.IndexOf(swb)), LayoutOM)
                Dim _ind = swb.SuppliesIndexes(Switchboards.IndexOf(swb))
                supply._handle_rcd(swb.TreeNode, _ind)

                supply._handle_cpd(swb.TreeNode, _ind)
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' True only when another, coupled switchboard is active and this node's parent source is an
    ''' invisible power source. Any exception counts as False.
    ''' </summary>
    Private Function _hangs_from_a_hidden_coupling_supply() As Boolean
        Try
            If Me.TreeNode Is Nothing OrElse Me.TreeNode.Parent Is Nothing Then Return False
            Dim s = ActiveSwitchboard
            If s Is Nothing OrElse s Is Me OrElse Not s.IsCoupled Then Return False
            Dim p = TryCast(Me.TreeNode.Parent.Tag, SingleSourceOM)
            If p Is Nothing Then Return False
            Dim parentSource = TryCast(p.Internal, PowerSource)
            Return parentSource IsNot Nothing AndAlso parentSource.visibility = vdFigure.VisibilityEnum.Invisible
        Catch
            Return False
        End Try
    End Function
    Protected Sub _add_figures_supplies()
        ' supply in only the active switchboard 
        If Not _active_switchboard Then Exit Sub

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

    Protected Property _Layer As vdLayer
        Get
            Return Layer
        End Get
        Set(value As vdLayer)
            ' The layer is rebuilt only when a different layer instance is assigned.
            If value IsNot Layer Then MyBase.MakeLayer(value, False)
        End Set
    End Property


    Protected Sub _add_to_supply_sbs(supply As LayoutOM, _index As Integer, _from_index As UInteger)
        supply._add_to_supply_sbs(_from_index, _switchboards(CType(_index, UInteger)))

    End Sub

    Protected Sub _shift_down_supplies_indices(u As UInteger)
        ' Undo is checked before the index array is shifted.
        _check_undo()
        ' In S-or-T phase, the shift works in ways rather than plain array slots.
        If [Phase] = ElectricalOMCommon.Elements.Phase.PhaseSOrT Then
            Arrays._shift_ways_down(_supplies_indices, _supplies_indices.Length, u)
        Else
            Arrays._shift_array_down(_supplies_indices, _supplies_indices.Length, u)
        End If

    End Sub


End Class
End Namespace
