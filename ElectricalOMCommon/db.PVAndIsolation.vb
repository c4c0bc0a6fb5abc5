' Extends the db board node with PV-array checks, current calculations and incomer checks. Tree
' walks look at direct child FC and DB nodes, and several of them recurse through child boards or
' the parent to classify sub-arrays, count strings and add up string Isc values. Property setters
' record an undo action before writing, and some also notify the incomer isolator handler or
' refresh the main window's label and schematic. CloneLoadsForParallel copies this board's
' computed load results onto a parallel counterpart. The remaining functions read incomer device
' data for way-rule, breaking-capacity, SPD and earth-fault checks.
Imports System.ComponentModel
Imports System.Runtime.Serialization
Imports System.Windows.Forms

Imports ElectricalOMCommon.Data.FinalCircuits
Imports ElectricalOMCommon.Formats

Imports CyriRo
Imports MathNet.Numerics
Imports UKFormsShares

Partial Public Class db
    Inherits element
    Implements ISerializable

    ''' <summary>
    ''' Assigning an unchanged value returns early, so it adds no undo entry and makes no handler
    ''' call. The undo action stores the old value before the overwrite, so undo restores it. The
    ''' isolator handler runs only when a Tag exists and events are not suppressed.
    ''' </summary>
    Public Property IsolCustomUseProp As Boolean
        Get
            Return IsolCustomUse
        End Get
        Set(ByVal value As Boolean)
            If value = IsolCustomUse Then Return

            _add_property_undo_action(NameOf(IsolCustomUseProp), IsolCustomUse)
            IsolCustomUse = value

            If Tag IsNot Nothing And Not _no_events() Then
                Tag.Source.IncomerIsolatorHandler()
            End If
        End Set
    End Property
    ''' <summary>
    ''' Follows the same rules as IsolCustomUseProp: skip when unchanged, record the old value for
    ''' undo, then notify the isolator handler.
    ''' </summary>
    Public Property IsolCustomProp As String
        Get
            Return IsolCustom
        End Get
        Set(ByVal value As String)
            If value = IsolCustom Then Return

            _add_property_undo_action(NameOf(IsolCustomProp), IsolCustom)
            IsolCustom = value

            If Tag IsNot Nothing And Not _no_events() Then
                Tag.Source.IncomerIsolatorHandler()
            End If
        End Set
    End Property
    ''' <summary>
    ''' Refreshes the editor's device IDs and passes the pending device symbol, then clears it so it
    ''' is used only once. With no active main window nothing runs, and the pending symbol stays
    ''' set.
    ''' </summary>
    Public Overrides Sub SetDeviceIDsToEditor()
        Dim mainn = _ActiveMain()

        If mainn IsNot Nothing Then
            mainn.DBCircuitEditor1.SetDeviceIDs()
            mainn.AfterDeviceIDChanges(_tmp_device_symbol_for_propery)
            _tmp_device_symbol_for_propery = Nothing
        End If
    End Sub
    ''' <summary>
    ''' -1 marks the value as not yet computed. The first call resets it to 0 and lets
    ''' setMPPT_Isc_STC_Modules add into it through ByRef. Later calls return the cached total
    ''' without walking the tree again.
    ''' </summary>
    Function getMaxPVStringIsc_stc_local() As Double
        If MaxPVStringIsc_stc_local = -1 Then
            MaxPVStringIsc_stc_local = 0
            setMPPT_Isc_STC_Modules(MaxPVStringIsc_stc_local)
        End If

        Return MaxPVStringIsc_stc_local
    End Function

    ''' <summary>
    ''' Checks direct children only. Any FC child counts as unprotected whenever this board's own
    ''' NoOfPVStringsNonProtected is non-zero. A DB child counts as unprotected when
    ''' DeviceDownstreamExist finds no protection under it. The first hit ends the scan.
    ''' </summary>
    Function HasUnprotectedSubArray() As Boolean
        Dim found_unprotected As Boolean = False

        'check for pv string level 1
        For Each child As element In Nodes
            If child.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC Then
                If NoOfPVStringsNonProtected = 0 Then 'not protected strings
                    Continue For
                End If

                found_unprotected = True : Exit For
            ElseIf child.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                Dim db As db = child
                If Not db.DeviceDownstreamExist Then 'no protection underneath
                    found_unprotected = True : Exit For
                End If
            End If
        Next

        Return found_unprotected
    End Function
    ''' <summary>
    ''' Returns True at once when this board has its own CPD or incomer SC device. Otherwise FC
    ''' children without a CPD are skipped, and the first deciding child settles the result. For an
    ''' FC child with a CPD, the result is True only when this board has no non-protected strings.
    ''' For a DB child, its own devices decide, or else the search recurses into it. A board with no
    ''' deciding child returns False.
    ''' </summary>
    Function DeviceDownstreamExist() As Boolean
        If useCPD OrElse useIncomerSC Then Return True

        For Each child As element In Nodes
            If child.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC Then
                If Not child.useCPD Then
                    Continue For
                End If

                Return NoOfPVStringsNonProtected = 0
            ElseIf child.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                Dim db As db = child

                If child.useCPD OrElse db.useIncomerSC Then
                    Return True
                Else
                    Return db.DeviceDownstreamExist
                End If
            End If
        Next

        Return False
    End Function
    ''' <summary>
    ''' Passes only if each FC child is an inverter load or kind "1000". A DB child with two or more
    ''' children fails at once. A DB child with no children is accepted. A DB child with one child
    ''' passes only if that grandchild is an inverter load or kind "1000". A board with no children
    ''' passes, unless the parent board is a rectifier inverter.
    ''' </summary>
    Function IsSubArray() As Boolean
        Dim all_are_final_loads As Boolean = True
        'check for pv string level 1
        For Each child As element In Nodes
            If child.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC Then
                If child.InverterLoad Then
                    Continue For
                End If
                If child.kind = "1000" Then
                    'Is secondary FC load 
                    Continue For
                End If

                Return False
            ElseIf child.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                If child.Nodes.Count > 1 Then
                    Return False
                ElseIf child.Nodes.Count = 1 Then
                    If Not CType(child.Nodes(0), element).InverterLoad AndAlso
                   CType(child.Nodes(0), element).kind <> "1000" Then
                        all_are_final_loads = False
                    End If
                End If
            End If
        Next
        If Parent IsNot Nothing AndAlso Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB AndAlso CType(Parent, db).IsRectifierInverter Then Return False
        Return all_are_final_loads
    End Function
    ''' <summary>
    ''' Counts the DB nodes among Parent.Nodes. When this board sits in its parent's Nodes, the
    ''' count includes the board itself. Parent must be set. res starts as Nothing, and += 1 makes
    ''' it numeric.
    ''' </summary>
    Function NUMBER_OF_SUBARRAYS_IN_array_Na() As Integer
        Dim res
        For Each i As Tree.TreeNode In Parent.Nodes
            If i.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                res += 1
            End If
        Next
        Return res
    End Function
    ''' <summary>
    ''' Ns is a running total supplied by the caller, for example 0 with an empty visited list. Each
    ''' inverter-load FC child adds 1, and each inverter-load DB child is searched recursively. The
    ''' walk also climbs into an inverter-load parent that is not a rectifier inverter, and that
    ''' parent rescans its children. visited stops a board from being counted twice on the way back
    ''' down.
    ''' </summary>
    Sub NUMBER_OF_STRINGS_FOR_REVERSE_CURRENTS_Ns(ByRef Ns As Integer, ByRef visited As List(Of db))
        If visited.Contains(Me) Then  'avoid infinite loop
            Return
        End If

        visited.Add(Me)

        For Each child As element In Nodes
            If child.InverterLoad Then
                If child.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC Then
                    Ns += 1
                ElseIf child.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                    Dim db As db = child
                    db.NUMBER_OF_STRINGS_FOR_REVERSE_CURRENTS_Ns(Ns, visited)
                End If
            End If
        Next

        If Parent IsNot Nothing AndAlso Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB AndAlso CType(Parent, db).InverterLoad AndAlso
            Not CType(Parent, db).IsRectifierInverter Then
            CType(Parent, db).NUMBER_OF_STRINGS_FOR_REVERSE_CURRENTS_Ns(Ns, visited)
        End If
    End Sub
    ''' <summary>
    ''' Plain undo-recorded flag. HideDBLabelProp is the interactive entry point that also redraws.
    ''' </summary>
    Public Property HideDBLabel As Boolean
        Get
            Return _HideDBLabel
        End Get
        Set(ByVal value As Boolean)
            If value <> _HideDBLabel Then
                _add_property_undo_action(NameOf(HideDBLabel), _HideDBLabel)
                _HideDBLabel = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter is ignored for split boards, for kind 100 and above, and for busbar trunking
    ''' sections. The change is applied only when a main window is active. Afterwards the board
    ''' label and schematic are always refreshed. The node text update and is_save run only when _HC
    ''' differed from the new value.
    ''' </summary>
    <Browsable(True),
    TypeConverter(GetType(YesNoConverter)),
    Category("[General]"),
    DefaultValue(""),
    Description("Set if the board label will be hidden for this board when the board labels are shown"),
    DisplayName("Hide Board Label")>
    Public Property HideDBLabelProp As Boolean
        Get
            Return _HideDBLabel
        End Get
        Set(ByVal value As Boolean)
            If isSplitDB OrElse kind >= 100 OrElse BusBarTrunkingSection Then Return 'board level
            Dim c As Boolean = False

            Dim tv As Tree.TreeView = CType(MyBase.TreeView, Tree.TreeView)
            Dim undo_id As Integer
            If tv IsNot Nothing Then
                ' Begin and End bracket the nested HideDBLabel undo action into one "Hide DB
                ' label" step. End is raised with the same undo_id even when no main window is
                ' active.
                tv._RaiseNeedsBeginUndo("Hide DB label", False, undo_id)
            End If

            Dim mainn = _ActiveMain()

            If mainn IsNot Nothing Then
                If _HC <> value Then
                    c = True
                End If
                Me.HideDBLabel = value

                mainn.RefreshBoardLabel(Me, False)
                mainn.RedrawSchematic()
                If c Then
                    _set_node_text(Me, False)
                    mainn.is_save()
                End If
            End If

            If tv IsNot Nothing Then
                tv._RaiseNeedsEndUndo(undo_id)
            End If
        End Set
    End Property
    ''' <summary>
    ''' True only when the parent is a DB and BusbarSectionDivLocal is set. Both boards must be
    ''' switchboards, neither may be a busbar trunking section or system, and the parent may not be
    ''' a motor starter. This board must also be the next or previous switchboard of the parent's
    ''' Tag. With no parent, or a non-DB parent, it returns False.
    ''' </summary>
    Public Function SkipDivUpStreamForCoupler() As Boolean
        If Parent IsNot Nothing AndAlso Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
            Dim left As db = CType(Parent, db)
            Dim right As db = Me
            Return BusbarSectionDivLocal AndAlso
                   right.isSwitchboard AndAlso
                   left.isSwitchboard AndAlso
                   Not left.IsMotorStarter AndAlso
                   Not left.BusBarTrunkingSection AndAlso
                   Not left.BusBarTrunkingSystem AndAlso
                   Not right.BusBarTrunkingSection AndAlso
                   Not right.BusBarTrunkingSystem AndAlso
                   (left.Tag._get_next_switchboard Is right.Tag OrElse left.Tag._get_previous_switchboard Is right.Tag)
        End If

        Return False
    End Function

    Function getTxDetailsForReport() As String
        Dim res As String = ""

        Dim tx = _TransformerDetails

        Return res
    End Function

    ''' <summary>
    ''' Passes whenever way rules are disabled. Otherwise each incomer part must match the
    ''' predefined way's flag: the SC device, the earth-fault device and the isolating switch. When
    ''' the flag is on, the stored id must also match. For the isolator the id is built as type
    ''' &amp; ":" &amp; amperage, so type "A" at 63 must equal "A:63".
    ''' </summary>
    Function checkIncomerWayRule() As Boolean
        Dim res As Boolean = True
        If EnableWayRules = False Then Return res

        If PredefWays._way_rule_in_sc <> useIncomerSC Then Return False
        If PredefWays._way_rule_in_sc AndAlso PredefWays._way_rule_in_sc_id <> _PDSCIncomerId Then Return False

        If PredefWays._way_rule_in_ef <> useIncomerEarth Then Return False
        If PredefWays._way_rule_in_ef AndAlso PredefWays._way_rule_in_ef_id <> _RCDIncomerId Then Return False

        If PredefWays._way_rule_in_isol <> use_isolating_switch Then Return False
        If PredefWays._way_rule_in_isol AndAlso PredefWays._way_rule_in_isol_id <> isolating_switch_type & ":" & isolating_switch_ampare Then Return False


        Return res
    End Function
    ''' <summary>
    ''' Applies only to motor starters or possible motor connections; all other boards return
    ''' Nothing. A single FC child gives its TypeElement directly. Otherwise it reads the motor
    ''' connection results, taken from the single DB child of a motor starter or else from this
    ''' board. The results are loaded on first use, and TypeElement is returned only when the
    ''' "Result" entry is True.
    ''' </summary>
    Public Overrides Function JB_AsFinalLoadForMaxDisconnectionTime() As Data.FinalCircuits.FinalCircuitType
        If IsMotorStarter OrElse IsPossibleMotorConnection() Then
            If Nodes.Count = 1 AndAlso Nodes.Item(0).TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC Then
                Return CType(Nodes.Item(0), element).TypeElement
            Else
                Dim db_m As db = Me
                If IsMotorStarter AndAlso Nodes.Count = 1 AndAlso Nodes.Item(0).TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                    db_m = CType(Nodes.Item(0), db)
                End If
                If db_m.MotorConnectionResults Is Nothing Then
                    'load results
                    db_m.SetMotorConnection()
                End If
                If db_m.MotorConnectionResults IsNot Nothing Then
                    If CType(db_m.MotorConnectionResults.Item("Result"), Boolean) Then
                        Return db_m.MotorConnectionResults.Item("TypeElement")
                    End If
                End If
            End If
        End If

        Return Nothing
    End Function
    ''' <summary>
    ''' Unlike HideDBLabel, this records an undo item on every assignment, even when the value does
    ''' not change.
    ''' </summary>
    Public Property SplitLoadForParallel As Boolean
        Get
            Return _SplitLoadForParallel
        End Get
        Set(ByVal value As Boolean)
            _add_undo_item(New Tree.ProperyUndoAction(Me, "SplitLoadForParallel", _SplitLoadForParallel))
            _SplitLoadForParallel = value
        End Set
    End Property

    ''' <summary>
    ''' if paralleled is not identical
    ''' </summary>
    Public Property NonIdenticalParalleled As Boolean
        Get
            Return _NonIdenticalParalleled
        End Get
        Set(ByVal value As Boolean)
            _add_undo_item(New Tree.ProperyUndoAction(Me, "NonIdenticalParalleled", _NonIdenticalParalleled))
            _NonIdenticalParalleled = value
        End Set
    End Property
    ''' <summary>
    ''' The set is created on first use. The return value is True only the first time a given child
    ''' is added; a repeated child returns False.
    ''' </summary>
    Public Function TakeRenewablesFrom(ByVal child As Tree.TreeNode) As Boolean
        If _renewables_taken_from Is Nothing Then
            _renewables_taken_from = New HashSet(Of Tree.TreeNode)
        End If

        Return _renewables_taken_from.Add(child)
    End Function
    ''' <summary>
    ''' The BESS charge is shared between parallel sources: 2 sources halve the charge per phase,
    ''' while 0 or 1 leave it whole. The result is the largest of the three phase currents after
    ''' removing the charge.
    ''' </summary>
    Public Function IbWithoutBESSCharging() As Double
        Dim div = 1 / Math.Max(1, ParallelSourcesCount)

        Return Math.Max(_ib_without_bess(IB_L1, PF_L1, BESSChargeX_L1 * div, BESSChargeY_L1 * div),
                        Math.Max(_ib_without_bess(IB_L2, PF_L2, BESSChargeX_L2 * div, BESSChargeY_L2 * div),
                                 _ib_without_bess(IB_L3, PF_L3, BESSChargeX_L3 * div, BESSChargeY_L3 * div)))
    End Function
    ''' <summary>
    ''' Splits ib into an active part ib*pf and a reactive part ib*sqrt(1-pf²). It subtracts the
    ''' charge components, clamps each part at 0 and returns the magnitude. Example: ib 100, pf 0.8,
    ''' chargeX 30, chargeY 0 gives x 50, y 60 and a result of about 78.1. pf is clamped to 0..1 so
    ''' the square root stays real. Zero charge returns ib unchanged.
    ''' </summary>
    Private Shared Function _ib_without_bess(ib As Double, pf As Double, chargeX As Double, chargeY As Double) As Double
        If chargeX = 0 AndAlso chargeY = 0 Then Return ib

        Dim pf2 = Math.Min(1, Math.Max(0, pf))
        Dim x = ib * pf2 - chargeX
        Dim y = ib * Math.Sqrt(1 - pf2 * pf2) - chargeY
        Dim c = Math.Sqrt((Math.Max(0, x) ^ 2) + (Math.Max(0, y) ^ 2))

        Return c
    End Function
    ''' <summary>
    ''' Non-rectifier boards return 0. Otherwise the current is _RectifierLoad × 1000 × 1.1 / type /
    ''' VoltsPhase; for example, 10 with type 1 and 230 V gives about 47.8. A positive MaxACCurrent
    ''' replaces this, but only when RatedACV is also positive.
    ''' </summary>
    Public Function getInverterDesignCurrent() As Double
        Dim ib_i As Double = 0
        If IsRectifierInverter Then
            ib_i = _RectifierLoad * 1000 * 1.1 / Me.type / VoltsPhase

            If InvProperties IsNot Nothing AndAlso InvProperties.MaxACCurrent > 0 AndAlso InvProperties.RatedACV > 0 Then
                ib_i = InvProperties.MaxACCurrent

            End If
        End If
        Return ib_i
    End Function

    ''' <summary>
    ''' Follows the first busbar trunking section child at each level down the chain and returns the
    ''' deepest one. A section with no section child returns itself. A board that is not a section
    ''' and has no section child returns Nothing.
    ''' </summary>
    Public Function getLastSection() As db
        For Each tn As Tree.TreeNode In Nodes
            If tn.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                Dim child As db = tn
                If child.BusBarTrunkingSection Then
                    Return child.getLastSection
                End If
            End If
        Next

        If Me.BusBarTrunkingSection Then Return Me
        Return Nothing
    End Function
    ''' <summary>
    ''' Scales elements 0 and 1 in place and returns the same array. The array needs at least two
    ''' elements, and any later elements are left unscaled.
    ''' </summary>
    Function multiplyArr(ByVal arr() As Single, ByVal m As Double) As Single()
        arr(0) = arr(0) * m
        arr(1) = arr(1) * m

        Return arr
    End Function
    ''' <summary>
    ''' Copies this board's computed load results onto the parallel board db_c. db_c's
    ''' ParallelDBsToCalc is rebuilt with this board and its active supply first. Entries from this
    ''' board's own map are then added, except db_c itself. They are added only when db_c has no
    ''' parent or lies on a different active switchboard.
    ''' </summary>
    Public Sub CloneLoadsForParallel(ByVal db_c As db, Optional ByVal currSupply As supply = Nothing, Optional ByVal CheckBoxEnableCurrentLimiting As Boolean = False, Optional ByVal CheckBoxSWACPCEffect As Boolean = True)
        Dim db_calculated_from_others As List(Of supply) = Nothing
        Dim db_o = Me
        db_c.ParallelDBsToCalc = New Dictionary(Of db, supply)
        db_c.ParallelDBsToCalc.Add(Me, Me.ActiveSupply)

        If db_o.ParallelDBsToCalc IsNot Nothing Then
            For Each db1 In db_o.ParallelDBsToCalc.Keys
                If db1 Is db_c Then Continue For
                If db_c.Parent Is Nothing OrElse db1.Tag.ActiveSwitchboard IsNot db_c.Tag.ActiveSwitchboard Then
                    db_c.ParallelDBsToCalc.Add(db1, db_o.ParallelDBsToCalc(db1))
                End If
            Next
        End If

        ' A given supply becomes db_c's parallel parent. Its main-supply impedances are calculated
        ' only when its _net is still Nothing. Without a supply, this board's Parent is used.
        If currSupply IsNot Nothing Then
            db_c._ParentForParalleled = currSupply
            If currSupply._net Is Nothing Then
                CalcParallelImpedancesMainSupply(db_c, currSupply, db_calculated_from_others, CheckBoxEnableCurrentLimiting,
                                                  CheckBoxSWACPCEffect, currSupply.FreqXMultiplier, True, db_c.ParallelDBsToCalc) 'calculate for main supply
            End If
        Else
            db_c._ParentForParalleled = db_o.Parent
        End If

        ' With div fixed at 1, every "* div" below copies the value unchanged. Power factors,
        ' efficiency and DF values are copied directly in any case.
        Dim div As Double = 1 'we handle only identical parallel



        db_c.loads = db_o.loads.Clone

        ' Each source array is cloned before multiplyArr, because multiplyArr writes in place.
        ' Without the Clone, scaling would change this board's own arrays.
        db_c._P_load_br = multiplyArr(db_o._P_load_br.Clone, div)
        db_c._P_load_bl = multiplyArr(db_o._P_load_bl.Clone, div)
        db_c._P_load_gr = multiplyArr(db_o._P_load_gr.Clone, div)
        db_c.PF_L1 = db_o.PF_L1
        db_c.PF_L2 = db_o.PF_L2
        db_c.PF_L3 = db_o.PF_L3

        db_c._P_load_br_sp = multiplyArr(db_o._P_load_br_sp.Clone, div)

        db_c._P_load_bl_sp = multiplyArr(db_o._P_load_bl_sp.Clone, div)
        db_c._P_load_gr_sp = multiplyArr(db_o._P_load_gr_sp.Clone, div)

        db_c._P_load_l1 = multiplyArr(db_o._P_load_l1.Clone, div)
        db_c._P_load_l2 = multiplyArr(db_o._P_load_l2.Clone, div)
        db_c._P_load_l3 = multiplyArr(db_o._P_load_l3.Clone, div)

        db_c._P_load_brbl = multiplyArr(db_o._P_load_brbl.Clone, div)
        db_c._P_load_blgr = multiplyArr(db_o._P_load_blgr.Clone, div)
        db_c._P_load_brgr = multiplyArr(db_o._P_load_brgr.Clone, div)

        db_c._P_load_brbl_sp = multiplyArr(db_o._P_load_brbl_sp.Clone, div)
        db_c._P_load_blgr_sp = multiplyArr(db_o._P_load_blgr_sp.Clone, div)
        db_c._P_load_brgr_sp = multiplyArr(db_o._P_load_brgr_sp.Clone, div)

        db_c._P_load_l1l2 = multiplyArr(db_o._P_load_l1l2.Clone, div)
        db_c._P_load_l2l3 = multiplyArr(db_o._P_load_l2l3.Clone, div)
        db_c._P_load_l1l3 = multiplyArr(db_o._P_load_l1l3.Clone, div)

        db_c.LOAD_L1 = db_o.LOAD_L1 * div
        db_c.LOAD_L2 = db_o.LOAD_L2 * div
        db_c.LOAD_L3 = db_o.LOAD_L3 * div

        db_c.load_br = db_o.load_br * div
        db_c.load_bl = db_o.load_bl * div
        db_c.load_gr = db_o.load_gr * div
        db_c.load_br_df = db_o.load_br_df * div
        db_c.load_bl_df = db_o.load_bl_df * div
        db_c.load_gr_df = db_o.load_gr_df * div
        db_c.load = db_o.load * div

        db_c.Harmonics_L1_calc = db_o.Harmonics_L1_calc * div
        db_c.Harmonics_L2_calc = db_o.Harmonics_L2_calc * div
        db_c.Harmonics_L3_calc = db_o.Harmonics_L3_calc * div

        db_c.watt = db_o.watt * div
        db_c.pf = db_o.pf

        db_c.Load_L1_NotCorrected_sp = db_o.Load_L1_NotCorrected_sp * div
        db_c.Load_L2_NotCorrected_sp = db_o.Load_L2_NotCorrected_sp * div
        db_c.Load_L3_NotCorrected_sp = db_o.Load_L3_NotCorrected_sp * div

        db_c.Harmonics_L1_calc_per = db_o.Harmonics_L1_calc_per * div
        db_c.Harmonics_L2_calc_per = db_o.Harmonics_L2_calc_per * div
        db_c.Harmonics_L3_calc_per = db_o.Harmonics_L3_calc_per * div
        db_c.Harmonic_total_amps = db_o.Harmonic_total_amps * div

        db_c.Amps_Total_Valvanix = db_o.Amps_Total_Valvanix * div

        db_c.MotorEffectiveDF = db_o.MotorEffectiveDF


        db_c.InverterDesignCurrents_L1 = db_o.InverterDesignCurrents_L1 * div
        db_c.InverterDesignCurrents_L2 = db_o.InverterDesignCurrents_L2 * div
        db_c.InverterDesignCurrents_L3 = db_o.InverterDesignCurrents_L3 * div
        db_c.InverterDesignCurrents_Eff = db_o.InverterDesignCurrents_Eff
        db_c.InverterDesignCurrents_PF = db_o.InverterDesignCurrents_PF

        db_c.RENEW_L1_W = db_o.RENEW_L1_W * div
        db_c.RENEW_L2_W = db_o.RENEW_L2_W * div
        db_c.RENEW_L3_W = db_o.RENEW_L3_W * div

        db_c.RENEW_L1_VAx = db_o.RENEW_L1_VAx * div
        db_c.RENEW_L2_VAx = db_o.RENEW_L2_VAx * div
        db_c.RENEW_L3_VAx = db_o.RENEW_L3_VAx * div

        db_c.RENEW_L1_W_DF = db_o.RENEW_L1_W_DF * div
        db_c.RENEW_L2_W_DF = db_o.RENEW_L2_W_DF * div
        db_c.RENEW_L3_W_DF = db_o.RENEW_L3_W_DF * div


        db_c.FCExportCurrents_L1 = db_o.FCExportCurrents_L1 * div
        db_c.FCExportCurrents_L2 = db_o.FCExportCurrents_L2 * div
        db_c.FCExportCurrents_L3 = db_o.FCExportCurrents_L3 * div

        db_c.BESSChargeX_L1 = db_o.BESSChargeX_L1 * div
        db_c.BESSChargeX_L2 = db_o.BESSChargeX_L2 * div
        db_c.BESSChargeX_L3 = db_o.BESSChargeX_L3 * div

        db_c.BESSChargeY_L1 = db_o.BESSChargeY_L1 * div
        db_c.BESSChargeY_L2 = db_o.BESSChargeY_L2 * div
        db_c.BESSChargeY_L3 = db_o.BESSChargeY_L3 * div

        db_c.BESSRatingKVA_L1 = db_o.BESSRatingKVA_L1 * div
        db_c.BESSRatingKVA_L2 = db_o.BESSRatingKVA_L2 * div
        db_c.BESSRatingKVA_L3 = db_o.BESSRatingKVA_L3 * div

        db_c.BESSExportCurrents_L1 = db_o.BESSExportCurrents_L1 * div
        db_c.BESSExportCurrents_L2 = db_o.BESSExportCurrents_L2 * div
        db_c.BESSExportCurrents_L3 = db_o.BESSExportCurrents_L3 * div


        ' The NEC collections are copied only under the NEC regulation and only when the source is
        ' set. Otherwise db_c keeps whatever it already held.
        If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC_USA Then
            If db_o.nec_load_cont IsNot Nothing Then db_c.nec_load_cont = db_o.nec_load_cont.Clone
            If db_o.nec_load_noncont IsNot Nothing Then db_c.nec_load_noncont = db_o.nec_load_noncont.Clone

            If db_o.nec_load_cont_spaces IsNot Nothing Then db_c.nec_load_cont_spaces = db_o.nec_load_cont_spaces.Clone
            If db_o.nec_load_noncont_spaces IsNot Nothing Then db_c.nec_load_noncont_spaces = db_o.nec_load_noncont_spaces.Clone

            If db_o.nec_load_cont_from_downstream IsNot Nothing Then db_c.nec_load_cont_from_downstream = db_o.nec_load_cont_from_downstream.Clone
            If db_o.nec_load_noncont_from_downstream IsNot Nothing Then db_c.nec_load_noncont_from_downstream = db_o.nec_load_noncont_from_downstream.Clone
        End If

    End Sub

    ''' <summary>
    ''' Depth-first walk that appends PV-panel FC children to allPv and recurses into every DB
    ''' child. The list is appended to, not cleared.
    ''' </summary>
    Public Sub setPVPanels(ByRef allPv As List(Of element))
        For Each child As element In Nodes
            If child.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC AndAlso child.TypeElement.IsPVPanel Then
                allPv.Add(child)
            ElseIf child.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                CType(child, db).setPVPanels(allPv)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Adds every child board's total to isc, plus the single largest Isc_stc among this board's
    ''' own kind "888" strings. Example: own strings of 9.5 and 10.2 plus one child board
    ''' contributing 8 give isc += 18.2. A board with no such strings adds 0.
    ''' </summary>
    Public Sub setMPPT_Isc_STC_Modules(ByRef isc As Double)
        Dim Isc_stc_max As Double = 0

        For Each child As element In Nodes
            If child.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                CType(child, db).setMPPT_Isc_STC_Modules(isc)
            ElseIf child.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC AndAlso child.kind = "888" AndAlso child.PVString IsNot Nothing AndAlso child.PVString.Isc_stc > Isc_stc_max Then
                Isc_stc_max = child.PVString.Isc_stc
            End If
        Next
        isc += Isc_stc_max
    End Sub

    ''' <summary>
    ''' Besides the base reset, it zeroes the uncorrected spare loads and harmonic totals and sets
    ''' the two NEC load collections to Nothing. CloneLoadsForParallel then skips those collections
    ''' for this board.
    ''' </summary>
    Public Overrides Sub ClearLoad()
        MyBase.ClearLoad()
        Load_L1_NotCorrected_sp = 0
        Load_L2_NotCorrected_sp = 0
        Load_L3_NotCorrected_sp = 0

        Harmonic_total_per = 0
        Harmonic_total_amps = 0

        nec_load_cont = Nothing
        nec_load_noncont = Nothing
    End Sub
    Public Overrides ReadOnly Property Description As String
        Get
            Return DescriptionWithPrefix
        End Get
    End Property
    ''' <summary>
    ''' Precedence is the incomer SPD first. Next comes the last child with an SPD, because that
    ''' loop does not exit early. Last comes the first junction-box DB child whose only child has an
    ''' SPD. With none found it returns an empty string.
    ''' </summary>
    Function getSPDDescription() As String
        Dim spd_s As SPDSettings = Nothing

        If useIncomerSPD Then
            spd_s = Me.SPDSettings
        Else
            For Each child As element In Nodes
                If child.SPD Then
                    spd_s = child.SPDSettings
                End If
            Next

            If spd_s Is Nothing Then
                For Each child As element In Nodes
                    If child.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB AndAlso CType(child, db).IsJunctionBox() AndAlso child.Nodes.Count = 1 AndAlso CType(child.Nodes(0), element).SPD Then
                        spd_s = CType(child.Nodes(0), element).SPDSettings
                        Exit For
                    End If
                Next
            End If
        End If


        If spd_s IsNot Nothing Then
            Return spd_s.Description(False, False, False, False)
        End If


        Return ""
    End Function
    ''' <summary>
    ''' Returns 0 unless an incomer SC device is used. Device values are multiplied by 1000 to
    ''' convert from kA. DC boards prefer a positive Ics240DC. A type 1 board that is not
    ''' phase-phase takes the larger of Icu240 and Icu415, so 10 and 6 give 10000. All other boards
    ''' take Icu415 alone.
    ''' </summary>
    Function Icu_from_device_incomer() As Double
        If useIncomerSC Then 'use sc downstream
            If DC Then
                If DeviceInIncomerSC.Ics240DC > 0 Then Return DeviceInIncomerSC.Ics240DC * 1000
                Return Math.Max(DeviceInIncomerSC.Icu240, DeviceInIncomerSC.Icu415) * 1000
            End If
            If type = 1 AndAlso Not IsPhPh() Then
                Return Math.Max(DeviceInIncomerSC.Icu240, DeviceInIncomerSC.Icu415) * 1000 'MULTIPLIED BY 1000   this value is in kA
            Else
                Return DeviceInIncomerSC.Icu415 * 1000 'MULTIPLIED BY 1000     this value is in kA
            End If
        End If


        Return 0
    End Function
    ''' <summary>
    ''' The outgoing CPD is checked first. The incomer SC device is checked only when the board has
    ''' no CPD. A positive IDn_RCD under the matching settings counts as earth-fault protection.
    ''' </summary>
    Function HasRCBOorMCCBWithEarthFault() As Boolean
        If useCPD Then
            If DeviceInSC.IDn_RCD(DeviceSettings) > 0 Then Return True
        ElseIf useIncomerSC Then
            If DeviceInIncomerSC.IDn_RCD(DeviceSettingsIncomer) > 0 Then Return True
        End If

        Return False
    End Function

End Class
