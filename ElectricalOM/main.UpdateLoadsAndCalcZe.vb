Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Primitives
Imports MathNet.Numerics

Partial Public Class main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prepares one board for the current pass and fills in every child's loop and earth impedances
    ''' from this board's own cumulative values. Boards must be handled top-down, because each call
    ''' reads values that the parent's call wrote into this board. The function always returns
    ''' Nothing.
    ''' </summary>
    Private Function updateLoadsAndCalcZePart1(DB As db)
        ' The supply is read once at entry into a local. Per-pass totals and lists such as
        ' TotalDbs, TotalFCs, DBFCLimits, MultiThreadDbs and InActiveWarnings are written through
        ' this local, while the parallel-source logic below goes through the CurrSupply field.
        Dim CurrentSupply = CurrSupply
        ' Each board is stamped with the supply of the current pass, and each child gets the same
        ' stamp in the child loop. The parallel-switch section later compares a closed board's
        ' ActiveSupply with this supply to pick out boards fed by another supply.
        DB.ActiveSupply = CurrSupply
        ' Must run before the impedance sums, which read DB.LengthFactor.
        SetLengthFactor(DB)
        ' Every reactance below is multiplied by this frequency multiplier.
        Dim effectiveF = CurrSupply.FreqXMultiplier

        ' Mesh impedances are zeroed when there is no network object, so no old value survives.
        If TreeView1._net Is Nothing Then
            DB.z_parallel = New MathNet.Numerics.Complex32(0, 0)
            DB.z_parallel_min = New MathNet.Numerics.Complex32(0, 0)
            DB.z_parallel_e = New MathNet.Numerics.Complex32(0, 0)
        End If

        ' The board's key is registered in the supply's NodeKeys. End-load and PV panel children
        ' get the same call further down, so the key collection covers the nodes reached in this
        ' pass.
        FixKeyNode(DB, CurrentSupply.NodeKeys)

        ' Read only in the end-load branch, where it decides whether extra watts are forced to
        ' zero or may be taken from valvanix_row.
        Dim is_me_desert As Boolean
        is_me_desert = False
        ' Middle East handling applies only when the region is available and the option is set.
        If HasMiddleEast Then is_me_desert = Options.LocalRegME

        ' SetOldResults runs before any result on the board is reset. Each child gets the same
        ' call in the child loop before its values are recomputed.
        DB.SetOldResults()
        ' The fields from here down are per-pass state that later steps write again. Clearing them
        ' first stops a value left by the previous run, or by another supply, from surviving when
        ' the step that sets it does not run for this board.
        DB._temp_rvt_ats_2nd_db = Nothing
        DB.___SkipJBMotorStarter = False
        DB.HasCriticalWarning = False
        DB.HasSimpleWarning = False
        DB._TMP_STAR_DELTA_CONNECTION = False
        DB._ParentForParalleled = Nothing
        DB.HasImportantWarning = False
        ' Zero leaves the board outside street-lighting handling. The street-light block further
        ' down sets a real type only for main street lights and their components.
        DB.StreetLigtingCircuitType = 0
        ' Cleared so that a main board without EAC protection ends with no upstream device. The
        ' parallel-source and parent-board branches below set it again when a device exists.
        DB.ActiveUpstreamDeviceTreeNode = Nothing
        DB.CoupledSwitchboardLoadSourceDB = Nothing

        ' The coordination RCD type is the weakest of the incomer, the board and the parent. It
        ' relies on the parent already having its value for this pass.
        DB._RCD_TYPE_FOR_COORDINATION = WeakestRCDtype(DB.getEffectiveIncomerRCDtype(), DB.getEffectiveRCDtype)

        ' Only a board parent carries a coordination RCD type. A board directly under the supply
        ' keeps the weakest of its own incomer and board types. A weak type set high in the tree
        ' therefore reaches every board below it, because each board compares against its parent's
        ' already reduced value.
        If DB.Parent IsNot Nothing AndAlso DB.Parent.TreeNodeType = TreeNode.EnumTreeNodeType.Distribution_Board Then
            Dim PDB = DirectCast(DB.Parent, db)
            DB._RCD_TYPE_FOR_COORDINATION = WeakestRCDtype(DB._RCD_TYPE_FOR_COORDINATION, PDB._RCD_TYPE_FOR_COORDINATION)
        End If

        ' A zero value means unset, so the lighting limit falls back to the user drop percentage.
        If DB.VDUserLights = 0 Then
            DB.VDUserLights = DB.VoltDropPercentageUserDefined
        End If
        ' A busbar trunking section carries no protective devices of its own. Clearing the flags
        ' makes children inherit the upstream device from above it.
        If DB.BusBarTrunkingSection Then
            DB._useCPD = False
            DB._useIncomerSC = False
            DB._useIncomerSPD = False
            DB._use_rcd = False
            DB._useIncomerEarth = False
            DB._use_isolating_switch = False
        End If

        ' Queued only when the board shows a value that this pass changes.
        If DB.ShowZs OrElse DB.ShowPFC OrElse DB.ShowLoadEndVolts OrElse DB.ShowIb OrElse DB.ShowWatts OrElse DB.ShowKVA OrElse DB.ShowPf Then
            ElementsDescriptionNeedsUpdate.Add(DB)
        End If

        ' Stored on the board so the child loop can copy it to each child. The fault-current and
        ' admittance formulas below multiply reactance by the local effectiveF, which holds the
        ' same value.
        DB._FreqXMultiplier = effectiveF
        DB.RVT_ForceReplace = False
        ' ParallelDBsToCalc, the motor fault contribution and the per-phase renewable watts start
        ' each pass empty or zero, so nothing from a previous run is counted twice.
        ' MotorEffectiveDF returns to -1 with them.
        DB.ParallelDBsToCalc = Nothing
        DB._FaultContributionFromMotors = 0
        ' Diversity is restored from the saved value each pass, so adjustments do not build up
        ' over repeated runs.
        DB.df = DB.dfSaved
        DB.MotorEffectiveDF = -1
        DB.ParentRENEW_L1_W = 0
        DB.ParentRENEW_L2_W = 0
        DB.ParentRENEW_L3_W = 0
        ' These flags become True only in the main-board branch below. A deeper board therefore
        ' never takes the CalcParallelImpedancesMainSupply path and relies on the tie result or on
        ' admittances already on it.
        Dim IsParallel, IsParallelNonIdentical As Boolean
        IsParallel = False
        IsParallelNonIdentical = False
        ' The parent for schedules, not DB.Parent, drives the supply test, the main-board start
        ' values, the accumulated length, board counting, ActualParent and the active flag. The
        ' RCD, upstream-device, street-light and inrush logic read DB.Parent directly.
        Dim parent = DB.ParentForSchedules()
        Dim ParentDB As db
        Dim ParentSupply As supply
        ' d1 stays Nothing except for the main board under the supply, where it collects the
        ' running sources of both parallel kinds. The parallel calculation further down needs it
        ' to hold at least two entries.
        Dim d1 As List(Of supply) = Nothing


        'set running parallel sources if needed

        If parent Is CurrSupply Then
            ' With EAC protection on, the supply itself becomes the upstream device of its main
            ' board. Without it, the field keeps the Nothing set above.
            If CurrSupply.UseEACProtection Then
                DB.ActiveUpstreamDeviceTreeNode = CurrSupply
            End If

            ' Only the main board under the supply rebuilds the running parallel sets. They are
            ' cleared first so a source dropped since the last run is not used.
            CurrSupply._RunningParallelSources = Nothing
            CurrSupply._RunningParallelSourcesNonIdentical = Nothing
            d1 = New List(Of supply)
            ' A parallel set needs more than one source. A single entry counts as no parallel.
            If (CurrSupply.ParallelSources IsNot Nothing AndAlso CurrSupply.ParallelSources.Count > 1) OrElse (CurrSupply.ParallelNonIndenticalSources IsNot Nothing AndAlso CurrSupply.ParallelNonIndenticalSources.Count > 1) Then 'attention
                Dim sps = CurrSupply.getSuppliesForParallel
                ' The supply is added to the candidates so the running set can include it.
                sps.Add(CurrSupply)
                If CurrSupply.ParallelSources IsNot Nothing AndAlso CurrSupply.ParallelSources.Count > 1 Then 'attention
                    ' The running identical set is chosen from the candidates, and IsParallel
                    ' needs more than one running member. For example, three configured sources
                    ' with only one running give a count of 1, so IsParallel stays False and d1
                    ' gets nothing from this set.
                    CurrSupply._setRunningParallelSources(sps)
                    IsParallel = (CurrSupply._RunningParallelSources.Count > 1)
                    If IsParallel Then
                        d1.AddRange(CurrSupply._RunningParallelSources.ToArray)
                    End If
                End If
                If CurrSupply.ParallelNonIndenticalSources IsNot Nothing AndAlso CurrSupply.ParallelNonIndenticalSources.Count > 1 Then
                    ' Each supply in the candidates builds its non-identical set from the same
                    ' list, so all of them agree. d1 collects the entries of both running sets.
                    For Each sup In sps
                        sup._setRunningParallelSourcesNonIdentical(sps)
                    Next
                    ' Only the current supply's own non-identical running set decides the flag and
                    ' feeds d1, even though every candidate rebuilt its set in the loop above.
                    IsParallelNonIdentical = (CurrSupply._RunningParallelSourcesNonIdentical.Count > 1)
                    If IsParallelNonIdentical Then
                        d1.AddRange(CurrSupply._RunningParallelSourcesNonIdentical.ToArray)
                    End If
                End If
            End If
        ElseIf DB.Parent IsNot Nothing AndAlso DB.Parent.TreeNodeType = TreeNode.EnumTreeNodeType.Distribution_Board Then
            ' The upstream device is the parent when it has an incomer short-circuit device or a
            ' CPD. Otherwise it is inherited from the parent. Children follow the same rule.
            ParentDB = DirectCast(DB.Parent, db)
            If ParentDB.useIncomerSC Then
                DB.ActiveUpstreamDeviceTreeNode = ParentDB
            ElseIf ParentDB.useCPD Then
                DB.ActiveUpstreamDeviceTreeNode = ParentDB
            Else
                ' Inheritance hands down the nearest ancestor that has a device. For example, in a
                ' chain A, B, C where only A has a CPD, B takes A, and C takes B's inherited
                ' value, which is also A.
                DB.ActiveUpstreamDeviceTreeNode = ParentDB.ActiveUpstreamDeviceTreeNode
            End If
        End If
        ' Zero admittance means no parallel contribution. IsZero checks further down depend on
        ' these resets.
        DB.TotalEarthLeakageDownstream = 0
        DB.Y_parallel = New MathNet.Numerics.Complex32(0, 0)
        DB.Y_parallel_min = New MathNet.Numerics.Complex32(0, 0)
        DB.Y_parallel_earth = New MathNet.Numerics.Complex32(0, 0)
        DB.Y_parallel_1PH = New MathNet.Numerics.Complex32(0, 0)
        DB.Y_parallel_1PH_min = New MathNet.Numerics.Complex32(0, 0)
        DB.Y_parallel_phph_max = New MathNet.Numerics.Complex32(0, 0)
        ' Admittances are gathered only in tree mode. When a mesh network object exists, the mesh
        ' impedances z_parallel, z_parallel_min and z_parallel_e take their place in the child
        ' loop.
        If TreeView1._net Is Nothing Then
            If IsParallelNonIdentical OrElse IsParallel Then
                ' The parallel calculation is done only for switchboards with at least two
                ' sources. Length factors of every board it receives are set before the call.
                If d1 IsNot Nothing AndAlso d1.Count > 1 AndAlso TypeOf DB.Tag Is SwitchBoardOM Then
                    Dim Y6 As Dictionary(Of db, supply)
                    Y6 = DB.Tag.getParallelDBsToCalc(d1)
                    For Each parallelDb In Y6.Keys
                        SetLengthFactor(parallelDb)
                    Next
                    db.CalcParallelImpedancesMainSupply(DB, CurrSupply, d1, Options.CheckBoxEnableCurrentLimiting.Checked,
           Options.CheckBoxSWACPCEffect.Checked, effectiveF, True, Y6)

                    ' Skips the tie-board lookup, since the parallel admittances are already set.
                    GoTo lb4
                End If
            End If
            ' Only boards that are not directly under the supply ask the main board for a tie
            ' result. The main board itself, or a supply with no MainDb, leaves the admittances at
            ' the zeros set above.
            If parent IsNot CurrSupply AndAlso CurrSupply IsNot Nothing Then
                Dim maindb = CurrSupply.MainDb
                If maindb IsNot Nothing AndAlso maindb IsNot DB Then
                    ' A downstream board takes admittances from the main board's tie result, in
                    ' the order: 3-ph max, ph-ph max, 1-ph, min, 1-ph min, earth. Nothing returned
                    ' leaves them at zero.
                    Dim ret = maindb.TieParallelYAtSourceBoard(DB)
                    If ret IsNot Nothing Then
                        DB.Y_parallel = ret(0)
                        DB.Y_parallel_phph_max = ret(1)
                        DB.Y_parallel_1PH = ret(2)
                        DB.Y_parallel_min = ret(3)
                        DB.Y_parallel_1PH_min = ret(4)
                        DB.Y_parallel_earth = ret(5)
                    End If
                End If
            End If
        End If
' Reached by falling through or by the jump after the main board's parallel calculation.
' Everything from here is shared by both routes.
lb4:
        ' Everything after this runs only for a board that has a parent. A parentless board gets
        ' only the resets above.
        If Not (parent Is Nothing) Then
            ' A supply parent marks the main board. Any other parent is read as a board whose
            ' accumulated length already includes every cable above it, because that board was
            ' handled earlier in the pass.
            If parent.TreeNodeType = TreeNode.EnumTreeNodeType.Supply Then
                ' R2_from_source starts at the main board's own cable. For a sub-board it was
                ' already set in its parent's child loop.
                DB.R2_from_source = DB.R2
                DB.X2_from_source = DB.EffectiveX2(Options.CheckBoxSWACPCEffect.Checked)
                DB.IsMainDb = True
                DB.TotalLengthToSupply_only_calcs = DB.length
            Else
                DB.IsMainDb = False
                ParentDB = parent
                ' Accumulated length to the supply. For example, a parent at 120 m plus 30 m of
                ' own cable gives 150 m.
                DB.TotalLengthToSupply_only_calcs = ParentDB.TotalLengthToSupply_only_calcs + DB.length
            End If

            ' LastDb is left pointing at the last board that reached this point in the pass.
            LastDb = DB

            ' Notes and rectifier phases are refreshed only when the tree is not being loaded from
            ' a file. While loading, the stored values are kept and only the back colours are
            ' reset further down.
            If Not FromOpen Then
                DB.RefreshNote(False)
                If DB.type = 1 AndAlso DB.IsRectifier AndAlso DB.RectifierSettings IsNot Nothing Then
                    ' Rectifier phases follow the board colour: Sienna is L1, Black is L2, Gray is
                    ' L3. Any other colour leaves the phase as it is. The same mapping sets the
                    ' per-phase diversity below.
                    If DB._RectifiersSeparateConnection = False OrElse DB.RectifierSettings.Count = 1 Then 'same as only 1 rectifier
                        For Each rs In DB.RectifierSettings
                            If DB.Color = Color.Sienna Then
                                rs.Phase = "L1"
                            ElseIf DB.Color = Color.Black Then
                                rs.Phase = "L2"
                            ElseIf DB.Color = Color.Gray Then
                                rs.Phase = "L3"
                            End If
                        Next
                    End If
                End If
            End If
            DB.ForeColor = Color.Black
            If DB.TreeView IsNot Nothing Then
                ' Only boards attached to a tree view join MultiThreadDbs. Switchboards are added
                ' to MultiThreadSWBs whether or not they are attached.
                CurrentSupply.MultiThreadDbs.Add(DB)
            End If
            If DB.isSwitchboard Then CurrentSupply.MultiThreadSWBs.Add(DB)
            If RevitAddInEnabled Then
                ' When the add-in flag is on, the board's keys are set against the current supply.
                ' End-load children get the same call later.
                setRevit_keys(DB, CurrentSupply)
            End If
            ' The trunking fix runs once, because the flag is cleared before the call.
            If DB.BusBarTrunkingSystem AndAlso DB._bts_needs_fix Then
                DB._bts_needs_fix = False
                DB.fix_bts_sections(DB, DB._bts_undo_section)
            End If
            ' mainnode is the board credited with the final circuits. Hidden-conductor splits and
            ' single-section switchboards fold into their parent.
            Dim mainnode As db
            mainnode = DB

            'total DBS, Total LCS, Total FCs
            If Not DB.BusBarTrunkingSection Then
                ' Busbar trunking sections are never counted, and a trunking system is passed over
                ' without a count. Street lights add to TotalLCs. Every other board goes through
                ' the split, switchboard and hidden-conductor rules below.
                If DB.StreetLight Then
                    TotalLCs += 1
                ElseIf DB.BusBarTrunkingSystem Then
                Else
                    ' A split board counts when its conductor is shown. With a hidden conductor it
                    ' adds nothing, and its final circuits are credited to its board parent.
                    If DB._isSplitDB Then
                        If Not DB._HideConductor Then
                            CurrentSupply.TotalDbs += 1
                        Else
                            If TypeOf parent Is db Then
                                mainnode = parent
                            End If
                        End If
                    ElseIf DB.isSwitchboard AndAlso DB.kind >= 100.0R Then
                        ' Switchboards of kind 100 or more are counted by what they feed rather
                        ' than simply by being present. A rectifier-inverter among them is tested
                        ' first.
                        If DB.IsRectifierInverter Then
                            ' For example, a rectifier-inverter with two children, or with one
                            ' child board, counts once. With a single end load, or no children, it
                            ' falls through to the checks below.
                            If DB.Nodes.Count > 1 OrElse (DB.Nodes.Count = 1 AndAlso DB.Nodes(0).TreeNodeType = TreeNode.EnumTreeNodeType.Distribution_Board) Then
                                CurrentSupply.TotalDbs += 1
                                ' A rectifier-inverter feeding boards counts once and skips the
                                ' rest of the counting.
                                GoTo skip_tot_dbs
                            End If
                        End If

                        ' An inverter-load switchboard that is not itself a rectifier-inverter
                        ' adds no count and keeps its own final circuits.
                        If Not DB.InverterLoad OrElse DB.IsRectifierInverter Then
                            ' A visible switchboard that feeds a single child board with a hidden
                            ' conductor counts itself once.
                            If DB.Nodes.Count = 1 AndAlso Not DB._HideConductor AndAlso TypeOf DB.Nodes(0) Is db AndAlso DirectCast(DB.Nodes(0), db).HideConductor Then
                                CurrentSupply.TotalDbs += 1
                            Else
                                ' With several children, the switchboard counts unless its
                                ' conductor is hidden and it is an extension connection. Otherwise
                                ' its final circuits go to its parent when that parent is a board.
                                If DB.Nodes.Count > 1 AndAlso (Not DB._HideConductor OrElse Not DB.IsExtensionConnection) Then
                                    CurrentSupply.TotalDbs += 1
                                Else
                                    If (TypeOf parent Is db) Then
                                        mainnode = parent
                                    End If
                                End If
                            End If
                        End If
                    ElseIf DB.HideConductor AndAlso TypeOf parent Is supply Then
                        ' A board with a hidden conductor directly under the supply is counted
                        ' separately in TotalDbsNoCable instead of TotalDbs.
                        CurrentSupply.TotalDbsNoCable += 1
                    Else
                        ' Split-board sections flagged for spreadsheet reports are left out of
                        ' TotalDbs.
                        If Not DB.IsSplitBoardBoardSectionForEXCEL_Reports Then
                            CurrentSupply.TotalDbs += 1
                        End If
                    End If
                End If
            End If
' Reached after normal counting or from the rectifier-inverter jump. The impedance setup below
' runs in both cases.
skip_tot_dbs:
            ' A hidden conductor adds no impedance, so the child sums get nothing from this cable.
            If DB.HideConductor Then
                DB.R1_1ph = 0
                DB.X1_1ph = 0
                DB.R1 = 0
                DB.X1 = 0
                DB.R2 = 0
                DB.X2 = 0
                DB.BusbarR1 = 0
                DB.BusbarR2 = 0

                DB.RN = 0
                DB.XN = 0
            ElseIf DB.IsBusbar Then
                ' An empty busbar id, or an id missing from GlobalData.Busbars, leaves the board's
                ' impedance fields as they already were.
                If DB.BusbarId <> "" Then
                    Dim bb As BusbarBinder = Nothing
                    CheckFixBusbar(DB)
                    If GlobalData.Busbars.ContainsKey(DB.BusbarId) Then
                        bb = GlobalData.Busbars(DB.BusbarId)
                        If bb IsNot Nothing Then
                            ' Busbar impedance from tabled drops and length. For example, 50 × 0.8
                            ' / 2000 / 2 runs = 0.01 Ω. Three-phase: 50 × 0.7 / (1000·√3) = 0.0202
                            ' Ω.
                            DB.R1_1ph = DB.length * bb.RVoltageDrop1 / 2000 / DB.ParallelCables
                            DB.X1_1ph = DB.length * bb.XVoltageDrop1 / 2000 / DB.ParallelCables
                            If DB.type = 1 Then
                                DB.R1 = DB.length * bb.RVoltageDrop1 / 2000 / DB.ParallelCables
                                DB.X1 = DB.length * bb.XVoltageDrop1 / 2000 / DB.ParallelCables
                            Else
                                DB.R1 = DB.length * bb.RVoltageDrop3 / (1000 * Math.Sqrt(3)) / DB.ParallelCables
                                DB.X1 = DB.length * bb.XVoltageDrop3 / (1000 * Math.Sqrt(3)) / DB.ParallelCables
                            End If
                            ' The neutral defaults to the phase values. The busbar's own neutral
                            ' figures are used only when Loop_Ph_PN_R is positive.
                            DB.RN = DB.R1
                            DB.XN = DB.X1
                            If bb.Loop_Ph_PN_R > 0 Then
                                ' For example, N_R 0.4 per 1000 m over 50 m with 2 runs gives 0.4
                                ' × 50 / 1000 / 2 = 0.01 Ω.
                                DB.RN = (bb.N_R * DB.length / 1000) / DB.ParallelCables
                                DB.XN = (bb.N_X * DB.length / 1000) / DB.ParallelCables
                            End If
                        End If
                    End If
                End If

            Else
                ' A cable feeder: its R1 and X1 for the size it has now, as a circuit's.
                _set_conductor_from_cable(DB)
            End If
            ' Class2 boards carry no protective-conductor impedance.
            If DB.Class2 Then
                DB.R2 = 0
                DB.X2 = 0
                DB.BusbarR2 = 0
            End If
            ' The final-circuit tally for mainnode starts at zero the first time that board is
            ' seen, so the increment for each end load below finds its key. A folded board shares
            ' its parent's entry.
            If Not CurrentSupply.DBFCLimits.ContainsKey(mainnode) Then CurrentSupply.DBFCLimits.Add(mainnode, 0)
            ' Boards already recalculated as parallel boards keep their loads.
            If Not ParallelDbsLoadRecalced.Contains(DB) Then DB.InitLoads()
            ' eff_R1 and eff_X1 start as copies of R1 and X1. Only the delta cases below change
            ' them, and the three-phase child sums and the transformer calculation read them.
            DB.eff_R1 = DB.R1
            DB.eff_X1 = DB.X1
            ' Delta motor feeds halve the effective impedance, for example 0.2 to 0.1 Ω. R1 and X1
            ' themselves are left unchanged.
            If DB.type = 3 Then
                If DB.IsPossibleMotorConnection AndAlso DB.IsMotorDeltaConnection Then
                    DB._TMP_STAR_DELTA_CONNECTION = True
                    DB.eff_R1 /= 2
                    DB.eff_X1 /= 2
                ElseIf DB.IsMotorStarter Then
                    ' A starter takes its delta flag from its motor. A starter with no motor keeps
                    ' the full impedance.
                    Dim DBM = DB.getMotor
                    If DBM IsNot Nothing AndAlso DBM.IsMotorDeltaConnection Then
                        DB._TMP_STAR_DELTA_CONNECTION = True
                        DB.eff_R1 /= 2
                        DB.eff_X1 /= 2
                    End If
                End If
            End If
            ' A single-phase board applies diversity only on its own phase. The other phases stay
            ' at 1.
            If DB.type = 1 Then
                DB.DF_L1 = 1
                DB.DF_L2 = 1
                DB.DF_L3 = 1

                If DB.Color = Color.Sienna Then
                    DB.DF_L1 = DB.dfSaved
                ElseIf DB.Color = Color.Black Then
                    DB.DF_L2 = DB.dfSaved
                ElseIf DB.Color = Color.Gray Then
                    DB.DF_L3 = DB.dfSaved
                End If
            End If

            ' Counts this board in the pass node total. Child boards and end loads add to the same
            ' counter in the child loop.
            CurrSupply_total_nodes += 1
            ' vd_transforment_limit is reset to -1 here and again for each end-load child.
            DB.vd_transforment_limit = -1
            ' Every node visited takes the supply's IT flag. The transformer branch later reads
            ' the board's copy to drop the upstream earth path.
            DB._IsolatedNoEarth = CurrentSupply._ITSystem
            DB._IsolationPointNode = Nothing
            DB.VoltsPhase = Electrical2OMeditionFunctions.getVolts(DB, 1, False)
            ' Only three-phase boards recompute their line voltage here. A single-phase board
            ' below another board keeps the value its parent wrote, which the parent set equal to
            ' the phase voltage it computed.
            If DB._type = 3 Then DB.VoltsThreePhase = Electrical2OMeditionFunctions.getVolts(DB, 3, False)
            DB.Frequency = CurrentSupply.Frequency
            ' Ph-ph loads under a three-phase parent take the parent's line voltage, or the
            ' transformer secondary voltage when the parent is a transformer.
            If DB.IsPhPh AndAlso TypeOf parent Is db AndAlso DirectCast(parent, db).type = 3 Then
                If DirectCast(parent, db).IsTransformer Then
                    DB.VoltsPhase = DirectCast(parent, db).getTransformer3PhVoltage
                Else
                    DB.VoltsPhase = DirectCast(parent, db).VoltsThreePhase
                End If
            ElseIf DB.type = 1 AndAlso DB.IsPhPh AndAlso DB.SupplyConnection = supply.EnumSupplyConnection.Delta Then
                ' A single-phase ph-ph board on a delta connection takes a line voltage instead of
                ' the phase voltage: the transformer's line voltage under a transformer parent, or
                ' else its own stored three-phase value.
                If (TypeOf parent Is db) AndAlso DirectCast(parent, db).IsTransformer Then
                    DB.VoltsPhase = DirectCast(parent, db).getTransformer3PhVoltage
                Else
                    DB.VoltsPhase = DB.VoltsThreePhase
                End If
            End If

            ' Reset from IsRectifierInverter each pass. DC boards under a rectifier or an
            ' inverter-load parent inherit inverter load.
            DB.InverterLoad = DB.IsRectifierInverter
            If DB.IsRectifierInverter Then
                ' A rectifier-inverter forces its voltage-drop limit to the supply's rise limit,
                ' and the child loop then forces a limit on its children too.
                DB.ForceMaxVDLimit = True
                DB.ForceMaxVDLimitValue = CurrentSupply.VRiseLimit
            End If
            ' For example, a DC board under a rectifier-inverter becomes an inverter load, and so
            ' does a DC board under a board already marked as an inverter load. An AC board under
            ' either stays False.
            If Not DB.InverterLoad AndAlso parent.TreeNodeType = TreeNode.EnumTreeNodeType.Distribution_Board Then
                DB.InverterLoad = DB.DC AndAlso ((parent.TreeNodeType = TreeNode.EnumTreeNodeType.Distribution_Board AndAlso DirectCast(parent, db).IsRectifierInverter) OrElse DirectCast(parent, db).InverterLoad)
            End If
            DB.VoltDropChange = Nothing
            ' totaltypes is the running count of ways used by the children, in units of this
            ' board's type. It starts at zero for each board.
            Dim totaltypes As Double = 0
            DB.ActualParent = parent
            If DB.DC Then
                DB.Cmax = 1
                DB.Cmin = 1
            Else
                ' If both options are checked, 1.1 takes priority over 1.05. DC always uses 1.
                If Options.CheckBoxCmax.Checked Then
                    DB.Cmax = 1.1
                ElseIf Options.CheckBoxCmax105.Checked Then
                    DB.Cmax = 1.05
                Else
                    DB.Cmax = 1
                End If
                If Options.CheckBoxCmin.Checked Then
                    ' Cmin is 0.95 only when its option is on. It is 1 otherwise, and always 1 for
                    ' DC.
                    DB.Cmin = 0.95
                Else
                    DB.Cmin = 1
                End If

            End If
            ' The PFC flag and value start clean each pass. A PFC end-load child sets them on this
            ' board and on each board above it.
            DB.HasPFC = False
            DB.PFCValue = 1
            ' The per-phase voltage-drop error values start at -1 for the board and for each
            ' end-load child.
            DB.VD_L1_ERROR = -1
            DB.VD_L2_ERROR = -1
            DB.VD_L3_ERROR = -1
            ' Either an empty short description or an empty actual cable code is enough to set the
            ' description to the cable code.
            If DB._CableShortDiscription = "" Then
                DB.CableShortDiscription = DB.cable_code
            End If
            If DB.CableActualCode = "" Then
                DB.CableShortDiscription = DB.cable_code
            End If
            ' Back colours are reset only while loading from a file. Children get the same reset
            ' in the child loop.
            If FromOpen AndAlso Not DB.BackColor = Color.Transparent Then DB.BackColor = Color.Transparent
            ' The same CPD multiplier fix runs later for each end-load child with its own _useCPD
            ' flag.
            db.FixCPDMultiplierForIn(DB, DB._useCPD)

            If DB.StreetLight AndAlso DB.IsMainStreetLight Then
                ' Highway takes priority over public access. A highway light is Highway, a public
                ' non-highway light is NonHighWayPublicAccesible, and any other main street light
                ' is NonHighWay.
                DB.StreetLigtingCircuitType = If(Not DB.Highway, If(Not DB.StreetPublic, db.EnumStreetLigtingCircuitType.NonHighWay, db.EnumStreetLigtingCircuitType.NonHighWayPublicAccesible), db.EnumStreetLigtingCircuitType.Highway)
            ElseIf DB.IsStreetLightComponent AndAlso DB.Parent.TreeNodeType = TreeNode.EnumTreeNodeType.Distribution_Board Then
                ' Components copy their board parent's type, which the parent set in its own
                ' earlier call. The child loop also copies the type onto every child.
                DB.StreetLigtingCircuitType = DirectCast(DB.Parent, db).StreetLigtingCircuitType
            End If

            Dim AllowMultiSources = TreeView1.AllowMultiTreeSources

            Dim length_factor_Norm As Double = 1
            ' Nominal phase voltage of a three-phase board, for example 400 / √3 = 230.9. A
            ' single-phase child with VoltsPhase 230 gets a length_factor of 1.004, and its loop
            ' values are divided by this.
            If DB.type = 3 Then length_factor_Norm = DB.VoltsThreePhase / Math.Sqrt(3)


            '20/06/2024
            DB.SplitZr = 0
            ' The split-phase impedances start at zero. They are filled only for an
            ' auto-calculated split-phase transformer below.
            DB.SplitZx = 0
            ' Auto-calculated transformer impedance. st = kVA·1000 / (type·V). zzz = Z% · V / st.
            ' For example, 100 kVA, three-phase, 230 V gives st = 144.9 and 4 % gives zzz = 0.0635
            ' Ω. With cosf 0.3, zrFactor = 0.287, zr = 0.0182 Ω and zx = 0.0608 Ω.
            If DB.IsTransformer AndAlso Not DB._TransformerDC AndAlso DB._TransformerDetails AndAlso DB._TxAutoCalc Then
                Dim el = DB.type
                Dim st = DB._TransformerKVA * 1000 / (el * DB.TransformerVoltsPhase)
                Dim zzz = (DB._TransformerZ_per / 100) * DB.TransformerVoltsPhase / st
                Dim icosf = (1 / DB._TransformerCosf)
                Dim zrFactor = (1 / (Math.Sqrt(1 + icosf ^ 2)))
                Dim zr = zzz * zrFactor
                Dim zx = Math.Sqrt(zzz * zzz - zr * zr)
                Dim tx_fact = 1.0
                ' tx_fact refers the upstream loop to the secondary. Single-phase transformers use
                ' the ratio of transformer phase voltage to this board's phase or line voltage,
                ' and three-phase ones use the ratio of line voltages.
                If DB.type = 1 Then
                    If DB.IsPhPh Then
                        ' Upstream impedance is referred to the secondary by the squared voltage
                        ' ratio. For example, a ratio of 0.5 gives a factor of 0.25.
                        tx_fact = (DB.TransformerVoltsPhase / DB.VoltsThreePhase) ^ 2
                    Else
                        tx_fact = (DB.TransformerVoltsPhase / DB.VoltsPhase) ^ 2
                    End If
                Else
                    ' A non-zero connection code is treated as delta and zero as star when the
                    ' transformer's phase voltage is turned into a line voltage.
                    tx_fact = (get3PhVoltsFrom1Ph(DB.TransformerVoltsPhase, If(DB._TransformerConnection <> 0, supply.EnumSupplyConnection.Delta, supply.EnumSupplyConnection.Star)) / DB.VoltsThreePhase) ^ 2
                End If

                ' Removes the temperature correction from eff_R1. For example, 0.12 / (1 +
                ' 50·0.004) = 0.1 Ω.
                Dim dbb = DB.eff_R1 / (1 + ((DB.NORMAL_TEMP_S1 - 20) * DB.cable_element_temp_factor))

                Dim _z_r_max, _z_x_max As Double
                If DB.type = 1 Then
                    If DB.IsPhPh Then
                        ' A single-phase loop adds the cable out and back (2×). A three-phase loop
                        ' adds one conductor.
                        _z_r_max = ((DB.Re_circuit_phph_max + 2 * dbb) * tx_fact) + zr
                        _z_x_max = ((DB.Xe_circuit_phph_max + 2 * DB.eff_X1) * tx_fact) + zx
                    Else
                        _z_r_max = ((DB.Re_circuit_max + 2 * dbb) * tx_fact) + zr
                        _z_x_max = ((DB.Xe_circuit_max + 2 * DB.eff_X1) * tx_fact) + zx
                    End If
                Else
                    _z_r_max = ((DB.Re_circuit_max + dbb) * tx_fact) + zr
                    _z_x_max = ((DB.Xe_circuit_max + DB.eff_X1) * tx_fact) + zx
                End If

                Dim f_sc As Double
                ' The fault voltage is the transformer's phase voltage. For a three-phase star
                ' transformer, it is converted to a line voltage as star and then divided by √3.
                Dim tx_v = DB.TransformerVoltsPhase
                If DB.type = 3 AndAlso DB._TransformerConnection = supply.EnumSupplyConnection.Star Then
                    tx_v = get3PhVoltsFrom1Ph(DB.TransformerVoltsPhase, supply.EnumSupplyConnection.Star) / Math.Sqrt(3)
                End If

                ' Prospective fault current is V/|Z|, with reactance scaled by the frequency
                ' multiplier. For example, 230 / √(0.06² + 0.08²) = 2300, stored as 2.3 after
                ' dividing by 1000 and rounding to 4 places.
                f_sc = tx_v / (Math.Sqrt((_z_r_max ^ 2) + (_z_x_max * effectiveF) ^ 2))
                ' Only a split-phase transformer keeps these totals, with reactance already scaled
                ' by the frequency multiplier.
                If DB.IsSplitPhase Then
                    DB.SplitZr = _z_r_max
                    DB.SplitZx = _z_x_max * effectiveF
                End If
                DB._TransformerIpf = Math.Round(f_sc / 1000, 4)
            End If

            '20/06/2024 -->

            'fix optimiser
            Dim DBOpt As db.InverterProperties.Optimiser = Nothing
            ' A rectifier-inverter gives its children a clone of its optimiser, creating and
            ' initialising one if it is missing. Other inverter loads pass on DB.Opt.
            If DB.IsRectifierInverter AndAlso DB.InvProperties IsNot Nothing AndAlso DB.InvProperties.UseOptimiser Then
                ' The optimiser is created and initialised only when missing. Later passes reuse
                ' the stored one.
                If DB.InvProperties.Opt Is Nothing Then
                    DB.InvProperties.Opt = New db.InverterProperties.Optimiser
                    DB.InvProperties.Opt.Init()
                End If
                DBOpt = DB.InvProperties.Opt.Clone()
            ElseIf DB.InverterLoad Then
                DBOpt = DB.Opt
            End If

            'SELECTIVITY SECTION

            Dim IncomerSupplySC As Complex32 = New Complex32(0, 0)
            ' These six sums collect admittances in siemens, in the same order as the Y_parallel
            ' fields. They stay zero unless a closed board contributes.
            Dim IncomerSupplySCphphMIN As Complex32 = New Complex32(0, 0)
            Dim IncomerSupplySCphphMAX As Complex32 = New Complex32(0, 0)
            Dim IncomerSupplySC_MIN As Complex32 = New Complex32(0, 0)
            Dim IncomerSupplySC_1PH_MIN As Complex32 = New Complex32(0, 0)
            Dim IncomerSupplySC_1PH As Complex32 = New Complex32(0, 0)
            Dim IncomerSupplySC_Earth As Complex32 = New Complex32(0, 0)
            Dim r As db
            ' The reverse-parallel count is cleared only on a first pass. A recalculation pass
            ' keeps the value set by the previous pass.
            If Not ___needsRecalcedCalced Then DB.___ReverseParalleledSwitches = 0
            ' TryCast leaves sb as Nothing for a board that is not a switchboard, and that board
            ' skips straight to the child loop.
            Dim sb = TryCast(DB.Tag, SwitchBoardOM)
            ' Parallel-switch contributions only apply to switchboards with more than one
            ' paralleled switch. A coupled switchboard is handled only from its coupler node
            ' chosen for load calculations, so the contributions are added once.
            If sb Is Nothing OrElse DB.ParallelSwitchesCount <= 1 Then GoTo lb2
            If sb.IsCoupled Then
                ' For a coupled switchboard, only the node picked by the coupler lookup handles
                ' the contributions. Any other node skips them.
                Dim BC = sb.getEffectiveCouplerTreeNodeForLoadCalcs(-1)
                If BC IsNot DB Then GoTo lb2
            End If

            ' The closed boards are gathered even when the mesh is in use, because the
            ' reverse-parallel count below needs them.
            Dim ConnectedDBsWhenParallelSwitches = sb.getClosedDBs()
            If TreeView1._net Is Nothing Then
                For Each row In ConnectedDBsWhenParallelSwitches
                    ' Only closed boards fed by another supply that already has a loop impedance
                    ' contribute. Parallel sources add as admittances. For example, two 0.1 Ω
                    ' sources give 10 + 10 = 20 S, which is 0.05 Ω.
                    If row.Parent IsNot Nothing AndAlso row IsNot DB.Parent AndAlso
                    row.ActiveSupply IsNot CurrentSupply AndAlso row.ActiveSupply IsNot Nothing AndAlso row.Re_circuit_max > 0 Then
                        r = row

                        ' A board's stored parallel admittance is preferred. Otherwise its loop
                        ' impedances are inverted, with reactance scaled by the frequency
                        ' multiplier.
                        If Not r.Y_parallel.IsZero Then
                            IncomerSupplySC += r.Y_parallel
                            IncomerSupplySCphphMAX += r.Y_parallel_phph_max
                            IncomerSupplySC_1PH += r.Y_parallel_1PH
                            IncomerSupplySC_MIN += r.Y_parallel_min
                            IncomerSupplySC_1PH_MIN += r.Y_parallel_1PH_min
                            IncomerSupplySC_Earth += r.Y_parallel_earth
                        Else
                            If r.Re_circuit_max > 0 Then
                                IncomerSupplySC += 1 / (New Complex32(r.Re_circuit_max, r.Xe_circuit_max * effectiveF))
                                IncomerSupplySCphphMAX += 1 / (New Complex32(r.Re_circuit_phph_max, r.Xe_circuit_phph_max * effectiveF))
                                IncomerSupplySC_1PH += 1 / (New Complex32(r.Re_circuit_1ph_max, r.Xe_circuit_1ph_max * effectiveF))
                                IncomerSupplySC_MIN += 1 / (New Complex32(r.Re_circuit_min, r.Xe_circuit_min * effectiveF))
                                IncomerSupplySC_1PH_MIN += 1 / (New Complex32(r.Re_circuit_1ph, r.Xe_circuit_1ph * effectiveF))
                                IncomerSupplySC_Earth += 1 / (New Complex32(r.Re_earth_min, r.Xe_earth * effectiveF))
                            End If
                        End If

                    End If
                    ' A closed board that has no supply yet, or multi-source mode without a local
                    ' active supply, asks for another calculation pass.
                    If (row.ActiveSupply Is Nothing AndAlso row.TreeView IsNot Nothing) OrElse
           (_LocalActiveSupplyForCalcs Is Nothing AndAlso AllowMultisourcesToolStripMenuItem.Checked) Then
                        ___needsRecalced = True
                    End If
                Next
                ' Contributions are passed on only when at least one board added admittance.
                If Not IncomerSupplySC.IsZero Then
                    ' The list order is 3-ph max, ph-ph max, 1-ph, min, 1-ph min, earth, matching
                    ' the order of the accumulators above.
                    AddFaultContributions(DB, ConnectedDBsWhenParallelSwitches, New List(Of Complex32)({IncomerSupplySC, IncomerSupplySCphphMAX, IncomerSupplySC_1PH, IncomerSupplySC_MIN, IncomerSupplySC_1PH_MIN, IncomerSupplySC_Earth}))
                End If
            End If


            If ConnectedDBsWhenParallelSwitches.Count > 0 Then
                ' The count of boards closed from the same origin is written to the parent and to
                ' each of those boards. A recalculation is requested only if one has not already
                ' run, so the passes do not repeat without end.
                Dim SwitchBoardsClosed = sb.getClosedDBsFromSameOrigin
                If SwitchBoardsClosed.Count > 0 AndAlso DB.Parent.TreeNodeType = TreeNode.EnumTreeNodeType.Distribution_Board Then
                    DirectCast(DB.Parent, db).___ReverseParalleledSwitches = SwitchBoardsClosed.Count
                    For Each rb In SwitchBoardsClosed
                        rb.___ReverseParalleledSwitches = SwitchBoardsClosed.Count
                    Next
                    ___needsRecalced = Not ___needsRecalcedCalced
                End If
            End If
' Reached directly when the board is not a paralleled switchboard. realParallels then adds the
' board's own switch count to ___ReverseParalleledSwitches as it stands, which this call or
' another board's call may have set.
lb2:
            ' The number of paralleled runs that divides every segment added to the children. For
            ' example, 2 own switches plus 1 reverse-paralleled board give 3, so a 0.3 Ω segment
            ' adds 0.1 Ω.
            Dim realParallels = DB.ParallelSwitchesCount + DB.___ReverseParalleledSwitches

            ' For each child, the loop copies supply and protection context, assigns a way number,
            ' and sets earthing and selectivity flags. It then computes loop and earth impedances,
            ' using one branch for child boards and one for end loads and PV panels.
            ' Parallel-admittance and mesh overrides come last.
            For Each lc As element In DB.Nodes

                ' Every child is stamped with the current supply, whatever its type.
                lc.ActiveSupply = CurrentSupply

                ' Every child copies the board's street-lighting type, so a whole branch under a
                ' main street light shares one type.
                lc.StreetLigtingCircuitType = DB.StreetLigtingCircuitType

                ' These two values stay 0 throughout this method. They only keep a parallel term
                ' in each sum.
                Dim Re_earth_from_parallel = 0.0R
                Dim Xe_earth_from_parallel = 0.0R
                ' Cleared for every child, so only inverter-load children carry an optimiser.
                lc.Opt = Nothing 'attention.........
                ' Every child of an inverter-load board is marked as an inverter load here. A
                ' child board's own call then resets the flag from its rectifier-inverter status
                ' and the DC rule.
                lc.InverterLoad = DB.InverterLoad
                If lc.InverterLoad Then
                    lc.Opt = DBOpt

                    ' A PV string on an end-load child is given the same optimiser reference as
                    ' the load.
                    If lc.TreeNodeType = TreeNode.EnumTreeNodeType.End_Load AndAlso lc._PVString IsNot Nothing Then
                        lc._PVString._Opt = lc.Opt
                    End If

                End If

                ' Children get their upstream device by the same rule the board used. The board
                ' itself counts if it has an incomer short-circuit device or a CPD, or else the
                ' child takes what the board inherited.
                If DB.useIncomerSC Then
                    lc.ActiveUpstreamDeviceTreeNode = DB
                ElseIf DB.useCPD Then
                    lc.ActiveUpstreamDeviceTreeNode = DB
                Else
                    lc.ActiveUpstreamDeviceTreeNode = DB.ActiveUpstreamDeviceTreeNode
                End If
                ' Each child's warnings start clear, as the board's did at the top.
                lc.HasCriticalWarning = False
                lc.HasSimpleWarning = False
                lc.HasImportantWarning = False
                lc._FreqXMultiplier = DB._FreqXMultiplier
                ' Below a transformer, the child follows the transformer's actual-volts setting
                ' instead of the board's.
                lc._use_actual_volts = If(Not DB.IsTransformer, DB._use_actual_volts, DB._TxUseActV)
                lc.Frequency = CurrentSupply.Frequency
                lc._FaultContributionFromMotors = 0
                ' With DefineVD, the board forces its user voltage-drop limits onto its children.
                lc.ForceMaxVDLimit = If(Not DB.DefineVD, DB.ForceMaxVDLimit, True)
                lc.ForceMaxVDLimitValue = If(Not DB.DefineVD, DB.ForceMaxVDLimitValue, DB.VoltDropPercentageUserDefined)
                lc.ForceMaxVDLimitValueLights = If(Not DB.DefineVD, DB.ForceMaxVDLimitValueLights, DB.VDUserLights)
                lc.IsSpareLocal = False
                ' Inverter-load children get a forced limit. The limit value is taken from the
                ' board's user drop even when DefineVD set something else.
                If DB.InverterLoad Then
                    ' VoltDropSetting 1 is set for inverter-load children, together with a forced
                    ' limit.
                    lc.VoltDropSetting = 1
                    lc.ForceMaxVDLimit = True
                    If DB.IsRectifierInverter Then
                        ' A rectifier-inverter passes its transformer drop as the child's user
                        ' drop. Other inverter loads pass the board's own user drop.
                        lc.VoltDropPercentageUserDefined = DB.TransformerVoltDrop
                    Else
                        lc.VoltDropPercentageUserDefined = DB.VoltDropPercentageUserDefined
                    End If

                    lc.ForceMaxVDLimitValue = DB.VoltDropPercentageUserDefined
                End If
                lc.SetOldResults()
                ' Below a transformer, children use the transformer's effective output connection.
                If DB.IsTransformer AndAlso Not DB._TransformerDC Then
                    lc.SupplyConnection = DB._TransformerConnectionEffective
                Else
                    lc.SupplyConnection = DB.SupplyConnection
                End If

                If FromOpen Then lc.BackColor = Color.Transparent

                ' The protective-conductor totals accumulate down the tree. For example, 0.05 Ω on
                ' the board plus a child R2 of 0.02 Ω gives 0.07 Ω.
                lc.R2_from_source = DB.R2_from_source + lc.R2
                lc.X2_from_source = DB.X2_from_source + lc.EffectiveX2(Options.CheckBoxSWACPCEffect.Checked)
                ' The transformer, UPS and junction-box formulas below read the child's Cmax set
                ' here, and the child's Cmin as it already stands.
                lc.Cmax = DB.Cmax
                lc.ActualParent = DB
                ' Ways are counted in units of the board's type. On a three-phase board, a
                ' single-phase child adds 1/3 and a three-phase child adds 1. For example, three
                ' single-phase children give 0.333, 0.667 and 1.0, and all three map to way 1. A
                ' following three-phase child gives 2.0, which is way 2.
                totaltypes = totaltypes + CDbl(lc.type) / CDbl(DB.type)
                ' Subtracting 0.1 before Ceiling stops float error from pushing a sum of three
                ' thirds (for example 1.0000000002) up into the next way.
                lc.next_way = Math.Ceiling(totaltypes - 0.1)

                ' length_factor stays 1 except for a single-phase child that is not ph-ph on a
                ' three-phase board.
                Dim length_factor = 1.0
                If lc.type = 3 Then
                    ' A three-phase child snaps the total to its own way. For example, a
                    ' single-phase child gives 0.333 and way 1, then a three-phase child gives
                    ' 1.333 and way 2, and the total becomes 2. The rest of way 1 stays unused.
                    totaltypes = lc.next_way
                Else
                    If DB.type = 3 AndAlso DB.isSwitchboard AndAlso lc.Index > 0 Then
                        ' inc is the previous sibling. The way bump below is considered only when
                        ' that sibling is single-phase on a three-phase switchboard.
                        Dim inc As element = lc.Parent.Nodes(lc.Index - 1)

                        If inc.type = 1 AndAlso IncreaseNextWayCheck(inc, lc, Math.Ceiling(totaltypes - 0.1)) Then
                            ' When a single-phase child has to start a new way, the running total
                            ' is set to one third into that way. For example, way 2 becomes 2 + 1
                            ' - 2/3 = 2.333, and next_way is stepped up by one.
                            totaltypes = Math.Ceiling(totaltypes - 0.1) + 1 - 0.6666666666666666R
                            lc.next_way += 1
                        End If
                    End If
                    If DB.type = 3 AndAlso Not lc.IsPhPh Then
                        length_factor = length_factor_Norm / lc.VoltsPhase
                    End If
                End If

                ' TT latches once any upstream board reports it, or when the board has an isolated
                ' local earth with positive R or X.
                lc.EffectiveTTForIncomerReport = If(Not DB.EffectiveTTForIncomerReport, (DB.UseLocalEarth AndAlso DB.IsolatedLocalEarth AndAlso (DB.LocalRe > 0 OrElse DB.LocalXe > 0)), True)
                ' A child is TT when the report flag has latched, or otherwise when the supply's
                ' systima_paroxis_index is 1.
                lc.IsTT = If(Not lc.EffectiveTTForIncomerReport, CurrentSupply.systima_paroxis_index = 1, True)
                If DB.IsTransformer Then
                    ' A transformer with details sets its children's earthing system from its own
                    ' EarthSys. Without details, the board's effective system passes through.
                    lc.EarthSysEffective = If(Not DB._TransformerDetails, DB.EarthSysEffective, DB.EarthSys)

                    ' An isolated transformer restarts the TT report flag instead of latching it.
                    ' The flag is True for an isolated local earth with positive R or X, or for a
                    ' detailed transformer whose EarthSys is TT, and False otherwise.
                    If DB.TransformerIsolated Then
                        lc.EffectiveTTForIncomerReport = If(DB.UseLocalEarth AndAlso DB.IsolatedLocalEarth AndAlso (DB.LocalRe > 0 OrElse DB.LocalXe > 0), True, If(DB._TransformerDetails, DB.EarthSys = db.EnumEarthSys.TT, False))
                        lc.IsTT = lc.EffectiveTTForIncomerReport
                        ' Both branches set the second-fault flag the same way: True on an IT
                        ' supply, or on a detailed transformer whose EarthSys is IT.
                        lc.EffectiveTxIsolated2ndEarthFault = If(CurrentSupply._ITSystem, True, If(DB._TransformerDetails, DB.EarthSys = db.EnumEarthSys.IT, False))
                    Else
                        lc.EffectiveTxIsolated2ndEarthFault = If(CurrentSupply._ITSystem, True, If(DB._TransformerDetails, DB.EarthSys = db.EnumEarthSys.IT, False))
                    End If

                    ' An explicit transformer earthing system overrides the inherited flags:
                    ' TN clears all three, TT sets only TT, and IT sets only the second-fault
                    ' flag.
                    If lc.EarthSysEffective = db.EnumEarthSys.TN Then
                        lc.IsTT = False
                        lc.EffectiveTTForIncomerReport = False
                        lc.EffectiveTxIsolated2ndEarthFault = False
                    ElseIf lc.EarthSysEffective = db.EnumEarthSys.TT Then
                        lc.IsTT = True
                        lc.EffectiveTTForIncomerReport = True
                        lc.EffectiveTxIsolated2ndEarthFault = False
                    ElseIf lc.EarthSysEffective = db.EnumEarthSys.IT Then
                        lc.IsTT = False
                        lc.EffectiveTTForIncomerReport = False
                        lc.EffectiveTxIsolated2ndEarthFault = True
                    End If
                Else
                    ' Boards that are not transformers pass both values down unchanged.
                    lc.EffectiveTxIsolated2ndEarthFault = DB.EffectiveTxIsolated2ndEarthFault
                    lc.EarthSysEffective = DB.EarthSysEffective
                End If

                ' These flags latch true once any ancestor has the device.
                lc.UpsteamTxExists = If(Not DB.UpsteamTxExists, DB.IsTransformer, True)
                ' For example, a CPD two boards up keeps UpsteamDeviceExists True for every
                ' descendant, whatever the boards in between have.
                lc.UpsteamDeviceExists = If(Not DB.UpsteamDeviceExists, (DB.useCPD OrElse DB.useIncomerSC), True)
                ' Once an overcurrent device exists above this board, the earth flag is also True.
                ' Otherwise it latches at the first RCD, incomer earth device, or RCBO or MCCB
                ' with earth-fault protection.
                lc.UpsteamDeviceEarthExists = If(Not DB.UpsteamDeviceExists AndAlso Not DB.UpsteamDeviceEarthExists, (DB.use_rcd OrElse DB.useIncomerEarth OrElse DB.HasRCBOorMCCBWithEarthFault), True)

                ' Selectivity is checked only between circuits of the same AC/DC kind.
                lc.ProcceedWithSelectivityQuick = If(lc.DC = DB.DC, lc.UpsteamDeviceExists, False)
                ' With no upstream earth device, earth selectivity follows the earth-fault
                ' selectivity option. A child of a different AC/DC kind never proceeds.
                lc.ProcceedWithSelectivityEarthQuick = If(lc.DC = DB.DC, If(Not lc.UpsteamDeviceEarthExists, Options.CheckBoxEarthFaultSelectivity.Checked, True), False)

                ' Copied before the UPS block below clears UpsteamDeviceExists, so this value
                ' still reflects devices above the UPS.
                lc.UpsteamDeviceExistsForInn = lc.UpsteamDeviceExists
                ' Below a UPS with details, devices above the UPS are ignored for selectivity.
                If DB.IsUPS AndAlso DB._TransformerDetails Then
                    lc.ProcceedWithSelectivityQuick = False
                    lc.ProcceedWithSelectivityEarthQuick = False
                    lc.UpsteamDeviceExists = False
                    lc.UpsteamDeviceEarthExists = False
                    lc.UpsteamTxExists = False
                End If

                ' Child boards get their starting loop and earth values here, and the child's own
                ' call later extends them. End loads and PV panels take the next branch.
                If lc.TreeNodeType = TreeNode.EnumTreeNodeType.Distribution_Board Then
                    CurrSupply_total_nodes += 1
                    Dim lcdb = DirectCast(lc, db)
                    ' A child board with a hidden conductor has its own conductor values zeroed
                    ' here, as this board's were above.
                    If lcdb.HideConductor Then
                        lc.R1_1ph = 0
                        lc.X1_1ph = 0
                        lc.R1 = 0
                        lc.X1 = 0
                        lc.R2 = 0
                        lc.X2 = 0
                        lc.BusbarR1 = 0
                        lc.BusbarR2 = 0
                        lcdb.RN = 0
                        lcdb.XN = 0
                    End If
                    If lc.Class2 Then
                        lc.R2 = 0
                        lc.X2 = 0
                        lc.BusbarR2 = 0
                    End If
                    ' Child boards start each pass with no load and no final voltage drop.
                    lcdb.final_vold_drop = 0
                    lc.load_br = 0
                    lc.load_bl = 0
                    lc.load_gr = 0
                    lc.load = 0
                    lc.IsActive = lc.IsActive
                    lc._IsolatedNoEarth = CurrentSupply._ITSystem
                    lc._IsolationPointNode = Nothing
                    ' Voltages are set on the child board now so the transformer referral below
                    ' can read them. The child's own call computes its voltages again.
                    lc.VoltsPhase = Electrical2OMeditionFunctions.getVolts(lc, 1, False)
                    If lc.IsPhPh AndAlso TypeOf lc.Parent Is db AndAlso DirectCast(lc.Parent, db).type = 3 Then
                        If DirectCast(lc.Parent, db).IsTransformer Then
                            lc.VoltsPhase = DirectCast(lc.Parent, db).getTransformer3PhVoltage
                        Else
                            lc.VoltsPhase = DirectCast(lc.Parent, db).VoltsThreePhase
                        End If
                    End If

                    If lc._type = 1 Then
                        lc.VoltsThreePhase = lc.VoltsPhase
                    Else
                        ' A three-phase child's line voltage is derived from its phase voltage and
                        ' the supply connection set above from the board or the transformer.
                        lc.VoltsThreePhase = get3PhVoltsFrom1Ph(lc.VoltsPhase, lc.SupplyConnection)
                    End If

                    ' A zero single-phase value on the board falls back to the effective
                    ' three-phase value. This writes to DB itself on the first child board.
                    If DB.R1_1ph = 0 Then DB.R1_1ph = DB.eff_R1
                    If DB.X1_1ph = 0 Then DB.X1_1ph = DB.eff_X1

                    ' Operating-temperature factor for conductors. 70 °C gives 1.2, and each 5 °C
                    ' adds 0.02. So 80 °C gives 1.24 and 60 °C gives 1.16. The fixed cases for 85
                    ' and 90 match this rule.
                    Dim earthTempOfSrc = 1.2
                    ' The fixed cases and the general formula agree. For example, 85 °C gives 1.2
                    ' + 0.02 × 15 / 5 = 1.26 either way.
                    If DB.NORMAL_TEMP_S1 = 90 Then
                        earthTempOfSrc = 1.28
                    ElseIf DB.NORMAL_TEMP_S1 = 70 Then
                        earthTempOfSrc = 1.2
                    ElseIf DB.NORMAL_TEMP_S1 = 85 Then
                        earthTempOfSrc = 1.26
                    Else
                        Dim A2 = 0.02 * (DB.NORMAL_TEMP_S1 - 70) / 5
                        earthTempOfSrc = 1.2 + A2
                    End If
                    ' A lower user maximum temperature replaces the factor only when AdjustRTemp
                    ' is on.
                    If GlobalData.AdjustRTemp AndAlso DB.UseUserMaxTemp AndAlso DB.UserMaxTemp < DB.NORMAL_TEMP_S1 Then
                        ' For example, a user maximum of 60 °C on a 70 °C conductor gives 1.2 +
                        ' 0.02 × (−10) / 5 = 1.16.
                        Dim A2 = 0.02 * (DB.UserMaxTemp - 70) / 5
                        earthTempOfSrc = 1.2 + A2
                    End If
                    ' bb and bb2 are always 0 here, so every busbar term in the sums adds nothing.
                    ' The child's BusbarR1 and BusbarR2 are cleared to match.
                    Dim bb = 0.0R
                    Dim bb2 = 0.0R
                    lc.BusbarR1 = bb
                    lc.BusbarR2 = bb2

                    ' These two reactances are kept without the length factor, and the max sums
                    ' use them as they stand.
                    Dim Y_Starting2 = DB.eff_X1
                    Dim X_Starting1PH2 = DB.X1_1ph

                    ' xtr is the protective-conductor reactance under the SWA CPC option, and r2ph
                    ' is the protective-conductor resistance. Both are scaled by the length factor
                    ' below.
                    Dim xtr = DB.EffectiveX2(Options.CheckBoxSWACPCEffect.Checked)
                    Dim r2ph = DB.R2 + bb2

                    Dim x_starting, r2ph_max, r2ph_min, various_2ph_max, various_2ph_max_1ph, various_2ph_min_1ph, various_2ph_max_phph As Double
                    ' Each conductor resistance is referred back to 20 °C by dividing by 1 + (T -
                    ' 20)·α. The hot variants are then multiplied by earthTempOfSrc. For example,
                    ' 0.12 Ω at 70 °C with α 0.004 gives 0.12 / 1.2 = 0.1 Ω cold and 0.1 × 1.2 =
                    ' 0.12 Ω hot. A same-type child uses eff_R1, while a different-type child uses
                    ' R1_1ph.
                    If lc.type = DB.type Then
                        ' For example, eff_R1 0.12 Ω and R2 0.18 Ω at 70 °C with α 0.004 and
                        ' earthTempOfSrc 1.2 give x_starting 0.12, r2ph_max 0.18, r2ph_min 0.15
                        ' and various_2ph_max 0.1.
                        x_starting = (DB.eff_R1 + bb) / (1 + ((DB.NORMAL_TEMP_S1 - 20) * DB.cable_element_temp_factor)) * earthTempOfSrc
                        r2ph_max = (DB.R2 + bb2) / (1 + ((DB.NORMAL_TEMP_S1 - 20) * DB.cable_element_temp_factor)) * earthTempOfSrc
                        r2ph_min = (DB.R2 + bb2) / (1 + ((DB.NORMAL_TEMP_S1 - 20) * DB.cable_element_temp_factor))
                        various_2ph_max = (DB.eff_R1 + bb) / (1 + ((DB.NORMAL_TEMP_S1 - 20) * DB.cable_element_temp_factor))

                        various_2ph_max_1ph = (DB.R1_1ph + bb) / (1 + ((DB.NORMAL_TEMP_S1 - 20) * DB.cable_element_temp_factor)) * earthTempOfSrc
                        various_2ph_min_1ph = (DB.R2 + bb2) / (1 + ((DB.NORMAL_TEMP_S1 - 20) * DB.cable_element_temp_factor)) * earthTempOfSrc
                        various_2ph_max_phph = (DB.R1_1ph + bb) / (1 + ((DB.NORMAL_TEMP_S1 - 20) * DB.cable_element_temp_factor))
                        Dim LocalVariousPhPhOfAnd = (DB.R2 + bb2) / (1 + ((DB.NORMAL_TEMP_S1 - 20) * DB.cable_element_temp_factor))

                    Else
                        x_starting = (DB.R1_1ph + bb) / (1 + ((DB.NORMAL_TEMP_S1 - 20) * DB.cable_element_temp_factor)) * earthTempOfSrc
                        r2ph_max = (DB.R2 + bb2) / (1 + ((DB.NORMAL_TEMP_S1 - 20) * DB.cable_element_temp_factor)) * earthTempOfSrc
                        r2ph_min = (DB.R2 + bb2) / (1 + ((DB.NORMAL_TEMP_S1 - 20) * DB.cable_element_temp_factor))
                        various_2ph_max = (DB.R1_1ph + bb) / (1 + ((DB.NORMAL_TEMP_S1 - 20) * DB.cable_element_temp_factor))

                        various_2ph_max_1ph = (DB.R1_1ph + bb) / (1 + ((DB.NORMAL_TEMP_S1 - 20) * DB.cable_element_temp_factor)) * earthTempOfSrc
                        various_2ph_min_1ph = (DB.R2 + bb2) / (1 + ((DB.NORMAL_TEMP_S1 - 20) * DB.cable_element_temp_factor)) * earthTempOfSrc
                        various_2ph_max_phph = (DB.R1_1ph + bb) / (1 + ((DB.NORMAL_TEMP_S1 - 20) * DB.cable_element_temp_factor))
                        Dim LocalVariousPhPhOfAnd2 = (DB.R2 + bb2) / (1 + ((DB.NORMAL_TEMP_S1 - 20) * DB.cable_element_temp_factor))
                    End If
                    ' With no separate protective conductor, the earth path uses the line
                    ' conductor values.
                    If DB.Class2 OrElse elv_with_no_cpc_check(DB) OrElse DB.IsTails Then
                        r2ph_max = x_starting
                        r2ph_min = various_2ph_max
                        various_2ph_min_1ph = various_2ph_max_1ph
                        xtr = DB.X1_1ph
                        r2ph = DB.R1_1ph + bb2
                    End If


                    ' The neutral used in the single-phase min chain starts as the hot
                    ' single-phase line conductor, so the neutral is taken as equal to the line.
                    Dim new_r_n_min_max = various_2ph_max_1ph

                    Dim new_x_n_min_max = DB.X1_1ph

                    Dim r_n_starting, x_n_starting As Double
                    ' The neutral for the child's min loop matches the child's type: single-phase
                    ' values for a single-phase child, three-phase values otherwise.
                    If lc.type = 1 Then
                        r_n_starting = various_2ph_max_1ph
                        x_n_starting = DB.X1_1ph
                    Else
                        r_n_starting = x_starting
                        x_n_starting = DB.eff_X1
                    End If

                    ' A three-phase board with a changed, reduced, armour or busbar neutral takes
                    ' its neutral impedance from RN/XN instead of the phase values.
                    If DB.type = 3 Then
                        If DB.UseChangedNeutral OrElse DB._ReducedNeutral OrElse DB.HasArmourN OrElse DB.HasBusbarN Then
                            r_n_starting = DB.RN
                            x_n_starting = DB.XN
                            new_r_n_min_max = r_n_starting
                            new_x_n_min_max = x_n_starting
                        End If
                    End If
                    ' LengthFactor scales the derived conductor values below. The raw eff_R1 and
                    ' R1_1ph terms in the unsuffixed and _max sums are used unscaled.
                    Dim lf = DB.LengthFactor
                    x_starting *= lf
                    r2ph_max *= lf
                    r_n_starting *= lf
                    various_2ph_max_1ph *= lf
                    various_2ph_min_1ph *= lf
                    new_r_n_min_max *= lf
                    x_n_starting *= lf
                    new_x_n_min_max *= lf
                    xtr *= lf
                    r2ph *= lf

                    ' Reactances for the earth and min sums are scaled by the length factor.
                    ' Y_Starting2 and X_Starting1PH2 above are not.
                    Dim x_starting_ph_ph_here = DB.eff_X1 * lf
                    Dim X_Starting1PH_ph_ph_here = DB.X1_1ph * lf

                    ' A child's values are this board's cumulative values plus this board's own
                    ' cable segment, divided by realParallels. For example, 0.2 + (0.05 + 0.08) /
                    ' 1 = 0.33 Ω.
                    lc.Re_earth = DB.Re_earth + ((DB.eff_R1 * lf + bb + r2ph + Re_earth_from_parallel) / realParallels)
                    lc.Xe_earth = DB.Xe_earth + ((x_starting_ph_ph_here + xtr + Xe_earth_from_parallel) / realParallels)

                    ' For example, a board value of 0.3 Ω with R1_1ph 0.05 Ω gives 0.3 + 0.1 = 0.4
                    ' Ω with one run, or 0.35 Ω with two runs.
                    lcdb.Re_circuit_1ph = DB.Re_circuit_1ph + ((DB.R1_1ph + bb) * 2 + Re_earth_from_parallel) / realParallels
                    lcdb.Xe_circuit_1ph = DB.Xe_circuit_1ph + ((DB.X1_1ph * 2) + Xe_earth_from_parallel) / realParallels


                    ' The single-phase min chain adds one hot line conductor plus the neutral.
                    lcdb.Re_circuit_1ph_min = DB.Re_circuit_1ph_min + ((various_2ph_max_1ph + new_r_n_min_max + Re_earth_from_parallel) / realParallels)
                    lcdb.Xe_circuit_1ph_min = DB.Xe_circuit_1ph_min + ((X_Starting1PH_ph_ph_here + new_x_n_min_max + Xe_earth_from_parallel) / realParallels)

                    ' The single-phase max chain adds two cold conductors, out and back.
                    lcdb.Re_circuit_1ph_max = DB.Re_circuit_1ph_max + ((various_2ph_max_phph * 2 + Re_earth_from_parallel) / realParallels)
                    lcdb.Xe_circuit_1ph_max = DB.Xe_circuit_1ph_max + ((X_Starting1PH2 * 2 + Xe_earth_from_parallel) / realParallels)



                    ' A single-phase child follows the board's single-phase chain and is divided
                    ' by length_factor. A three-phase child follows the three-phase chain.
                    If lc.type = 1 Then
                        lc.Re_circuit = DB.Re_circuit_1ph + ((DB.R1_1ph + bb) * 2 + Re_earth_from_parallel) / realParallels
                        lc.Xe_circuit = DB.Xe_circuit_1ph + ((DB.X1_1ph * 2) + Xe_earth_from_parallel) / realParallels
                        lc.Re_circuit_min = DB.Re_circuit_1ph_min + ((various_2ph_max_1ph + r_n_starting + Re_earth_from_parallel) / realParallels)
                        lc.Xe_circuit_min = DB.Xe_circuit_1ph_min + ((X_Starting1PH_ph_ph_here + x_n_starting + Xe_earth_from_parallel) / realParallels)

                        lc.Re_circuit_max = DB.Re_circuit_1ph_max + ((various_2ph_max_phph * 2 + Re_earth_from_parallel) / realParallels)
                        lc.Xe_circuit_max = DB.Xe_circuit_1ph_max + ((X_Starting1PH2 * 2 + Xe_earth_from_parallel) / realParallels)

                        ' For example, a Re_circuit of 0.5 Ω with a length_factor of 1.004 becomes
                        ' 0.498 Ω.
                        lc.Re_circuit /= length_factor
                        lc.Xe_circuit /= length_factor
                        lc.Re_circuit_max /= length_factor
                        lc.Xe_circuit_max /= length_factor
                        lc.Re_circuit_min /= length_factor
                        lc.Xe_circuit_min /= length_factor

                        ' Ph-ph chains add two line conductors: hot ones for min, cold ones for
                        ' max.
                        lc.Re_circuit_phph_min = DB.Re_circuit_phph_min + ((2 * various_2ph_max_1ph + Re_earth_from_parallel) / realParallels)
                        lc.Re_circuit_phph_max = DB.Re_circuit_phph_max + ((2 * various_2ph_max_phph + Re_earth_from_parallel) / realParallels)
                        lc.Xe_circuit_phph_max = DB.Xe_circuit_phph_max + ((2 * X_Starting1PH2 + Xe_earth_from_parallel) / realParallels)
                        lc.Xe_circuit_phph_min = DB.Xe_circuit_phph_min + ((2 * X_Starting1PH_ph_ph_here + Xe_earth_from_parallel) / realParallels)
                    Else
                        ' For example, eff_R1 0.12 Ω at 70 °C adds 0.24 Ω to Re_circuit with one
                        ' run. Re_circuit_max gains only the cold single conductor, 0.1 Ω.
                        lc.Re_circuit = DB.Re_circuit + ((DB.eff_R1 + bb) * 2 + Re_earth_from_parallel) / realParallels
                        lc.Xe_circuit = DB.Xe_circuit + ((DB.eff_X1 * 2) + Xe_earth_from_parallel) / realParallels
                        ' The _min sums use hot conductors, which give the highest impedance and
                        ' so the lowest fault current. The _max sums use cold values. The
                        ' unsuffixed sums use the stored resistance unchanged.
                        lc.Re_circuit_min = DB.Re_circuit_min + ((x_starting + r_n_starting + Re_earth_from_parallel) / realParallels)
                        lc.Xe_circuit_min = DB.Xe_circuit_min + ((x_starting_ph_ph_here + x_n_starting + Xe_earth_from_parallel) / realParallels)

                        lc.Re_circuit_max = DB.Re_circuit_max + ((various_2ph_max + Re_earth_from_parallel) / realParallels)
                        lc.Xe_circuit_max = DB.Xe_circuit_max + ((Y_Starting2 + Xe_earth_from_parallel) / realParallels)
                        lc.Re_circuit_phph_min = DB.Re_circuit_phph_min + ((2 * various_2ph_max_1ph + Re_earth_from_parallel) / realParallels)
                        lc.Re_circuit_phph_max = DB.Re_circuit_phph_max + ((2 * various_2ph_max_phph + Re_earth_from_parallel) / realParallels)
                        lc.Xe_circuit_phph_max = DB.Xe_circuit_phph_max + ((2 * X_Starting1PH2 + Re_earth_from_parallel) / realParallels)
                        lc.Xe_circuit_phph_min = DB.Xe_circuit_phph_min + ((2 * X_Starting1PH_ph_ph_here + Xe_earth_from_parallel) / realParallels)

                    End If


                    ' Ra_tt_e sums only protective-conductor segments, with no line conductor.
                    lc.Re_earth_min = DB.Re_earth_min + ((x_starting + r2ph_max + Re_earth_from_parallel) / realParallels)
                    lc.Re_earth_max = DB.Re_earth_max + ((various_2ph_max + r2ph_min + Re_earth_from_parallel) / realParallels)
                    lc.Ra_tt_e = DB.Ra_tt_e + ((r2ph + Re_earth_from_parallel) / realParallels)
                    lc.Xa_tt_e = DB.Xa_tt_e + ((xtr + Xe_earth_from_parallel) / realParallels)
                    ' Ra_tt_e uses the protective conductor as stored, and Ra_tt_e_min uses its
                    ' hot value.
                    lc.Ra_tt_e_min = DB.Ra_tt_e_min + ((r2ph_max + Re_earth_from_parallel) / realParallels)
                    lc.Xa_tt_e_min = DB.Xa_tt_e_min + ((xtr + Xe_earth_from_parallel) / realParallels)


                    ' For a transformer board, the upstream chain is referred to the secondary by
                    ' tx_factor and the transformer impedance is added. For example, 0.5 Ω
                    ' upstream with a factor of 0.01 gives 0.005 + zr.
                    If DB.IsTransformer Then
                        ' The transformer rules below overwrite the sums just computed for this
                        ' child board.
                        Dim lct = lc
                        ' A DC transformer has cosf forced to 1, which makes its reactance zero.
                        If DB._TransformerDC Then DB._TransformerCosf = 1
                        ' With auto-calculation, the child keeps the upstream chain referred to
                        ' the secondary, plus the winding impedance. Otherwise the chain is
                        ' dropped and replaced by values from the declared fault figure.
                        If DB._TxAutoCalc AndAlso DB._TransformerDetails Then
                            Dim el = DB.type
                            Dim st = DB._TransformerKVA * 1000 / (el * DB.TransformerVoltsPhase)
                            Dim zzz = (DB._TransformerZ_per / 100) * DB.TransformerVoltsPhase / st
                            Dim icosf = (1 / DB._TransformerCosf)
                            Dim zrFactor = (1 / (Math.Sqrt(1 + icosf ^ 2)))
                            Dim zr = zzz * zrFactor
                            Dim zx = Math.Sqrt(zzz * zzz - zr * zr)
                            ' For a split-phase transformer, a child that is not ph-ph passes zr
                            ' and zx through SplitPhaseHalfWindingTx before every use below.
                            If DB.IsSplitPhase AndAlso Not lct.IsPhPh Then
                                SplitPhaseHalfWindingTx(zr, zx)
                            End If

                            ' The child's referral factor uses the child's own voltages over this
                            ' board's, while tx_fact earlier used the transformer's phase voltage.
                            Dim tx_factor = 1.0
                            If lc.type = 1 Then
                                If lct.IsPhPh Then
                                    tx_factor = (lct.VoltsPhase / DB.VoltsThreePhase) ^ 2
                                Else
                                    tx_factor = (lct.VoltsPhase / DB.VoltsPhase) ^ 2
                                End If
                            Else
                                tx_factor = (lct.VoltsThreePhase / DB.VoltsThreePhase) ^ 2 'attention
                            End If
                            ' Each loop and earth value of the child is multiplied by the factor
                            ' before the winding impedance is added. The locals hold these
                            ' referred values.
                            Dim Re_circuit_min_3 = lc.Re_circuit * tx_factor
                            Dim Re_circuit_max_3 = lc.Re_circuit_max * tx_factor
                            Dim Re_circuit_min = lc.Re_circuit_min * tx_factor
                            Dim Re_circuit_phph_min = lc.Re_circuit_phph_min * tx_factor
                            Dim Re_circuit_phph_max = lc.Re_circuit_phph_max * tx_factor
                            Dim Re_earth_min_3 = lc.Re_earth * tx_factor
                            Dim Ra_tt_e_min_3 = lc.Ra_tt_e * tx_factor
                            Dim Xe_circuit_min_3 = lc.Xe_circuit * tx_factor
                            Dim Xe_circuit_max_3 = lc.Xe_circuit_max * tx_factor
                            Dim Xe_circuit_min = lc.Xe_circuit_min * tx_factor
                            Dim Xe_circuit_phph_max = lc.Xe_circuit_phph_max * tx_factor
                            Dim Xe_circuit_phph_min = lc.Xe_circuit_phph_min * tx_factor
                            Dim Xe_earth_3 = lc.Xe_earth * tx_factor
                            Dim Xa_tt_e_3 = lc.Xa_tt_e * tx_factor

                            ' With an isolated secondary, the upstream earth path is not carried
                            ' across. The earth values are then only the transformer's own.
                            If DB._IsolatedNoEarth Then
                                Re_earth_min_3 = 0
                                Xe_earth_3 = 0
                                Ra_tt_e_min_3 = 0
                                Xa_tt_e_3 = 0
                            End If

                            lc.Re_circuit = Re_circuit_min_3 + zr
                            lc.Re_circuit_max = Re_circuit_max_3 + zr
                            lc.Re_circuit_min = Re_circuit_min + zr
                            If DB.type = 3 Then
                                ' A three-phase ph-ph loop passes through two windings, so it gets
                                ' 2·zr.
                                lc.Re_circuit_phph_max = Re_circuit_phph_max + 2 * zr
                                lc.Re_circuit_phph_min = Re_circuit_phph_min + 2 * zr
                            Else
                                lc.Re_circuit_phph_max = Re_circuit_phph_max + zr
                                lc.Re_circuit_phph_min = Re_circuit_phph_min + zr
                            End If

                            ' Re_earth, Re_earth_min and Re_earth_max become one value, so the hot
                            ' and cold earth split from the sums above does not pass through a
                            ' transformer.
                            lc.Re_earth = Re_earth_min_3 + zr
                            lc.Re_earth_min = lc.Re_earth
                            lc.Re_earth_max = lc.Re_earth

                            ' Ra_tt_e is rebuilt from the child's referred value directly, while
                            ' Ra_tt_e_min uses Ra_tt_e_min_3, which the isolated case above may
                            ' have zeroed.
                            lc.Ra_tt_e = lc.Ra_tt_e * tx_factor + zr
                            lc.Ra_tt_e_min = Ra_tt_e_min_3 + zr


                            lc.Xe_circuit = Xe_circuit_min_3 + zx
                            lc.Xe_circuit_max = Xe_circuit_max_3 + zx
                            lc.Xe_circuit_min = Xe_circuit_min + zx
                            lc.Xe_circuit_phph_max = Xe_circuit_phph_max + zx
                            lc.Xe_circuit_phph_min = Xe_circuit_phph_min + zx
                            lc.Xe_earth = Xe_earth_3 + zx
                            lc.Xa_tt_e = Xa_tt_e_3 + zx
                            lc.Xa_tt_e_min = lc.Xa_tt_e

                            ' Split-phase ph-ph children take a quarter of the referred upstream
                            ' earth impedance plus the half-winding impedance.
                            If DB.IsSplitPhase AndAlso lc.IsPhPh Then

                                Dim split_A = zr
                                Dim split_B = zx
                                SplitPhaseHalfWindingTx(split_A, split_B)

                                lc.Re_earth = (Re_earth_min_3 / 4) + split_A
                                lc.Re_earth_min = lc.Re_earth
                                lc.Re_earth_max = lc.Re_earth
                                ' Ra_tt_e at this point is the referred value plus zr, so
                                ' subtracting zr leaves the referred value. For example, 0.4 Ω
                                ' referred becomes 0.1 Ω plus split_A.
                                lc.Ra_tt_e = ((lc.Ra_tt_e - zr) / 4) + split_A
                                lc.Ra_tt_e_min = Ra_tt_e_min_3 / 4 + split_A

                                lc.Xe_earth = (Xe_earth_3 / 4) + split_B
                                lc.Xa_tt_e = (Xa_tt_e_3 / 4) + split_B
                                lc.Xa_tt_e_min = lc.Xa_tt_e
                            End If

                            ' tx_f and Re_1PH_max hold the factor and winding impedance for the
                            ' child board's own single-phase chains. They differ from tx_factor
                            ' and zr only for a three-wire split-phase child.
                            Dim tx_f = tx_factor
                            Dim Re_1PH_max = zr
                            Dim Xe_1PH_max = zx


                            Dim lcx = DirectCast(lc, db)

                            ' A three-wire split-phase child board uses a quarter of tx_factor and
                            ' half-winding values for its single-phase chain.
                            If IsSplitPhaseBoard3W(lcx) Then
                                tx_f = tx_factor / 4
                                SplitPhaseHalfWindingTx(Re_1PH_max, Xe_1PH_max)
                            End If

                            ' The child board's single-phase chains are referred and given the
                            ' winding impedance, and the child's own call then continues from
                            ' them.
                            lcx.Re_circuit_1ph_max = (lcx.Re_circuit_1ph_max * tx_f) + Re_1PH_max
                            lcx.Xe_circuit_1ph_max = (lcx.Xe_circuit_1ph_max * tx_f) + Xe_1PH_max
                            lcx.Re_circuit_1ph_min = (lcx.Re_circuit_1ph_min * tx_f) + Re_1PH_max
                            lcx.Xe_circuit_1ph_min = (lcx.Xe_circuit_1ph_min * tx_f) + Xe_1PH_max
                            lcx.Re_circuit_1ph = (lcx.Re_circuit_1ph * tx_f) + Re_1PH_max
                            lcx.Xe_circuit_1ph = (lcx.Xe_circuit_1ph * tx_f) + Xe_1PH_max
                        Else
                            ' Impedance derived from the declared fault figure, replacing the
                            ' upstream chain. For example, 230 / 10 = 23, R = 0.3 × 23 × 1.1 /
                            ' 1000 = 0.0076 Ω, and X = √(23² − 6.9²) / 1000 = 0.0219 Ω.
                            Dim Ipf = (DB.TxVoltsPhaseEffective / DB.TransformerFault)
                            ' Cmax and Cmin scale the value derived from the fault figure. For
                            ' example, Ipf 23 with Cmax 1.1 and Cmin 0.95 gives 25.3 and 21.85
                            ' before the cosf factor.
                            Dim Ipfc_max = Ipf * lct.Cmax
                            Dim Ipfc_min = Ipf * lct.Cmin
                            Dim R3ph_c_max = DB.TransformerCosf * Ipfc_max / 1000
                            Dim R3ph_c_min = DB.TransformerCosf * Ipfc_min / 1000
                            ' The ph-ph figures use the Cmin value.
                            Dim R3ph_c_earth_min_and_max = R3ph_c_min
                            Dim x3ph_c = Math.Sqrt(Ipf * Ipf - (Ipf * DB.TransformerCosf * Ipf * DB.TransformerCosf)) / 1000
                            ' For a split-phase transformer and a child that is not ph-ph, the max
                            ' and min values both go through SplitHalfWinding, and the reactance
                            ' takes the max result.
                            If DB.IsSplitPhase AndAlso Not lct.IsPhPh Then
                                Dim x_half_max = x3ph_c
                                Dim x_half_min = x3ph_c
                                DB.SplitHalfWinding(R3ph_c_max, x_half_max)
                                DB.SplitHalfWinding(R3ph_c_min, x_half_min)
                                x3ph_c = x_half_max
                                R3ph_c_earth_min_and_max = R3ph_c_min
                            End If

                            ' A child board's single-phase chains restart from the transformer
                            ' figures alone.
                            lcdb.Re_circuit_1ph = R3ph_c_max
                            lcdb.Xe_circuit_1ph = x3ph_c
                            lcdb.Re_circuit_1ph_min = R3ph_c_min
                            lcdb.Xe_circuit_1ph_min = x3ph_c
                            lcdb.Re_circuit_1ph_max = R3ph_c_max
                            lcdb.Xe_circuit_1ph_max = x3ph_c
                            ' A three-wire split-phase child board's single-phase chains take the
                            ' SplitHalfWinding results for both max and min.
                            If IsSplitPhaseBoard3W(lcdb) Then
                                Dim split_r_max = R3ph_c_max
                                Dim split_x_max = x3ph_c
                                Dim split_r_min = R3ph_c_min
                                Dim split_x_min = x3ph_c
                                DB.SplitHalfWinding(split_r_max, split_x_max)
                                DB.SplitHalfWinding(split_r_min, split_x_min)
                                lcdb.Re_circuit_1ph = split_r_max
                                lcdb.Xe_circuit_1ph = split_x_max
                                lcdb.Re_circuit_1ph_min = split_r_min
                                lcdb.Xe_circuit_1ph_min = split_x_min
                                lcdb.Re_circuit_1ph_max = split_r_max
                                lcdb.Xe_circuit_1ph_max = split_x_max
                            End If

                            ' Every loop value of the child is replaced with the transformer
                            ' figure, so nothing upstream of the transformer remains on this path.
                            lct.Re_circuit = R3ph_c_max
                            lct.Xe_circuit = x3ph_c
                            lct.Re_circuit_phph_min = R3ph_c_earth_min_and_max
                            lct.Re_circuit_phph_max = R3ph_c_earth_min_and_max
                            lct.Xe_circuit_phph_max = x3ph_c

                            lct.Xe_circuit_phph_min = x3ph_c
                            lct.Re_circuit_min = R3ph_c_min
                            lct.Xe_circuit_min = x3ph_c
                            lct.Re_circuit_max = R3ph_c_max
                            lct.Xe_circuit_max = x3ph_c
                        End If
                    ElseIf DB.IsUPS AndAlso DB._TransformerDetails Then
                        ' A UPS with details ignores the upstream chain. The child's loop values
                        ' come from the declared fault figure at the UPS voltage, shared across
                        ' the parallel runs.
                        Dim lct As element = lc
                        Dim Ipf = 0.0R
                        If lc.type <> 1 Then
                            ' For example, 400 V line gives 400 / √3 = 230.9 V, and a fault figure
                            ' of 10 gives Ipf 23.09. A single-phase child at 230 V gives 23.
                            Ipf = (DB.VoltsThreePhase / Math.Sqrt(3)) / DB.TransformerFault
                        Else
                            Ipf = DB.VoltsPhase / DB.TransformerFault
                        End If

                        Dim R3ph_c_max = Ipf
                        Dim tx_factor = 1.0
                        Dim Ipfc_max = Ipf * lct.Cmax
                        Dim Ipfc_min = Ipf * lct.Cmin
                        ' For example, Ipf 23.09 with Cmax 1.1 gives 0.0254 Ω on one run, or
                        ' 0.0127 Ω on two.
                        Dim R3ph_c_min_and_max = tx_factor * Ipfc_max / 1000 / realParallels
                        Dim R3ph_c_min = tx_factor * Ipfc_min / 1000 / realParallels
                        ' With tx_factor at 1, the term under the square root is zero, so this
                        ' reactance is 0.
                        Dim x3ph_c = Math.Sqrt(Ipf * Ipf - (Ipf * tx_factor * Ipf * tx_factor)) / 1000 / realParallels 'attention
                        lcdb.Re_circuit_1ph = R3ph_c_min_and_max
                        lcdb.Xe_circuit_1ph = x3ph_c
                        lcdb.Re_circuit_1ph_min = R3ph_c_min
                        lcdb.Xe_circuit_1ph_min = x3ph_c
                        lcdb.Re_circuit_1ph_max = R3ph_c_min_and_max
                        lcdb.Xe_circuit_1ph_max = x3ph_c
                        lct.Re_circuit = R3ph_c_min_and_max
                        lct.Xe_circuit = x3ph_c
                        lct.Re_circuit_phph_min = R3ph_c_min
                        lct.Re_circuit_phph_max = R3ph_c_min
                        lct.Xe_circuit_phph_max = x3ph_c
                        lct.Xe_circuit_phph_min = x3ph_c
                        lct.Re_circuit_min = R3ph_c_min
                        lct.Xe_circuit_min = x3ph_c
                        lct.Re_circuit_max = R3ph_c_min_and_max
                        lct.Xe_circuit_max = x3ph_c
                    ElseIf DB.UnknownNet AndAlso DB.IsJunctionBox Then
                        Dim lct As element = lc
                        ' Forcing cosf to 1 on the board makes the reactance below zero and puts
                        ' the whole fault figure into R. For example, Ipf 23 with Cmax 1.1 gives
                        ' 0.0253 Ω.
                        DB._TransformerCosf = 1
                        Dim Ipf = 0.0R
                        If lc.type <> 1 Then
                            Ipf = (DB.VoltsThreePhase / Math.Sqrt(3)) / DB.TransformerFault
                        Else
                            Ipf = DB.VoltsPhase / DB.TransformerFault
                        End If
                        Dim R3ph_c_max = Ipf
                        Dim tx_factor = 1.0
                        Dim Ipfc_max = Ipf * lct.Cmax
                        Dim Ipfc_min = Ipf * lct.Cmin
                        Dim R3ph_c_min_and_max = DB.TransformerCosf * Ipfc_max / 1000
                        Dim R3ph_c_min = DB.TransformerCosf * Ipfc_min / 1000
                        Dim x3ph_c = Math.Sqrt(Ipf * Ipf - (Ipf * DB.TransformerCosf * Ipf * DB.TransformerCosf)) / 1000
                        lcdb.Re_circuit_1ph = R3ph_c_min_and_max
                        lcdb.Xe_circuit_1ph = x3ph_c
                        lcdb.Re_circuit_1ph_min = R3ph_c_min
                        lcdb.Xe_circuit_1ph_min = x3ph_c
                        lcdb.Re_circuit_1ph_max = R3ph_c_min_and_max
                        lcdb.Xe_circuit_1ph_max = x3ph_c
                        lct.Re_circuit = R3ph_c_min_and_max
                        lct.Xe_circuit = x3ph_c
                        lct.Re_circuit_phph_max = R3ph_c_min
                        lct.Xe_circuit_phph_max = x3ph_c
                        lct.Xe_circuit_phph_min = x3ph_c
                        lct.Re_circuit_min = R3ph_c_min
                        lct.Xe_circuit_min = x3ph_c
                        lct.Re_circuit_max = R3ph_c_min_and_max
                        lct.Xe_circuit_max = x3ph_c
                    End If

                    ' This runs after the block above. For child boards of a transformer, the
                    ' earth values set here replace the ones the auto-calc path produced.
                    If DB.IsTransformer Then
                        Dim lct = lc
                        If DB._TransformerDC Then DB._TransformerCosf = 1
                        ' Earth values come from the declared fault figure without c factors. For
                        ' example, 230 V over 10 gives 23, and cosf 0.3 gives R 0.0069 Ω and X
                        ' 0.0219 Ω.
                        Dim Ipf = DB.TxVoltsPhaseEffective / DB.TransformerFault
                        Dim R3ph_c_max = DB.TransformerCosf * Ipf / 1000
                        Dim x3ph_c = Math.Sqrt(Ipf * Ipf - (Ipf * DB.TransformerCosf * Ipf * DB.TransformerCosf)) / 1000
                        ' A split-phase transformer passes these through SplitHalfWinding for
                        ' every child, whether ph-ph or not.
                        If DB.IsSplitPhase Then
                            DB.SplitHalfWinding(R3ph_c_max, x3ph_c)
                        End If
                        lct.Re_earth = R3ph_c_max
                        lct.Xe_earth = x3ph_c
                        lct.Re_earth_min = R3ph_c_max
                        lct.Re_earth_max = x3ph_c

                        lct.Ra_tt_e = R3ph_c_max
                        lct.Xa_tt_e = x3ph_c
                        lct.Ra_tt_e_min = R3ph_c_max
                        lct.Xa_tt_e_min = x3ph_c

                    ElseIf DB.IsUPS AndAlso DB._TransformerDetails Then
                        ' The UPS earth block also rewrites the child board's single-phase chains,
                        ' this time without c factors but still divided by realParallels.
                        Dim lct As element = lc
                        Dim Ipf = 0.0R
                        If lc.type <> 1 Then
                            Ipf = (DB.VoltsThreePhase / Math.Sqrt(3)) / DB.TransformerFault
                        Else
                            Ipf = DB.VoltsPhase / DB.TransformerFault
                        End If
                        Dim tx_factor = 1.0
                        Dim R3ph_c_min_and_max = tx_factor * Ipf / 1000 / realParallels
                        Dim x3ph_c = Math.Sqrt(Ipf * Ipf - (Ipf * tx_factor * Ipf * tx_factor)) / 1000 / realParallels
                        lct.Re_earth = R3ph_c_min_and_max
                        lct.Xe_earth = x3ph_c
                        lcdb.Re_circuit_1ph = R3ph_c_min_and_max
                        lcdb.Xe_circuit_1ph = x3ph_c
                        lcdb.Re_circuit_1ph_min = R3ph_c_min_and_max
                        lcdb.Xe_circuit_1ph_min = x3ph_c
                        lcdb.Re_circuit_1ph_max = R3ph_c_min_and_max
                        lcdb.Xe_circuit_1ph_max = x3ph_c
                        lct.Re_earth_min = R3ph_c_min_and_max
                        lct.Re_earth_max = x3ph_c
                        lct.Ra_tt_e = R3ph_c_min_and_max
                        lct.Xa_tt_e = x3ph_c
                        lct.Ra_tt_e_min = R3ph_c_min_and_max
                        lct.Xa_tt_e_min = x3ph_c

                    ElseIf DB.UnknownNet AndAlso DB.IsJunctionBox Then
                        Dim lct As element = lc
                        ' The measured Ze is used directly as the earth resistance, with zero
                        ' reactance.
                        Dim ipf = DB.ZeMeasured
                        Dim R3ph_c_min_and_max = ipf
                        Dim x3ph_c = 0
                        lct.Re_earth = R3ph_c_min_and_max
                        lct.Xe_earth = x3ph_c
                        lct.Re_earth_min = R3ph_c_min_and_max
                        lct.Re_earth_max = x3ph_c
                        lct.Ra_tt_e = R3ph_c_min_and_max
                        lct.Xa_tt_e = x3ph_c
                        lct.Ra_tt_e_min = R3ph_c_min_and_max
                        lct.Xa_tt_e_min = x3ph_c
                    End If

                    ' UPS internal resistance is placed in parallel with the max loop, shared
                    ' across the switches. For example, 0.2 Ω with 0.4 Ω across 2 switches gives 1
                    ' / (5 + 5) = 0.1 Ω.
                    If DB.IsUPS AndAlso DB.UPS_R > 0 Then
                        ' This runs after all the overrides above, so it combines with whatever
                        ' max values they left.
                        lcdb.Re_circuit_1ph_max = 1 / ((1 / lcdb.Re_circuit_1ph_max) + (1 / (DB.UPS_R / DB.ParallelSwitchesCount)))
                        lc.Re_circuit_max = 1 / ((1 / lc.Re_circuit_max) + (1 / (DB.UPS_R / DB.ParallelSwitchesCount)))
                    End If

                    ' An isolated local earth replaces the earth path: a tiny placeholder first,
                    ' then the local value if it is positive. A non-isolated local earth is
                    ' combined in parallel. For example, 1 Ω with a 1 Ω local earth gives 0.5 Ω.
                    If DB.UseLocalEarthEffective Then
                        ' The two local earth terms are summed into one series value before any
                        ' combining.
                        Dim localEarthR = DB.LocalRe + DB.LocalRother
                        Dim localEarthX = DB.LocalXe + DB.LocalXother

                        Dim iisolated = False
                        If DB.IsolatedLocalEarthEffective Then
                            iisolated = True
                            lc.Re_earth = 0.00001
                            lc.Re_earth_min = 0.00001
                            lc.Re_earth_max = 0.00001
                            lc.Ra_tt_e = 0.00001
                            lc.Ra_tt_e_min = 0.00001

                            lc.Xe_earth = 0.00001
                            lc.Xa_tt_e = 0.00001
                        End If

                        ' A zero or negative local R leaves the earth resistances as they are, or
                        ' at the placeholder when the earth is isolated.
                        If localEarthR > 0 Then
                            If iisolated Then
                                lc.Re_earth = localEarthR
                                lc.Re_earth_min = localEarthR
                                lc.Re_earth_max = localEarthR
                                lc.Ra_tt_e = localEarthR
                                lc.Ra_tt_e_min = localEarthR
                            Else
                                ' For example, 0.6 Ω with a 3 Ω local earth gives 1.8 / 3.6 = 0.5
                                ' Ω.
                                lc.Re_earth = lc.Re_earth * localEarthR / (lc.Re_earth + localEarthR)

                                lc.Re_earth_min = lc.Re_earth_min * localEarthR / (lc.Re_earth_min + localEarthR)

                                lc.Re_earth_max = lc.Re_earth_max * localEarthR / (lc.Re_earth_max + localEarthR)

                                lc.Ra_tt_e = lc.Ra_tt_e * localEarthR / (lc.Ra_tt_e + localEarthR)

                                lc.Ra_tt_e_min = lc.Ra_tt_e_min * localEarthR / (lc.Ra_tt_e_min + localEarthR)
                            End If


                        End If

                        ' Reactance is combined the same way, but only on Xe_earth and Xa_tt_e.
                        If localEarthX > 0 Then
                            If iisolated Then

                                lc.Xe_earth = localEarthX
                                lc.Xa_tt_e = localEarthX


                            Else
                                lc.Xe_earth = lc.Xe_earth * localEarthX / (lc.Xe_earth + localEarthX)

                                lc.Xa_tt_e = lc.Xa_tt_e * localEarthX / (lc.Xa_tt_e + localEarthX)
                            End If

                        End If

                    End If
                ElseIf lc.TreeNodeType = TreeNode.EnumTreeNodeType.End_Load OrElse lc.TreeNodeType = TreeNode.EnumTreeNodeType.PV_Panel Then
                    ' End loads and PV panels take this branch. Unlike child boards, they get no
                    ' single-phase chains.
                    If Not FromOpen Then lc.RefreshNote(False)
                    ' AS/NZS computes extra watts. Outside the Middle East option they are zero.
                    ' Otherwise they are read from valvanix_row only before the first refresh.
                    If GlobalData.IsASNZS3000 Then
                        lc._extra_watts = lc.getASNZSExtraWatts()
                    ElseIf Not is_me_desert Then
                        lc._extra_watts = 0
                    ElseIf Not HasFirstTimeRefreshWattsForValvanix AndAlso lc.valvanix_row IsNot Nothing Then
                        lc._extra_watts = lc.valvanix_row.getExtraWatts
                    End If
                    ' Kind "1000" marks a spare, which is given zero impedance. Spares are counted
                    ' as final circuits only if they are SPDs.
                    lc.IsSpareLocal = (lc.kind = "1000")
                    ' A circuit takes part while it is saved active on an active board, as fixDF sets it
                    ' for a board with automatic diversity (spares and PFC keep theirs there too).
                    If lc.TypeElement Is Nothing OrElse Not (lc.TypeElement.IsSpare OrElse lc.TypeElement.IsPFC) Then lc.IsActive = lc.IsActiveSaved AndAlso DB.IsActive
                    ' Hidden and spare circuits have their own conductor values zeroed.
                    If lc.HideConductor OrElse lc.IsSpareLocal Then
                        lc.R1_1ph = 0
                        lc.X1_1ph = 0
                        lc.R1 = 0
                        lc.X1 = 0
                        lc.R2 = 0
                        lc.X2 = 0
                        lc.BusbarR1 = 0
                        lc.BusbarR2 = 0
                    End If
                    lc.VD_L1_ERROR = -1
                    lc.VD_L2_ERROR = -1
                    lc.VD_L3_ERROR = -1

                    If lc._CableShortDiscription = "" Then
                        lc.CableShortDiscription = lc.cable_code
                    End If
                    If lc.CableActualCode = "" Then
                        lc.CableShortDiscription = lc.cable_code
                    End If
                    lc._IsolatedNoEarth = CurrentSupply._ITSystem
                    lc._IsolationPointNode = Nothing
                    ' Only end loads update counters and the PFC, SPD and motor lists. PV panels
                    ' get zero watts and a direct text update.
                    If lc.TreeNodeType = TreeNode.EnumTreeNodeType.End_Load Then
                        If lc.ShowZs OrElse lc.ShowPFC OrElse lc.ShowLoadEndVolts Then ElementsDescriptionNeedsUpdate.Add(lc)
                        ' Each end load's yearly energy, from its hours per day, diversified watts
                        ' and profile, is added to the board's total.
                        DB.TotalkWhYear += getkWhYear(lc.hDay, lc.getWattsDiversified, lc.kWhProf, ProjectData)
                        If RevitAddInEnabled Then
                            setRevit_keys(lc, CurrentSupply)
                        End If
                        lc.ForeColor = Color.Black
                        FixKeyNode(lc, CurrentSupply.NodeKeys)
                        ' Each circuit that is not a spare adds 1, and a spare adds 1 only if it
                        ' is an SPD.
                        CurrentSupply.TotalFCs += If(lc.SPD OrElse lc.kind <> "1000", 1, 0)
                        ' The entry credited is mainnode's, which is the parent for folded boards,
                        ' so their final circuits add to the parent's tally.
                        CurrentSupply.DBFCLimits(mainnode) += 1
                        CurrSupply_total_nodes += 1

                        db.FixCPDMultiplierForIn(lc, lc._useCPD)
                        If lc.TypeElement.IsPFC Then
                            CurrentSupply.PowerFactors.Add(lc)

                            DB.HasPFC = True
                            DB.PFCValue = lc.pf

                            ' PFC flags every board up to the first non-board ancestor. The last
                            ' PFC child processed sets the value.
                            Dim RB3 = parent
                            Do While (Not RB3 Is Nothing)
                                If RB3.TreeNodeType = TreeNode.EnumTreeNodeType.Distribution_Board Then
                                    DirectCast(RB3, db).HasPFC = True
                                    DirectCast(RB3, db).PFCValue = lc.pf
                                    RB3 = RB3.Parent
                                Else
                                    Exit Do
                                End If
                            Loop

                        ElseIf lc.SPD Then
                            SPDs.Add(lc)
                        ElseIf lc.TypeElement.IsMotor OrElse lc.IsRenewableSource OrElse lc.IsBESS Then
                            If lc.TypeElement.IsMotor Then MotorsInNetwork.Add(lc)
                            ' Fault contributions from motors, renewables and BESS accumulate
                            ' across the whole pass.
                            If lc.ContributesToFault Then

                                ' Each contributing source sets its own contribution, joins
                                ' MotorsToContribute and adds its origin fault share to the pass
                                ' total.
                                lc.SetContributionFromMotors()
                                MotorsToContribute.Add(lc)
                                MotorContibutionFault += _origin_fault_contribution(lc)
                            End If
                        End If

                        CheckSetElementText(lc)
                    Else
                        ' PV panels carry no watts in this pass.
                        lc._watt = 0
                        lc._extra_watts = 0
                        FixKeyNode(lc, CurrentSupply.NodeKeys)
                        element.SetNodeText(lc, True, getTreeShowOptions(False), False)
                    End If

                    ' End-load voltages follow the child-board rules, except that the three-phase
                    ' line voltage is read from getVolts rather than derived from the connection.
                    lc.vd_transforment_limit = -1
                    lc.VoltsPhase = Electrical2OMeditionFunctions.getVolts(lc, 1, False)
                    If lc.IsPhPh AndAlso TypeOf lc.Parent Is db AndAlso DirectCast(lc.Parent, db).type = 3 Then
                        If DirectCast(lc.Parent, db).IsTransformer Then
                            lc.VoltsPhase = DirectCast(lc.Parent, db).getTransformer3PhVoltage
                        Else
                            lc.VoltsPhase = DirectCast(lc.Parent, db).VoltsThreePhase
                        End If
                    End If

                    If lc._type = 3 Then
                        lc.VoltsThreePhase = Electrical2OMeditionFunctions.getVolts(lc, 3, False)
                    Else
                        lc.VoltsThreePhase = lc.VoltsPhase
                    End If

                    ' This is the same operating-temperature factor as for child boards.
                    Dim earthTempOfSrc = 1.2
                    If DB.NORMAL_TEMP_S1 = 90 Then
                        earthTempOfSrc = 1.28
                    ElseIf DB.NORMAL_TEMP_S1 = 70 Then
                        earthTempOfSrc = 1.2
                    ElseIf DB.NORMAL_TEMP_S1 = 85 Then
                        earthTempOfSrc = 1.26
                    Else
                        Dim A2 = 0.02 * (DB.NORMAL_TEMP_S1 - 70) / 5
                        earthTempOfSrc = 1.2 + A2
                    End If
                    If GlobalData.AdjustRTemp AndAlso DB.UseUserMaxTemp AndAlso DB.UserMaxTemp < DB.NORMAL_TEMP_S1 Then
                        Dim A2 = 0.02 * (DB.UserMaxTemp - 70) / 5
                        earthTempOfSrc = 1.2 + A2
                    End If


                    Dim bb = 0.0R
                    Dim bb2 = 0.0R
                    lc.BusbarR1 = bb
                    lc.BusbarR2 = bb2
                    If lc.Class2 Then
                        lc.R2 = 0
                        lc.X2 = 0
                        lc.BusbarR2 = 0
                    End If
                    Dim Y_Starting2 = DB.eff_X1
                    Dim X_Starting1PH2 = DB.X1_1ph
                    Dim xtr = DB.EffectiveX2(Options.CheckBoxSWACPCEffect.Checked)
                    Dim r2ph = DB.R2 + bb2
                    Dim x_starting, r2ph_max, r2ph_min, various_2ph_max, various_2ph_max_1ph, various_2ph_min_1ph, various_2ph_max_phph As Double
                    ' Conductor values are derived exactly as for child boards above.
                    If lc.type = DB.type Then
                        x_starting = (DB.eff_R1 + bb) / (1 + ((DB.NORMAL_TEMP_S1 - 20) * DB.cable_element_temp_factor)) * earthTempOfSrc
                        r2ph_max = (DB.R2 + bb2) / (1 + ((DB.NORMAL_TEMP_S1 - 20) * DB.cable_element_temp_factor)) * earthTempOfSrc
                        r2ph_min = (DB.R2 + bb2) / (1 + ((DB.NORMAL_TEMP_S1 - 20) * DB.cable_element_temp_factor))
                        various_2ph_max = (DB.eff_R1 + bb) / (1 + ((DB.NORMAL_TEMP_S1 - 20) * DB.cable_element_temp_factor))

                        various_2ph_max_1ph = (DB.R1_1ph + bb) / (1 + ((DB.NORMAL_TEMP_S1 - 20) * DB.cable_element_temp_factor)) * earthTempOfSrc
                        various_2ph_min_1ph = (DB.R2 + bb2) / (1 + ((DB.NORMAL_TEMP_S1 - 20) * DB.cable_element_temp_factor)) * earthTempOfSrc
                        various_2ph_max_phph = (DB.R1_1ph + bb) / (1 + ((DB.NORMAL_TEMP_S1 - 20) * DB.cable_element_temp_factor))
                        Dim LocalVariousPhPhOfAnd = (DB.R2 + bb2) / (1 + ((DB.NORMAL_TEMP_S1 - 20) * DB.cable_element_temp_factor))

                    Else
                        x_starting = (DB.R1_1ph + bb) / (1 + ((DB.NORMAL_TEMP_S1 - 20) * DB.cable_element_temp_factor)) * earthTempOfSrc
                        r2ph_max = (DB.R2 + bb2) / (1 + ((DB.NORMAL_TEMP_S1 - 20) * DB.cable_element_temp_factor)) * earthTempOfSrc
                        r2ph_min = (DB.R2 + bb2) / (1 + ((DB.NORMAL_TEMP_S1 - 20) * DB.cable_element_temp_factor))
                        various_2ph_max = (DB.R1_1ph + bb) / (1 + ((DB.NORMAL_TEMP_S1 - 20) * DB.cable_element_temp_factor))

                        various_2ph_max_1ph = (DB.R1_1ph + bb) / (1 + ((DB.NORMAL_TEMP_S1 - 20) * DB.cable_element_temp_factor)) * earthTempOfSrc
                        various_2ph_min_1ph = (DB.R2 + bb2) / (1 + ((DB.NORMAL_TEMP_S1 - 20) * DB.cable_element_temp_factor)) * earthTempOfSrc
                        various_2ph_max_phph = (DB.R1_1ph + bb) / (1 + ((DB.NORMAL_TEMP_S1 - 20) * DB.cable_element_temp_factor))
                        Dim LocalVariousPhPhOfAnd2 = (DB.R2 + bb2) / (1 + ((DB.NORMAL_TEMP_S1 - 20) * DB.cable_element_temp_factor))
                    End If
                    If DB.Class2 OrElse elv_with_no_cpc_check(DB) OrElse DB.IsTails Then

                        r2ph_max = x_starting
                        r2ph_min = various_2ph_max
                        various_2ph_min_1ph = various_2ph_max_1ph
                        xtr = DB.X1_1ph
                        r2ph = DB.R1_1ph + bb2
                    End If


                    ' End loads use one neutral value for the min loop, chosen by the child's
                    ' type. Child boards keep separate neutral starting and single-phase min
                    ' values.
                    Dim new_r_n_min_max As Double
                    Dim new_x_n_min_max As Double

                    If lc.type = 1 Then
                        new_r_n_min_max = various_2ph_max_1ph
                        new_x_n_min_max = DB.X1_1ph
                    Else
                        new_r_n_min_max = x_starting
                        new_x_n_min_max = DB.eff_X1
                    End If

                    If DB.type = 3 Then
                        If DB.UseChangedNeutral OrElse DB._ReducedNeutral OrElse DB.HasArmourN OrElse DB.HasBusbarN Then
                            new_r_n_min_max = DB.RN
                            new_x_n_min_max = DB.XN

                        End If
                    End If

                    Dim lf = DB.LengthFactor
                    x_starting = x_starting * lf
                    r2ph_max = r2ph_max * lf
                    new_r_n_min_max = new_r_n_min_max * lf
                    various_2ph_max_1ph = various_2ph_max_1ph * lf
                    various_2ph_min_1ph = various_2ph_min_1ph * lf
                    new_x_n_min_max = new_x_n_min_max * lf
                    xtr = xtr * lf
                    r2ph = r2ph * lf

                    Dim x_starting_ph_ph = DB.eff_X1 * lf
                    Dim X_Starting1PH_ph_ph = DB.X1_1ph * lf

                    If lc.type = 1 Then
                        lc.Re_circuit = DB.Re_circuit_1ph + ((DB.R1_1ph + bb) * 2 + Re_earth_from_parallel) / realParallels
                        lc.Xe_circuit = DB.Xe_circuit_1ph + ((DB.X1_1ph * 2) + Xe_earth_from_parallel) / realParallels
                        lc.Re_circuit_min = DB.Re_circuit_1ph_min + ((various_2ph_max_1ph + new_r_n_min_max + Re_earth_from_parallel) / realParallels)
                        lc.Xe_circuit_min = DB.Xe_circuit_1ph_min + ((X_Starting1PH_ph_ph + new_x_n_min_max + Xe_earth_from_parallel) / realParallels)

                        lc.Re_circuit_max = DB.Re_circuit_1ph_max + ((various_2ph_max_phph * 2 + Re_earth_from_parallel) / realParallels)
                        lc.Xe_circuit_max = DB.Xe_circuit_1ph_max + ((X_Starting1PH2 * 2 + Xe_earth_from_parallel) / realParallels)

                        lc.Re_circuit_phph_min = DB.Re_circuit_phph_min + ((2 * various_2ph_max_1ph + Re_earth_from_parallel) / realParallels)
                        lc.Re_circuit_phph_max = DB.Re_circuit_phph_max + ((2 * various_2ph_max_phph + Re_earth_from_parallel) / realParallels)
                        lc.Xe_circuit_phph_max = DB.Xe_circuit_phph_max + ((2 * X_Starting1PH2 + Xe_earth_from_parallel) / realParallels)
                        lc.Xe_circuit_phph_min = DB.Xe_circuit_phph_min + ((2 * X_Starting1PH_ph_ph + Xe_earth_from_parallel) / realParallels)

                        lc.Re_circuit /= length_factor
                        lc.Xe_circuit /= length_factor
                        lc.Re_circuit_max /= length_factor
                        lc.Xe_circuit_max /= length_factor
                        lc.Re_circuit_min /= length_factor
                        lc.Xe_circuit_min /= length_factor
                    Else
                        lc.Re_circuit = DB.Re_circuit + ((DB.eff_R1 + bb) * 2 + Re_earth_from_parallel) / realParallels
                        lc.Xe_circuit = DB.Xe_circuit + ((DB.eff_X1 * 2) + Xe_earth_from_parallel) / realParallels
                        lc.Re_circuit_min = DB.Re_circuit_min + ((x_starting + new_r_n_min_max + Re_earth_from_parallel) / realParallels)
                        lc.Xe_circuit_min = DB.Xe_circuit_min + ((x_starting_ph_ph + new_x_n_min_max + Xe_earth_from_parallel) / realParallels)

                        lc.Re_circuit_max = DB.Re_circuit_max + ((various_2ph_max + Re_earth_from_parallel) / realParallels)
                        lc.Xe_circuit_max = DB.Xe_circuit_max + ((Y_Starting2 + Xe_earth_from_parallel) / realParallels)
                        lc.Re_circuit_phph_min = DB.Re_circuit_phph_min + ((2 * various_2ph_max_1ph + Re_earth_from_parallel) / realParallels)
                        lc.Re_circuit_phph_max = DB.Re_circuit_phph_max + ((2 * various_2ph_max_phph + Re_earth_from_parallel) / realParallels)
                        lc.Xe_circuit_phph_max = DB.Xe_circuit_phph_max + ((2 * X_Starting1PH2 + Re_earth_from_parallel) / realParallels)
                        lc.Xe_circuit_phph_min = DB.Xe_circuit_phph_min + ((2 * X_Starting1PH_ph_ph + Xe_earth_from_parallel) / realParallels)

                    End If

                    lc.Re_earth = DB.Re_earth + ((DB.eff_R1 * lf + bb + r2ph + Re_earth_from_parallel) / realParallels)
                    lc.Xe_earth = DB.Xe_earth + ((x_starting_ph_ph + xtr + Xe_earth_from_parallel) / realParallels)
                    lc.Re_earth_min = DB.Re_earth_min + ((x_starting + r2ph_max + Re_earth_from_parallel) / realParallels)
                    lc.Re_earth_max = DB.Re_earth_max + ((various_2ph_max + r2ph_min + Re_earth_from_parallel) / realParallels)

                    lc.Ra_tt_e = DB.Ra_tt_e + ((r2ph + Re_earth_from_parallel) / realParallels)
                    lc.Xa_tt_e = DB.Xa_tt_e + ((xtr + Xe_earth_from_parallel) / realParallels)
                    lc.Ra_tt_e_min = DB.Ra_tt_e_min + ((r2ph_max + Re_earth_from_parallel) / realParallels)
                    lc.Xa_tt_e_min = DB.Xa_tt_e_min + ((xtr + Xe_earth_from_parallel) / realParallels)


                    ' Transformer, UPS and junction-box overrides follow the child-board rules,
                    ' without the single-phase chain writes.
                    If DB.IsTransformer Then
                        Dim lct = lc
                        If DB._TransformerDC Then DB._TransformerCosf = 1
                        If DB._TxAutoCalc AndAlso DB._TransformerDetails Then
                            Dim el = DB.type
                            Dim st = DB._TransformerKVA * 1000 / (el * DB.TransformerVoltsPhase)
                            Dim zzz = (DB._TransformerZ_per / 100) * DB.TransformerVoltsPhase / st
                            Dim icosf = (1 / DB._TransformerCosf)
                            Dim zrFactor = (1 / (Math.Sqrt(1 + icosf ^ 2)))
                            Dim zr = zzz * zrFactor
                            Dim zx = Math.Sqrt(zzz * zzz - zr * zr)
                            If DB.IsSplitPhase AndAlso Not lct.IsPhPh Then
                                SplitPhaseHalfWindingTx(zr, zx)
                            End If

                            Dim tx_factor = 1.0
                            If lc.type = 1 Then
                                If lct.IsPhPh Then
                                    tx_factor = (lct.VoltsPhase / DB.VoltsThreePhase) ^ 2
                                Else
                                    tx_factor = (lct.VoltsPhase / DB.VoltsPhase) ^ 2
                                End If
                            Else
                                tx_factor = (lct.VoltsThreePhase / DB.VoltsThreePhase) ^ 2 'attention
                            End If
                            Dim Re_circuit_min_3 = lc.Re_circuit * tx_factor
                            Dim Re_circuit_max_3 = lc.Re_circuit_max * tx_factor
                            Dim Re_circuit_min = lc.Re_circuit_min * tx_factor
                            Dim Re_circuit_phph_max = lc.Re_circuit_phph_max * tx_factor
                            Dim Re_circuit_phph_min = lc.Re_circuit_phph_min * tx_factor
                            Dim Re_earth_min_3 = lc.Re_earth * tx_factor
                            Dim Ra_tt_e_min_3 = lc.Ra_tt_e * tx_factor
                            Dim Xe_circuit_min_3 = lc.Xe_circuit * tx_factor
                            Dim Xe_circuit_max_3 = lc.Xe_circuit_max * tx_factor
                            Dim Xe_circuit_min = lc.Xe_circuit_min * tx_factor
                            Dim Xe_circuit_phph_max = lc.Xe_circuit_phph_max * tx_factor
                            Dim Xe_circuit_phph_min = lc.Xe_circuit_phph_min * tx_factor
                            Dim Xe_earth_3 = lc.Xe_earth * tx_factor
                            Dim Xa_tt_e_3 = lc.Xa_tt_e * tx_factor
                            If DB._IsolatedNoEarth Then
                                Re_earth_min_3 = 0
                                Xe_earth_3 = 0
                                Ra_tt_e_min_3 = 0
                                Xa_tt_e_3 = 0
                            End If

                            lc.Re_circuit = Re_circuit_min_3 + zr
                            lc.Re_circuit_max = Re_circuit_max_3 + zr
                            lc.Re_circuit_min = Re_circuit_min + zr
                            If DB.type = 3 Then
                                lc.Re_circuit_phph_max = Re_circuit_phph_max + 2 * zr
                                lc.Re_circuit_phph_min = Re_circuit_phph_min + 2 * zr
                            Else
                                lc.Re_circuit_phph_max = Re_circuit_phph_max + zr
                                lc.Re_circuit_phph_min = Re_circuit_phph_min + zr
                            End If

                            lc.Re_earth = Re_earth_min_3 + zr
                            lc.Re_earth_min = lc.Re_earth
                            lc.Re_earth_max = lc.Re_earth

                            lc.Ra_tt_e = lc.Ra_tt_e * tx_factor + zr
                            lc.Ra_tt_e_min = Ra_tt_e_min_3 + zr

                            lc.Xe_circuit = Xe_circuit_min_3 + zx
                            lc.Xe_circuit_max = Xe_circuit_max_3 + zx
                            lc.Xe_circuit_min = Xe_circuit_min + zx
                            lc.Xe_circuit_phph_max = Xe_circuit_phph_max + zx
                            lc.Xe_circuit_phph_min = Xe_circuit_phph_min + zx
                            lc.Xe_earth = Xe_earth_3 + zx
                            lc.Xa_tt_e = Xa_tt_e_3 + zx
                            lc.Xa_tt_e_min = lc.Xa_tt_e

                            If DB.IsSplitPhase AndAlso lc.IsPhPh Then
                                Dim split_A = zr
                                Dim split_B = zx
                                SplitPhaseHalfWindingTx(split_A, split_B)

                                lc.Re_earth = (Re_earth_min_3 / 4) + split_A
                                lc.Re_earth_min = lc.Re_earth
                                lc.Re_earth_max = lc.Re_earth
                                lc.Ra_tt_e = ((lc.Ra_tt_e - zr) / 4) + split_A
                                lc.Ra_tt_e_min = Ra_tt_e_min_3 / 4 + split_A

                                lc.Xe_earth = (Xe_earth_3 / 4) + split_B
                                lc.Xa_tt_e = (Xa_tt_e_3 / 4) + split_B
                                lc.Xa_tt_e_min = lc.Xa_tt_e
                            End If

                        Else
                            Dim Ipf = DB.TxVoltsPhaseEffective / DB.TransformerFault
                            Dim Ipfc_max = Ipf * lct.Cmax
                            Dim Ipfc_min = Ipf * lct.Cmin
                            Dim R3ph_c_max = DB.TransformerCosf * Ipfc_max / 1000
                            Dim R3ph_c_min = DB.TransformerCosf * Ipfc_min / 1000
                            Dim R3ph_c_earth_min_and_max = R3ph_c_min
                            Dim x3ph_c = Math.Sqrt(Ipf * Ipf - (Ipf * DB.TransformerCosf * Ipf * DB.TransformerCosf)) / 1000
                            If DB.IsSplitPhase AndAlso Not lct.IsPhPh Then
                                Dim x_half_max = x3ph_c
                                Dim x_half_min = x3ph_c
                                DB.SplitHalfWinding(R3ph_c_max, x_half_max)
                                DB.SplitHalfWinding(R3ph_c_min, x_half_min)
                                x3ph_c = x_half_max
                                R3ph_c_earth_min_and_max = R3ph_c_min
                            End If

                            lct.Re_circuit = R3ph_c_max
                            lct.Xe_circuit = x3ph_c
                            lct.Re_circuit_phph_min = R3ph_c_earth_min_and_max
                            lct.Re_circuit_phph_max = R3ph_c_earth_min_and_max
                            lct.Xe_circuit_phph_max = x3ph_c

                            lct.Xe_circuit_phph_min = x3ph_c
                            lct.Re_circuit_min = R3ph_c_min
                            lct.Xe_circuit_min = x3ph_c
                            lct.Re_circuit_max = R3ph_c_max
                            lct.Xe_circuit_max = x3ph_c
                        End If
                    ElseIf DB.IsUPS AndAlso DB._TransformerDetails Then
                        Dim lct As element = lc
                        Dim Ipf = 0.0R
                        If lc.type <> 1 Then
                            Ipf = (DB.VoltsThreePhase / Math.Sqrt(3)) / DB.TransformerFault
                        Else
                            Ipf = DB.VoltsPhase / DB.TransformerFault
                        End If

                        Dim R3ph_c_max = Ipf
                        Dim tx_factor = 1.0
                        Dim Ipfc_max = Ipf * lct.Cmax
                        Dim Ipfc_min = Ipf * lct.Cmin
                        Dim R3ph_c_min_and_max = tx_factor * Ipfc_max / 1000 / realParallels
                        Dim R3ph_c_min = tx_factor * Ipfc_min / 1000 / realParallels
                        Dim x3ph_c = Math.Sqrt(Ipf * Ipf - (Ipf * tx_factor * Ipf * tx_factor)) / 1000 / realParallels 'attention
                        lct.Re_circuit = R3ph_c_min_and_max
                        lct.Xe_circuit = x3ph_c
                        lct.Re_circuit_phph_min = R3ph_c_min
                        lct.Re_circuit_phph_max = R3ph_c_min
                        lct.Xe_circuit_phph_max = x3ph_c
                        lct.Xe_circuit_phph_min = x3ph_c
                        lct.Re_circuit_min = R3ph_c_min
                        lct.Xe_circuit_min = x3ph_c
                        lct.Re_circuit_max = R3ph_c_min_and_max
                        lct.Xe_circuit_max = x3ph_c
                    ElseIf DB.UnknownNet AndAlso DB.IsJunctionBox Then
                        Dim lct As element = lc
                        DB._TransformerCosf = 1
                        Dim Ipf = 0.0R
                        If lc.type <> 1 Then
                            Ipf = (DB.VoltsThreePhase / Math.Sqrt(3)) / DB.TransformerFault
                        Else
                            Ipf = DB.VoltsPhase / DB.TransformerFault
                        End If
                        Dim R3ph_c_max = Ipf
                        Dim tx_factor = 1.0
                        Dim Ipfc_max = Ipf * lct.Cmax
                        Dim Ipfc_min = Ipf * lct.Cmin
                        Dim R3ph_c_min_and_max = DB.TransformerCosf * Ipfc_max / 1000
                        Dim R3ph_c_min = DB.TransformerCosf * Ipfc_min / 1000
                        Dim x3ph_c = Math.Sqrt(Ipf * Ipf - (Ipf * DB.TransformerCosf * Ipf * DB.TransformerCosf)) / 1000
                        lct.Re_circuit = R3ph_c_min_and_max
                        lct.Xe_circuit = x3ph_c
                        lct.Re_circuit_phph_min = R3ph_c_min
                        lct.Re_circuit_phph_max = R3ph_c_min
                        lct.Xe_circuit_phph_max = x3ph_c
                        lct.Xe_circuit_phph_min = x3ph_c
                        lct.Re_circuit_min = R3ph_c_min
                        lct.Xe_circuit_min = x3ph_c
                        lct.Re_circuit_max = R3ph_c_min_and_max
                        lct.Xe_circuit_max = x3ph_c
                    End If

                    ' A UPS with details always gets its earth values here from
                    ' TxVoltsPhaseEffective and cosf, with no realParallels division. The
                    ' child-board path instead used the UPS voltage divided by realParallels.
                    If DB.IsTransformer OrElse (DB.IsUPS AndAlso DB._TransformerDetails) Then
                        Dim lct = lc
                        If DB._TransformerDC Then DB._TransformerCosf = 1
                        Dim Ipf = DB.TxVoltsPhaseEffective / DB.TransformerFault
                        Dim R3ph_c_max = DB.TransformerCosf * Ipf / 1000
                        Dim x3ph_c = Math.Sqrt(Ipf * Ipf - (Ipf * DB.TransformerCosf * Ipf * DB.TransformerCosf)) / 1000
                        If DB.IsSplitPhase Then
                            DB.SplitHalfWinding(R3ph_c_max, x3ph_c)
                        End If
                        ' With an auto-calculated transformer, the earth values from the path
                        ' above are kept. Otherwise they are replaced by the declared fault
                        ' figures.
                        If Not DB._TxAutoCalc OrElse Not DB._TransformerDetails OrElse Not DB.IsTransformer Then
                            lct.Re_earth = R3ph_c_max
                            lct.Xe_earth = x3ph_c
                            lct.Re_earth_min = R3ph_c_max
                            lct.Re_earth_max = x3ph_c

                            lct.Ra_tt_e = R3ph_c_max
                            lct.Xa_tt_e = x3ph_c
                            lct.Ra_tt_e_min = R3ph_c_max
                            lct.Xa_tt_e_min = x3ph_c
                        End If

                    ElseIf DB.UnknownNet AndAlso DB.IsJunctionBox Then
                        Dim lct As element = lc
                        Dim ipf = DB.ZeMeasured
                        Dim R3ph_c_min_and_max = ipf
                        Dim x3ph_c = 0
                        lct.Re_earth = R3ph_c_min_and_max
                        lct.Xe_earth = x3ph_c
                        lct.Re_earth_min = R3ph_c_min_and_max
                        lct.Re_earth_max = x3ph_c
                        lct.Ra_tt_e = R3ph_c_min_and_max
                        lct.Xa_tt_e = x3ph_c
                        lct.Ra_tt_e_min = R3ph_c_min_and_max
                        lct.Xa_tt_e_min = x3ph_c
                    End If


                    ' For end loads, only the max loop gets the UPS resistance in parallel.
                    If DB.IsUPS AndAlso DB.UPS_R > 0 Then
                        lc.Re_circuit_max = 1 / ((1 / lc.Re_circuit_max) + (1 / (DB.UPS_R / DB.ParallelSwitchesCount)))
                    End If

                    If DB.UseLocalEarthEffective Then
                        Dim localEarthR = DB.LocalRe + DB.LocalRother
                        Dim localEarthX = DB.LocalXe + DB.LocalXother
                        ' For end loads, the local earth resistance is temperature-adjusted like
                        ' the conductors. For example, dividing by 1.2 and multiplying by 1.2
                        ' leaves it unchanged.
                        Dim cter = 1 + ((DB.NORMAL_TEMP_S1 - 20) * DB.cable_element_temp_factor)

                        ' For example, with AdjustRTemp and a user maximum of 60 °C on a 70 °C
                        ' conductor, 2 Ω becomes 2 / 1.2 × 1.16 = 1.933 Ω.
                        localEarthR /= cter
                        localEarthR *= earthTempOfSrc

                        Dim iisolated = False
                        If DB.IsolatedLocalEarthEffective Then
                            iisolated = True
                            lc.Re_earth = 0.00001
                            lc.Re_earth_min = 0.00001
                            lc.Re_earth_max = 0.00001
                            lc.Ra_tt_e = 0.00001
                            lc.Ra_tt_e_min = 0.00001

                            lc.Xe_earth = 0.00001
                            lc.Xa_tt_e = 0.00001
                        End If

                        If localEarthR > 0 Then
                            If iisolated Then
                                lc.Re_earth = localEarthR
                                lc.Re_earth_min = localEarthR
                                lc.Re_earth_max = localEarthR
                                lc.Ra_tt_e = localEarthR
                                lc.Ra_tt_e_min = localEarthR
                            Else
                                lc.Re_earth = lc.Re_earth * localEarthR / (lc.Re_earth + localEarthR)

                                lc.Re_earth_min = lc.Re_earth_min * localEarthR / (lc.Re_earth_min + localEarthR)

                                lc.Re_earth_max = lc.Re_earth_max * localEarthR / (lc.Re_earth_max + localEarthR)

                                lc.Ra_tt_e = lc.Ra_tt_e * localEarthR / (lc.Ra_tt_e + localEarthR)

                                lc.Ra_tt_e_min = lc.Ra_tt_e_min * localEarthR / (lc.Ra_tt_e_min + localEarthR)
                            End If


                        End If

                        If localEarthX > 0 Then
                            If iisolated Then

                                lc.Xe_earth = localEarthX
                                lc.Xa_tt_e = localEarthX

                            Else
                                lc.Xe_earth = lc.Xe_earth * localEarthX / (lc.Xe_earth + localEarthX)

                                lc.Xa_tt_e = lc.Xa_tt_e * localEarthX / (lc.Xa_tt_e + localEarthX)
                            End If

                        End If
                    End If
                End If


                '20/06/2024 -->

                Dim delta_xe_phph As Double = lc.Xe_circuit_phph_min - lc.Xe_circuit_phph_max


                ' With parallel sources, the tree sums for the child are replaced by Z = 1/Y from
                ' the accumulated admittances. For example, Y = 20 S gives 0.05 Ω.
                If TreeView1._net Is Nothing AndAlso Not DB.Y_parallel.IsZero Then
                    If lc.type = 1 Then
                        ' For example, Y = 8 − 6j S gives Z = (8 + 6j) / 100, so 0.08 Ω resistance
                        ' and 0.06 Ω reactance.
                        Dim yz1PH = 1 / DB.Y_parallel_1PH
                        lc.Re_circuit_max = yz1PH.Real
                        lc.Xe_circuit_max = yz1PH.Imaginary
                        Dim yz1PH_min = 1 / DB.Y_parallel_1PH_min
                        lc.Re_circuit_min = yz1PH_min.Real
                        lc.Xe_circuit_min = yz1PH_min.Imaginary
                        Dim yphph = 1 / DB.Y_parallel_phph_max
                        lc.Re_circuit_phph_max = yphph.Real
                        lc.Xe_circuit_phph_max = yphph.Imaginary
                        ' The min-to-max gap found before the override is reapplied. For example,
                        ' a min of 0.03 and a max of 0.02 give a gap of 0.01, so a new max of
                        ' 0.015 gives a min of 0.025.
                        lc.Xe_circuit_phph_min = lc.Xe_circuit_phph_max + delta_xe_phph
                        Dim yearth = 1 / DB.Y_parallel_earth
                        lc.Re_earth = yearth.Real
                        lc.Xe_earth = yearth.Imaginary
                        lc.Re_earth_min = lc.Re_earth 'attention
                    Else
                        Dim y3ph = 1 / DB.Y_parallel
                        lc.Re_circuit_max = y3ph.Real
                        lc.Xe_circuit_max = y3ph.Imaginary
                        Dim yphph = 1 / DB.Y_parallel_phph_max
                        lc.Re_circuit_phph_max = yphph.Real
                        lc.Xe_circuit_phph_max = yphph.Imaginary
                        lc.Xe_circuit_phph_min = lc.Xe_circuit_phph_max + delta_xe_phph
                        Dim ymin3ph = 1 / DB.Y_parallel_min
                        lc.Re_circuit_min = ymin3ph.Real
                        lc.Xe_circuit_min = ymin3ph.Imaginary
                        Dim yearth = 1 / DB.Y_parallel_earth
                        lc.Re_earth = yearth.Real
                        lc.Xe_earth = yearth.Imaginary
                        lc.Re_earth_min = lc.Re_earth 'attention

                        ' Child boards also get their single-phase chains from the single-phase
                        ' admittances, so their own call continues from the parallel result.
                        If lc.TreeNodeType = TreeNode.EnumTreeNodeType.Distribution_Board Then
                            Dim y1ph = 1 / DB.Y_parallel_1PH
                            DirectCast(lc, db).Re_circuit_1ph_max = y1ph.Real
                            DirectCast(lc, db).Xe_circuit_1ph_max = y1ph.Imaginary
                            Dim ymin1ph = 1 / DB.Y_parallel_1PH_min
                            DirectCast(lc, db).Re_circuit_1ph = ymin1ph.Real
                            DirectCast(lc, db).Xe_circuit_1ph = ymin1ph.Imaginary
                        End If
                    End If

                End If

                ' Mesh results override a child's max values only when the board has a mesh
                ' impedance and the child has none of its own. A zero on the board clears the
                ' child's stored mesh value, so no stale result is carried over.
                If TreeView1._net IsNot Nothing Then
                    ' Boards with an unknown net keep the tree values and leave the child's mesh
                    ' fields untouched.
                    If Not DB.UnknownNet Then
                        ' For example, a board mesh value of 0.05 + 0.02j Ω with a child value of
                        ' zero sets the child's max loops to 0.05 Ω and 0.02 Ω.
                        If Not DB.z_parallel.IsZero AndAlso lc.z_parallel.IsZero Then
                            lc.Re_circuit_max = DB.z_parallel.Real
                            lc.Xe_circuit_max = DB.z_parallel.Imaginary
                            lc.Re_circuit_phph_max = DB.z_parallel.Real
                            lc.Xe_circuit_phph_max = DB.z_parallel.Imaginary
                            lc.Xe_circuit_phph_min = lc.Xe_circuit_phph_max + delta_xe_phph
                            If (lc.TreeNodeType = TreeNode.EnumTreeNodeType.Distribution_Board) Then
                                DirectCast(lc, db).Re_circuit_1ph_max = DB.z_parallel.Real
                                DirectCast(lc, db).Xe_circuit_1ph_max = DB.z_parallel.Imaginary
                            End If
                        End If

                        ' The min and earth mesh values override the child whatever the child's
                        ' own mesh value is.
                        If Not DB.z_parallel_min.IsZero Then
                            lc.Re_circuit_min = DB.z_parallel_min.Real
                            lc.Xe_circuit_min = DB.z_parallel_min.Imaginary
                        Else
                            lc.z_parallel_min = New MathNet.Numerics.Complex32(0, 0)
                        End If
                        If Not DB.z_parallel_e.IsZero Then
                            lc.Re_earth = DB.z_parallel_e.Real
                            lc.Re_earth_min = DB.z_parallel_e.Real
                            lc.Xe_earth = DB.z_parallel_e.Imaginary
                        Else
                            lc.z_parallel_e = New Complex32(0, 0)
                        End If
                    End If

                Else
                    ' Without a mesh network object, any mesh data left on the child from earlier
                    ' runs is dropped.
                    lc.ClearMeshData()
                End If

            Next

            DB.ElementsMoreThanTwo = False
            ' parens records whether the parent board is active. It stays True when the parent is
            ' not a board.
            Dim parens = True

            ' A board is active only if its saved flag is set and its parent is active.
            If parent.TreeNodeType = TreeNode.EnumTreeNodeType.Distribution_Board Then
                ' For example, a board saved as active under an inactive board becomes inactive,
                ' and parens False stops a second warning.
                DB.IsActive = DB.IsActiveSaved And DirectCast(parent, db).IsActive
                parens = DirectCast(parent, db).IsActive
            Else
                DB.IsActive = DB.IsActiveSaved
            End If
            ' Inrush inheritance reads DB.Parent, not the parent for schedules. A parent that
            ' stops at a UPS passes nothing down, so a non-cumulative child falls back to False
            ' unless it sits directly under a supply.
            ParentDB = TryCast(DB.Parent, db)
            ParentSupply = TryCast(DB.Parent, supply)
            ' Inrush collects when the board is cumulative, or when its parent collects and does
            ' not stop at a UPS. Directly under a supply, it follows the supply's flag.
            DB.InrushCollect = If(DB.CumulativeInrush OrElse (ParentDB IsNot Nothing AndAlso ParentDB.InrushCollect AndAlso Not ParentDB.InrushStopsAtUPS), True, If(ParentSupply IsNot Nothing, ParentSupply.CumulativeInrush, False))

            ' A warning is raised only at the first inactive board, so the boards below it do not
            ' each repeat it.
            If Not DB.IsActive AndAlso parens Then
                ' Both language branches add the same five entries and set the simple warning.
                ' Only the text differs.
                If lang = "_en" Then
                    ' The five lists are parallel. Each warning adds one entry to every key, so
                    ' the indexes stay aligned.
                    CurrentSupply.InActiveWarnings("element").add(DB)
                    CurrentSupply.InActiveWarnings("elementDescription").add(DB.DescriptionForUkForms)
                    CurrentSupply.InActiveWarnings("comment").add("Inactive circuit")
                    CurrentSupply.InActiveWarnings("commendation").add("The circuit '" & DB.DescriptionForUkForms & "' is not active. This circuit and any circuit downstream from it do not take part in the calculations")
                    CurrentSupply.InActiveWarnings("type").add(SimpleErrorTxt)
                    DB.HasSimpleWarning = True
                Else
                    CurrentSupply.InActiveWarnings("element").add(DB)
                    CurrentSupply.InActiveWarnings("elementDescription").add(DB.DescriptionForUkForms)
                    CurrentSupply.InActiveWarnings("comment").add("Ανενεργό κύκλωμα")
                    CurrentSupply.InActiveWarnings("commendation").add("Το κύκλωμα '" & DB.DescriptionForUkForms & "' δεν είναι ενεργό. Αυτό και τα υπολυκλώματά του δεν λαμβάνουν μέρος στους υπολογισμόυς και ελέγχους")
                    CurrentSupply.InActiveWarnings("type").add(SimpleErrorTxt)
                    DB.HasSimpleWarning = True
                End If
            End If
            ' Diversity is fixed only after every child has been processed.
            If DB.AutoDiversityOnSubCircuits Then fixDF(DB, False)
            ' The board's tree text is refreshed last, after diversity and the active flag are
            ' settled.
            CheckSetElementText(DB)
        End If
        Return Nothing
    End Function

End Class
