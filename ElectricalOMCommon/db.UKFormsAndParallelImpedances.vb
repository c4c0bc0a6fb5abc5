' Extends the db board class with UK-form schedule helpers, voltage-drop and load-correction
' totals, and fault admittances for boards fed from parallel sources.
' CalcParallelImpedancesMainSupply starts from a board's own six fault admittances and adds, for
' every other board in its parallel map, the admittance of that board's source in series with its
' tie path. It calls InitMainDBForCalcs on each of those boards first, so their circuit and earth
' impedances come from their own supply. When asked to, it stores the totals in the Y_parallel
' fields and the per-path pieces in ParallelTiePaths, which TieParallelYAtSourceBoard later reads
' back. The six cases keep one fixed order throughout: max, phase-phase max, single-phase max,
' min, single-phase min, earth.
Imports System.Runtime.Serialization

Partial Public Class db
    Inherits element
    Implements ISerializable

    ''' <summary>
    ''' Board-level voltage-drop limit, returned by MaxVDBoard only when VoltDropSetting is 0.
    ''' </summary>
    Public vold_drop_percentage As Double

    ''' <summary>
    ''' Per-phase values that getParallelLoadDBAllocation reads as DF_L for the board's starting
    ''' phase.
    ''' </summary>
    Public DF_L1 As Double
    Public DF_L2 As Double
    Public DF_L3 As Double

    ''' <summary>
    ''' Single-phase copies of the circuit impedances, set by InitMainDBForCalcs equal to the
    ''' three-phase values; the max and plain values feed the single-phase fault admittances.
    ''' </summary>
    Public Re_circuit_1ph As Double
    Public Xe_circuit_1ph As Double
    Public Re_circuit_1ph_min As Double
    Public Re_circuit_1ph_max As Double
    Public Xe_circuit_1ph_min As Double
    Public Xe_circuit_1ph_max As Double


    ''' <summary>
    ''' Printed as the third line of each "Fs_" entry in getParallelLoadDBAllocation.
    ''' </summary>
    Public SpareLoadPercentage As Double
    ''' <summary>
    ''' Has effect only while AllowMergeWithDownstreamInUKFormsSchedules is also true.
    ''' </summary>
    Public MergeWithDownstream As Boolean

    ''' <summary>
    ''' One entry per other parallel board that has a non-empty tie path, written by
    ''' CalcParallelImpedancesMainSupply and matched by SourceBoard in TieParallelYAtSourceBoard.
    ''' </summary>
    <NonSerialized()>
    Public ParallelTiePaths As List(Of ParallelTiePath)
    ''' <summary>
    ''' Board-to-supply map last used to build the Y_parallel values.
    ''' </summary>
    Public ParallelDBsToCalc As Dictionary(Of db, supply)
    ''' <summary>
    ''' Total admittances per fault case; a zero Y_parallel makes TieParallelYAtSourceBoard return
    ''' Nothing.
    ''' </summary>
    Public Y_parallel As MathNet.Numerics.Complex32
    Public Y_parallel_min As MathNet.Numerics.Complex32
    Public Y_parallel_earth As MathNet.Numerics.Complex32
    Public Y_parallel_1PH As MathNet.Numerics.Complex32
    Public Y_parallel_1PH_min As MathNet.Numerics.Complex32
    Public Y_parallel_phph_max As MathNet.Numerics.Complex32

#Region "UKForms"

    ''' <summary>
    ''' Splits a parallel-fed switchboard's all-sources currents evenly over its parallel switches
    ''' and assigns each share to a phase in rotation, returning display strings keyed for the form.
    ''' </summary>
    Public Function getParallelLoadDBAllocation() As Dictionary(Of String, String)
        Dim db = Me
        ' Returns Nothing unless the board is a type-1 switchboard with more than one parallel
        ' switch, is not busbar, motor starter or rectifier, and its parent is a type-3 db.
        If Not (db.isSwitchboard AndAlso db.type = 1 AndAlso db.ParallelSwitchesCount > 1) OrElse
           db.BusBarTrunkingSection OrElse db.BusBarTrunkingSystem OrElse db.IsMotorStarter OrElse db.IsRectifier OrElse
           db.Parent Is Nothing OrElse Not TypeOf db.Parent Is db OrElse CType(db.Parent, db).type <> 3 Then Return Nothing

        Dim phase_color As Color = db.Color
        Dim sources_count = db.ParallelSwitchesCount
        Dim load As Double
        Dim load_df As Double
        Dim load_all_sources As Double
        Dim L1_load As Double
        Dim L1_load_df As Double
        Dim L1_load_all_sources As Double
        Dim L2_load As Double
        Dim L2_load_df As Double
        Dim L2_load_all_sources As Double
        Dim L3_load As Double
        Dim L3_load_df As Double
        Dim L3_load_all_sources As Double
        Dim txt_W As String = ""
        Dim PF_L As Double
        Dim DF_L As Double
        Dim Harmonics_L As Double
        ' The board colour picks the starting phase: Sienna is L1, Black L2, Gray L3. Any other
        ' colour leaves every load at 0, the loop below adds nothing, and "W" stays empty.
        If phase_color = Color.Sienna Then
            load = db.IB_L1_connected_all_sources / sources_count
            load_df = db.IB_L1_df_all_sources / sources_count
            load_all_sources = db.IB_L1_all_sources / sources_count
            PF_L = db.PF_L1
            DF_L = db.DF_L1
            Harmonics_L = db.Harmonics_L1_calc_per
        ElseIf phase_color = Color.Black Then
            load = db.IB_L2_connected_all_sources / sources_count
            load_df = db.IB_L2_df_all_sources / sources_count
            load_all_sources = db.IB_L2_all_sources / sources_count
            PF_L = db.PF_L2
            DF_L = db.DF_L2
            Harmonics_L = db.Harmonics_L2_calc_per
        ElseIf phase_color = Color.Gray Then
            load = db.IB_L3_connected_all_sources / sources_count
            load_df = db.IB_L3_df_all_sources / sources_count
            load_all_sources = db.IB_L3_all_sources / sources_count
            PF_L = db.PF_L3
            DF_L = db.DF_L3
            Harmonics_L = db.Harmonics_L3_calc_per
        End If
        ' Each switch takes one equal share and advances the phase. Example: Black, 4 switches, 40
        ' A connected → 10 A shares go to L2, L3, L1, L2, giving L2 = 20, L1 = L3 = 10 and W =
        ' "L2L3L1".
        For Each dbswitch In db.ParallelSwitches
            If phase_color = Color.Sienna Then
                L1_load += load
                L1_load_df += load_df
                L1_load_all_sources += load_all_sources
                phase_color = Color.Black
                If Not txt_W.Contains("L1") Then txt_W &= "L1"
            ElseIf phase_color = Color.Black Then
                L2_load += load
                L2_load_df += load_df
                L2_load_all_sources += load_all_sources
                phase_color = Color.Gray
                If Not txt_W.Contains("L2") Then txt_W &= "L2"
            ElseIf phase_color = Color.Gray Then
                L3_load += load
                L3_load_df += load_df
                L3_load_all_sources += load_all_sources
                phase_color = Color.Sienna
                If Not txt_W.Contains("L3") Then txt_W &= "L3"
            End If
        Next

        ' Multi-line values join three rounded numbers with CRLF. The F and Fs entries are the
        ' same for all three phases, all taken from the starting phase's factors.
        Dim d As New Dictionary(Of String, String)()
        d.Add("F_L1", myRound(PF_L, 2) & vbCrLf & myRound(DF_L, 2) & vbCrLf & myRound(Harmonics_L, 2))
        d.Add("F_L2", myRound(PF_L, 2) & vbCrLf & myRound(DF_L, 2) & vbCrLf & myRound(Harmonics_L, 2))
        d.Add("F_L3", myRound(PF_L, 2) & vbCrLf & myRound(DF_L, 2) & vbCrLf & myRound(Harmonics_L, 2))
        d.Add("Fs_L1", myRound(PF_L, 2) & vbCrLf & myRound(DF_L, 2) & vbCrLf & myRound(SpareLoadPercentage, 2))
        d.Add("Fs_L2", myRound(PF_L, 2) & vbCrLf & myRound(DF_L, 2) & vbCrLf & myRound(SpareLoadPercentage, 2))
        d.Add("Fs_L3", myRound(PF_L, 2) & vbCrLf & myRound(DF_L, 2) & vbCrLf & myRound(SpareLoadPercentage, 2))
        d.Add("L_L1", myRound(L1_load, 2) & vbCrLf & myRound(L1_load_df, 2) & vbCrLf & myRound(L1_load_all_sources, 2))
        d.Add("L_L2", myRound(L2_load, 2) & vbCrLf & myRound(L2_load_df, 2) & vbCrLf & myRound(L2_load_all_sources, 2))
        d.Add("L_L3", myRound(L3_load, 2) & vbCrLf & myRound(L3_load_df, 2) & vbCrLf & myRound(L3_load_all_sources, 2))
        d.Add("W", txt_W)
        d.Add("PF", myRound(PF_L, 2))
        d.Add("H", myRound(Harmonics_L, 2))
        d.Add("D", myRound(DF_L, 2))
        ' The L_C, L_D and L_S summaries report the most loaded phase, e.g. 20 in the example
        ' above.
        d.Add("L_C", myRound(Math.Max(L1_load, Math.Max(L2_load, L3_load)), 2))
        d.Add("L_D", myRound(Math.Max(L1_load_df, Math.Max(L2_load_df, L3_load_df)), 2))
        d.Add("L_S", myRound(Math.Max(L1_load_all_sources, Math.Max(L2_load_all_sources, L3_load_all_sources)), 2))

        Return d
    End Function

    ''' <summary>
    ''' True only for a busbar trunking section whose children are all busbar trunking section dbs,
    ''' including one with no children at all; any other board gives False.
    ''' </summary>
    Public Function IsEmptySection() As Boolean
        If BusBarTrunkingSection Then
            For Each nd As element In Nodes
                If Not TypeOf nd Is db OrElse Not CType(nd, db).BusBarTrunkingSection Then
                    Return False
                End If
            Next
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Merging is allowed only for a junction box with exactly one child whose tree node type is
    ''' FC.
    ''' </summary>
    Public Function AllowMergeWithDownstreamInUKFormsSchedules() As Boolean
        Return IsJunctionBox() AndAlso Nodes.Count = 1 AndAlso TypeOf (Nodes(0)) Is element AndAlso Nodes(0).TreeNodeType = EnumTreeNodeType.FC
    End Function

    Public Overrides Function getDescriptionForUKForms() As String
        ' When merged, the schedule shows the single child's description in place of the junction
        ' box.
        If MergeWithDownstream AndAlso AllowMergeWithDownstreamInUKFormsSchedules() Then
            Return CType(Nodes(0), element).getDescriptionForUKForms
        End If
        Return MyBase.getDescriptionForUKForms()
    End Function
    Public Overrides Function getPointsForUKForms() As Integer
        ' When merged, the child's num is reported as the point count.
        If MergeWithDownstream AndAlso AllowMergeWithDownstreamInUKFormsSchedules() Then
            Return CType(Nodes(0), element).num
        End If
        Return MyBase.getPointsForUKForms()
    End Function
    Public Overrides Function getMaxTimeForUKForms() As Double
        ' When merged, the child's t is reported as the max time.
        If MergeWithDownstream AndAlso AllowMergeWithDownstreamInUKFormsSchedules() Then
            Return CType(Nodes(0), element).t
        End If
        Return MyBase.getMaxTimeForUKForms()
    End Function

    Public Overrides Function IsSpaceLoadOnJunctionBoxExcludedFromUKFormsSchedules() As Boolean
        Return False
    End Function

    Public Overrides Function GetEffectiveElementForUKFroms() As element
        Return Me
    End Function

#End Region


    ''' <summary>
    ''' A VoltDropSetting of 0 selects the board's own percentage; any other setting uses
    ''' maxVoldDrop.
    ''' </summary>
    Public Function MaxVDBoard() As Double
        If Me.VoltDropSetting = 0 Then
            Return vold_drop_percentage
        End If
        Return Me.maxVoldDrop
    End Function
    ''' <summary>
    ''' Adds the board's own correction to what downstream boards pass up; the df and sp totals
    ''' below follow the same pattern.
    ''' </summary>
    Public Function TP_LOAD_Correction_Total() As Double
        Return TP_LOAD_Correction + TP_LOAD_Correction_from_downstream
    End Function
    Public Function TP_LOAD_Correction_df_Total() As Double
        Return TP_LOAD_Correction_df + TP_LOAD_Correction_df_from_downstream
    End Function
    Public Function TP_LOAD_Correction_sp_Total() As Double
        Return TP_LOAD_Correction_sp + TP_LOAD_Correction_sp_from_downstream
    End Function

    Public Overrides Property HideKA As Boolean
        Get
            Return _HideKA
        End Get
        Set(value As Boolean)
            ' Only a real change records an undo item, and that item holds the old value so undo
            ' can restore it.
            If value <> _HideKA Then
                _add_undo_item(New Tree.ProperyUndoAction(Me, "HideKA", _HideKA))
                _HideKA = value
                ' Recalculation runs only while the board is attached to a tree and events aren't
                ' suppressed, re-raising CPD and the incomer short-circuit handler as their
                ' options require.
                If (Tag IsNot Nothing AndAlso TreeView IsNot Nothing) And Not _no_events() Then
                    If useCPD Then
                        RaiseCPD()
                    End If
                    If useIncomerSC Then
                        Tag.Source.IncomerSCHandler()
                    End If
                End If
            End If
        End Set
    End Property

#Region "Reports"
    ''' <summary>
    ''' when rendering UKForms Schedule we need to fix the Way of each circuit. Next_way may be masked by JunctionBoxes not shown on UKForm
    ''' at the moment we need to reassign only way numbers so that circuits span the right number of ways
    ''' </summary>
    Public Sub FixDBWaysForUKForms()
        ' Ways accumulate as each child's type divided by the board's type, and each child gets
        ' the ceiling of the running total. With a board of type 3 and children of types 1, 1, 1,
        ' 3: 1/3, 2/3, 1, 2 → ways 1, 1, 1, 2. The 0.1 stops a total that rounding leaves just
        ' above a whole number from being pushed to the next way.
        If Not isSwitchboard AndAlso Not BusBarTrunkingSection AndAlso Not BusBarTrunkingSystem Then
            Dim currway As Double = 0
            For Each el As element In Nodes
                currway += el.type / type
                el.next_way = Math.Ceiling(currway - 0.1)
            Next
        End If
    End Sub

#End Region


    ''' <summary>
    ''' For each of the six cases, removes from the stored total the admittance of every tie path
    ''' starting at board, puts the remainder in series with the first path's tie impedance, then
    ''' adds the admittance of each path's source alone. Returns Nothing if no paths were stored,
    ''' Y_parallel is zero, no path starts at board, or any remainder is zero.
    ''' </summary>
    Public Function TieParallelYAtSourceBoard(board As db) As MathNet.Numerics.Complex32()

        If ParallelTiePaths Is Nothing OrElse Y_parallel.IsZero Then Return Nothing
        Dim paths = (From ptp In ParallelTiePaths Where ptp.SourceBoard Is board).ToList
        If paths.Count = 0 Then Return Nothing

        ' Same order as the PathY, SourceZ and TieZ arrays built in
        ' CalcParallelImpedancesMainSupply.
        Dim allY = {Y_parallel, Y_parallel_phph_max, Y_parallel_1PH, Y_parallel_min, Y_parallel_1PH_min, Y_parallel_earth}
        Dim res(5) As MathNet.Numerics.Complex32

        For i = 0 To 5
            Dim yp = allY(i)
            For Each tiePath In paths
                yp -= tiePath.PathY(i)
            Next

            If yp.IsZero Then Return Nothing

            Dim ypz = 1 / (1 / yp + paths(0).TieZ(i))

            For Each pp In paths
                ypz += 1 / pp.SourceZ(i)
            Next

            res(i) = ypz
        Next

        Return res

    End Function

    ''' <summary>
    ''' Builds the six fault admittances at db. Each starts from the board's own loop, and every
    ''' other parallel board adds 1/(Z_source + Z_tie) in parallel. With assignToDb False, nothing
    ''' is written to db or to the supplies' limited values here, though InitMainDBForCalcs still
    ''' runs on each other board.
    ''' </summary>
    Public Shared Function CalcParallelImpedancesMainSupply(db As db, CurrSupply As supply, parallSources As List(Of supply), OptionCurrLimitingEnabled As Boolean, OptionsCheckBoxSWACPCEffectEnabled As Boolean, FreqXMultiplier As Double,
                                                            Optional assignToDb As Boolean = True, Optional ParallelDBsToCalcGiven As Dictionary(Of db, supply) = Nothing) As List(Of MathNet.Numerics.Complex32)

        Dim ParallelDBsToCalc = ParallelDBsToCalcGiven
        ' Without a given map, the tree supplies the board-to-supply map for the parallel sources.
        If ParallelDBsToCalc Is Nothing Then ParallelDBsToCalc = db.Tag.getParallelDBsToCalc(parallSources)

        ' Corrects R1 back to 20 °C for the max-fault cases, e.g. R1 = 0.1, temperature 70, factor
        ' 0.004 → 0.1 / 1.2 ≈ 0.0833.
        Dim R1_TC_20 = db.R1 / (1 + (db.NORMAL_TEMP_S1 - 20) * db.cable_element_temp_factor)
        Dim R1_1ph_TC_20 = db.R1_1ph / (1 + (db.NORMAL_TEMP_S1 - 20) * db.cable_element_temp_factor)
        Dim Y_fault_max = 1 / New MathNet.Numerics.Complex32(R1_TC_20 + db.Re_circuit_max, (db.X1 + db.Xe_circuit_max) * FreqXMultiplier)
        Dim Y_fault_phph_max = 1 / New MathNet.Numerics.Complex32(db.R1 + db.Re_circuit_phph_max, (db.X1 + db.Xe_circuit_phph_max) * FreqXMultiplier)
        Dim Y_fault_1PH_max = 1 / New MathNet.Numerics.Complex32(R1_1ph_TC_20 + db.Re_circuit_1ph_max, (db.X1_1ph + db.Xe_circuit_1ph_max) * FreqXMultiplier)
        Dim alf = db.LengthFactor
        ' The min cases take the conductor twice (out and back), scale it by LengthFactor, and add
        ' the min source impedance.
        Dim Y_fault_min = 1 / New MathNet.Numerics.Complex32((db.R1 + db.R1) * alf + db.Re_circuit_min, ((db.X1 + db.X1) * alf + db.Xe_circuit_min) * FreqXMultiplier)
        Dim Y_fault_1ph = 1 / New MathNet.Numerics.Complex32((db.R1_1ph + db.R1_1ph) * alf + db.Re_circuit_1ph, ((db.X1_1ph + db.X1_1ph) * alf + db.Xe_circuit_1ph) * FreqXMultiplier)
        Dim Y_fault_earth = 1 / New MathNet.Numerics.Complex32((db.R1 + db.R2) * alf + db.Re_earth_min, ((db.X1 + db.EffectiveX2(OptionsCheckBoxSWACPCEffectEnabled)) * alf + db.Xe_earth) * FreqXMultiplier)

        Dim all_tie_passage_data As New List(Of db.ParallelTiePath)

        ' db itself is skipped because its own loop is already in the starting admittances.
        For Each KeyDB In ParallelDBsToCalc.Keys
            If KeyDB Is db Then Continue For
            Dim KeySupply = ParallelDBsToCalc(KeyDB)
            ' Must run before KeyDB's Re_/Xe_ fields are read below, since it sets them from
            ' KeySupply.
            KeyDB.InitMainDBForCalcs(KeySupply)
            Dim tie_path_boards As List(Of db) = Nothing
            ' A failed lookup is swallowed: the tie impedance then stays zero and no
            ' ParallelTiePath is recorded for this board.
            Try
                tie_path_boards = db.Tag._tie_path_boards(KeyDB)
            Catch ex As Exception
            End Try
            Dim R1_TC_20_sources = 0.0
            Dim R1_1ph_TC_20_sources = 0.0

            Dim _path_r1_TC_20 = 0.0
            Dim _path_x1 = 0.0
            Dim _path_r1_1ph = 0.0
            Dim _path_x1_1ph = 0.0
            Dim _path_r1_phph = 0.0
            Dim _path_x1_phph = 0.0
            Dim _path_r1_1ph_1ph = 0.0
            Dim _path_x1_1ph_1ph = 0.0
            Dim _path_r1_earth_min = 0.0
            Dim _path_x1_earth_min = 0.0

            If tie_path_boards IsNot Nothing Then

                ' Sums the tie-path boards. Max cases use temperature-corrected R1, the
                ' phase-phase sum uses raw R1, and min and earth cases double the conductor and
                ' scale by each board's LengthFactor.
                For Each b In tie_path_boards
                    Dim LengthFactor = b.LengthFactor
                    R1_TC_20_sources += b.R1 / (1 + (b.NORMAL_TEMP_S1 - 20) * b.cable_element_temp_factor)
                    R1_1ph_TC_20_sources += b.R1_1ph / (1 + (b.NORMAL_TEMP_S1 - 20) * b.cable_element_temp_factor)

                    _path_r1_TC_20 += b.R1
                    _path_x1 += b.X1
                    _path_r1_1ph += b.R1_1ph
                    _path_x1_1ph += b.X1_1ph

                    _path_r1_phph += (b.R1 + b.R1) * LengthFactor
                    _path_x1_phph += (b.X1 + b.X1) * LengthFactor

                    _path_r1_1ph_1ph += (b.R1_1ph + b.R1_1ph) * LengthFactor
                    _path_x1_1ph_1ph += (b.X1_1ph + b.X1_1ph) * LengthFactor

                    _path_r1_earth_min += (b.R1 + b.R2) * LengthFactor
                    _path_x1_earth_min += (b.X1 + b.EffectiveX2(OptionsCheckBoxSWACPCEffectEnabled)) * LengthFactor

                Next

            End If


            ' take also into account the fault limiting
            ' for the parallel Board
            If CurrSupply.ParallelSources IsNot Nothing AndAlso CurrSupply.ParallelSources.Contains(KeySupply) Then
                ' A supply that is one of CurrSupply's parallel sources is modelled with db's own
                ' impedances instead of KeyDB's.
                KeyDB = db
            End If
            If assignToDb Then
                ' With current limiting on and the supply using current-limiting EAC protection,
                ' both limited values are recomputed through getLimitedFault, scaled by 1000 going
                ' in and back out, and isFaultLimited records the outcome.
                If OptionCurrLimitingEnabled AndAlso KeySupply.UseEACProtection AndAlso KeySupply.UseCurrentLimitngEACProtection Then
                    Dim result As Boolean = False
                    KeySupply.IpLimitedCalced = Electrical2OMeditionPDFunctions.getLimitedFault(KeySupply, KeySupply, KeySupply, KeySupply.IpLimitedCalced * 1000, True, True, result, False, Nothing, False, False) / 1000
                    KeySupply.IpnLimitedCalced = Electrical2OMeditionPDFunctions.getLimitedFault(KeySupply, KeySupply, KeySupply, KeySupply.IpnLimitedCalced * 1000, True, True, result, False, Nothing, False, False) / 1000
                    KeySupply.isFaultLimited = result
                End If
            End If
            Dim R1_TC_20_ = KeyDB.R1 / (1 + (KeyDB.NORMAL_TEMP_S1 - 20) * KeyDB.cable_element_temp_factor)
            Dim R1_1ph_TC_20_ = KeyDB.R1_1ph / (1 + (KeyDB.NORMAL_TEMP_S1 - 20) * KeyDB.cable_element_temp_factor)
            Dim LengthFactor_ = KeyDB.LengthFactor
            ' KeyDB's source loop for each case, built the same way as db's own loops above.
            Dim Z_source = {
                New MathNet.Numerics.Complex32(R1_TC_20_ + KeyDB.Re_circuit_max, (KeyDB.X1 + KeyDB.Xe_circuit_max) * FreqXMultiplier),
                New MathNet.Numerics.Complex32(KeyDB.R1 + KeyDB.Re_circuit_phph_max, (KeyDB.X1 + KeyDB.Xe_circuit_phph_max) * FreqXMultiplier),
                New MathNet.Numerics.Complex32(R1_1ph_TC_20_ + KeyDB.Re_circuit_1ph_max, (KeyDB.X1_1ph + KeyDB.Xe_circuit_1ph) * FreqXMultiplier),
                New MathNet.Numerics.Complex32((KeyDB.R1 + KeyDB.R1) * LengthFactor_ + KeyDB.Re_circuit_min, ((KeyDB.X1 + KeyDB.X1) * LengthFactor_ + KeyDB.Xe_circuit_min) * FreqXMultiplier),
                New MathNet.Numerics.Complex32((KeyDB.R1_1ph + KeyDB.R1_1ph) * LengthFactor_ + KeyDB.Re_circuit_1ph, ((KeyDB.X1_1ph + KeyDB.X1_1ph) * LengthFactor_ + KeyDB.Xe_circuit_1ph) * FreqXMultiplier),
                New MathNet.Numerics.Complex32((KeyDB.R1 + KeyDB.R2) * LengthFactor_ + KeyDB.Re_earth_min, ((KeyDB.X1 + KeyDB.EffectiveX2(OptionsCheckBoxSWACPCEffectEnabled)) * LengthFactor_ + KeyDB.Xe_earth) * FreqXMultiplier)
            }

            ' Index 0 uses the temperature-corrected sum and index 1 the uncorrected R1 sum; the
            ' reactance is the same for both.
            Dim Z_tie_path = {
                New MathNet.Numerics.Complex32(R1_TC_20_sources, _path_x1 * FreqXMultiplier),
                New MathNet.Numerics.Complex32(_path_r1_TC_20, _path_x1 * FreqXMultiplier),
                New MathNet.Numerics.Complex32(R1_1ph_TC_20_sources, _path_x1_1ph * FreqXMultiplier),
                New MathNet.Numerics.Complex32(_path_r1_phph, _path_x1_phph * FreqXMultiplier),
                New MathNet.Numerics.Complex32(_path_r1_1ph_1ph, _path_x1_1ph_1ph * FreqXMultiplier),
                New MathNet.Numerics.Complex32(_path_r1_earth_min, _path_x1_earth_min * FreqXMultiplier)
            }
            Dim Z_path(5) As MathNet.Numerics.Complex32

            ' Source and tie path in series, turned into an admittance that adds in parallel to
            ' db's totals below.
            For i = 0 To 5
                Z_path(i) = 1 / (Z_source(i) + Z_tie_path(i))
            Next

            Y_fault_max += Z_path(0)
            Y_fault_phph_max += Z_path(1)
            Y_fault_1PH_max += Z_path(2)

            Y_fault_min += Z_path(3)
            Y_fault_1ph += Z_path(4)
            Y_fault_earth += Z_path(5)
            ' The first tie-path board becomes the SourceBoard key that TieParallelYAtSourceBoard
            ' matches on.
            If tie_path_boards IsNot Nothing AndAlso tie_path_boards.Count > 0 Then
                all_tie_passage_data.Add(New db.ParallelTiePath() With {.SourceBoard = tie_path_boards(0), .PathY = Z_path, .SourceZ = Z_source, .TieZ = Z_tie_path})
            End If

        Next

        If assignToDb Then
            db.ParallelDBsToCalc = ParallelDBsToCalc
            db.ParallelTiePaths = all_tie_passage_data
            db.Y_parallel = Y_fault_max
            db.Y_parallel_phph_max = Y_fault_phph_max
            db.Y_parallel_1PH = Y_fault_1PH_max
            db.Y_parallel_min = Y_fault_min
            db.Y_parallel_1PH_min = Y_fault_1ph
            db.Y_parallel_earth = Y_fault_earth
        End If

        ' Returned in the fixed six-case order, whether or not the values were assigned.
        Return New List(Of MathNet.Numerics.Complex32) From {Y_fault_max, Y_fault_phph_max, Y_fault_1PH_max, Y_fault_min, Y_fault_1ph, Y_fault_earth}

    End Function

    ''' <summary>
    ''' Sets this board's circuit, earth and TT impedances from supply n, resetting a few
    ''' per-calculation flags first. Type-1 supplies, and any supply with a nonzero imax1n, go to
    ''' InitMainDBForCalcs_NEW instead.
    ''' </summary>
    Public Sub InitMainDBForCalcs(n As supply)
        Opt = Nothing
        InverterLoad = False
        EffectiveTTForIncomerReport = False
        EffectiveTxIsolated2ndEarthFault = n._ITSystem
        If n.type = 1 OrElse n.imax1n <> 0 Then
            InitMainDBForCalcs_NEW(n)
            Return
        End If
        SupplyConnection = n.SupplyConnection
        n.isFaultLimited = False
        ' The limited fault currents start equal to the supply's given maxima and change only if
        ' meter tails are used.
        n.IpLimited = n.imax1
        n.IpnLimited = n.imax2
        n.IpLimitedCalced = n.imax1
        n.IpnLimitedCalced = n.imax2

        Dim Ra As Double = 0
        Dim Xa As Double = 0
        ' An earthing conductor adds its min resistance and its reactance to the earth path.
        If n.useEarthingConductor Then
            Ra = n.CableSelectionEartingConductor.R_min
            Xa = n.CableSelectionEartingConductor.X
        End If
        Dim Raa As Double = 0
        Dim Raa_max As Double = 0
        Dim Xaa As Double = 0

        If n.VELROTEC_supply_method_index <= 3 AndAlso n.usemeterTails2 Then
            Raa = n.CableSelectionMeterTail.R
            Raa_max = n.CableSelectionMeterTail.R_min
            Xaa = n.CableSelectionMeterTail.X

            ' ir and ie are the ratios of the given fault currents to V/|Z| of the supply loop.
            ' Multiplying by V/|Z with tails| rescales each current by old |Z| over new |Z|, e.g.
            ' 16 with |Z| going from 0.015 to 0.02 → 12.
            Dim ir = 1000 * n.imax1 / (n.VoltsPhase / Math.Sqrt(n.Re_circuit * n.Re_circuit + n.Xe_circuit * n.Xe_circuit))
            Dim ie = 1000 * n.imax2 / (n.VoltsPhase / Math.Sqrt(n.Re_earth * n.Re_earth + n.Xe_earth * n.Xe_earth))

            Dim R_series, X_series As Double
            If n.type = 1 Then
                R_series = n.Re_circuit + Raa * 2
                X_series = n.Xe_circuit + Xaa * 2
            Else
                R_series = n.Re_circuit + Raa
                X_series = n.Xe_circuit + Xaa
            End If

            Dim Ze = Math.Sqrt(R_series * R_series + X_series * X_series)
            n.IpLimited = ir * n.VoltsPhase / (Ze * 1000)


            ' The earth loop counts the tails twice, using their min resistance.
            Dim R_earth_series = n.Re_earth + 2 * Raa_max
            Dim X_earth_series = n.Xe_earth + 2 * Xaa
            Dim Ze_earth = Math.Sqrt(R_earth_series * R_earth_series + X_earth_series * X_earth_series)
            n.IpnLimited = ie * n.VoltsPhase / (Ze_earth * 1000)
        End If




        ' The non-limited values keep this pre-protection result.
        n.IpnNonLimited = n.IpnLimited
        n.IpNonLimited = n.IpLimited

        ' Index 0 puts the source earth resistance in parallel with n.Ra when n.Ra is positive;
        ' index 1 adds n.Ra in series. Any other index leaves Re_earth and Xe_earth unchanged.
        If n.systima_paroxis_index = 0 Then
            If n.Ra > 0 Then
                Re_earth = 1 / (1 / n.Re_earth + 1 / n.Ra) + Raa_max + Ra
            Else
                Re_earth = n.Re_earth + Raa_max + Ra
            End If
            Xe_earth = n.Xe_earth + Xaa + Xa
        ElseIf n.systima_paroxis_index = 1 Then
            Re_earth = n.Re_earth + n.Ra + Ra
            Xe_earth = n.Xe_earth + Xa
        End If

        If n.type = 1 Then
            Re_circuit = n.Re_circuit + Raa
            Xe_circuit = n.Xe_circuit + Xaa
            Re_circuit_min = n.Re_circuit + Raa_max
            Re_circuit_max = n.Re_circuit + Raa
            Xe_circuit_min = n.Xe_circuit + Xaa
            Xe_circuit_max = n.Xe_circuit + Xaa
        Else
            Re_circuit = n.Re_circuit + Raa
            Xe_circuit = n.Xe_circuit + Xaa
            ' The min circuit loop follows whichever loop gives the smaller limited current: phase
            ' when IpLimited < IpnLimited, otherwise earth.
            If n.IpLimited < n.IpnLimited Then
                Re_circuit_min = n.Re_circuit + Raa_max
                Xe_circuit_min = n.Xe_circuit + Xaa
            Else
                Re_circuit_min = n.Re_earth + Raa_max
                Xe_circuit_min = n.Xe_earth + Xaa
            End If
            Re_circuit_max = n.Re_circuit + Raa
            Xe_circuit_max = n.Xe_circuit + Xaa
        End If
        ' The single-phase fields simply copy the three-phase ones for these supplies.
        Re_circuit_1ph = Re_circuit
        Re_circuit_1ph_min = Re_circuit_min
        Re_circuit_1ph_max = Re_circuit_max

        Xe_circuit_1ph = Xe_circuit
        Xe_circuit_1ph_min = Xe_circuit_min
        Xe_circuit_1ph_max = Xe_circuit_max

        ' Phase-phase min and max both take the max circuit values.
        Re_circuit_phph_min = Re_circuit_max
        Re_circuit_phph_max = Re_circuit_max
        Xe_circuit_phph_max = Xe_circuit_max
        Xe_circuit_phph_min = Xe_circuit_phph_max



        ' TT earth values join the supply's Ra with the earthing conductor, with no source
        ' reactance; the earth min and max both equal Re_earth.
        Ra_tt_e = n.Ra + Ra
        Xa_tt_e = 0 + Xa
        Ra_tt_e_min = n.Ra + Ra
        Xa_tt_e_min = 0 + Xa
        Re_earth_min = Re_earth
        Re_earth_max = Re_earth

    End Sub

End Class
