' Keeps a distribution board's phase, premises, rectifier and parallel-switch state, and builds
' supply descriptions from the node's parent in the tree. FixWayNumber and _FixDBWays derive way
' numbers and way boxes from sibling nodes. The selectivity properties scale protection counts by
' the number of paralleled boards. MatchDeviceAndCablePropertiesForParallel walks ParallelSwitches
' and, for each other board, copies this board's device and cable settings through
' MatchDeviceAndCableProperties. It then reruns that board's supply-side handlers and regrows its
' switchboard.
Imports ElectricalOMCommon.DeviceType

Partial Public Class db
    Inherits element


    Public PremisesSettings As PremisesSettings
    ''' <summary>
    ''' Set True, together with StopRaiseCPD and DisableCableSymbolizationRaise, while
    ''' MatchDeviceAndCableProperties copies settings, and cleared before its single final refresh.
    ''' </summary>
    Public StopRaiseCPDIncomer As Boolean
    ''' <summary>
    ''' Passed to Tag.RaiseRefreshAllDevicesCable at the end of MatchDeviceAndCableProperties.
    ''' </summary>
    Public RaiseCPDRequiredIncomer As Boolean

    Public _DeviceSettingsIncomer As List(Of DeviceIn.DeviceSettingContainer)

    ''' <summary>
    ''' When True, ParallelSwitchesCountForSelectivity returns 1 whatever the number of paralleled
    ''' boards.
    ''' </summary>
    Public SkipCurveMultiplier As Boolean
    ''' <summary>
    ''' Read by HasLoadOnOtherPhases only when the board is a rectifier and
    ''' _RectifiersSeparateConnection is set.
    ''' </summary>
    Public RectifierSettings As List(Of RectifierSetting)
    Public _RectifiersSeparateConnection As Boolean
    Public _BiDir_Incomer_NA As Boolean

    Public _PhaseType As Integer
    Property PhaseType As Integer
        Get
            Return _PhaseType
        End Get
        Set(value As Integer)
            ' The old value is captured before assignment so the undo action can restore it; undo
            ' and redraw happen only on a real change.
            Dim old_value As Integer = _PhaseType
            Dim changed As Boolean = False
            If value <> _PhaseType Then changed = True
            _PhaseType = value
            If changed Then
                _add_property_undo_action("PhaseType", old_value)
                ' UI work runs only when the node is attached (Tag and TreeView set) and events
                ' are not suppressed.
                If Tag IsNot Nothing AndAlso TreeView IsNot Nothing AndAlso _no_events() = False Then
                    ' When both this board and its db parent are coupled nodes, the conductor is
                    ' hidden instead of the receiver block being updated. The shared
                    ' SkipRaiseDrawConductor flag is held True only around that call.
                    If isCoupledNode AndAlso Parent IsNot Nothing AndAlso Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB AndAlso CType(Parent, db).isCoupledNode Then
                        Functions.SkipRaiseDrawConductor = True
                        RaiseHideConductor()
                        Functions.SkipRaiseDrawConductor = False
                    Else
                        UpdateReceiverBlockByNode(False)
                    End If
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' It fixes the way number if it is a parralell node
    ''' </summary>
    Public Sub FixWayNumber()
        If TypeOf Parent Is db Then
            ' Each sibling adds its share of the parent's phases. Under a three-phase parent,
            ' single-phase siblings add 1/3 each, giving sums 0.33, 0.67, 1.0 and 1.33 and ways 1,
            ' 1, 1 and 2. The 0.1 subtraction keeps a sum of three thirds that lands just above
            ' 1.0 from rounding up to 2.
            Dim sum As Double = 0
            For Each item As element In Parent.Nodes
                sum += (item.type / CType(item.Parent, element).type)
                item.next_way = Math.Ceiling(sum - 0.1)
                ' Siblings up to and including this node get their way set; later siblings are
                ' left as they were.
                If item Is Me Then Exit For
            Next
        End If
    End Sub

    Public Sub _FixDBWays(ByVal redraw As Boolean)
        ' Way boxes depend on ExtendedTag to decide whether a way may change, so nothing is done
        ' without it.
        If ExtendedTag Is Nothing Then Exit Sub
        For Each item As element In Nodes
            Dim parentDb As db = TryCast(item.Parent, db)
            ' Children of busbar trunking systems or sections are skipped; items with no db parent
            ' are still processed.
            If parentDb Is Nothing OrElse (parentDb.BusBarTrunkingSystem = False AndAlso parentDb.BusBarTrunkingSection = False) Then
                If ExtendedTag._allow_change_to_way(item) Then item.GetWayRectangleBoxesAndSetVisibleInvisibleForTwoThreePhaseByTreeNode(True, Nothing)
            End If
        Next
        If redraw = True Then Functions._ActiveDoc.Redraw(True)
    End Sub

    Public Overrides Function GetDescriptionWithParent(Optional forGrid As Boolean = False) As String
        If Parent IsNot Nothing Then
            ' Under a TB parent the text reads "<TB text> -> <Description>" and the base
            ' formatting is bypassed.
            If Parent.TreeNodeType = EnumTreeNodeType.TB Then Return Parent.Text & " -> " & Description
            Return MyBase.GetDescriptionWithParent(forGrid)
        End If
        Return MyBase.GetDescriptionWithParent()
    End Function

    ReadOnly Property SupplyFrom As String
        Get
            ' A parent whose Name starts with "Supply" gives its Text, and a db parent gives its
            ' Description. With no parent, _ParentForSchedules is tried with the same two rules,
            ' and anything else yields "".
            If Parent IsNot Nothing Then
                If Parent.Name.StartsWith("Supply") Then
                    Return Parent.Text
                ElseIf TypeOf Parent Is db Then
                    Return CType(Parent, db).Description
                Else
                    Return ""
                End If
            ElseIf _ParentForSchedules IsNot Nothing Then
                If _ParentForSchedules.Name.StartsWith("Supply") Then
                    Return _ParentForSchedules.Text
                ElseIf TypeOf _ParentForSchedules Is db Then
                    Return CType(_ParentForSchedules, db).Description
                End If
            End If
            Return ""
        End Get
    End Property

    ReadOnly Property SupplyFromWithWay As String
        Get
            Dim s As String = ""
            With Me
                ' Parent is a supply or a db, else the result is empty. For a db it reads like "DB1 (Way:
                ' 3/L1)". Three-phase boards show L1L2L3, and single-phase boards take the phase
                ' from their colour: Sienna is L1, Black L2, Gray L3.
                If TypeOf (.Parent) Is supply Then
                    s = CType(.Parent, supply).Text
                ElseIf TypeOf (.Parent) Is db Then
                    s = CType(.Parent, db).Description
                    s &= " (Way: " & .next_way
                    ' The type-3 test comes first, so a three-phase board shows L1L2L3 whatever
                    ' its colour.
                    If .type = 3 Then
                        s &= "/L1L2L3)"
                    ElseIf .Color = Color.Sienna Then
                        s &= "/L1)"
                    ElseIf .Color = Color.Black Then
                        s &= "/L2)"
                    ElseIf .Color = Color.Gray Then
                        s &= "/L3)"
                    End If
                End If
            End With
            Return s
        End Get
    End Property

    ReadOnly Property SupplyFromPrefix As String
        Get
            ' Mirrors SupplyFrom, but a db parent gives its PlanPrefix, and there is no
            ' _ParentForSchedules fallback.
            If Parent IsNot Nothing Then
                If Parent.Name.StartsWith("Supply") Then
                    Return Parent.Text
                ElseIf TypeOf Parent Is db Then
                    Return CType(Parent, db).PlanPrefix
                End If
            End If
            Return ""
        End Get
    End Property

    Public Overrides Property touchVolts As Double
        Get
            ' The premises TV_25 setting overrides the stored value without changing it, so
            ' clearing that setting brings the stored value back.
            If PremisesSettings IsNot Nothing AndAlso PremisesSettings.TouchVoltageSetting = PremisesSettings.EnumTouchVoltage.TV_25 Then Return 25
            Return _touchVolts
        End Get
        Set(value As Double)
            _touchVolts = value
        End Set
    End Property

    ''' <summary>
    ''' It matches the properys between db
    ''' </summary>
    Public Sub MatchDeviceAndCableProperties(from_db As db)

        ' Boards marked as non-identical paralleled keep their own settings.
        If from_db.NonIdenticalParalleled = True Then Exit Sub
        ' The flags stop each setter below from starting its own refresh; one combined refresh
        ' runs at the end.
        StopRaiseCPD = True
        StopRaiseCPDIncomer = True
        DisableCableSymbolizationRaise = True
        Me(False) = from_db(True)
        ShowLength = from_db.ShowLength
        length = from_db.length
        CableDisplayShceme = from_db.CableDisplayShceme
        ' The protective device is used only if the source uses one and its device is not HV.
        useCPD = If(from_db.useCPD = True, If(from_db.DeviceInSC.IsHV = True, False, True), False)
        CPDPoles = from_db.CPDPoles
        ' Device settings are rebuilt through DeviceIn.CopySettings against the source device, not
        ' assigned by reference.
        DeviceSettings = DeviceIn.CopySettings(from_db.DeviceInSC, from_db._DeviceSettings, False)
        ' Identifiers are cloned so the two boards do not hold the same object.
        PDSCID = from_db.PDSCID.Clone
        Inn_RCD = from_db.Inn_RCD
        RCDAdjustableSec = from_db.RCDAdjustableSec
        RCDId = from_db.RCDId.Clone
        use_rcd = from_db.use_rcd
        isolating_switch_ampare = from_db.isolating_switch_ampare
        use_isolating_switch = from_db.use_isolating_switch
        DeviceSettingsIncomer = DeviceIn.CopySettings(from_db.DeviceInIncomerSC, from_db._DeviceSettingsIncomer, False)
        CPDPolesIncomer = from_db.CPDPolesIncomer
        PDSCIncomerId = from_db.PDSCIncomerId.Clone
        useIncomerSC = from_db.useIncomerSC
        RCDIncomerId = from_db.RCDIncomerId.Clone
        IncomerInn_RCD = from_db.IncomerInn_RCD
        IncomerRCDAdjustableSec = from_db.IncomerRCDAdjustableSec
        useIncomerEarth = from_db.useIncomerEarth
        HideConductor = from_db._HideConductor
        CableShortDiscription = from_db._CableShortDiscription
        BiDir = from_db.BiDir
        BiDir_Incomer = from_db.BiDir_Incomer
        _BiDir_Incomer_NA = from_db._BiDir_Incomer_NA
        useIncomerSPD = from_db.useIncomerSPD
        ' With no SPD settings on the source, this board keeps its existing SPD settings.
        If from_db.SPDSettings IsNot Nothing Then SPDSettings = from_db.SPDSettings.Clone
        StopRaiseCPD = False
        StopRaiseCPDIncomer = False
        DisableCableSymbolizationRaise = False
        ' Conductor mirroring runs after the flags are cleared, so its changes are not suppressed.
        _mirror_conductor(from_db, True, True, True)
        Tag.RaiseRefreshAllDevicesCable(True, RaiseCPDRequired, False, RaiseCPDRequiredIncomer, False, False)
    End Sub

    ''' <summary>
    ''' It gets the active db for couple nodes
    ''' </summary>
    Public Function GetActiveNodeFromParallelDBs() As db
        ' Returns the first paralleled board that is attached to a tree (has a Parent and a
        ' TreeView), or Nothing if none is attached.
        For Each item As db In ParallelSwitches
            If item.Parent IsNot Nothing AndAlso item.TreeView IsNot Nothing Then Return item
        Next
        Return Nothing
    End Function

    Public _ParallelSwitches As List(Of db)
    Public Property ParallelSwitches As List(Of db)
        Get
            Return _ParallelSwitches
        End Get
        Set(value As List(Of db))
            ' The previous list goes on the undo stack before replacement; only assigning a new
            ' list is undoable, not changing the list in place.
            _add_undo_item(New Tree.ProperyUndoAction(Me, NameOf(ParallelSwitches), _ParallelSwitches))
            _ParallelSwitches = value
        End Set
    End Property

    Public Function HasLoadOnOtherPhases() As Boolean
        ' For a rectifier with separate connections, the result is True only when L1, L2 and L3
        ' all appear among its settings.
        If IsRectifier AndAlso _RectifiersSeparateConnection AndAlso RectifierSettings IsNot Nothing Then
            Dim L1found As Boolean = False, L2found As Boolean = False, L3found As Boolean = False
            For Each item As RectifierSetting In RectifierSettings
                If item.Phase = "L1" Then
                    L1found = True
                ElseIf item.Phase = "L2" Then
                    L2found = True
                ElseIf item.Phase = "L3" Then
                    L3found = True
                End If
            Next
            Return L1found AndAlso L2found AndAlso L3found
        ElseIf Color = Color.Sienna Then
            If load_bl + load_gr > 0 Then Return True
        ElseIf Color = Color.Black Then
            If load_br + load_gr > 0 Then Return True
        ElseIf Color = Color.Gray Then
            If load_br + load_bl > 0 Then Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' It returns the number of parallel switchës
    ''' </summary>
    Public ReadOnly Property ParallelSwitchesCount As Integer
        Get
            ' A missing list, or a list of one or none, counts as 1. A single-phase board loading
            ' other phases also counts as 1, so three paralleled boards give 3 only when that does
            ' not hold.
            If _ParallelSwitches IsNot Nothing AndAlso _ParallelSwitches.Count > 1 Then
                If type = 1 AndAlso HasLoadOnOtherPhases() Then Return 1
                Return _ParallelSwitches.Count
            End If
            Return 1
        End Get
    End Property

    Public ReadOnly Property ParallelSwitchesCountForSelectivity As Integer
        Get
            ' Boards fed from a TB also ignore paralleling for selectivity.
            If SkipCurveMultiplier Then Return 1
            If Parent IsNot Nothing AndAlso Parent.TreeNodeType = EnumTreeNodeType.TB Then Return 1
            Return ParallelSwitchesCount
        End Get
    End Property

    Public Overrides ReadOnly Property ParallelProtectionForSelectivityCheck As Integer
        Get
            ' A fuse used as the CPD multiplies its own parallel count by the board count; for
            ' example, 2 fuses across 3 boards give 6. Another CPD type gives the board count, a
            ' fuse without useCPD gives only _ParallelProtection, and otherwise the result is 1.
            If useCPD AndAlso DeviceInSC IsNot Nothing AndAlso DeviceInSC.DeviceFamelyType = EnumDeviceInType.Fuse Then
                Return _ParallelProtection * ParallelSwitchesCountForSelectivity
            ElseIf useCPD Then
                Return ParallelSwitchesCountForSelectivity
            ElseIf DeviceInSC IsNot Nothing AndAlso DeviceInSC.DeviceFamelyType = EnumDeviceInType.Fuse Then
                Return _ParallelProtection
            End If
            Return 1
        End Get
    End Property

    Public Function getServedFromDescription()
        Dim located_descr As String = "Located: "
        ' Under a supply, the text shows the board's own protection if it uses a CPD, or else the
        ' supply's EAC protection, then the premises location if known. Under a db, it shows the
        ' parent's description, way position and protection. Any other parent yields "".
        If TypeOf Parent Is supply Then
            Dim parentSupply = CType(Parent, supply)
            Dim descr As String = parentSupply.Text
            If (_useCPD) Then
                descr &= " / " & getProtectionDescriptionAll(True, False)
            ElseIf parentSupply.UseEACProtection Then
                descr &= " / " & parentSupply.EACProtectionDeviceIn.getShortDescription(parentSupply.EACdeviceSettings, parentSupply.EACProtectionDevicePoles, parentSupply.ParallelProtection, False, False, Nothing, True, False, True, Nothing, False, Nothing, False)
            End If
            If parentSupply.PremisesSettings IsNot Nothing Then
                descr &= "  /  " & located_descr & parentSupply.PremisesSettings.PremisesTypeDescription
            End If
            Return descr
        ElseIf TypeOf Parent Is db Then
            Dim descr As String = CType(Parent, db).Description & " / " & WaysPosition & " " & getProtectionDescriptionAll(True, False)
            If CType(Parent, db).PremisesSettings IsNot Nothing Then
                descr &= "  /  " & located_descr & CType(Parent, db).PremisesSettings.PremisesTypeDescription
            End If
            Return descr
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Matches the properties in all parralell switch board nodes
    ''' </summary>
    Public Sub MatchDeviceAndCablePropertiesForParallel()
        With Me
            Dim index As Integer
            Dim internal = .ExtendedTag
            ' Each other board is handled one of two ways. A board whose ExtendedTag is among this
            ' board's switchboards gets its tree node matched and its supply-side devices copied.
            ' A board outside the coupler is matched, then its conductor label and supply-side
            ' handlers are rerun. Boards inside the coupler but not among the switchboards are
            ' left untouched.
            For Each item As db In ParallelSwitches
                If item IsNot Me Then
                    index = internal.Switchboards.indexOf(item.ExtendedTag)
                    If index >= 0 Then
                        CType(item.ExtendedTag.Treenode, db).MatchDeviceAndCableProperties(Me)
                        internal.CopySupplySideDevices(internal.Switchboards.Item(index))
                        Dim switchboardIndex = item.ExtendedTag.Switchboards.IndexOf(item.ExtendedTag)
                        ' The switchboard is forced closed and regrown after the copy so the
                        ' drawing reflects the new settings.
                        item.ExtendedTag.Internal._force_make_closed(switchboardIndex)
                        item.ExtendedTag.Regrow()
                        item.ExtendedTag.ActiveSwitchboard.Regrow()
                    ElseIf Not internal.CouplerContainsSwitchBoard(item.ExtendedTag) Then
                        item.MatchDeviceAndCableProperties(Me)
                        Dim sw_index = item.ExtendedTag.Switchboards.IndexOf(item.ExtendedTag)
                        Dim supInd As Integer = item.ExtendedTag.SuppliesIndexes(sw_index)
                        ' The conductor label is written at the supply index recorded for this
                        ' board's switchboard position.
                        item.ExtendedTag.Internal._conductor_label_q(supInd, item.CableLabelForSchematic, item.get_conductor_Block())
                        Dim supply = item.ExtendedTag.Supplies.Item(sw_index)
                        If supply IsNot Nothing Then
                            Dim searchedindex As Integer = supply._index_of(item.ExtendedTag)
                            ' The CPD, RCD and incomer handlers run only when the supply knows
                            ' this board's ExtendedTag.
                            If searchedindex >= 0 Then
                                supply._handle_cpd(item, searchedindex)
                                supply._handle_rcd(item, searchedindex)
                                item.ExtendedTag.Source.IncomerSCHandler(item, sw_index)
                                item.ExtendedTag.Source.IncomerEarthHandler(item, sw_index)
                                item.ExtendedTag.Source.IncomerIsolatorHandler(item, sw_index)
                                item.ExtendedTag.Source.IncomerSPDHandler(item, sw_index)
                            End If
                        End If
                        item.ExtendedTag.Internal._force_make_closed(sw_index)
                        item.ExtendedTag.Regrow()
                        item.ExtendedTag.ActiveSwitchboard.Regrow()
                    End If
                End If
            Next
        End With
    End Sub

End Class
