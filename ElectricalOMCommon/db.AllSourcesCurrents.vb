' Keeps parallel-fed switchboards in step with one another and works out currents summed over
' every parallel source. MakeIdenticalForParallel walks ParallelSwitches and, for each peer,
' copies this node's device and cable settings and re-runs the incomer handlers. It then forces
' the peer's switchboard closed, regrows it, and drops peers the coupler no longer holds. The
' *_all_sources properties scale per-source phase currents by ParallelSourcesCount, or for
' paralleled rectifiers derive them from the load values. Ib_connected_N and Ib_df_N combine those
' phase currents vectorially with Harmonic_total_amps. The count properties at the end choose a
' parallel multiplier from the parent supply.
Imports System.Math
Imports System.Runtime.Serialization
Imports ElectricalOMCommon.Tree

Partial Public Class db
    Inherits element
    Implements ISerializable

    ''' <summary>
    ''' Added in quadrature to the fundamental neutral current in Ib_connected_N and Ib_df_N; at
    ''' zero the neutral current is just the phasor sum.
    ''' </summary>
    Public Harmonic_total_amps As Double

    ''' <summary>
    ''' selectNode reselects this node in the tree afterwards. nonIdentical skips property copying
    ''' and incomer handlers for peers found through CouplerContainsSwitchBoard, but those peers are
    ''' still forced closed and regrown. For a motor starter only the flag save and restore runs.
    ''' </summary>
    Public Sub MakeIdenticalForParallel(Optional selectNode As Boolean = True, Optional nonIdentical As Boolean = False)
        ' Conductor redraw events are suppressed while peers are edited, and the caller's setting
        ' is put back at the end in both branches.
        Dim skip_save As Boolean = SkipRaiseDrawConductor
        SkipRaiseDrawConductor = True

        If Not IsMotorStarter Then
            ' Raised for the duration of the peer loop and redraw, and cleared before the flag
            ' restore.
            GlobalData.UnderParallelOperationSumbit = True

            ' Late-bound Object, so every coupler member used below is resolved at run time.
            Dim coupler As Object = Me.ExtendedTag.getThePatentCoupledSwitchboard

            Dim delete_list As New List(Of db)
            ' The source node itself and empty entries are passed over.
            For Each sw In ParallelSwitches
                If Not sw Is Me Then

                    If sw IsNot Nothing Then
                        ' A non-negative index means the peer's tag is one of the coupler's own
                        ' switchboards, which also get the coupler's supply-side devices.
                        Dim index As Integer = coupler.Switchboards.indexOf(sw.ExtendedTag)

                        If index >= 0 Then
                            ' Properties are matched on the db behind the peer tag's Treenode, not
                            ' on sw directly.
                            CType(sw.ExtendedTag.Treenode, db).MatchDeviceAndCableProperties(Me)

                            coupler.CopySupplySideDevices(coupler.Switchboards.Item(index))

                            ' Position of the peer's tag within its own Switchboards list, used as
                            ' the index to close.
                            Dim sw_in_ci As Object = sw.ExtendedTag.Switchboards.IndexOf(sw.ExtendedTag)

                            ' The switchboard is closed before both regrows, so the rebuilt trees
                            ' see it closed.
                            sw.ExtendedTag.Internal._force_make_closed(sw_in_ci)
                            sw.ExtendedTag.Regrow()
                            sw.ExtendedTag.ActiveSwitchboard.Regrow()

                        Else
                            ' Peers the coupler neither lists nor contains are only queued here,
                            ' because removing from ParallelSwitches inside this For Each would
                            ' break the enumeration.
                            If Not coupler.CouplerContainsSwitchBoard(sw.ExtendedTag) Then
                                delete_list.Add(sw)
                            Else
                                Dim index_in_ci As Object = sw.ExtendedTag.Switchboards.IndexOf(sw.ExtendedTag)

                                If Not nonIdentical Then

                                    ' making the properties the same for a parallel 
                                    sw.MatchDeviceAndCableProperties(Me)

                                    ' The supply index at the same position receives the peer's
                                    ' schematic cable label and conductor block.
                                    Dim supply_id As Integer = sw.ExtendedTag.SuppliesIndexes(index_in_ci)
                                    sw.ExtendedTag.Internal._conductor_label_q(supply_id, sw.CableLabelForSchematic, sw.get_conductor_Block)

                                    Dim supply As Object = sw.ExtendedTag.Supplies.Item(index_in_ci)
                                    Dim sp_index As Integer

                                    If supply IsNot Nothing Then

                                        ' A negative result means the peer is not among this
                                        ' supply's outgoings, so no handlers run.
                                        sp_index = supply._index_of(sw.ExtendedTag)

                                        If sp_index >= 0 Then
                                            ' CPD and RCD are handled on the supply first, then
                                            ' the source's short-circuit, earth, isolator and SPD
                                            ' incomer handlers.
                                            supply._handle_cpd(sw, sp_index)
                                            supply._handle_rcd(sw, sp_index)
                                            sw.ExtendedTag.Source.IncomerSCHandler(sw, index_in_ci)
                                            sw.ExtendedTag.Source.IncomerEarthHandler(sw, index_in_ci)
                                            sw.ExtendedTag.Source.IncomerIsolatorHandler(sw, index_in_ci)
                                            sw.ExtendedTag.Source.IncomerSPDHandler(sw, index_in_ci)
                                        End If

                                    End If

                                End If

                                ' Runs whether or not nonIdentical skipped the property copy.
                                sw.ExtendedTag.Internal._force_make_closed(index_in_ci)
                                sw.ExtendedTag.Regrow()
                                sw.ExtendedTag.ActiveSwitchboard.Regrow()

                            End If

                        End If

                    End If

                End If
            Next

            ' Deferred removal, safe now that enumeration has finished.
            For Each sw In delete_list
                ParallelSwitches.Remove(sw)
            Next

            ' Any exception from redrawing the parent's ways is swallowed so the remaining steps
            ' still run.
            If TypeOf Me.Parent Is db Then
                Try
                    Me.Parent.ExtendedTag.Internal._draw_ways()
                Catch ex As Exception
                 
                End Try
            End If

            Me.ExtendedTag.CableSymbolization(False)

            If selectNode AndAlso TreeView IsNot Nothing Then
                TreeView.SelectedNode = Me
            End If

            GlobalData.UnderParallelOperationSumbit = False
        End If
        SkipRaiseDrawConductor = skip_save
    End Sub

#Region "Harmonics"

    ' for parallel sources
    Public ReadOnly Property IB_N_all_sources As Double
        Get
            ' Neutral has no rectifier branch; e.g. IB_N 10 with 3 sources gives 30.
            Return Me.IB_N * Me.ParallelSourcesCount
        End Get
    End Property
    Public ReadOnly Property IB_L1_all_sources As Double
        Get
            ' Paralleled rectifiers take load times 1000 over phase voltage instead of
            ' multiplying, e.g. load_br 23, VoltsPhase 230 gives 100; otherwise IB_L1 40 with 3
            ' sources gives 120.
            If Me.IsRectifier AndAlso Me.RectifiersInParallel > 1 Then
                Return Me.load_br * 1000 / Me.VoltsPhase
            Else
                Return Me.IB_L1 * Me.ParallelSourcesCount
            End If
        End Get
    End Property
    Public ReadOnly Property IB_L2_all_sources As Double
        Get
            If Me.IsRectifier AndAlso Me.RectifiersInParallel > 1 Then
                Return Me.load_bl * 1000 / Me.VoltsPhase
            Else
                Return Me.IB_L2 * Me.ParallelSourcesCount
            End If
        End Get
    End Property
    Public ReadOnly Property IB_L3_all_sources As Double
        Get
            If Me.IsRectifier AndAlso Me.RectifiersInParallel > 1 Then
                Return Me.load_gr * 1000 / Me.VoltsPhase
            Else
                Return Me.IB_L3 * Me.ParallelSourcesCount
            End If
        End Get
    End Property
    ''' <summary>
    ''' Same rule with the diversity-factored load and current.
    ''' </summary>
    Public ReadOnly Property IB_L1_df_all_sources As Double
        Get
            If Me.IsRectifier AndAlso Me.RectifiersInParallel > 1 Then
                Return Me.load_br_df * 1000 / Me.VoltsPhase
            Else
                Return Me.IB_L1_df * Me.ParallelSourcesCount
            End If
        End Get
    End Property
    Public ReadOnly Property IB_L2_df_all_sources As Double
        Get
            If Me.IsRectifier AndAlso Me.RectifiersInParallel > 1 Then
                Return Me.load_bl_df * 1000 / Me.VoltsPhase
            Else
                Return Me.IB_L2_df * Me.ParallelSourcesCount

            End If
        End Get
    End Property
    Public ReadOnly Property IB_L3_df_all_sources As Double
        Get
            If Me.IsRectifier AndAlso Me.RectifiersInParallel > 1 Then
                Return Me.load_gr_df * 1000 / Me.VoltsPhase
            Else
                Return Me.IB_L3_df * Me.ParallelSourcesCount
            End If
        End Get
    End Property
    ''' <summary>
    ''' Connected variants use LOAD_L1 to LOAD_L3 for rectifiers and the connected per-source
    ''' currents otherwise.
    ''' </summary>
    Public ReadOnly Property IB_L1_connected_all_sources As Double
        Get
            If Me.IsRectifier AndAlso Me.RectifiersInParallel > 1 Then
                Return Me.LOAD_L1 * 1000 / Me.VoltsPhase
            Else
                Return Me.IB_L1_connected * Me.ParallelSourcesCount
            End If
        End Get
    End Property
    Public ReadOnly Property IB_L2_connected_all_sources As Double
        Get
            If Me.IsRectifier AndAlso Me.RectifiersInParallel > 1 Then
                Return Me.LOAD_L2 * 1000 / Me.VoltsPhase
            Else
                Return Me.IB_L2_connected * Me.ParallelSourcesCount
            End If
        End Get
    End Property
    Public ReadOnly Property IB_L3_connected_all_sources As Double
        Get
            If Me.IsRectifier AndAlso Me.RectifiersInParallel > 1 Then
                Return Me.LOAD_L3 * 1000 / Me.VoltsPhase
            Else
                Return Me.IB_L3_connected * Me.ParallelSourcesCount
            End If
        End Get
    End Property

    Public Function TCLForAssemplyRating(spare_per As Double) As Double
        ' Largest connected phase current plus spare percent, rounded to 2 places; e.g. 100, 120,
        ' 110 with spare_per 20 gives 120 times 1.2, which is 144.
        TCLForAssemplyRating = Math.Round(Math.Max(IB_L1_connected_all_sources, Math.Max(IB_L2_connected_all_sources, IB_L3_connected_all_sources)) * (1 + spare_per / 100), 2)
    End Function

    ' for parallel sources
    Public ReadOnly Property IB_L1_df_all_sources_no_LL As Double
        Get
            ' Rectifier branch matches the non-no_LL properties; only the multiplied per-source
            ' current differs.
            If Me.IsRectifier AndAlso Me.RectifiersInParallel > 1 Then
                Return Me.load_br_df * 1000 / Me.VoltsPhase
            Else
                Return Me.IB_L1_df_NO_LL * Me.ParallelSourcesCount
            End If
        End Get
    End Property
    Public ReadOnly Property IB_L2_df_all_sources_no_LL As Double
        Get
            If Me.IsRectifier AndAlso Me.RectifiersInParallel > 1 Then
                Return Me.load_bl_df * 1000 / Me.VoltsPhase
            Else
                Return Me.IB_L2_df_NO_LL * Me.ParallelSourcesCount
            End If
        End Get
    End Property
    Public ReadOnly Property IB_L3_df_all_sources_no_LL As Double
        Get
            If Me.IsRectifier AndAlso Me.RectifiersInParallel > 1 Then
                Return Me.load_gr_df * 1000 / Me.VoltsPhase
            Else
                Return Me.IB_L3_df_NO_LL * Me.ParallelSourcesCount
            End If
        End Get
    End Property
    Public ReadOnly Property IB_L1_connected_all_sources_no_LL As Double
        Get
            If Me.IsRectifier AndAlso Me.RectifiersInParallel > 1 Then
                Return Me.LOAD_L1 * 1000 / Me.VoltsPhase
            Else
                Return Me.IB_L1_connected_NO_LL * Me.ParallelSourcesCount
            End If
        End Get
    End Property
    Public ReadOnly Property IB_L2_connected_all_sources_no_LL As Double
        Get
            If Me.IsRectifier AndAlso Me.RectifiersInParallel > 1 Then
                Return Me.LOAD_L2 * 1000 / Me.VoltsPhase
            Else
                Return Me.IB_L2_connected_NO_LL * Me.ParallelSourcesCount
            End If
        End Get
    End Property
    Public ReadOnly Property IB_L3_connected_all_sources_no_LL As Double
        Get
            If Me.IsRectifier AndAlso Me.RectifiersInParallel > 1 Then
                Return Me.LOAD_L3 * 1000 / Me.VoltsPhase
            Else
                Return Me.IB_L3_connected_NO_LL * Me.ParallelSourcesCount
            End If
        End Get
    End Property

    Public ReadOnly Property Ib_connected_N As Double
        Get
            ' A type 1 rectifier returns Ib unchanged instead of the phasor sum.
            If Me.type = 1 AndAlso Me.IsRectifier Then
                Return Me.Ib
            Else
                ' no load
                Dim Supp_In As Double, NEIn As Double

                ' Each phase is a phasor at Acos of its power factor, shifted by 0, 2π/3 and 4π/3
                ' for L1, L2 and L3; the real and imaginary parts are summed and the magnitude
                ' taken. E.g. L1 and L2 at 100 A, L3 at 0, all PF 1: real 100 + 100·cos120° = 50,
                ' imaginary 86.6, magnitude 100. Equal balanced phases cancel to 0.
                Supp_In = Sqrt((Me.IB_L1_connected_all_sources_no_LL * Me.PF_L1_NO_LL + Me.IB_L2_connected_all_sources_no_LL * Cos(Acos(Me.PF_L2_NO_LL) + 2.0943951023931953) + Me.IB_L3_connected_all_sources_no_LL * Cos(Acos(Me.PF_L3_NO_LL) + 4.1887902047863905)) ^ 2 + (Me.IB_L1_connected_all_sources_no_LL * Sin(Acos(Me.PF_L1_NO_LL)) + Me.IB_L2_connected_all_sources_no_LL * Sin(Acos(Me.PF_L2_NO_LL) + 2.0943951023931953) + Me.IB_L3_connected_all_sources_no_LL * Sin(Acos(Me.PF_L3_NO_LL) + 4.1887902047863905)) ^ 2)

                ' Harmonic current is added in quadrature, e.g. 30 and 40 give 50.
                NEIn = Math.Sqrt((Supp_In * Supp_In) + (Harmonic_total_amps * Harmonic_total_amps))

                Return NEIn
            End If
        End Get
    End Property
    Public ReadOnly Property Ib_df_N As Double
        Get
            If Me.type = 1 AndAlso Me.IsRectifier Then
                Return Me.Ib
            Else
                Dim Supp_In As Double, NEIn As Double

                ' Same phasor sum using the diversity-factored currents and the DF power factors.
                Supp_In = Sqrt((Me.IB_L1_df_all_sources_no_LL * Me.PF_L1_DF_NO_LL + Me.IB_L2_df_all_sources_no_LL * Cos(Acos(Me.PF_L2_DF_NO_LL) + 2.0943951023931953) + Me.IB_L3_df_all_sources_no_LL * Cos(Acos(Me.PF_L3_DF_NO_LL) + 4.1887902047863905)) ^ 2 + (Me.IB_L1_df_all_sources_no_LL * Sin(Acos(Me.PF_L1_DF_NO_LL)) + Me.IB_L2_df_all_sources_no_LL * Sin(Acos(Me.PF_L2_DF_NO_LL) + 2.0943951023931953) + Me.IB_L3_df_all_sources_no_LL * Sin(Acos(Me.PF_L3_DF_NO_LL) + 4.1887902047863905)) ^ 2)

                NEIn = Math.Sqrt((Supp_In * Supp_In) + (Harmonic_total_amps * Harmonic_total_amps))

                Return NEIn
            End If
        End Get
    End Property

#End Region

    Public ReadOnly Property ParallelSuppliesCount As Integer
        Get
            ' Any parent other than a supply counts as a single supply.
            If TypeOf Parent Is supply Then
                Return CType(Parent, supply).RunningParallelSourcesCount
            Else
                Return 1
            End If
        End Get
    End Property

    Public ReadOnly Property ParallelSuppliesCountForLoadSharing As Integer
        Get
            If TypeOf Parent Is supply Then
                Dim parent_supply As supply = CType(Parent, supply)
                ' The running source count is returned only when the parent supply splits load
                ' across parallel sources; otherwise 1.
                If parent_supply._SplitLoadForParallelSources Then
                    Return parent_supply.RunningParallelSourcesCount
                End If
            End If
            Return 1
        End Get
    End Property

    Public ReadOnly Property ParallelNonIdenticalSuppliesCount As Integer
        Get
            If TypeOf Parent Is supply Then
                ' Counts non-identical running sources; 1 when the parent is not a supply.
                Return CType(Parent, supply).RunningParallelNonIndenticalSourcesCount
            Else
                Return 1
            End If
        End Get
    End Property

    Public ReadOnly Property ParallelSourcesCountForInnMultiplier As Double
        Get
            ' Checks in order: the paralleled parent, then the schedule parent, then the source
            ' two ActiveSupply hops above a coupled node, and finally ParallelSwitchesCount. A
            ' supply without load splitting returns 1.
            If AllowParallelSources Then
                If _ParentForParalleled IsNot Nothing AndAlso TypeOf _ParentForParalleled Is supply Then
                    If Not CType(_ParentForParalleled, supply).SplitLoadForParallelSources Then
                        Return 1
                    Else
                        Return getIBDeviderForNonIdenticalParallelSources()
                    End If
                ElseIf TypeOf ParentForSchedules() Is supply Then
                    If Not CType(ParentForSchedules(), supply).SplitLoadForParallelSources Then
                        Return 1
                    Else
                        Return getIBDeviderForNonIdenticalParallelSources()
                    End If
                ElseIf isCoupledNodeForParallelSourceCheck() AndAlso Tag.ActiveSupply IsNot Nothing AndAlso TypeOf Tag.ActiveSupply.Treenode Is db AndAlso Tag.ActiveSupply.ActiveSupply IsNot Nothing Then
                    ' The coupled node's active supply is a db, and that db's own active supply is
                    ' the source whose splitting setting decides.
                    Dim source_node As Tree.TreeNode = CType(Tag.ActiveSupply.ActiveSupply.Treenode, Tree.TreeNode)
                    If source_node IsNot Nothing AndAlso source_node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.supply Then
                        If CType(source_node, supply).SplitLoadForParallelSources Then
                            Return CType(source_node, supply).RunningParallelSourcesCount
                        Else
                            Return 1
                        End If
                    Else
                        Return 1
                    End If
                Else
                    Return ParallelSwitchesCount
                End If
            Else
                Return 1
            End If
        End Get
    End Property

End Class
