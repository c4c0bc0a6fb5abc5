' Lets a board that has several feed slots work as one unit. _switchboards and _supplies are
' parallel arrays, so entry i of each belongs to the same slot. Source, Conductor, ConductorArray
' and Internal are forwarded to the active switchboard when that is another board, so a row of
' coupled boards presents one set of conductor data. Switch and module counts are summed along the
' chain of boards reached through the active next and previous boards. The other members react to
' tree-node edits, phase changes and activation changes, and keep the layout manager and its slot
' index in step with the active supply.
Imports MiviTro.Geometry
Imports PelmeRa.Primitives

Namespace Layouts
    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {Groups.BasicContainer(Of CircuitOM), New}) : Inherits Layouts.BaseExtensionBoard(Of SourceType, ContainerType)
        Implements PelmeRa.Primitives.SwitchBoardOM


        ''' <summary>
        ''' Finds the first listed switchboard whose TreeNode is the same object as db. Its position
        ''' selects the matching entries in SuppliesIndexes and Supplies. The conductor is installed
        ''' on the board's multi-power-source internal first, then a CPD and/or an RCD is added when
        ''' db asks for them. If no board matches, nothing is changed.
        ''' </summary>
        Public Function UpdateSupplyFromTreeNode(db As ElectricalOMCommon.db) Implements SwitchBoardOM.UpdateSupplyFromTreeNode

            Dim c As CircuitOM
            Dim sb As SwitchBoardOM = Nothing
            ' Nothing entries are skipped, and the loop stops at the first match, so a db shared
            ' by two entries only updates the earlier one.
            For Each c In Switchboards
                If Not c Is Nothing Then
                    If CType(c, SwitchBoardOM).TreeNode Is db Then
                        sb = CType(c, SwitchBoardOM)
                        Exit For
                    End If
                End If
            Next

            If Not sb Is Nothing Then
                ' This index is valid only because Switchboards, SuppliesIndexes and Supplies are
                ' kept aligned slot by slot.
                Dim index As Integer = Switchboards.IndexOf(sb)
                Dim index_prot_source As Integer = SuppliesIndexes(index)
                ' CType throws InvalidCastException if Internal is not a MultiPowerSource.
                CType(sb.Internal, VDFTypes.MultiPowerSource).install_conductor(index, db.CableLabelForSchematic, Nothing, db)
                If db.useCPD Then
                    CType(Supplies(index), LayoutOM)._install_protective_device_cpd(db,
                                                                  index_prot_source, Nothing, Nothing)
                End If
                If db.use_rcd Then
                    CType(Supplies(index), LayoutOM)._install_protective_device_rcd(db,
                                                                  index_prot_source, Nothing, Nothing)
                End If
                ' Regrow runs after the conductor and the devices are installed, so the rebuilt
                ' board includes them.
                sb.Regrow()
            End If

        End Function

        ''' <summary>
        ''' For each slot whose supply is a GroupOM backed by a db, this walks that db's child nodes
        ''' and keeps each child that leads to the slot's own switchboard. Each match adds the pair
        ''' [supplying db, child color]. Example: slot 1 is fed by db D, and D has a spare S
        ''' occupied by the board whose TreeNode is slot 1's node, so [D, S.Color] is added.
        ''' </summary>
        Function getConnectedSuppliesColors() As List(Of ArrayList) Implements Primitives.SwitchBoardOM.getConnectedSuppliesColors

            Dim coll As New List(Of ArrayList)

            For i As Integer = 0 To Me.Switchboards.Length - 1
                ' A slot is skipped unless both its switchboard and its supply are present.
                If Not Me.Switchboards(i) Is Nothing AndAlso Not Me.Supplies(i) Is Nothing Then
                    Dim c As CircuitOM = Me.Supplies(i)
                    If TypeOf c Is GroupOM Then
                        If TypeOf c.TreeNode Is ElectricalOMCommon.db Then
                            Dim dbSup As ElectricalOMCommon.db = CType(c.TreeNode, ElectricalOMCommon.db)

                            For Each tN As ElectricalOMCommon.Tree.TreeNode In CType(dbSup, ElectricalOMCommon.Tree.TreeNode).Nodes
                                Dim tN1 As ElectricalOMCommon.Tree.TreeNode = tN

                                If TypeOf tN Is ElectricalOMCommon.spare Then

                                    With CType(tN, ElectricalOMCommon.spare)

                                        If .OccupiedBySwitchboard Then
                                            ' The occupying board's node stands in only for the
                                            ' comparison below. The color is still read from the
                                            ' original child tN.
                                            tN1 = .Switchboard.Treenode
                                        End If

                                    End With

                                End If

                                If tN1 Is Me.Switchboards(i).TreeNode Then

                                    If TypeOf tN1 Is ElectricalOMCommon.db Then

                                        Dim col As New ArrayList

                                        col.Add(dbSup)
                                        col.Add(CType(tN, ElectricalOMCommon.element).Color)
                                        coll.Add(col)


                                    End If
                                End If
                            Next

                        End If
                    End If

                End If
            Next

            Return coll
        End Function

        ''' <summary>
        ''' True only for a coupled board where some listed switchboard has, at that same index in
        ''' its own Supplies, a SingleSourceOM whose internal hides the supply. The search stops at
        ''' the first hit.
        ''' </summary>
        Public ReadOnly Property IsImediatedCouplingSection As Boolean Implements SwitchBoardOM.IsImediatedCouplingSection
            Get
                Dim hasVsource As Boolean = False
                If Me.IsCoupled Then
                    For Each sb As SwitchBoardOM In Me._switchboards
                        ' IndexOf returns the first occurrence, so the index is this board's
                        ' position in its own list, and it is then used on the other board's
                        ' Supplies.
                        Dim index = Me._switchboards.IndexOf(sb)
                        If TypeOf sb.Supplies(index) Is SingleSourceOM AndAlso sb.Supplies(index).Internal._hide_supply Then
                            hasVsource = True
                            Exit For
                        End If
                    Next

                End If
                Return hasVsource

            End Get
        End Property

        ''' <summary>
        ''' Does nothing when there is no layout manager. Otherwise it selects slot 0, and if both
        ''' tree nodes are db objects it points the layout manager at ActiveSupply. That happens
        ''' when forced, or when the two db nodes are different objects. The active switchboard's
        ''' index is recorded next to it.
        ''' </summary>
        Public Sub CheckFixLayoutManager(Optional force As Boolean = False) Implements SwitchBoardOM.CheckFixLayoutManager

            If Not Me._layout_manager._val Is Nothing Then

                ' The reset to slot 0 happens even when the layout manager ends up unchanged.
                Me._active_supply_index._val = 0
                If TypeOf Me._layout_manager._val.TreeNode Is ElectricalOMCommon.db AndAlso TypeOf Me.ActiveSupply.TreeNode Is ElectricalOMCommon.db Then


                    If force Then
                        Me._layout_manager._val = Me.ActiveSupply
                        Me._layout_manager_supply_index._val = Me._switchboards.IndexOf(Me.ActiveSwitchboard)
                    Else


                        If Not CType(Me._layout_manager._val.TreeNode, ElectricalOMCommon.db) Is CType(Me.ActiveSupply.TreeNode, ElectricalOMCommon.db) Then

                            Me._layout_manager._val = Me.ActiveSupply
                            Me._layout_manager_supply_index._val = Me._switchboards.IndexOf(Me.ActiveSwitchboard)

                        End If
                    End If


                End If

            End If
        End Sub



        ''' <summary>
        ''' Clears the occupied-by-switchboard flag on every busbar trunking section supplied to any
        ''' listed board. Other supply types are left as they are.
        ''' </summary>
        Public Sub _condition_for_sections() Implements Primitives.SwitchBoardOM._condition_for_sections

            For Each c As Primitives.SwitchBoardOM In Me.Switchboards
                For Each cc As Primitives.CircuitOM In c.Supplies
                    If TypeOf cc Is Primitives.BusBarTrunkingSectionOM Then
                        CType(cc, Primitives.BusBarTrunkingSectionOM).HasOccupiedSupplyBySwitchboard = False
                    End If
                Next

            Next

        End Sub

        ''' <summary>
        ''' The base conductor work runs first, so the supplies are replaced only after the
        ''' conductors have changed.
        ''' </summary>
        Protected Overrides Sub _post_modify_conductor_op()
            MyBase._post_modify_conductor_op()
            Me._replace_supplies(True, False)
        End Sub

        ''' <summary>
        ''' The result builds up in the implicit return variable, which starts at 0. Example:
        ''' supplies [SingleSourceOM, GroupOM, Nothing] give 1.
        ''' </summary>
        Public Function _number_of_switches() As Integer Implements Primitives.SwitchBoardOM._number_of_switches
            For i As Integer = 0 To Me._supplies.Length - 1
                Dim supply_item As Primitives.LayoutOM = Me._supplies(i)
                If Not supply_item Is Nothing AndAlso Not TypeOf supply_item Is Primitives.SingleSourceOM Then
                    _number_of_switches += 1
                End If
            Next
        End Function

        ''' <summary>
        ''' Adds the inclusive counts of the active next boards recursively until there is no next
        ''' board. Example: 1 here, 2 on the next board and no board after it gives 3.
        ''' </summary>
        Public Function _number_of_switches_incl() As Integer Implements PelmeRa.Primitives.SwitchBoardOM._number_of_switches_incl
            Dim rez As Integer = Me._number_of_switches()
            Dim sb As SwitchBoardOM = Me._get_active_next()
            If Not sb Is Nothing Then
                rez += sb._number_of_switches_incl
            End If

            Return rez

        End Function

        ''' <summary>
        ''' The side is taken from the layout manager's slot that holds the switchboard recorded in
        ''' _layout_manager_supply_index. If T1's runtime type differs from the group's orientation
        ''' on that side, this board is reoriented, and the flag is true for side Two.
        ''' </summary>
        Protected Overrides Sub _reorientate_to_parent()
            Dim group As LayoutOM = TryCast(_layout_manager._val, LayoutOM)

            If Not TypeOf group Is SingleSourceOM Then

                Dim fs As VDFTypes.FeederSide = group._side(group._index_of(_switchboards(_layout_manager_supply_index._val)))

                If Not Me.T1.GetType Is group.Orientation(fs).GetType Then
                    group._make_orientation_same(Me, fs = VDFTypes.FeederSide.Two, False)
                End If

            End If
        End Sub

        ''' <summary>
        ''' Follows ActiveSupply links upward while each supplying board is in the coupled set. It
        ''' returns the last such board, or Me when the active supply is not a coupled board. The
        ''' walk also stops at a board whose own active supply is not a switchboard.
        ''' </summary>
        Function getThePatentCoupledSwitchboard() As SwitchBoardOM

            Dim coupledBoards As List(Of SwitchBoardOM) = New List(Of SwitchBoardOM)
            Dim reachedLeft As Boolean = False
            Me._optain_all_coupled_switchboards(coupledBoards, reachedLeft, True)

            Dim parentBoard As CircuitOM = Me
            If TypeOf Me.ActiveSupply Is SwitchBoardOM Then
                Dim supplyBoard As CircuitOM = CType(Me.ActiveSupply, CircuitOM)
                Do While coupledBoards.Contains(CType(supplyBoard, SwitchBoardOM))
                    parentBoard = supplyBoard
                    If Not TypeOf CType(supplyBoard, SwitchBoardOM).ActiveSupply Is SwitchBoardOM Then
                        Exit Do
                    End If
                    supplyBoard = CType(CType(supplyBoard, SwitchBoardOM).ActiveSupply, CircuitOM)
                Loop

            End If

            Return CType(parentBoard, SwitchBoardOM)


        End Function

        ''' <summary>
        ''' Reads are forwarded to the active board unless it is Me or Nothing. Writes always go to
        ''' this board's own base value, so a value set here is read back only while this board is
        ''' active.
        ''' </summary>
        Public Overrides Property Source As Object
            Get

                Dim activeBoard As SwitchBoardOM = ActiveSwitchboard
                If activeBoard Is Me Or activeBoard Is Nothing Then
                    Return MyBase.Source
                Else
                    Return Me.ActiveSwitchboard.Source
                End If

            End Get
            Set(value As Object)
                MyBase.Source = value
            End Set
        End Property

        ''' <summary>
        ''' Follows the same forwarding rule as Source. A forwarded write goes through the active
        ''' board's Source. An undo checkpoint is recorded only on the local path, before the base
        ''' value changes.
        ''' </summary>
        Default Public Overrides Property Conductor(ByVal index As UInt32) As ConductorOM
            Get
                Dim activeBoard As SwitchBoardOM = Me.ActiveSwitchboard
                If Not Me.ActiveSwitchboard Is Nothing AndAlso Not activeBoard Is Me Then
                    Return Me.ActiveSwitchboard.Conductor(index)
                Else
                    Return MyBase.Conductor(index)
                End If
            End Get
            Set(ByVal value As ConductorOM)
                Dim activeBoard As SwitchBoardOM = Me.ActiveSwitchboard
                If Not Me.ActiveSwitchboard Is Nothing AndAlso Not activeBoard Is Me Then
                    Me.ActiveSwitchboard.Source.Conductor(index) = value
                Else
                    Me._check_undo()
                    MyBase.Conductor(index) = value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Returns the active board's whole conductor array when another board is active, so
        ''' callers see the same array as the indexer.
        ''' </summary>
        Public Overrides ReadOnly Property ConductorArray As ConductorOM()
            Get
                Dim activeBoard As SwitchBoardOM = Me.ActiveSwitchboard
                If Not Me.ActiveSwitchboard Is Nothing AndAlso Not activeBoard Is Me Then
                    Return activeBoard.ConductorArray
                Else
                    Return MyBase.ConductorArray
                End If

            End Get
        End Property


        ''' <summary>
        ''' Reads follow the same rule as Source, and writes always stay on this board.
        ''' </summary>
        Public Overrides Property Internal As Object
            Get
                Dim activeBoard As SwitchBoardOM = Me.ActiveSwitchboard
                If activeBoard Is Me Or activeBoard Is Nothing Then
                    Return MyBase.Internal
                Else

                    Return activeBoard.Internal
                End If
            End Get
            Set(value As Object)
                MyBase.Internal = value
            End Set
        End Property

        ''' <summary>
        ''' The layout manager serves as the group for operations the base class routes through
        ''' _effective_group.
        ''' </summary>
        Protected Overrides Function _effective_group() As LayoutOM
            Return Me.LayoutManager
        End Function

        ''' <summary>
        ''' A phase change is refused for a board with more than one supply slot, or one coupled on
        ''' either side. Otherwise the base rule decides.
        ''' </summary>
        Protected Overrides Function _can_perform_phase_change() As Boolean
            If Me._supplies.Count > 1 Or Me._coupled_previously Or Me._coupled_after Then
                Return False
            Else
                Return MyBase._can_perform_phase_change
            End If
        End Function

        ''' <summary>
        ''' Runs after a phase change and does nothing without a root container. For each
        ''' non-Nothing supply, the handler runs when the slot's switchboard shares this board's
        ''' tree node. It also runs when this node is a db that allows parallel sources and lists
        ''' the slot's db among its ParallelSwitches.
        ''' </summary>
        Protected Overrides Sub _change_of_phase_handler_post_op()
            Dim eoff As RootContainer = Me._obtain_root_container()
            If Not eoff Is Nothing Then
                Dim c As CircuitOM
                For i As Integer = 0 To Me._supplies.Length - 1
                    c = Me._supplies(i)
                    If Not c Is Nothing Then
                        Dim cc As Boolean = (Me._switchboards(i).TreeNode Is Me.TreeNode)
                        If Not cc AndAlso TypeOf Me.TreeNode Is ElectricalOMCommon.db AndAlso TypeOf Me._switchboards(i).TreeNode Is ElectricalOMCommon.db AndAlso
                            CType(Me.TreeNode, ElectricalOMCommon.db).AllowParallelSources AndAlso CType(Me.TreeNode, ElectricalOMCommon.db).ParallelSwitches.Contains(CType(Me._switchboards(i).TreeNode, ElectricalOMCommon.db)) Then
                            cc = True
                        End If

                        If cc Then
                            Elements.PhaseFunction.ChangeOfPhaseForSwitchboardHandler(Me._switchboards(i), c, Me.TreeNode, eoff)
                        End If
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' The active board gives T2's runtime type. Otherwise the answer comes from the active
        ''' board, which may forward again along the chain.
        ''' </summary>
        Public Overrides Function _terminal_orientation() As System.Type Implements Primitives.CircuitOM._terminal_orientation
            If Me.ActiveSwitchboard Is Me Then
                Return Me.T2.GetType
            Else
                Return Me.ActiveSwitchboard._terminal_orientation
            End If
        End Function

        ''' <summary>
        ''' Sums the side-One modules of this board and of every active next board in turn. With
        ''' _inclusive False this board's own count is left out. Example: 4 here, 3 next, 2 after
        ''' gives 9 inclusive and 5 exclusive.
        ''' </summary>
        Public Overridable Function _number_of_modules_from_right(Optional ByVal _inclusive As Boolean = True) As UInt32 Implements Primitives.SwitchBoardOM._number_of_modules_from_right
            If _inclusive Then _number_of_modules_from_right = MyBase._retrieve_number_of_modules(VDFTypes.FeederSide.One)
            If Not Me._next_switchboard._val Is Nothing Then
                _number_of_modules_from_right += Me._get_active_next._number_of_modules_from_right
            End If
        End Function

        ''' <summary>
        ''' This is the mirror of the right-hand count, walking active previous boards instead.
        ''' </summary>
        Public Overridable Function _number_of_modules_from_left(Optional ByVal _inclusive As Boolean = True) As UInt32 Implements Primitives.SwitchBoardOM._number_of_modules_from_left
            If _inclusive Then _number_of_modules_from_left = MyBase._retrieve_number_of_modules(VDFTypes.FeederSide.One)
            If Not Me._previous_switchboard._val Is Nothing Then
                _number_of_modules_from_left += Me._get_active_previous._number_of_modules_from_left()
            End If
        End Function

        ''' <summary>
        ''' Reports the whole coupled row: left boards plus this board plus right boards, with the
        ''' _side argument ignored. Example: left 5, own 4, right 3 gives 12. The chain functions
        ''' call the base count, so this override is not re-entered.
        ''' </summary>
        Protected Overrides Function _retrieve_number_of_modules(Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) As UInteger Implements Primitives.LayoutOM._retrieve_number_of_modules
            Return MyBase._retrieve_number_of_modules(VDFTypes.FeederSide.One) + Me._number_of_modules_from_left(False) + Me._number_of_modules_from_right(False)
        End Function


        ''' <summary>
        ''' The node must be a db, or CType throws. When the active supply is the next or previous
        ''' coupled board, that board shows the conductor from the matching coupled side. Otherwise
        ''' the base display is used.
        ''' </summary>
        Public Overrides Sub ShowConductor(node As ElectricalOMCommon.Tree.TreeNode) Implements Primitives.LayoutOM.ShowConductor

            Dim db_node As ElectricalOMCommon.db = CType(node, ElectricalOMCommon.db)
            Dim nex As SwitchBoardOM = Me._get_active_next
            Dim prev As SwitchBoardOM = Me._get_active_previous

            If Me.ActiveSupply Is nex Then
                nex._handle_coupled_conductor(db_node, Nothing, Nothing, CoupledSide.Before)

            ElseIf Me.ActiveSupply Is prev Then

                prev._handle_coupled_conductor(db_node, Nothing, Nothing, CoupledSide.After)

            Else
                MyBase.ShowConductor(node)
            End If

        End Sub

        ''' <summary>
        ''' Uses the same dispatch as ShowConductor, passing Nothing so the coupled board clears its
        ''' conductor.
        ''' </summary>
        Public Overrides Sub HideConductor()

            Dim nex As SwitchBoardOM = Me._get_active_next
            Dim prev As SwitchBoardOM = Me._get_active_previous

            If Me.ActiveSupply Is nex Then
                nex._handle_coupled_conductor(Nothing, Nothing, Nothing, CoupledSide.Before)

            ElseIf Me.ActiveSupply Is prev Then

                prev._handle_coupled_conductor(Nothing, Nothing, Nothing, CoupledSide.After)

            Else
                MyBase.HideConductor()
            End If
        End Sub


        ''' <summary>
        ''' Only a real change has any effect. An undo checkpoint is recorded first, and
        ''' deactivation removes the groups below this board from the root container.
        ''' </summary>
        Public Property _active_switchboard As Boolean Implements SwitchBoardOM._active_switchboard
            Get
                Return Me.__active_switchboard
            End Get
            Set(value As Boolean)
                If Not value = Me.__active_switchboard Then

                    Me._check_undo()

                    ' The groups are removed while the flag is still true, and the flag is cleared
                    ' afterwards.
                    If value = False Then
                        Dim root_container As RootContainer = Me._obtain_root_container()
                        If Not root_container Is Nothing Then
                            root_container._remove_group_all_below(Me)
                        End If
                    End If

                    Me.__active_switchboard = value

                End If
            End Set
        End Property

    End Class

End Namespace
