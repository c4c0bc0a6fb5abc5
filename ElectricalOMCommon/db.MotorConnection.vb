' Extends the db tree node with voltage labels, DC load totals and report-list building, and
' detects a board whose only content is one motor or final circuit. SetNodes walks a board's
' children depth-first and appends them to a shared list. It inlines boards that
' contitionForDBPage rejects, and defers some boards until all siblings are listed.
' SetMotorConnection passes one Hashtable down a chain of single-child boards through
' SetMotorConnectionInternal and caches it in MotorConnectionResults. IsMotorConnection,
' IsMotorDeltaConnection and SizeCableToIbForSupplyingOnlyMotor fill that cache on first use and
' reuse it while it is set.
Imports System.Data.Common
Imports ElectricalOMCommon.Single_Line_Diagram
Imports ElectricalOMCommon.Tree
Imports MathNet.Numerics.Optimization.TrustRegion
Imports MathNet.Numerics.RootFinding

#Disable Warning BC42105 ' Function doesn't return a value on all code paths. Are you missing a 'Return' statement?
#Disable Warning BC42105 ' Function doesn't return a value on all code paths. Are you missing a 'Return' statement?
Partial Public Class db
    Inherits element
    Public IsMainDb As Boolean
    Public UnknownNet As Boolean
    Public _isSwitchBoard As Boolean
    Public StreetLight As Boolean

    Public eff_R1 As Double
    Public eff_X1 As Double
    Public MotorConnectionResults As Collections.Hashtable
    Public InactiveParent As TreeNode
    ''' <summary>
    ''' Divisor that a child board applies to its load when read by a given parent.
    ''' getDownstreamVA_ForDC clamps values below 1 to 1.
    ''' </summary>
    Public ___DeviderForParallelSwitchesPerParent As Dictionary(Of TreeNode, Double)
    ''' <summary>
    ''' Split-phase is checked first and only for AC; a DC split-phase board falls through to the
    ''' type test. With type 1 and VoltsPhase 230 the result is "230V  AC", with two spaces, because
    ''' both pieces carry one.
    ''' </summary>
    Public Function VoltageText() As String
        Dim acdc As String = " AC"
        If Me.DC = True Then
            acdc = " DC"
        End If
        If Me.DC = False AndAlso Me.IsSplitPhase = True Then
            Return "Split-phase " & SplitPhaseVoltsForSchedules() & "V" & acdc
        ElseIf Me.type = 1 Then
            Return VoltsPhase & "V " & acdc
        Else
            Return VoltsThreePhase & "/" & VoltsPhase & "V " & acdc
        End If
    End Function
    ''' <summary>
    ''' Child boards contribute 1000 times their summed load_br, load_bl and load_gr, divided by
    ''' their divisor for this parent. A sum of 2.5 with divisor 2 adds 1250. Other nodes add watt ×
    ''' num × df.
    ''' </summary>
    Public Function getDownstreamVA_ForDC() As Double
        If IsRectifierInverter Then
            Return getDownstreamW_ForDCInverter()
        End If
        Dim total As Double = 0
        For Each elm As element In Nodes
            If TypeOf elm Is db Then
                Dim val = 1000 * (elm.load_br + elm.load_bl + elm.load_gr)
                Dim db = TryCast(elm, db)
                Dim devider As Double = 1
                If db.___DeviderForParallelSwitchesPerParent IsNot Nothing AndAlso db.___DeviderForParallelSwitchesPerParent.ContainsKey(Me) Then
                    devider = db.___DeviderForParallelSwitchesPerParent(Me)
                    If devider < 1 Then devider = 1
                End If
                total += val / devider
            Else
                total += elm.watt * (elm.num * elm.df)
            End If
        Next
        Return total
    End Function
    ''' <summary>
    ''' Child boards add their three RENEW_L*_W values. Other nodes add watt × num, without the df
    ''' factor used in getDownstreamVA_ForDC.
    ''' </summary>
    Public Function getDownstreamW_ForDCInverter() As Double
        Dim total As Double = 0
        For Each elm As element In Nodes
            If TypeOf elm Is db Then
                total += CType(elm, db).RENEW_L1_W + CType(elm, db).RENEW_L2_W + CType(elm, db).RENEW_L3_W
            Else
                total += elm.watt * elm.num
            End If
        Next
        Return total

    End Function
    ''' <summary>
    ''' nodes is filled in place across the recursion. Each level extends NodeLevelForReport with
    ''' the child's effective way and a dot, so level "2." and way "4" give "2.4.".
    ''' </summary>
    Shared Sub SetNodes(db As db, ByRef nodes As List(Of TreeNode), ExtensionsInBoard As Boolean, Optional NodeLevelForReport As String = Nothing)

        Dim SwitchboardsToProcessLater As New List(Of db)
        If db.TreeView Is Nothing AndAlso Not db.InactiveParent IsNot Nothing Then Exit Sub
        ' Only on a nested call (list already non-empty) inside a street-light chain below its
        ' main board. Child boards are then deferred to the end instead of inlined.
        Dim passingTheSwitchboardsUsingConductor As Boolean = nodes.Count <> 0 AndAlso (db.StreetLight AndAlso Not db.IsMainStreetLight)
        For Each node As TreeNode In db.Nodes
            If TryCast(node, element) IsNot Nothing Then
                TryCast(node, element).NodeLevelForReport = NodeLevelForReport
            End If

            ' Inside bus bar boards, bus bar sections are always deferred. Other boards are
            ' deferred, inlined or just listed, and FCs are listed. An auto spare occupied by a
            ' switchboard is replaced by that switchboard's tree node. Any other node here is not
            ' listed.
            If db.BusBarTrunkingSection OrElse db.BusBarTrunkingSystem Then
                'loop on fc of the bus bar contacts in the board
                If TryCast(node, db) IsNot Nothing AndAlso CType(node, db).BusBarTrunkingSection AndAlso CType(node, db).HideConductor Then
                    SwitchboardsToProcessLater.Add(CType(node, db))
                ElseIf TryCast(node, db) IsNot Nothing AndAlso CType(node, db).BusBarTrunkingSection Then
                    SwitchboardsToProcessLater.Add(CType(node, db))
                ElseIf TryCast(node, db) IsNot Nothing Then
                    If passingTheSwitchboardsUsingConductor Then
                        SwitchboardsToProcessLater.Add(CType(node, db))
                    ElseIf TypeOf (node) Is db AndAlso contitionForDBPage(node, ExtensionsInBoard) = False Then
                        'flatten nodes should not be added
                        'copy bus bar trunking system nodes directly
                        nodes.Add(node)
                        SetNodes(CType(node, db), nodes, ExtensionsInBoard, NodeLevelForReport & CType(node, element).getEffectiveNextWay() & ".")
                    Else
                        nodes.Add(node)
                    End If

                ElseIf node.TreeNodeType = TreeNode.EnumTreeNodeType.FC Then
                    nodes.Add(node)
                ElseIf node.TreeNodeType = TreeNode.EnumTreeNodeType.Spare AndAlso CType(node, spare)._auto_node AndAlso CType(node, spare).OccupiedBySwitchboard AndAlso CType(node, spare).Switchboard IsNot Nothing Then
                    Dim elm1 As element = CType(node, spare).Switchboard.Treenode
                    nodes.Add(elm1)
                End If

            ElseIf node.TreeNodeType = TreeNode.EnumTreeNodeType.FC Then
                ' Outside bus bars, a board rejected by contitionForDBPage is listed and then
                ' descended into, unless deferral applies.
                nodes.Add(node)
            ElseIf TypeOf (node) Is db AndAlso contitionForDBPage(node, ExtensionsInBoard) = False Then
                'flatten nodes should not be added
                If passingTheSwitchboardsUsingConductor Then
                    SwitchboardsToProcessLater.Add(CType(node, db))
                Else

                    nodes.Add(node)

                    If node.TreeNodeType = TreeNode.EnumTreeNodeType.DB Then
                        Dim nodeBoard As db = CType(node, db)
                        ' Sibling members of a parallel-switch group copy this board's results and
                        ' active supply and are listed right after it. They are not descended
                        ' into.
                        If nodeBoard.ParallelSwitchesCount > 1 Then
                            For Each item In nodeBoard.ParallelSwitches
                                If item IsNot node Then
                                    item._mirror_calcs(CType(node, db))
                                    item.ActiveSupply = nodeBoard.ActiveSupply
                                    nodes.Add(item)
                                End If
                            Next
                        End If

                    End If

                    SetNodes(CType(node, db), nodes, ExtensionsInBoard, NodeLevelForReport & CType(node, element).getEffectiveNextWay() & ".")
                End If
            ElseIf node.TreeNodeType = TreeNode.EnumTreeNodeType.Spare Then
                Dim sp = DirectCast(node, spare)
                ' Spares taken by a parallel board are left out; other spares inherit the parent
                ' board's active supply.
                If sp.OccupiedParallelDB() Is Nothing Then
                    sp.ActiveSupply = db.ActiveSupply
                    nodes.Add(node)
                End If
            Else
                ' Boards accepted by contitionForDBPage and all remaining node types are listed
                ' without descending.
                nodes.Add(node)

                If node.TreeNodeType = TreeNode.EnumTreeNodeType.DB Then
                    Dim nodeBoard As db = CType(node, db)
                    If nodeBoard.ParallelSwitchesCount > 1 Then
                        For Each item In nodeBoard.ParallelSwitches
                            If item IsNot node Then
                                Dim itemSwitchboard = item.Tag.Switchboards.Item(item.Tag.Switchboards.Indexof(item.Tag))
                                Dim nodeSwitchboard = node.Tag.Switchboards.Item(node.Tag.Switchboards.Indexof(node.Tag))
                                ' A parallel sibling is listed only if the supply at its
                                ' switchboard index is the same object as this node's supply.
                                If itemSwitchboard.supplies.Item(item.Tag.Switchboards.Indexof(item.Tag)) Is nodeSwitchboard.supplies.Item(node.Tag.Switchboards.Indexof(node.Tag)) Then
                                    item._mirror_calcs(CType(node, db))
                                    item.ActiveSupply = nodeBoard.ActiveSupply
                                    nodes.Add(item)
                                End If
                            End If
                        Next
                    End If

                End If
            End If
        Next

        ' Deferred boards come after every direct child, each followed by its own subtree.
        For Each item In SwitchboardsToProcessLater
            nodes.Add(item)
            SetNodes(item, nodes, ExtensionsInBoard, NodeLevelForReport & item.getEffectiveNextWay() & ".")
        Next


    End Sub

    ''' <summary>
    ''' True only for a plain kind "0" switchboard, outside bus bar trunking, whose coupled tag has
    ''' no supply available for opening while a side switch is open. Exceptions from the tag lead to
    ''' False.
    ''' </summary>
    Public Function CheckIsSwitchboardCoupledOpened()
        If _isSwitchBoard AndAlso kind = "0" AndAlso Me.BusBarTrunkingSection = False AndAlso Me.BusBarTrunkingSystem = False Then

            If ExtendedTag IsNot Nothing AndAlso ExtendedTag.IsCoupled Then

                Try
                    Return ExtendedTag._find_available_supply_for_opening() Is Nothing AndAlso (ExtendedTag._right_switch_open Or ExtendedTag._left_switch_open)
                Catch ex As Exception

                End Try

            End If
        End If
        Return False
    End Function
    Public Overrides Property IsActiveSaved As Boolean
        Get
            Return MyBase.IsActiveSaved
        End Get
        Set(value As Boolean)
            MyBase.IsActiveSaved = value
        End Set
    End Property
    ''' <summary>
    ''' Marks the top of a street-light chain: a street-light board whose parent is a db that is not
    ''' a street light. A non-db parent gives False.
    ''' </summary>
    Public ReadOnly Property IsMainStreetLight As Boolean
        Get
            Return StreetLight AndAlso TypeOf (Parent) Is db AndAlso CType(Parent, db).StreetLight = False
        End Get
    End Property
    ''' <summary>
    ''' False makes SetNodes list the board and descend into it in the same list; True lists it
    ''' without descending. Checks run in order. A bus bar section gives False. A non-main split
    ''' board with ExtensionsInBoard gives False. A switchboard of kind 100 or more gives True if it
    ''' is a UPS, transformer, transfer switch, main street light or unknown net, and False if its
    ''' schedule parent is not a supply.
    ''' </summary>
    Public Shared Function contitionForDBPage(db As db, Optional ExtensionsInBoard As Boolean = True) As Boolean
        'split db is kept in the same board
        If db.BusBarTrunkingSection Then Return False

        If db.isSplitDB AndAlso ExtensionsInBoard AndAlso db.IsMainDb = False Then Return False

        If db.isSwitchboard AndAlso db.kind >= 100 Then
            If db.IsUPS OrElse db.IsTransformer OrElse db.IsTransferSwitch OrElse db.IsMainStreetLight OrElse db.UnknownNet Then Return True
            If TypeOf db.ParentForSchedules IsNot supply Then Return False
        End If
        Return True


    End Function

    ''' <summary>
    ''' A positive effective value overrides R1; zero or negative falls back to R1. get_eff_X1
    ''' follows the same rule.
    ''' </summary>
    Public Function get_eff_R1() As Double
        If eff_R1 > 0 Then Return eff_R1
        Return R1
    End Function
    Public Function get_eff_X1() As Double
        If eff_X1 > 0 Then Return eff_X1
        Return X1
    End Function

    ''' <summary>
    ''' Requires exactly one child, no street-light, unknown-net or transformer flag, and a junction
    ''' box or transfer switch fed by a db that is not a transformer. Every other board gives False.
    ''' </summary>
    Public Function IsPossibleMotorConnection() As Boolean
        If Nodes.Count <> 1 Then Return False
        If StreetLight Then Return False
        If UnknownNet Then Return False
        If Me.IsTransformer Then Return False
        If Me.IsJunctionBox OrElse Me.IsTransferSwitch Then
            If Parent IsNot Nothing AndAlso Parent.TreeNodeType = TreeNode.EnumTreeNodeType.DB Then
                Return Not CType(Parent, db).IsTransformer
            End If
        End If
        Return False
    End Function

    Public Sub SetMotorConnection()
        ' Already computed results are kept; the table is seeded with DeviceExist = False before
        ' the chain walk.
        If MotorConnectionResults IsNot Nothing Then Exit Sub
        Dim Results As Collections.Hashtable = New Collections.Hashtable()
        Results.Add("DeviceExist", False)
        SetMotorConnectionInternal(Results)
    End Sub

    ''' <summary>
    ''' The same table travels down a chain of single-child boards of matching type. If this board
    ''' already has a cache, the caller's reference is swapped for that table. Every board on the
    ''' path caches the final table, so a later call on any of them returns at once.
    ''' </summary>
    Public Sub SetMotorConnectionInternal(ByRef Results As Collections.Hashtable)
        If MotorConnectionResults IsNot Nothing Then
            Results = MotorConnectionResults
            Exit Sub
        End If

        If IsPossibleMotorConnection() Then
            ' The single child must be an FC of the same type as this board. Only then does the
            ' table gain Result and the motor details; otherwise it holds only DeviceExist. A
            ' missing Result reads as Nothing, which fails the "= True" checks in callers.
            If Nodes.Count = 1 AndAlso Nodes.Item(0).TreeNodeType = TreeNode.EnumTreeNodeType.FC AndAlso CType(Nodes.Item(0), element).type = type Then
                Dim elm As element = CType(Nodes.Item(0), element)
                ' DeviceExist collects, by OR, whether any board on the chain or the final circuit
                ' uses a protective device.
                Results("DeviceExist") = Results("DeviceExist") OrElse elm.useCPD
                Dim DeltaConnection As Boolean = elm.IsMotorDeltaConnection()
                Results.Add("Result", True)
                Results.Add("TypeElement", elm.TypeElement)
                Results.Add("UseMotorStarter", If(elm.TypeElement.IsMotor, elm._UseMotorStarter, False))
                Results.Add("DeltaConnection", If(elm.TypeElement.IsMotor, DeltaConnection, False))
                Results.Add("Element", elm)
                ' A motor uses its starter rating. Other loads use Ib when OmitIn is set or no
                ' device exists on the chain, and Inn otherwise.
                Results.Add("IbCableSizing", If(elm.TypeElement.IsMotor, elm.getMotorStarterRatingForCableSizing, If(elm.OmitIn OrElse Not Results("DeviceExist"), elm.Ib, elm.Inn)))
                Results.Add("SDCg", If(elm.TypeElement.IsMotor, DeltaConnection AndAlso elm.SDCg, False))
                ' 1.7320508 (√3) for a delta-connected motor at star-delta position 0, otherwise
                ' 1.
                Results.Add("SDDiv", If(elm.TypeElement.IsMotor AndAlso DeltaConnection AndAlso elm.MotorStarDeltaPosition = 0, 1.7320508, 1))
            ElseIf Nodes.Count = 1 AndAlso Nodes.Item(0).TreeNodeType = TreeNode.EnumTreeNodeType.DB AndAlso CType(Nodes.Item(0), element).type = type Then
                Dim elm As db = CType(Nodes.Item(0), db)
                ' A child board adds its incomer short-circuit flag as well, then continues the
                ' walk with the same table.
                Results("DeviceExist") = Results("DeviceExist") OrElse elm.useCPD OrElse elm.useIncomerSC
                elm.SetMotorConnectionInternal(Results)
            End If
        End If
        MotorConnectionResults = Results
    End Sub

    Public Overrides Function IsMotorDeltaConnection() As Boolean
        SetMotorConnection()
        Return MotorConnectionResults IsNot Nothing AndAlso MotorConnectionResults("Result") = True AndAlso MotorConnectionResults("DeltaConnection") = True
    End Function
    Public Function IsMotorConnection() As Boolean
        SetMotorConnection()
        Return MotorConnectionResults IsNot Nothing AndAlso MotorConnectionResults("Result") = True
    End Function

    ''' <summary>
    ''' A direct motor FC wins. Otherwise only the first child board is searched, and its result is
    ''' returned even when it is Nothing. getFirstFC uses the same order.
    ''' </summary>
    Public Function getMotor() As element
        For Each node As element In Nodes
            If node.TreeNodeType = TreeNode.EnumTreeNodeType.FC AndAlso node.TypeElement.IsMotor Then
                Return node
            End If
        Next
        For Each node As element In Nodes
            If node.TreeNodeType = TreeNode.EnumTreeNodeType.DB Then
                Return CType(node, db).getMotor()
            End If
        Next
        Return Nothing
    End Function
    Public Function getFirstFC() As element
        For Each node As element In Nodes
            If node.TreeNodeType = TreeNode.EnumTreeNodeType.FC Then Return node
        Next
        For Each node As element In Nodes
            If node.TreeNodeType = TreeNode.EnumTreeNodeType.DB Then
                Return CType(node, db).getFirstFC()
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' -1 means no motor-based size applies. A value is returned only for a motor connection that
    ''' uses a starter or when check_position_for_connections is set.
    ''' </summary>
    Public Function SizeCableToIbForSupplyingOnlyMotor(check_position_for_connections As Boolean) As Double
        SetMotorConnection()
        If MotorConnectionResults IsNot Nothing AndAlso MotorConnectionResults("Result") = True Then
            Return If(MotorConnectionResults("UseMotorStarter") OrElse check_position_for_connections, MotorConnectionResults("IbCableSizing"), -1)
        End If
        Return -1
    End Function
    Public Overrides Function OmitOverloadForCC() As Boolean
        If OmitIn Then Return True
        ' For kind "100" boards or transfer switches that have a protective device but no incomer
        ' short-circuit device. Overload is omitted when the sole child is a motor FC with its own
        ' starter and no device of its own.
        If kind = "100" OrElse IsTransferSwitch Then
            If Not useIncomerSC AndAlso useCPD AndAlso Nodes.Count = 1 AndAlso Not CType(Nodes(0), element).useCPD _
                AndAlso Nodes(0).TreeNodeType = TreeNode.EnumTreeNodeType.FC Then
                Dim fc As element = CType(Nodes(0), element)
                If fc.TypeElement.IsMotor AndAlso fc._UseMotorStarter Then
                    Return True
                End If
            End If
        End If
        Return False
    End Function
    Public Sub setEmptyForNeutral()
        ' Applies only to non-switchboard kind "0" boards.
        If isSwitchboard OrElse kind <> "0" Then Exit Sub
        Dim ElmToSetNuetralspare As New List(Of element)
        For Each elm As element In Nodes
            If TypeOf (elm) Is spare Then
                Dim sp As spare = CType(elm, spare)
                sp._n = -1
                sp._is_n = False
            ElseIf elm.Nway Then
                ElmToSetNuetralspare.Add(elm)
            End If
        Next
        ' Nway elements are collected first and handled after the loop, so setNeuralSpare runs
        ' after every spare's neutral fields are reset.
        For Each elm In ElmToSetNuetralspare
            elm.setNeuralSpare()
        Next
        Tag.SetEmptyForNeutral()
    End Sub
End Class
#Enable Warning BC42105 ' Function doesn't return a value on all code paths. Are you missing a 'Return' statement?
#Enable Warning BC42105 ' Function doesn't return a value on all code paths. Are you missing a 'Return' statement?
