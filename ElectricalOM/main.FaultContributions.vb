' Holds part of the main form's calculation code, which accumulates load, renewable, export and
' fault figures onto a board (db) from its child elements and connected boards. Per-element
' helpers append to the board's per-phase load lists and add to its per-phase current, kVA and
' watt totals. AddFaultContributionsInternal combines admittances from other sources with the
' board's own circuit impedance. Recursive walks find the last actively paralleled coupler and
' total the kVA available from live supplies, guarding against revisiting boards. CalcElements
' then recalculates each element under a board and refreshes its tree text.
Imports MiviTro.Geometry
Imports MiviTro.Serialize
Imports MiviTro.Generics
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Render
Imports ElectricalOM.Data
Imports System.Text.Json
Imports Newtonsoft.Json
Imports System.Drawing.Drawing2D
Imports Microsoft.Win32
Imports CustomVDFObjects
Imports System.Text.RegularExpressions
Imports ElectricalOMCommon.Tree
Imports SchematicsVDF
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Data
Imports PelmeRa.Primitives
Imports MathNet

Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements Undo.IUndoRedo
    Implements Undo.IUndoHistoryOwner

    ''' <summary>
    ''' Appends one entry to each per-phase load list, with the same load l on all three phases. For
    ''' example, l = 1000, df = 0.8 and SpareLoadMultiplier = 1.25 give 800 diversified and 1000
    ''' spare; a 20% Harmonic then gives 200.
    ''' </summary>
    Private Sub AddUPS3ph1PhLoad(ByVal parent As db, ByVal l As Double, ByVal el As element) 'Updated for Curves
        parent.loads("type_br").add(db.EnumLoadTypeInDB.undef)
        parent.loads("type_bl").add(db.EnumLoadTypeInDB.undef)
        parent.loads("type_gr").add(db.EnumLoadTypeInDB.undef)
        parent.loads("is_downstream").add(False)
        parent.loads("is_bts_section_downstream").add(False)
        parent.loads("load_br").add(l)
        parent.loads("load_br_df").add(l * 1 * el.df)
        parent.loads("load_br_sp").add(l * 1 * el.df * parent.SpareLoadMultiplier)
        ' A DC element records no harmonic current and a unity power factor, whatever its pf and
        ' Harmonic settings are.
        If el.DC = True Then
            parent.loads("harmonic_br").add(0)
            parent.loads("pf_br").add(1)
        Else
            parent.loads("harmonic_br").add(l * 1 * el.df * parent.SpareLoadMultiplier * el.Harmonic / 100)
            parent.loads("pf_br").add(el.pf)
        End If
        parent.loads("load_bl").add(l)
        parent.loads("load_bl_df").add(l * 1 * el.df)
        parent.loads("load_bl_sp").add(l * 1 * el.df * parent.SpareLoadMultiplier)
        If el.DC = True Then
            parent.loads("harmonic_bl").add(0)
            parent.loads("pf_bl").add(1)
        Else
            parent.loads("harmonic_bl").add(l * 1 * el.df * parent.SpareLoadMultiplier * el.Harmonic / 100)
            parent.loads("pf_bl").add(el.pf)
        End If
        parent.loads("load_gr").add(l)
        parent.loads("load_gr_df").add(l * 1 * el.df)
        parent.loads("load_gr_sp").add(l * 1 * el.df * parent.SpareLoadMultiplier)
        If el.DC = True Then
            parent.loads("harmonic_gr").add(0)
            parent.loads("pf_gr").add(1)
        Else
            parent.loads("harmonic_gr").add(l * 1 * el.df * parent.SpareLoadMultiplier * el.Harmonic / 100)
            parent.loads("pf_gr").add(el.pf)
        End If

        ' A PV array goes into the RENEW_ totals instead, and MULT = 0 keeps its watts out of the
        ' connected LOAD_ totals. The diversified LOAD_*_W_DF lines below do not use MULT, so
        ' those still receive the PV watts.
        Dim MULT As Double = 1
        If el.TypeElement.IsPVPanel = True Then 'PV Array 08/2025
            MULT = 0
            parent.RENEW_Imp_STC += el.PVString.Imp
            ' Short-circuit currents are split evenly, a third on each phase.
            parent.RENEW_L1_Isc_STC += el.PVString.Isc_stc_effective / 3
            parent.RENEW_L2_Isc_STC += el.PVString.Isc_stc_effective / 3
            parent.RENEW_L3_Isc_STC += el.PVString.Isc_stc_effective / 3

            parent.RENEW_L1_Isc_STC_MAX += el.PVString.Isc_MAX / 3

            parent.RENEW_L2_Isc_STC_MAX += el.PVString.Isc_MAX / 3
            parent.RENEW_L3_Isc_STC_MAX += el.PVString.Isc_MAX / 3
            ' Keeps the highest open-circuit string voltage seen so far. For example, Uoc_MAX 49.5
            ' × 20 panels gives 990.
            parent.RenewableVolts = Math.Round(Math.Max(el.PVString.Uoc_MAX * el.num, parent.RenewableVolts), 2)
            ' A value of 0 counts as unset, so the first PV element sets the minimum directly and
            ' later elements can only lower it.
            parent.RenewableVoltsMin = Math.Round(If(parent.RenewableVoltsMin = 0, el.PVString.Ump_stc * el.num, Math.Min(el.PVString.Ump_stc * el.num, parent.RenewableVoltsMin)), 2)
            parent.RENEW_L1_W += el.getWatts / 3
            parent.RENEW_L2_W += el.getWatts / 3
            parent.RENEW_L3_W += el.getWatts / 3
            parent.RENEW_L1_W_DF += el.getWatts * el.dfSaved / 3
            parent.RENEW_L2_W_DF += el.getWatts * el.dfSaved / 3
            parent.RENEW_L3_W_DF += el.getWatts * el.dfSaved / 3
        End If
        parent.LOAD_L1_W += MULT * el.getWatts / 3
        parent.LOAD_L2_W += MULT * el.getWatts / 3
        parent.LOAD_L3_W += MULT * el.getWatts / 3

        parent.LOAD_L1_W_DF += el.getWatts * el.df / 3
        parent.LOAD_L2_W_DF += el.getWatts * el.df / 3
        parent.LOAD_L3_W_DF += el.getWatts * el.df / 3

        ' Under NEC, the load goes to either the continuous or the non-continuous bucket. It is
        ' recorded three times: as single (factor 1), diversified (df) and spare (df ×
        ' SpareLoadMultiplier).
        If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC Then
            Dim nec_load As db.nec_loads = If(el.NECContLoad = True, parent.nec_load_cont, parent.nec_load_noncont)
            nec_load.AddLoad(l, el.pf, l, el.pf, l, el.pf, False, db.nec_loads.loadtype.single, 1)
            nec_load.AddLoad(l, el.pf, l, el.pf, l, el.pf, False, db.nec_loads.loadtype.diversified, el.df)
            nec_load.AddLoad(l, el.pf, l, el.pf, l, el.pf, False, db.nec_loads.loadtype.spare, el.df * parent.SpareLoadMultiplier)
        End If
    End Sub

    ''' <summary>
    ''' Adds the element's export current to every phase it feeds. The full amps go on each phase
    ''' and are not divided between them.
    ''' </summary>
    Private Sub AddFCExportCurrent(ByVal DB As db, ByVal el As element)
        Dim exportAmps As Double = el.ExportAmps()
        If exportAmps <= 0 Then Exit Sub

        'Determine which phases this element feeds
        Dim hasL1 As Boolean
        Dim hasL2 As Boolean
        Dim hasL3 As Boolean
        ' A three-phase element feeds all phases. A phase-to-phase element uses its own phase
        ' flags.
        If el.type = element.EnumType.ThreePhase Then
            hasL1 = True
            hasL2 = True
            hasL3 = True
        ElseIf el.IsPhPh Then
            hasL1 = el.PhPhHasL1
            hasL2 = el.PhPhHasL2
            hasL3 = el.PhPhHasL3
        Else
            'ph-n: use Color as proxy
            hasL1 = el.Color = Color.Sienna
            hasL2 = el.Color = Color.Black
            hasL3 = el.Color = Color.Gray
        End If

        If hasL1 Then DB.FCExportCurrents_L1 += exportAmps
        If hasL2 Then DB.FCExportCurrents_L2 += exportAmps
        If hasL3 Then DB.FCExportCurrents_L3 += exportAmps

        ' For a BESS, the kVA rating is shared evenly over the fed phases. For example, 30 kVA on
        ' two phases gives 15 kVA each.
        If el.IsBESS Then
            If hasL1 Then DB.BESSExportCurrents_L1 += exportAmps
            If hasL2 Then DB.BESSExportCurrents_L2 += exportAmps
            If hasL3 Then DB.BESSExportCurrents_L3 += exportAmps

            ' Share the BESS kVA rating among the phases it feeds
            Dim numPhases As Integer = If(hasL1, 1, 0) + If(hasL2, 1, 0) + If(hasL3, 1, 0)

            ' Guards the division when a phase-neutral element's colour matches none of the three
            ' phase colours.
            If numPhases > 0 Then
                Dim kvaPerPhase As Double = el.BESSTotalRatingKVA() / numPhases

                If hasL1 Then DB.BESSRatingKVA_L1 += kvaPerPhase
                If hasL2 Then DB.BESSRatingKVA_L2 += kvaPerPhase
                If hasL3 Then DB.BESSRatingKVA_L3 += kvaPerPhase
            End If

            ' Charging current vector from the rated duty cycle current and the power factor
            Dim pf As Double = If(el.pf > 0, Math.Min(1, el.pf), 1)
            Dim in3 As Boolean = (el.TypeElement.ThreePhaseSetting = FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.three_ph)
            ' Apparent power is watts / pf / 1000; pf is forced into (0, 1] on the line above, and
            ' df is capped at 1. For example, 9000 W at pf 0.9 gives 10 kVA, which is converted to
            ' amps for the element's type and voltages.
            Dim ratedDutyCycleAmps As Double = element.AmpsFromKVA(el.getWatts / pf / 1000, el.type, el.VoltsPhase, el.VoltsThreePhase, in3) * Math.Min(1, el.df)
            Dim currX As Double = ratedDutyCycleAmps * pf
            Dim currY As Double = ratedDutyCycleAmps * Math.Sqrt(1 - pf * pf)

            ' Each phase's charging vector is scaled by the board's own diversity factor for that
            ' phase, capped at 1.
            If hasL1 Then
                DB.BESSChargeX_L1 += currX * Math.Min(1, DB.DF_L1)

                DB.BESSChargeY_L1 += currY * Math.Min(1, DB.DF_L1)
            End If
            If hasL2 Then
                DB.BESSChargeX_L2 += currX * Math.Min(1, DB.DF_L2)
                DB.BESSChargeY_L2 += currY * Math.Min(1, DB.DF_L2)
            End If
            If hasL3 Then
                DB.BESSChargeX_L3 += currX * Math.Min(1, DB.DF_L3)
                DB.BESSChargeY_L3 += currY * Math.Min(1, DB.DF_L3)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Delegates to AddFaultContributionsInternal with the same board and contributions.
    ''' </summary>
    Public Sub AddFaultContributions(ByVal db As db, ByVal closedDBs As List(Of db), ByVal contrib As List(Of MathNet.Numerics.Complex32))
        AddFaultContributionsInternal(db, contrib)
    End Sub

    ''' <summary>
    ''' Expects contrib to hold at least six admittances, in this order: max, ph-ph max, 1ph max,
    ''' min, 1ph min, earth. A zero first entry skips the whole set.
    ''' </summary>
    Public Sub AddFaultContributionsInternal(ByVal db As db, ByVal contrib As List(Of MathNet.Numerics.Complex32))
        If contrib(0).IsZero Then Return
        ' A zero Y_parallel means the board has not been seeded yet. Each admittance starts as the
        ' inverse of the board's own circuit impedance, with reactance scaled by _FreqXMultiplier.
        ' For example, 0.1 + 0.2j Ω becomes 2 − 4j S.
        If db.Y_parallel.IsZero Then
            db.Y_parallel = 1 / New MathNet.Numerics.Complex32(db.Re_circuit_max, db.Xe_circuit_max * db._FreqXMultiplier)
            db.Y_parallel_phph_max = 1 / New MathNet.Numerics.Complex32(db.Re_circuit_phph_max, db.Xe_circuit_phph_max * db._FreqXMultiplier)
            db.Y_parallel_1PH = 1 / New MathNet.Numerics.Complex32(db.Re_circuit_1ph_max, db.Xe_circuit_1ph_max * db._FreqXMultiplier)
            db.Y_parallel_min = 1 / New MathNet.Numerics.Complex32(db.Re_circuit_min, db.Xe_circuit_min * db._FreqXMultiplier)
            db.Y_parallel_1PH_min = 1 / New MathNet.Numerics.Complex32(db.Re_circuit_1ph, db.Xe_circuit_1ph * db._FreqXMultiplier)
            db.Y_parallel_earth = 1 / New MathNet.Numerics.Complex32(db.Re_earth_min, db.Xe_earth * db._FreqXMultiplier)
        End If
        ' Adding admittances combines sources in parallel. For example, 2 − 4j plus 1 − 1j gives 3
        ' − 5j, or about 0.088 + 0.147j Ω.
        db.Y_parallel += contrib(0)
        db.Y_parallel_phph_max += contrib(1)
        db.Y_parallel_1PH += contrib(2)
        db.Y_parallel_min += contrib(3)
        db.Y_parallel_1PH_min += contrib(4)
        db.Y_parallel_earth += contrib(5)
    End Sub

    ''' <summary>
    ''' Computes the vector length with Double arithmetic, so the squares are not formed in Single
    ''' precision.
    ''' </summary>
    Private Shared Function PointMagnitude(ByVal p As PointF) As Double
        Return Math.Sqrt(CDbl(p.X) * p.X + CDbl(p.Y) * p.Y)
    End Function

    ''' <summary>
    ''' Resets df to connected × k and keeps the old spare-to-diversified magnitude ratio for sp.
    ''' For example, df (3,4) and sp (6,8) give a ratio of 2, and connected (10,0) with k 0.5 gives
    ''' df (5,0) and sp (10,0). If the old df is zero, spareMultiplier is used as the ratio.
    ''' </summary>
    Private Shared Sub SetASNZSDemandLoad(ByRef df As PointF, ByRef sp As PointF, ByVal connected As PointF, ByVal k As Double, ByVal spareMultiplier As Double)
        Dim _df As Double = PointMagnitude(df)
        Dim _sp As Double = If(_df > 0, PointMagnitude(sp) / _df, spareMultiplier)

        df = New PointF(CSng(connected.X * k), CSng(connected.Y * k))
        sp = New PointF(CSng(df.X * _sp), CSng(df.Y * _sp))
    End Sub

    ''' <summary>
    ''' Walks depth-first, and descends only into coupled switchboard controls whose tag is in
    ''' listC. last is overwritten by each match that has a parallel active source, so it ends as
    ''' the final such match in traversal order; it stays unchanged if none match.
    ''' </summary>
    Public Sub getLastParalleledCoupler(ByVal DB As db, ByVal listC As List(Of SwitchBoardOM), ByRef last As db, ByVal CurrSupply As ElectricalOMCommon.supply)
        For Each el As element In DB.Nodes
            If el.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.SwitchboardControl AndAlso TypeOf el.Tag Is SwitchBoardOM AndAlso el.Tag.IsCoupled AndAlso listC.Contains(CType(el.Tag, SwitchBoardOM)) Then
                'Find First coupler that is actively parallel
                'Remove others (if ever more than yet 1)
                If CType(el.Tag, SwitchBoardOM).HasParallelActiveSource(CurrSupply) Then
                    last = el
                End If
                getLastParalleledCoupler(el, listC, last, CurrSupply)
            End If
        Next
    End Sub

    ''' <summary>
    ''' visited stops cycles through coupled boards.
    ''' </summary>
    Public Sub calcTotalKVAFromLiveSources(ByRef kva As Double, ByVal db As db, ByRef visited As List(Of db))
        If visited.Contains(db) Then Exit Sub
        visited.Add(db)
        ' A rectifier board assigns kva rather than adding to it, replacing anything already
        ' accumulated.
        If db.IsRectifierACtoDC Then
            kva = db._RectifierLoad * db._ParallelRectifiers
            Exit Sub
        End If
        If db.isSwitchboard AndAlso TypeOf db.Tag Is SwitchBoardOM Then
            Dim sw As SwitchBoardOM = DirectCast(db.Tag, SwitchBoardOM)
            ' For each closed board, a single-source group adds its supply's kVA, and other boards
            ' are followed recursively.
            For Each _db As db In sw.getClosedDBs()
                Dim group As GroupOM = DirectCast(_db.Tag, GroupOM)
                If TypeOf group.Parent Is SingleSourceOM Then
                    Dim newSupply As supply = DirectCast(group.Parent.TreeNode, supply)
                    kva += newSupply.getkVAForParallelLoads
                ElseIf _db.IsRectifierACtoDC Then
                    kva += _db._RectifierLoad * _db._ParallelRectifiers
                    ' Returns at the first rectifier, so any later closed boards are not visited.
                    Exit Sub
                Else
                    calcTotalKVAFromLiveSources(kva, _db, visited)
                End If
            Next

            ' A supply feeding the board directly adds every running parallel source, identical or
            ' non-identical, when there is more than one of that kind. Otherwise it adds its own
            ' kVA.
            If db.Parent IsNot Nothing AndAlso db.Parent.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Supply Then
                Dim sp As supply = DirectCast(db.Parent, supply)
                If sp.RunningParallelNonIndenticalSourcesCount > 1 Then
                    For Each newSupply In sp._RunningParallelSourcesNonIdentical
                        kva += newSupply.getkVAForParallelLoads
                    Next
                End If
                If sp.RunningParallelSourcesCount > 1 Then
                    For Each newSupply In sp._RunningParallelSources
                        kva += newSupply.getkVAForParallelLoads
                    Next
                End If
                If sp.RunningParallelSourcesCount <= 1 AndAlso sp.RunningParallelNonIndenticalSourcesCount <= 1 Then
                    kva += sp.getkVAForParallelLoads
                    Exit Sub
                End If
            End If
        ElseIf db.Parent IsNot Nothing AndAlso db.Parent.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Supply Then
            Dim sp As supply = DirectCast(db.Parent, supply)
            kva += sp.getkVAForParallelLoads
        End If
    End Sub

    ''' <summary>
    ''' Returns one result table per calculated element. The list is empty when the menu option is
    ''' unchecked and ForceCalcElements is off.
    ''' </summary>
    Private Function CalcElements(ByVal db As db) As List(Of Hashtable)
        Dim list As New List(Of Hashtable)

        element.SetNodeText(db, True, Me.getTreeShowOptions(False), False)

        For Each cNode As ElectricalOMCommon.Tree.TreeNode In db.Nodes
            If cNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Element Then
                Dim _element As element = CType(cNode, element)

                If Me.ΥπολογισμόςΤελικώνΚυκλωμάτωνToolStripMenuItem.Checked OrElse Me.ForceCalcElements Then
                    list.Add(Me.calcElement(CType(cNode, element)))
                    _recalculate_arc_labels_shown(_element)
                End If

                ' Node text is set again after calcElement so the tree label shows the new
                ' results.
                element.SetNodeText(CType(cNode, element), True, Me.getTreeShowOptions(False), False)
            End If
        Next

        Return list
    End Function
End Class
