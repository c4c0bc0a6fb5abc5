' Handles switch closing and opening on a source-to-supply board and the bookkeeping around it.
' Closing a supply switch records undo, then changes the internal state and the closed flag.
' Changing to a neighbouring switchboard always runs in this order: undo check, the pre step
' (document, orientation, graphics group, layout manager), coupler orientation, passage
' activation, then the post step. Other methods gather supplies reachable through coupled
' switchboards, close switches on parallel supplies, and drop conductor paddings when the supply
' changes.
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Geometry
Imports MiviTro.Professional.Constants
Imports MiviTro.Serialize
Imports MiviTro.Professional.ActionUtilities
Imports MiviTro.Actions
Imports MiviTro.Professional.Utilities
Imports MiviTro.Generics
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdCollections
Imports System.Runtime.CompilerServices
Imports MiviTro.Render
Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Imports ElectricalOMCommon
Imports Wintellect.PowerCollections

Namespace Layouts

Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
    Inherits BaseExtensionBoard(Of SourceType, ContainerType)
    Implements SwitchBoardOM

#Region "Supply Removal"

#End Region

    ''' <summary>
    ''' Does nothing when there is no root container or while the root is copying its database. Undo
    ''' is recorded before Internal and the closed flag change, so both changes can be undone.
    ''' </summary>
    Protected Sub _internal_make_closed(u As UInt32)
        Dim _root = Me._obtain_root_container()
        If _root Is Nothing OrElse _root._copying_db Then Return

        Me._check_undo()

        Me.Internal._make_closed(u)
        Me._closed._val = True

    End Sub

    Private Sub _make_open(u As UInteger, folloing_path As Boolean) Implements SwitchBoardOM._internal_make_open
        _internal_make_open(u, folloing_path)
    End Sub


    ''' <summary>
    ''' The index u counts the board's atoms first, so Atoms.Length is subtracted. For example, with
    ''' 3 atoms, u = 5 opens internal switch 2.
    ''' </summary>
    Public Function Open(u As UInteger) As Boolean
        Return Me.Internal._switch_open(u - Me.Atoms.Length)
    End Function

#Region "Graphics"

    Protected Sub _remove_figure_to_vdgroup()
        Me._LRemoveItem(Me.Internal, New List(Of Object))
    End Sub
    Protected Sub _add_figure_to_vdgroup()
        Me._check_undo_vdgroup()

        Me._RAddItem(Me.Internal, Nothing)
    End Sub

#End Region


#Region "Switchboard Change"
    ''' <summary>
    ''' Skipped when the board has no layout manager. The stored layout manager index is passed as
    ''' the position to remove.
    ''' </summary>
    Protected Sub _remove_to_layout_manager()
        If Me._layout_manager._val IsNot Nothing Then CType(Me._layout_manager._val, GroupOM)._RemoveSwitchboard(CType(Me._layout_manager_index._val, UInteger), True)
    End Sub
    Protected Sub _add_to_layout_manager()
        If Me._layout_manager._val IsNot Nothing Then
            CType(Me._layout_manager._val, GroupOM)._AddSwitchboard(Me, CType(Me._layout_manager_index._val, UInteger), False)
        End If

    End Sub

#End Region

#Region "Change of SwitchBoard"

    ''' <summary>
    ''' Points Source at the document of Layer(False) and keeps orientation. It then re-adds the
    ''' figure to the graphics group and the board to its layout manager, before the caller changes
    ''' orientation and passage.
    ''' </summary>
    Public Sub _pre_make_closed_other_op()
        Me._check_undo()

        Me.Source.Document = Me.Layer(False).Document

        Me.RetainOrientation = True

        Me._add_figure_to_vdgroup()
        Me._add_to_layout_manager()

    End Sub

    ''' <summary>
    ''' Skips this board and any coupled board whose side B is not visible. Each layout is taken
    ''' once, and its position in Switchboards picks the matching entry in Supplies. Only distinct
    ''' supply tree nodes are returned.
    ''' </summary>
    Public Function getAllSuppliesFromCouplersForParallelSelection() As List(Of supply)

        Dim lst As New List(Of SwitchBoardOM)
        Me._optain_all_coupled_switchboards(lst, False)

        Dim switchlist As New List(Of CircuitOM)

        Dim lstsupply As New List(Of supply)
        Dim ls As LayoutOM
        Dim s As String = ""

        For Each sb As SwitchBoardOM In lst

            If sb Is Me = False Then
                If sb.Internal._side_b_visible = vdFigure.VisibilityEnum.Visible Then
                    For Each so As LayoutOM In sb.Switchboards
                        If switchlist.Contains(so) = False Then
                            switchlist.Add(so)

                            ls = sb.Supplies(sb.Switchboards.IndexOf(so))

                            If TypeOf (ls.TreeNode) Is supply Then
                                If lstsupply.Contains(ls.TreeNode) = False Then
                                    s = s & CType((ls.TreeNode), supply).Text & vbCrLf
                                    lstsupply.Add(ls.TreeNode)
                                End If
                            End If
                        End If
                    Next

                End If
            End If
        Next

        Return lstsupply

    End Function

    ''' <summary>
    ''' For each parallel supply other than the parent, this finds its first switchboard and the
    ''' tag's position in that board's Supplies. It closes that switch only when the parent lists
    ''' the supply as a parallel source. Coupling sections are then handled using the same source
    ''' list.
    ''' </summary>
    Public Sub _MakeCloseOpenSwitchForParallelSupplies()

        For Each ps As supply In CType(Me.TreeNode.Parent, supply).getSuppliesForParallel
            If ps Is Me.TreeNode.Parent = False Then
                Dim sb As SwitchBoardOM = ps.ExtendedTag.ListAllSwitchboards(0)
                If sb Is Nothing = False Then
                    Dim supbd = sb.Supplies.IndexOf(ps.ExtendedTag)

                    If CType(Me.TreeNode.Parent, supply).ParallelSources.Contains(ps) = True Then
                        Dim bs = CType(sb, SourceToSupply(Of SourceType, ContainerType))
                        bs._internal_make_closed(supbd)

                    End If

                End If
            End If
        Next

        Me.MakeCloseOpenSwitchForParrallelCouplingSections(CType(Me.TreeNode.Parent, supply).ParallelSources)

    End Sub


#Region "Circulation"

    ''' <summary>
    ''' Reverses side B of the active previous board and side A of this board, so both face the
    ''' passage toward the previous switchboard.
    ''' </summary>
    Protected Sub _coupled_devices_orientation_for_previous()

        Me._get_active_previous._coupler_devices_reversed_b(False)
        Me._coupler_devices_reversed_a(True)

    End Sub

    ''' <summary>
    ''' Same sequence as MakeClosedForPreviousSwitchboard, but it orients couplers and activates the
    ''' passage toward the next board.
    ''' </summary>
    Public Overridable Sub MakeClosedForNextSwitchboard() Implements Primitives.SwitchBoardOM.MakeClosedForNextSwitchboard

        Me._check_undo()

        Me._pre_make_closed_other_op()
        Me._coupled_devices_orientation_for_next()
        Me._activate_passage(Me._get_active_next)
        Me._post_make_closed_other_op()

    End Sub
    Public Overridable Sub MakeClosedForPreviousSwitchboard() Implements Primitives.SwitchBoardOM.MakeClosedForPreviousSwitchboard

        Me._check_undo()

        Me._pre_make_closed_other_op()
        Me._coupled_devices_orientation_for_previous()
        Me._activate_passage(Me._get_active_previous)
        Me._post_make_closed_other_op()

    End Sub

#End Region

    ''' <summary>
    ''' Removes the padding keyed by layout manager and supply index, both for the given switchboard
    ''' and for this board. Each removal happens only when IndexOf finds the board, since -1 means
    ''' it is absent.
    ''' </summary>
    Protected Sub _clear_conductor_paddings_for_change_of_supply(_switchboard As SwitchBoardOM)

        Me._check_undo()

        Dim _index = Me._switchboards.IndexOf(_switchboard)
        Dim _other_index = Me._switchboards.IndexOf(Me)
        If _index <> -1 Then
            Me._conductor_padding.Remove(Me._retrieve_key(Me._layout_manager._val, Me._supplies_indices(_index)))
        End If
        If _other_index <> -1 Then
            Me._conductor_padding.Remove(Me._retrieve_key(Me._layout_manager._val, Me._supplies_indices(_other_index)))
        End If

    End Sub

#End Region


#Region "Activation Phase"


#End Region


End Class
End Namespace
