' Handles the parallel-supply side of a source-to-supply switchboard. It finds which coupled
' boards are fed by a given set of parallel supplies, and it closes or opens the coupling switches
' to match. It also walks neighbouring boards through closed switches to collect their downstream
' groups. The coupled-board searches start from _optain_all_coupled_switchboards, which fills a
' list and a completion flag, and they treat Switchboards and Supplies as parallel lists, so a
' linked board's index in one picks its feeding element in the other. The left and right walks
' recurse through the previous or next active board for as long as the connecting switch is
' closed.
Imports System.Security
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports System.Runtime.Serialization
Imports MiviTro.Serialize
Imports ElectricalOM
Imports ElectricalOMCommon
Imports PelmeRa.Connections
Imports PelmeRa.Layouts
Imports MiviTro.Generics
Imports MiviTro.Professional.vdPrimaries
Imports Wintellect.PowerCollections

Namespace Layouts
    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM, ISerializable

        ''' <summary>
        ''' Maps each linked board's tree node to the supply feeding it, keeping only supplies found
        ''' in parallelsources. It first scans this board's own links, then the links of every
        ''' coupled board.
        ''' </summary>
        Public Function getParallelDBsToCalc(parallelsources As List(Of supply)) As Dictionary(Of db, supply) Implements SwitchBoardOM.getParallelDBsToCalc


            If Not TypeOf Me Is SwitchBoardOM Then Return Nothing
            Dim thisBoard As SwitchBoardOM = Me
            Dim parallelsfed As New Dictionary(Of db, supply)
            Dim processedcircuits As New List(Of CircuitOM)
            For Each switchboard As SwitchBoardOM In thisBoard.Switchboards
                ' A board can appear in its own Switchboards list, so it is skipped here.
                If switchboard Is thisBoard Then Continue For
                ' processedcircuits is shared by both loops, so a board reached both directly and
                ' through a coupled board is visited only once. This keeps Dictionary.Add, which
                ' throws on a repeated key, from seeing the same board twice.
                processedcircuits.Add(switchboard)
                'check to see if its a source connected to a switchboard
                If TypeOf thisBoard.Supplies.Item(thisBoard.Switchboards.IndexOf(switchboard)).TreeNode Is supply Then
                    If parallelsources.Contains(thisBoard.Supplies.Item(thisBoard.Switchboards.IndexOf(switchboard)).TreeNode) Then
                        parallelsfed.Add(switchboard.TreeNode, thisBoard.Supplies.Item(thisBoard.Switchboards.IndexOf(switchboard)).TreeNode)
                    End If
                End If
            Next
            'next we will also have to get all other switchboard along thsi subwell that are getting a parallel from one of the sources 
            Dim allsw As New List(Of SwitchBoardOM)
            Dim complt = False
            _optain_all_coupled_switchboards(allsw, complt)
            Dim Allsupplies As New List(Of supply)
            Dim comments As String = ""

            For Each sw In allsw
                If sw Is Me Then Continue For
                ' Coupled boards whose side B is not visible add nothing, even if their links are
                ' fed in parallel.
                If Not sw.Internal._side_b_visible = vdFigure.VisibilityEnum.Visible Then Continue For
                For Each switchboard As LayoutOM In sw.Switchboards
                    If TypeOf switchboard Is SwitchBoardOM Then
                        Dim cswitchboard As SwitchBoardOM = switchboard
                        If processedcircuits.Contains(switchboard) Then Continue For
                        processedcircuits.Add(switchboard)
                        ' The supply element sits at the same index in Supplies as the linked
                        ' board does in Switchboards.
                        Dim supplyElement = sw.Supplies.Item(sw.Switchboards.IndexOf(switchboard))
                        'check to see if its a source connected to a switchboard
                        If TypeOf supplyElement.TreeNode Is supply AndAlso Not Allsupplies.Contains(supplyElement.TreeNode) Then

                            If parallelsources.Contains(supplyElement.TreeNode) Then
                                parallelsfed.Add(cswitchboard.TreeNode, supplyElement.TreeNode)
                            End If

                        End If
                    End If
                Next
            Next

            Return parallelsfed
        End Function

        ''' <summary>
        ''' Sets the coupling switch of each linked board across all coupled boards. With a Nothing
        ''' list, every matching switch is opened. Otherwise a switch is closed when its supply is
        ''' in parallelList and opened when it is not. A supply that is in the list but whose board
        ''' has no active switchboard in a tree view keeps its current state.
        ''' </summary>
        Public Sub MakeCloseOpenSwitchForParrallelCouplingSections(parallelList As List(Of supply)) Implements SwitchBoardOM.MakeCloseOpenSwitchForParrallelCouplingSections
            Dim allsw As New List(Of SwitchBoardOM)
            Dim complt = False
            _optain_all_coupled_switchboards(allsw, complt)
            Dim processedCircuits As New List(Of CircuitOM)
            Dim processedSupplies As New List(Of ElectricalOMCommon.Tree.TreeNode)
            Dim comment As String = ""
            For Each sw In allsw
                If sw Is Me Then Continue For

                For Each Sswitchboard As LayoutOM In sw.Switchboards
                    ' Each linked board is switched once, even when several coupled boards list
                    ' it.
                    If Not processedCircuits.Contains(Sswitchboard) Then
                        processedCircuits.Add(Sswitchboard)
                        Dim supplyElement = sw.Supplies.Item(sw.Switchboards.IndexOf(Sswitchboard))
                        comment &= supplyElement.TreeNode.Text & vbCrLf
                        processedSupplies.Add(supplyElement.TreeNode)
                        ' Only linked boards with the same generic arguments as this class are
                        ' switched. Other layouts are recorded but left unchanged.
                        If TypeOf Sswitchboard Is SourceToSupply(Of SourceType, ContainerType) Then
                            Dim tswitchboard As SourceToSupply(Of SourceType, ContainerType) = Sswitchboard

                            If parallelList Is Nothing Then
                                ' The index passed is the linked board's position in
                                ' sw.Switchboards, which is the same position as its supply
                                ' element. _closed is then kept in step with the switch state.
                                tswitchboard.Internal._make_open_replace(sw.Switchboards.IndexOf(Sswitchboard))
                                tswitchboard._closed._val = False
                            Else
                                If TypeOf supplyElement.TreeNode Is supply AndAlso parallelList.Contains(supplyElement.TreeNode) Then

                                    If tswitchboard.ActiveSwitchboard IsNot Nothing AndAlso tswitchboard.ActiveSwitchboard.TreeNode.TreeView IsNot Nothing Then
                                        ' A forced close is done only when the active switchboard
                                        ' is attached to a tree view.
                                        tswitchboard.Internal._force_make_closed(sw.Switchboards.IndexOf(Sswitchboard))
                                        tswitchboard._closed._val = True
                                    End If

                                Else
                                    tswitchboard.Internal._make_open_replace(sw.Switchboards.IndexOf(Sswitchboard))
                                    tswitchboard._closed._val = False

                                End If

                            End If


                        End If
                    End If
                Next
                If TypeOf sw Is SourceToSupply(Of SourceType, ContainerType) Then
                    Dim ssw As SourceToSupply(Of SourceType, ContainerType) = sw
                End If
            Next

        End Sub
        ''' <summary>
        ''' Opens the switches of linked source-to-supply boards in three lists: this board's own,
        ''' the next board's and the previous board's. The existing comments give the reason for
        ''' this order.
        ''' </summary>
        Public Sub _MakeOpenSwitchForParallelSuppliesNonIdentical()
            'make all switch open that are parallel sources not identical
            'we done here in the next switchboard order to avoid the orphane lines here
            For Each switchboard As SwitchBoardOM In Switchboards
                If switchboard Is Me Then Continue For

                If TypeOf switchboard Is SourceToSupply(Of SourceType, ContainerType) Then
                    Dim ssource As SourceToSupply(Of SourceType, ContainerType) = switchboard
                    ' The index is the board's position in its own Switchboards list, not in the
                    ' list being walked.
                    ssource._internal_make_open(switchboard.Switchboards.IndexOf(switchboard), False)
                End If
            Next
            If SwitchboardNext IsNot Nothing Then
                ' CType throws if the next board is not a SwitchBoardOM. The same holds for the
                ' previous board below.
                For Each switchboard As SwitchBoardOM In CType(SwitchboardNext, SwitchBoardOM).Switchboards
                    If switchboard Is Me Then Continue For

                    If TypeOf switchboard Is SourceToSupply(Of SourceType, ContainerType) Then
                        Dim ssource As SourceToSupply(Of SourceType, ContainerType) = switchboard
                        ssource._internal_make_open(switchboard.Switchboards.IndexOf(switchboard), False)
                    End If
                Next
            End If

            If SwitchboardPrevious IsNot Nothing Then
                For Each switchboard As SwitchBoardOM In CType(SwitchboardPrevious, SwitchBoardOM).Switchboards
                    If switchboard Is Me Then Continue For

                    If TypeOf switchboard Is SourceToSupply(Of SourceType, ContainerType) Then
                        Dim ssource As SourceToSupply(Of SourceType, ContainerType) = switchboard
                        ssource._internal_make_open(switchboard.Switchboards.IndexOf(switchboard), False)
                    End If
                Next
            End If

        End Sub
        ''' <summary>
        ''' Adds group coordinates below the active next board. With no active next board, nothing
        ''' happens. CType requires that board to also be a GroupOM.
        ''' </summary>
        Protected Overridable Overloads Sub _add_group_coord_post_op()
            Dim _next As SwitchBoardOM = _get_active_next()
            If _next Is Nothing Then Exit Sub
            CType(_next, GroupOM)._add_group_coord_below()
        End Sub


        ''' <summary>
        ''' Allows a supply group only if it is not already one of the downstream groups and has its
        ''' own supply. That supply's first list item must also not be an orphaned layout. An empty
        ''' list passes, and only item 0 is checked.
        ''' </summary>
        Public Function _allowable_activation_internal(ByVal _downstream_groups As OrderedSet(Of GroupOM), ByVal _supply As GroupOM) As Boolean Implements Primitives.SwitchBoardOM._allowable_activation_internal

            If _downstream_groups.Contains(_supply) Then Return False
            If _supply.Supply Is Nothing Then Return False
            If CType(_supply.Supply, GroupOM).List.Count() > 0 AndAlso CType(CType(_supply.Supply, GroupOM).List.Item(0), LayoutOM).Orphaned Then Return False

            Return True

        End Function

        ''' <summary>
        ''' Collects groups into the ByRef set while walking left. _inclusive only decides whether
        ''' this first board's groups are added, because each recursive step passes True. For
        ''' example, suppose C's previous switch is closed to B, and B's previous switch is open to
        ''' A. Calling this on C adds the groups of C and B, then stops, so A's groups are not
        ''' added.
        ''' </summary>
        Public Function _downstream_groups_from_left_closed(ByRef _downstream_groups As OrderedSet(Of GroupOM), _
                                                            Optional ByVal _inclusive As Boolean = True) As OrderedSet(Of GroupOM) Implements Primitives.SwitchBoardOM._downstream_groups_from_left_closed
            Dim _ret As OrderedSet(Of GroupOM)
            Dim _previous As SwitchBoardOM = _get_active_previous()

            If _inclusive Then _downstream_groups.AddMany(_downstream_groups_not_eligible_for_supply())
            If _previous IsNot Nothing AndAlso _previous_switch_closed() Then _previous._downstream_groups_from_left_closed(_downstream_groups, True)


            Return _ret
        End Function

        ''' <summary>
        ''' Mirrors the left walk, following the active next board for as long as the next switch is
        ''' closed. The set passed in holds the accumulated groups.
        ''' </summary>
        Public Function _downstream_groups_from_right_closed(ByRef _downstream_groups As OrderedSet(Of GroupOM), _
                                                             Optional ByVal _inclusive As Boolean = True) As OrderedSet(Of GroupOM) Implements Primitives.SwitchBoardOM._downstream_groups_from_right_closed
            Dim _ret As OrderedSet(Of GroupOM)
            Dim _next As SwitchBoardOM = _get_active_next()

            If _inclusive Then _downstream_groups.AddMany(_downstream_groups_not_eligible_for_supply())

            If _next IsNot Nothing AndAlso _next_switch_closed() Then _next._downstream_groups_from_right_closed(_downstream_groups, True)

            Return _ret
        End Function


    End Class

End Namespace
