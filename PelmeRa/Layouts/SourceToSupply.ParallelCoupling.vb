' Works out which switchboards are reachable through coupler devices, and opens or closes coupler
' switches so that the sources or distribution boards chosen for parallel operation are connected
' and the rest are not. Every method starts from the list that _optain_all_coupled_switchboards
' fills, always called with the same (False, True, False) arguments. A coupled device's
' Switchboards and Supplies lists are read at the same index, and that index selects the switch
' passed to the make-closed and make-open calls. The supply and switch entry points first set the
' switches listed on their own side, then hand the remaining coupled sections to
' MakeCloseOpenSwitchForParrallelCouplingSections.
Imports System.Runtime.Serialization
Imports ElectricalOMCommon
Imports PelmeRa.Locations
Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Imports MiviTro.Professional.ComponentModelCore
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries

Namespace Layouts

    
    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM, ISerializable


        ''' <summary>
        ''' Runs only when an active next board exists: its side-a coupler devices are marked not
        ''' reversed and this board's side-b devices reversed, otherwise nothing changes.
        ''' </summary>
        Protected Sub _coupled_devices_orientation_for_next()
            If _get_active_next() IsNot Nothing Then
                _get_active_next()._coupler_devices_reversed_a(False)
                _coupler_devices_reversed_b(True)
            End If
        End Sub

#Region "Coupling Devices"


        ''' <summary>
        ''' Returns True as soon as any coupled device other than this one lists check among its
        ''' switchboards, using list membership rather than tree identity.
        ''' </summary>
        Public Function CouplerContainsSwitchBoard(ByVal check As SwitchBoardOM) As Boolean Implements SwitchBoardOM.CouplerContainsSwitchBoard
            Dim lst_devices As New List(Of SwitchBoardOM)
            _optain_all_coupled_switchboards(lst_devices, False, True, False)
            Dim lstProcessedSBs As New List(Of CircuitOM)
            For Each device In lst_devices
                If device IsNot Me Then
                    If device.Switchboards.IndexOf(check) >= 0 Then
                        Return True
                    End If
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Collects the distinct DistributionBoard tree nodes reachable through couplers, for
        ''' offering as parallel choices.
        ''' </summary>
        Public Function getAllSwitchboardsFromCouplersForParallelSelection() As List(Of DistributionBoard) Implements SwitchBoardOM.getAllSwitchboardsFromCouplersForParallelSelection
            Dim lst_devices As New List(Of SwitchBoardOM)
            _optain_all_coupled_switchboards(lst_devices, False, True, False)
            Dim lstProcessedSBs As New List(Of CircuitOM)
            Dim final_list As New List(Of DistributionBoard)
            Dim ss As String = ""
            For Each device In lst_devices
                ' Only devices whose side b is visible contribute, so hidden couplers hide the
                ' boards behind them.
                If device IsNot Me AndAlso device.Internal._side_b_visible = vdFigure.VisibilityEnum.Visible Then
                    For Each circ As LayoutOM In device.Switchboards
                        If Not lstProcessedSBs.Contains(circ) Then
                            lstProcessedSBs.Add(circ)
                            Dim supply_circ As LayoutOM = circ
                            ' Deduplicated twice, by circuit and by tree node, so two circuits
                            ' sharing one node add it once; nodes of other types are ignored.
                            If TypeOf supply_circ.TreeNode Is DistributionBoard AndAlso Not final_list.Contains(supply_circ.TreeNode) Then
                                ss &= supply_circ.TreeNode.Text & vbNewLine
                                final_list.Add(supply_circ.TreeNode)
                            End If
                        End If
                    Next
                End If
            Next
            Return final_list
        End Function

        ''' <summary>
        ''' Opens or closes the coupler switch of every coupled section depending on whether its
        ''' node is in parallelList; ForSwitchBoards picks whether the node comes from the
        ''' switchboard or from its matching supply.
        ''' </summary>
        Public Sub MakeCloseOpenSwitchForParrallelCouplingSections(parallelList As List(Of Tree.TreeNode), ForSwitchBoards As Boolean)
            Dim lst_devices As New List(Of SwitchBoardOM)
            _optain_all_coupled_switchboards(lst_devices, False, True, False)

            ' Ties are shown only on the supply path; OfType drops non-supply nodes, and a null
            ' list yields an empty one.
            If Not ForSwitchBoards Then
                Dim lst_sources As List(Of supply) = New List(Of supply)
                If parallelList IsNot Nothing Then
                    lst_sources.AddRange(parallelList.OfType(Of supply)())
                End If
                Me._show_parallel_through_ties(lst_sources)
            End If

            Dim lstProcessedSBs As New List(Of CircuitOM)
            Dim lstProcessedSrcs As New List(Of Tree.TreeNode)
            Dim ss As String = ""
            For Each device In lst_devices
                If device IsNot Me Then
                    For Each circ As LayoutOM In device.Switchboards
                        If Not lstProcessedSBs.Contains(circ) Then
                            lstProcessedSBs.Add(circ)
                            ' Relies on Switchboards and Supplies being index-aligned: a circuit
                            ' at index 2 of Switchboards pairs with Supplies(2).
                            Dim supply_circ As LayoutOM = If(ForSwitchBoards, circ, device.Supplies(device.Switchboards.IndexOf(circ)))
                            ' Only the first circuit seen for a given node decides; later circuits
                            ' sharing that node are neither opened nor closed.
                            If Not lstProcessedSrcs.Contains(supply_circ.TreeNode) Then
                                ss &= supply_circ.TreeNode.Text & vbNewLine
                                lstProcessedSrcs.Add(supply_circ.TreeNode)
                                If TypeOf circ Is SourceToSupply(Of SourceType, ContainerType) Then
                                    Dim circ_this As SourceToSupply(Of SourceType, ContainerType) = circ
                                    ' Three cases: no list opens every section, a listed node
                                    ' closes it, an unlisted node opens it.
                                    If parallelList Is Nothing Then
                                        circ_this.Internal._make_open_replace(device.Switchboards.IndexOf(circ))
                                        circ_this._closed._val = False
                                    ElseIf parallelList.Contains(supply_circ.TreeNode) Then
                                        ' Closing needs an active switchboard already attached to
                                        ' a tree view; if not, the switch and _closed are left as
                                        ' they were.
                                        If circ_this.ActiveSwitchboard IsNot Nothing AndAlso circ_this.ActiveSwitchboard.TreeNode.TreeView IsNot Nothing Then
                                            circ_this.Internal._make_closed(device.Switchboards.IndexOf(circ))
                                            circ_this._closed._val = True
                                        End If
                                    Else
                                        circ_this.Internal._make_open_replace(device.Switchboards.IndexOf(circ))
                                        circ_this._closed._val = False
                                    End If
                                End If
                            End If
                        End If
                    Next

                    If TypeOf device Is SourceToSupply(Of SourceType, ContainerType) Then
                        Dim switch_this As SourceToSupply(Of SourceType, ContainerType) = device
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Sets the switches for non-identical parallel supplies: first on this board's own
        ''' switchboards, then on coupled devices, then refreshes the tie display.
        ''' </summary>
        Public Sub _MakeCloseSwitchForParallelSuppliesNonIdentical(list As List(Of supply))

            ' Resets the switches first, so a source removed from list does not stay closed.
            _MakeOpenSwitchForParallelSuppliesNonIdentical()

            For Each device As SwitchBoardOM In Switchboards
                If device IsNot Me Then
                    If TypeOf device Is SourceToSupply(Of SourceType, ContainerType) Then
                        Dim circ_this As SourceToSupply(Of SourceType, ContainerType) = device
                        ' The supply is read at the device's own index in its Switchboards list,
                        ' following the same index alignment.
                        Dim circ As CircuitOM = device.Supplies(device.Switchboards.IndexOf(device))
                        ' Only Supply-type nodes that appear in list are closed; the rest keep the
                        ' state the reset left them in.
                        If circ.TreeNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Supply Then
                            If list.Contains(circ.TreeNode) Then
                                circ_this._internal_make_closed(device.Switchboards.IndexOf(device))
                            End If
                        End If
                    End If
                End If
            Next

            Dim lst_devices As New List(Of SwitchBoardOM)
            _optain_all_coupled_switchboards(lst_devices, False, True, False)
            For Each device In lst_devices
                If device IsNot Me Then
                    For Each sup In device.Supplies
                        For Each subitem As Tree.TreeNode In list
                            ' Matches by reference on the node's Tag; each match triggers a full
                            ' regrow and layout of that device, so duplicate entries repeat the
                            ' work.
                            If subitem.Tag Is sup AndAlso TypeOf device Is SourceToSupply(Of SourceType, ContainerType) Then
                                Dim device_this As SourceToSupply(Of SourceType, ContainerType) = device
                                device_this._internal_make_closed(device.Supplies.IndexOf(sup))
                                device_this._post_make_closed_other_op()
                                device_this.Regrow()
                                device_this.RaiseNeedLayout()
                                device_this._RunLayout(True)
                            End If
                        Next
                    Next
                End If
            Next
            ' The ties are shown only after all switches have been changed.
            Me._show_parallel_through_ties(list)
        End Sub

        ''' <summary>
        ''' Synchronises switches with the parallel lists of this board's parent supply, then covers
        ''' coupled sections with the combined list.
        ''' </summary>
        Public Sub _MakeCloseOpenSwitchForParallelSupplies(Optional forceOpen As Boolean = False)
            ' Me.TreeNode.Parent is assumed to be a supply; the parent itself is skipped inside
            ' the loop.
            For Each c As supply In CType(Me.TreeNode.Parent, supply).getSuppliesForParallel
                If c IsNot Me.TreeNode.Parent Then
                    ' The container's default member is Occupied, so its first board is read through Item.
                    Dim device As SwitchBoardOM = c.ExtendedTag.ListAllSwitchboards.Item(0)
                    If device IsNot Nothing Then
                        ' The source's position in the device's Supplies selects which switch to
                        ' change.
                        Dim device_new = device.Supplies.IndexOf(c.ExtendedTag)
                        ' Identical and non-identical parallel sources are treated alike here.
                        If CType(Me.TreeNode.Parent, supply).ParallelSources.Contains(c) OrElse CType(Me.TreeNode.Parent, supply).ParallelNonIndenticalSources.Contains(c) Then
                            If TypeOf device Is SourceToSupply(Of SourceType, ContainerType) Then
                                Dim device_this As SourceToSupply(Of SourceType, ContainerType) = device
                                device_this._internal_make_closed(device_new)
                            End If
                        ElseIf forceOpen Then
                            If TypeOf device Is SourceToSupply(Of SourceType, ContainerType) Then
                                Dim device_this As SourceToSupply(Of SourceType, ContainerType) = device
                                device_this._internal_make_open(device_new, False)
                            End If
                        End If
                    End If
                End If
            Next
            ' The combined list goes on with ForSwitchBoards False, so coupled sections are
            ' matched by supply node and the ties are shown.
            Dim tmplst As New List(Of Tree.TreeNode)
            tmplst.AddRange(CType(Me.TreeNode.Parent, supply).ParallelSources.ToArray)
            tmplst.AddRange(CType(Me.TreeNode.Parent, supply).ParallelNonIndenticalSources.ToArray)
            MakeCloseOpenSwitchForParrallelCouplingSections(tmplst, False)
        End Sub

        ''' <summary>
        ''' Closes or opens switches for the distribution boards chosen to run in parallel with this
        ''' board, collecting boards reached only through couplers for a final pass.
        ''' </summary>
        Public Sub _MakeCloseOpenSwitchForParallelSwitches() Implements SwitchBoardOM.MakeCloseOpenSwitchForParallelSwitches
            ' With no root container, multitreesourceallowed stays False.
            Dim root As RootContainer = Me._obtain_root_container
            Dim multitreesourceallowed As Boolean
            If root IsNot Nothing Then
                multitreesourceallowed = root.AllowMultiTreeSources
            End If
            Dim commonlist As List(Of Tree.TreeNode) = Nothing
            For Each c As DistributionBoard In CType(Me.TreeNode, DistributionBoard).getSwitchesForParallel(multitreesourceallowed)
                If c IsNot Me.TreeNode Then
                    Dim device As SwitchBoardOM = c.ExtendedTag
                    If device IsNot Nothing Then
                        ' The index comes from this board's own Switchboards; a non-negative value
                        ' means the board is listed directly here.
                        Dim device_new = Switchboards.IndexOf(c.ExtendedTag)
                        If TypeOf device Is SourceToSupply(Of SourceType, ContainerType) Then
                            Dim device_this As SourceToSupply(Of SourceType, ContainerType) = device
                            If CType(Me.TreeNode, DistributionBoard).ParallelSwitches.Contains(c) Then
                                If device_new >= 0 Then
                                    device_this._internal_make_closed(device_new)
                                Else
                                    ' A parallel board not listed here is looked for among the
                                    ' coupled switchboards; the first hit records it in commonlist
                                    ' and stops the search, leaving the actual closing to the
                                    ' final call.
                                    Dim lst_devices As New List(Of SwitchBoardOM)
                                    _optain_all_coupled_switchboards(lst_devices, False, True, False)
                                    Dim lstProcessedSBs As New List(Of CircuitOM)
                                    For Each device_y In lst_devices
                                        Dim device_z As SourceToSupply(Of SourceType, ContainerType) = device_y
                                        device_new = device_y.Switchboards.IndexOf(c.ExtendedTag)
                                        If device_new >= 0 Then
                                            If commonlist Is Nothing Then
                                                commonlist = New List(Of Tree.TreeNode)
                                            End If
                                            commonlist.Add(c)
                                            Exit For
                                        End If
                                    Next
                                End If
                            ElseIf device_new >= 0 Then
                                device_this._internal_make_open(device_new, False)
                            End If
                        End If
                    End If
                End If
            Next
            ' If commonlist is still Nothing, for example when no parallel board lies behind a
            ' coupler, the callee takes its null branch and opens every coupled section.
            MakeCloseOpenSwitchForParrallelCouplingSections(commonlist, True)
        End Sub

        ''' <summary>
        ''' Returns a two-element array of the first coupled device listing db's tag and its index
        ''' there, or Nothing; unlike the other methods this one does not skip Me.
        ''' </summary>
        Public Function getCoupledSwitchboardForParallelOperation(ByVal db As DistributionBoard) As Object()
            Dim lst_devices As New List(Of SwitchBoardOM)
            _optain_all_coupled_switchboards(lst_devices, False, True, False)
            Dim lstProcessedSBs As New List(Of CircuitOM)
            For Each device In lst_devices
                Dim device_this As SourceToSupply(Of SourceType, ContainerType) = device
                Dim index = device.Switchboards.IndexOf(db.ExtendedTag)
                If index >= 0 Then
                    Return {device, index}
                End If
            Next
            Return Nothing
        End Function

#End Region

    End Class


End Namespace
