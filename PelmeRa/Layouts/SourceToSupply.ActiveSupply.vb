' Partial piece of a generic switchboard that satisfies SwitchBoardOM by forwarding to
' underscore-prefixed internal routines and by keeping its state in Ptr cells. The layout manager
' comes from the central switchboard unless this board is itself central. Coordinates pass
' leftward along the previous-switchboard chain by recursion, with a ByRef counter that each
' visited board advances. Supply tree nodes are fetched through the tree view's NeedCopySupply.
Option Strict Off
Imports PelmeRa.Elements
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports Electrical_OM_Schematics
Imports ElectricalOMCommon
Imports PelmeRa.Layouts.Algo
Imports PelmeRa.Multilines
Imports Wintellect.PowerCollections

Namespace Layouts
    
    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM
        ''' <summary>
        ''' Private adapter for the interface member; the real work is in the underscore-prefixed
        ''' routine.
        ''' </summary>
        Private Sub SwitchBoardOM__draw_conductors_final_circuits_from_left()
            _draw_conductors_final_circuits_from_left()
        End Sub
        ''' <summary>
        ''' The interface default draws downstream unless the caller passes False.
        ''' </summary>
        Private Sub SwitchBoardOM__draw_conductors_final_circuits_from_right(Optional ByVal _downstream As Boolean = True)
            _draw_conductors_final_circuits_from_right(_downstream)
        End Sub
        Public ReadOnly Property LayoutManager As LayoutOM Implements SwitchBoardOM.LayoutManager
            Get
                ' A central board answers with its own manager; any other board asks the central
                ' switchboard, so all chained boards share one LayoutOM.
                If _is_central Then Return LayoutManagerInternal
                Return _obtain_central_switchboard().LayoutManagerInternal
            End Get
        End Property

        ''' <summary>
        ''' Runs _check_undo before replacing any cell, then gives every shared field a fresh Ptr.
        ''' Only the central-switchboard cell starts as True, so a newly initialised board counts as
        ''' central until told otherwise.
        ''' </summary>
        Protected Shadows Sub _init_ptrs()
            _check_undo()
            _layout_manager = New Ptr(Of LayoutOM)()
            _layout_manager_index = New Ptr(Of Integer)()
            _layout_manager_supply_index = New Ptr(Of Integer)()
            _active_supply = New Ptr(Of LayoutOM)()
            _active_supply_index = New Ptr(Of Integer)()
            _closed = New Ptr(Of Boolean)()
            _switchboard_next = New Ptr(Of SwitchBoardOM)()
            _switchboard_previous = New Ptr(Of SwitchBoardOM)()
            _next_switchboard = New Ptr(Of SwitchBoardOM)()
            _previous_switchboard = New Ptr(Of SwitchBoardOM)()
            _formerly_active_left = New Ptr(Of Boolean)()
            _formerly_active_right = New Ptr(Of Boolean)()
            _central_switchboard = New Ptr(Of Boolean)(True)
            _former_active_switchboard = New Ptr(Of SwitchBoardOM)()
        End Sub
        Private Sub SwitchBoardOM__RaiseNeedLayoutInternal()
            _RaiseNeedLayoutInternal()
        End Sub
        Public Property ChangingSupply As Boolean Implements SwitchBoardOM.ChangingSupply
            Get
                ' Plain field, unlike the Ptr-backed state around it.
                Return _changing_supply
            End Get
            Set(value As Boolean)
                _changing_supply = value
            End Set
        End Property

        ''' <summary>
        ''' Counts this board, then continues on the active previous board, so the counter ends as
        ''' the number of boards reached leftward. Example: starting at 0 with two boards to the
        ''' left ends at 3.
        ''' </summary>
        Public Sub _coord_from_left(ByRef _coupled_index As UInteger) Implements SwitchBoardOM._coord_from_left
            _coupled_index += 1
            If _previous_switchboard._val Is Nothing Then Return
            _get_active_previous()._coord_from_left(_coupled_index)
        End Sub
        Private Function SwitchBoardOM__coord_from_layout_manager() As IntRef()
            Return _coord_from_layout_manager()
        End Function
        ''' <summary>
        ''' Recurses before assigning, so the leftmost board takes the lowest index. Example: one
        ''' previous board, counter 0: it gets index 0, this board gets 1, counter ends at 2. Unlike
        ''' _coord_from_left, a Nothing from _get_active_previous is tolerated here.
        ''' </summary>
        Public Sub _reset_coords_from_left(ByVal _coord As IntRef(), ByRef _coupled_index As UInteger) Implements SwitchBoardOM._reset_coords_from_left
            If _previous_switchboard._val IsNot Nothing Then
                Dim _prev As SwitchBoardOM = _get_active_previous()
                If _prev IsNot Nothing Then
                    _prev._reset_coords_from_left(_coord, _coupled_index)
                End If
            End If
            MyBase.coord = _extended_coord(_coord, _coupled_index)
            _coupled_index += 1
        End Sub
        Public Property ActiveSupply As LayoutOM Implements SwitchBoardOM.ActiveSupply
            Get
                Return _active_supply._val
            End Get
            Set(value As LayoutOM)
                _active_supply._val = value
            End Set
        End Property
        Private Sub SwitchBoardOM__initialize_vdgroup()
            _initialize_vdgroup()
        End Sub
        ''' <summary>
        ''' Undo is checked before either cell changes, and the default index of -1 is stored as
        ''' given.
        ''' </summary>
        Protected Sub _make_active_supply(ByVal supply As CircuitOM, Optional ByVal supply_index As Integer = -1)
            _check_undo()
            _active_supply._val = supply
            _active_supply_index._val = supply_index
        End Sub
        ''' <summary>
        ''' The node is returned only through NeedCopySupply's second argument, so it stays Nothing
        ''' unless the tree view fills it.
        ''' </summary>
        Protected Function _obtain_single_ph_supply_node(_supply As supply) As ElectricalOMCommon.Tree.TreeNode
            Dim _node As ElectricalOMCommon.Tree.TreeNode = Nothing
            _obtain_tree_view().NeedCopySupply(_supply, _node)
            Return _node
        End Function
        ''' <summary>
        ''' Same call as the single-phase variant; the two differ only in name.
        ''' </summary>
        Protected Function _obtain_three_ph_supply_node(_supply As supply) As ElectricalOMCommon.Tree.TreeNode
            Dim _node As ElectricalOMCommon.Tree.TreeNode = Nothing
            _obtain_tree_view().NeedCopySupply(_supply, _node)
            Return _node
        End Function
    End Class
End Namespace
