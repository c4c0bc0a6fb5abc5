' Extends the db class with several jobs: seeding its impedances from a supply, working out the
' load divider for sources run in parallel, tallying devices for a bill of quantities, looking up
' the effective fault-current rating through the tree, totalling energy losses, and wrapping the
' incomer device choices in properties. InitMainDBForCalcs_NEW copies the supply's impedances into
' this object's circuit and earth fields, adjusted by meter tail and earthing conductor values, so
' it has to run before anything reads those fields. getInnEffective climbs through
' ParentForSchedules, either recursing into parent db objects or stopping at a supply, and relies
' on CheckCPDSameasIncomer and _3mRule to decide whether to climb at all. getBoQDevices builds its
' text from the dictionary that getListForBOQ fills recursively. The property setters share one
' pattern: record an undo entry with the old value, store the new value, then notify a handler on
' Tag.Source unless events are suppressed.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.DeviceIn
Imports ElectricalOMCommon.Electrical2OMeditionFunctions

Namespace Global.ElectricalOMCommon
Partial Public Class db
    Inherits element
    ''' <summary>
    ''' Fills this object's circuit and earth impedance fields from the passed supply, adding meter
    ''' tail and earthing conductor values where they are enabled, and writes the tail-limited
    ''' currents back onto the supply. The min fields use the tail's R_min and the max fields its R,
    ''' so later fault calculations can bracket their results between the two.
    ''' </summary>
    Public Sub InitMainDBForCalcs_NEW(n As ElectricalOMCommon.supply)

        Me.SupplyConnection = n.SupplyConnection
        ' Reset on every run so that a flag left by an earlier calculation does not survive;
        ' nothing in this method sets it back to True.
        n.isFaultLimited = False

        ' The limited currents start at the unmodified source values and stay that way unless the
        ' meter tail branch below rescales them.
        n.IpLimited = n.imax1
        n.IpnLimited = n.imax1n

        'now check if there is a limit by meter tails
        n.IpLimitedCalced = n.imax1
        ' The Calced pair always keeps the source values, untouched by the meter tail adjustment
        ' further down.
        n.IpnLimitedCalced = n.imax1n
        Dim R_earth_Conductor_R As Double = 0
        Dim R_earth_Conductor_X As Double = 0
        ' With useEarthingConductor off, both earthing conductor terms stay zero, so every sum
        ' below that adds them is unchanged.
        If n.useEarthingConductor Then
            R_earth_Conductor_R = n.CableSelectionEartingConductor.R_min
            R_earth_Conductor_X = n.CableSelectionEartingConductor.X
        End If
        ' The tail values stay zero unless the method index is 3 or below and usemeterTails2 is
        ' set; otherwise every later addition of a R_meterConductor term has no effect.
        Dim R_meterConductor_R As Double = 0
        Dim R_meterConductor_R_min As Double = 0
        Dim R_meterConductor_X As Double = 0
        If n.VELROTEC_supply_method_index <= 3 Then
            If n.usemeterTails2 Then
                R_meterConductor_R = n.CableSelectionMeterTail.R
                R_meterConductor_R_min = n.CableSelectionMeterTail.R_min
                R_meterConductor_X = n.CableSelectionMeterTail.X
                Dim Ipf As Double = 1000 * n.imax1 / (n.VoltsPhase / Math.Sqrt(n.Re_circuit * n.Re_circuit + n.Xe_circuit * n.Xe_circuit)) 'calculated based on trafo
                Dim Ipe As Double = 1000 * n.imax2 / (n.VoltsPhase / Math.Sqrt(n.Re_earth * n.Re_earth + n.Xe_earth * n.Xe_earth)) 'calculated based on trafo
                Dim Ipnf As Double = 1000 * n.imax1n / (n.VoltsPhase / Math.Sqrt(n.Rpn_circuit * n.Rpn_circuit + n.Xpn_circuit * n.Xpn_circuit)) 'calculated based on trafo
                Dim ReplusRconductor_F As Double
                Dim XeplusXconductor_F As Double
                ' Type 1 counts the tail impedance twice in the phase loop and other types count
                ' it once, so a type 1 supply gets the larger reduction for the same tail.
                If n.type = 1 Then
                    ReplusRconductor_F = n.Re_circuit + 2 * R_meterConductor_R
                    XeplusXconductor_F = n.Xe_circuit + 2 * R_meterConductor_X
                Else
                    ReplusRconductor_F = n.Re_circuit + R_meterConductor_R
                    XeplusXconductor_F = n.Xe_circuit + R_meterConductor_X
                End If
                Dim doub As Double = Math.Sqrt(ReplusRconductor_F * ReplusRconductor_F + XeplusXconductor_F * XeplusXconductor_F)
                n.IpLimited = Ipf * n.VoltsPhase / (doub * 1000)
                ' The phase-neutral loop always doubles the tail, whatever the type, and uses
                ' R_min rather than R, so IpnLimited scales by |Zpn| over |Zpn plus twice the tail
                ' (R_min, X)|.
                Dim RplusRconductor_Fneu As Double
                RplusRconductor_Fneu = n.Rpn_circuit + 2 * R_meterConductor_R_min
                Dim XplusXconductor_Fneu As Double
                XplusXconductor_Fneu = (n.Xpn_circuit + 2 * R_meterConductor_X)
                Dim doub_n As Double = Math.Sqrt(RplusRconductor_Fneu * RplusRconductor_Fneu + XplusXconductor_Fneu * XplusXconductor_Fneu)
                n.IpnLimited = Ipnf * n.VoltsPhase / (doub_n * 1000)
            End If
        End If

        ' The NonLimited copies are taken after the tail adjustment, so at this point they equal
        ' the limited values.
        n.IpnNonLimited = n.IpnLimited
        n.IpNonLimited = n.IpLimited
        'include also earth conductor

        If n.systima_paroxis_index = 0 Then
            ' For index 0 with an earth rod (Ra above zero), the supply's Re_earth and Ra are
            ' combined in parallel before the tail R_min and the earthing conductor are added in
            ' series. For example, Re_earth 1 and Ra 1 give 0.5 before the series terms.
            If n.Ra > 0 Then  'check that there is an earth rod
                'Ra cannot be less that R_min!!!!!!!!!
                Re_earth = 1 / ((1 / n.Re_earth) + (1 / n.Ra)) + R_meterConductor_R_min + R_earth_Conductor_R
            Else
                ' Without a rod, the earth path is a plain series sum of the supply earth, tail
                ' R_min and earthing conductor.
                Re_earth = (n.Re_earth + R_meterConductor_R_min + R_earth_Conductor_R)
            End If
            Xe_earth = n.Xe_earth + R_meterConductor_X + R_earth_Conductor_X
        ElseIf n.systima_paroxis_index = 1 Then
            ' For index 1 the earth path is only Ra plus the earthing conductor, with X from the
            ' conductor alone. Any other index leaves Re_earth and Xe_earth as they already were.
            Re_earth = n.Ra + R_earth_Conductor_R
            Xe_earth = R_earth_Conductor_X
        End If

        ' For type 1, the nominal and max R come from Re_circuit plus the tail R, and the min R
        ' uses the tail's R_min. X has no min/max spread because the tail has a single X.
        If n.type = 1 Then
            ''setting the values for full phase to phase faults
            Re_circuit = (n.Re_circuit + R_meterConductor_R)
            Xe_circuit = (n.Xe_circuit + R_meterConductor_X)
            Re_circuit_min = (n.Re_circuit + R_meterConductor_R_min)
            Re_circuit_max = (n.Re_circuit + R_meterConductor_R)

            Xe_circuit_min = (n.Xe_circuit + R_meterConductor_X)
            Xe_circuit_max = (n.Xe_circuit + R_meterConductor_X)

            Re_circuit_1ph = Re_circuit
            Re_circuit_1ph_min = Re_circuit_min
            Re_circuit_1ph_max = Re_circuit_max

            Xe_circuit_1ph = Xe_circuit
            Xe_circuit_1ph_min = Xe_circuit_min
            Xe_circuit_1ph_max = Xe_circuit_max

            ' For split phase, the _1ph set is rebuilt from the phase-neutral pair instead of
            ' copying the phase loop values assigned just above.
            If n.IsSplitPhase Then
                Re_circuit_1ph = (n.Rpn_circuit + R_meterConductor_R)
                Re_circuit_1ph_min = (n.Rpn_circuit + R_meterConductor_R_min)
                Re_circuit_1ph_max = (n.Rpn_circuit + R_meterConductor_R)
                Xe_circuit_1ph = (n.Xpn_circuit + R_meterConductor_X)
                Xe_circuit_1ph_min = (n.Xpn_circuit + R_meterConductor_X)
                Xe_circuit_1ph_max = (n.Xpn_circuit + R_meterConductor_X)
            End If
        Else
            '' on 1ph system
            Re_circuit = (n.Re_circuit + R_meterConductor_R)
            ' For other types, the min set follows whichever limited current is smaller. If
            ' IpLimited is below IpnLimited, the phase pair is used; otherwise the phase-neutral
            ' pair is. For example, IpLimited 5 against IpnLimited 8 picks Re_circuit and
            ' Xe_circuit.
            Xe_circuit = (n.Xe_circuit + R_meterConductor_X)

            '' CHANGED 02-05-2020
            ' Due to a change on how counter limited current is treated on supply class
            ' !!! still issue on udated function n.getTerminalOfLimitation() Due to dividers
            If n.IpLimited < n.IpnLimited Then
                ' IpLimited is Ip (only phase)
                Re_circuit_min = (n.Re_circuit + R_meterConductor_R_min)
                Xe_circuit_min = (n.Xe_circuit + R_meterConductor_X)
            Else
                ' IpLimited is Ipn (neutral)
                Re_circuit_min = (n.Rpn_circuit + R_meterConductor_R_min)
                Xe_circuit_min = (n.Xpn_circuit + R_meterConductor_X)
            End If
            '' CHANGED 02-05-2020
            Re_circuit_max = (n.Re_circuit + R_meterConductor_R)
            ' The max set always comes from the phase loop, whichever pair the min set was taken
            ' from.
            Xe_circuit_max = (n.Xe_circuit + R_meterConductor_X)

            ' On these types the _1ph set always uses the phase-neutral pair plus the tail.
            Re_circuit_1ph = (n.Rpn_circuit + R_meterConductor_R)
            Re_circuit_1ph_min = (n.Rpn_circuit + R_meterConductor_R_min)
            Re_circuit_1ph_max = (n.Rpn_circuit + R_meterConductor_R)

            Xe_circuit_1ph = (n.Xpn_circuit + R_meterConductor_X)
            Xe_circuit_1ph_min = (n.Xpn_circuit + R_meterConductor_X)
            Xe_circuit_1ph_max = (n.Xpn_circuit + R_meterConductor_X)
        End If

        'set values for phase-to-phase
        Re_circuit_phph_min = 2 * Re_circuit_max
        ' The phase-to-phase values double the max loop impedance, and both R bounds come from
        ' Re_circuit_max. So a Re_circuit_max of 0.3 gives 0.6 for min and max alike, and the X
        ' min is then made equal to the doubled X max.
        Re_circuit_phph_max = 2 * Re_circuit_max
        Xe_circuit_phph_max = 2 * Xe_circuit_max
        ' 2022-12-19 bug solved - wrong circuit min for Ze 1ph phase-phase
        Xe_circuit_phph_min = Xe_circuit_phph_max

        ' For split phase, the phase-to-phase set takes the single-loop min and max without
        ' doubling, overriding the doubled values just assigned.
        If n.IsSplitPhase Then
            Re_circuit_phph_min = Re_circuit_min
            Re_circuit_phph_max = Re_circuit_max
            Xe_circuit_phph_max = Xe_circuit_max
            Xe_circuit_phph_min = Xe_circuit_min
        End If

        '' shouldnt the min Ze be based on the whole min circuit?
        Ra_tt_e = n.Ra + R_earth_Conductor_R
        ' The TT earth values are the rod resistance plus the earthing conductor R, with X from
        ' the conductor alone; the _min pair is computed the same way and so is identical.
        Xa_tt_e = 0 + R_earth_Conductor_X

        Ra_tt_e_min = n.Ra + R_earth_Conductor_R
        Xa_tt_e_min = 0 + R_earth_Conductor_X

        'convert to later to tt

        Re_earth_min = Re_earth
        ' Both bounds take the single Re_earth worked out above, so the earth path carries no
        ' min/max spread.
        Re_earth_max = Re_earth

    End Sub

    ''' <summary>
    ''' Returns 1 unless the supply parent has several running sources. With identical sources the
    ''' divider is their count. With non-identical sources it is the total kVA of the running
    ''' non-identical sources divided by the parent's own getkVAForParallelLoads.
    ''' </summary>
    Public Function getIBDeviderForNonIdenticalParallelSources() As Double
        Dim IBDevider As Double = 1
        ' _ParentForParalleled is checked first, and the schedules parent is used only when that
        ' is not a supply; if neither is a supply, the divider stays 1.
        If TypeOf Me._ParentForParalleled Is supply Then
            Dim sup As supply = CType(Me._ParentForParalleled, supply)

            'get parent supply
            'get ib devider
            If sup.RunningParallelNonIndenticalSourcesCount > 1 Then
                ' The kVA ratio needs ParallelDBsToCalc to be non-empty; without it the divider
                ' stays 1, even with several non-identical sources running.
                If Me.ParallelDBsToCalc IsNot Nothing AndAlso Me.ParallelDBsToCalc.Count > 0 Then
                    Dim this_running_source_kVA_TOTAL As Double = 0
                    For Each sup_paral As supply In sup._RunningParallelSourcesNonIdentical
                        this_running_source_kVA_TOTAL += sup_paral.getkVAForParallelLoads()
                    Next

                    ' Example: running non-identical sources totalling 750 kVA against 250 kVA
                    ' reported by the parent give a divider of 3.
                    IBDevider = this_running_source_kVA_TOTAL / sup.getkVAForParallelLoads
                End If
            Else
                If sup.RunningParallelSourcesCount > 1 Then
                    ' Example: two identical running sources give a divider of 2.
                    IBDevider = sup.RunningParallelSourcesCount
                End If
            End If
        ElseIf TypeOf Me.ParentForSchedules() Is supply Then
            ' Same rules as the branch above, applied to the schedules parent.
            Dim sup As supply = CType(Me.ParentForSchedules(), supply)
            'get parent supply
            'get ib devider
            If sup.RunningParallelNonIndenticalSourcesCount > 1 Then
                If Me.ParallelDBsToCalc IsNot Nothing AndAlso Me.ParallelDBsToCalc.Count > 0 Then
                    Dim this_running_source_kVA_TOTAL As Double = 0
                    For Each sup_paral As supply In sup._RunningParallelSourcesNonIdentical
                        this_running_source_kVA_TOTAL += sup_paral.getkVAForParallelLoads()
                    Next

                    IBDevider = this_running_source_kVA_TOTAL / sup.getkVAForParallelLoads
                End If
            Else
                If sup.RunningParallelSourcesCount > 1 Then
                    IBDevider = sup.RunningParallelSourcesCount
                End If
            End If

        End If
        Return IBDevider
    End Function
    ''' <summary>
    ''' Adds incomer settings to the text only when the incomer SC device has settings or the
    ''' incomer RCD is adjustable; in every other case the base class text is returned unchanged.
    ''' </summary>
    Public Overrides Function getDeviceSettingsString(Optional oneline As Boolean = False, Optional withlabel As Boolean = True) As String
        'V2.2
        Dim showIncomerSettings As Boolean = useIncomerSC AndAlso DeviceInIncomerSC.HasSettings AndAlso DeviceSettingsIncomer IsNot Nothing
        If showIncomerSettings OrElse (useIncomerEarth AndAlso DeviceInIncomerRCD.RCD_Adjustable) Then
            Dim tmpstr As String = ""
            If showIncomerSettings Then
                tmpstr = CStr(DeviceIn.getSettingsString(DeviceSettingsIncomer, oneline, withlabel, True, True))
            End If
            If useIncomerEarth AndAlso DeviceInIncomerRCD.RCD_Adjustable Then
                ' The EF part gets a " | " separator only when incomer SC text already precedes
                ' it, so the string never starts with a separator.
                Dim tmpstr2 As String = "EF "
                'add new line at begining only is the sc incomer is displayed....
                If showIncomerSettings Then
                    tmpstr2 = " | EF "
                End If

                tmpstr = tmpstr + tmpstr2 + getIncomerRCDAdjustableSettingsString(True, True)
            End If

            If useCPD AndAlso DeviceInSC.HasSettings AndAlso DeviceSettings IsNot Nothing Then
                ' When this db's own OCPD also has settings, the result becomes "OCPD: <own
                ' settings> | Incomer: <incomer text>", with the incomer text built above.
                tmpstr = "OCPD: " & MyBase.getDeviceSettingsString(oneline, withlabel) & " | Incomer: " + tmpstr

            End If
            Return tmpstr
        End If

        Return MyBase.getDeviceSettingsString(oneline, withlabel)
    End Function
    ''' <summary>
    ''' True only when the incomer device family has ARMS, incomer settings exist, and at least one
    ''' setting container has ARMS_Enabled; the first match returns at once.
    ''' </summary>
    Function ARMSEnabledIncomer() As Boolean
        If DeviceInIncomerSC.DeviceFamelyParent.HasARMS Then
            If DeviceSettingsIncomer IsNot Nothing AndAlso DeviceInIncomerSC.HasSettings Then
                For Each setting As DeviceSettingContainer In DeviceSettingsIncomer
                    If setting.ARMS_Enabled Then
                        Return True
                    End If
                Next
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' Adds the protection descriptions of db's direct children to list, keyed by description,
    ''' adding onto any counts already there. Spares and empty descriptions are skipped. A child db
    ''' with HideConductor also adds its incomer description. Only split child dbs are descended
    ''' into, so their children count under the same keys.
    ''' </summary>
    Public Sub getListForBOQ(db As db, ByRef list As Dictionary(Of String, Integer))
        For Each el As element In db.Nodes
            'exclude spares
            If TypeOf el Is spare Then
                Continue For
            End If
            Dim el_desc As String = el.getProtectionDescriptionAllForBOQ()
            If el_desc.Length > 0 Then
                If Not list.ContainsKey(el_desc) Then
                    list.Add(el_desc, 0)
                End If
                ' Example: two children with the same description leave that key at 2.
                list(el_desc) += 1

            End If

            If TypeOf el Is db Then
                If CType(el, db).HideConductor Then
                    Dim el_incomer_desc As String = CType(el, db).getIncomerProtectionDescriptionAllForBOQ()
                    If el_incomer_desc.Length > 0 Then
                        If Not list.ContainsKey(el_incomer_desc) Then
                            list.Add(el_incomer_desc, 0)
                        End If
                        list(el_incomer_desc) += 1

                    End If
                End If
                If CType(el, db).isSplitDB Then
                    ' The recursion passes the same dictionary, so a split db's devices merge into
                    ' the parent's tally instead of being listed on their own.
                    getListForBOQ(CType(el, db), list)
                End If
            End If

        Next


    End Sub
    ''' <summary>
    ''' Lists each tallied description as "&lt;count&gt;x &lt;description&gt;", such as "2x
    ''' &lt;desc&gt;", joined by " | " when singleLine is set and by new lines otherwise; returns an
    ''' empty string when nothing was counted.
    ''' </summary>
    Public Function getBoQDevices(Optional singleLine As Boolean = False) As String
        Dim devices_list As New Dictionary(Of String, Integer)
        getListForBOQ(Me, devices_list)
        Dim out_str As String = ""
        For Each key As String In devices_list.Keys
            ' The separator goes in only between entries, never before the first one.
            If out_str.Length > 0 Then
                If singleLine Then
                    out_str = out_str + " | "
                Else
                    out_str = out_str + vbNewLine
                End If
            End If
            out_str = out_str & devices_list(key) & "x " & key
        Next
        Return out_str
    End Function
    'V2.1.774 clean up from warnings
    Public Overrides Function NoNeutal() As Boolean
        ' A split phase db that is not a transformer always reports a neutral, and because this is
        ' checked first, IsPhPh cannot override it. Otherwise a phase-to-phase db, or type 3 with
        ' PhaseType 1, reports none.
        If (IsSplitPhase() AndAlso Not IsTransformer) Then
            Return False
        ElseIf (IsPhPh() OrElse (type = 3 AndAlso PhaseType = 1)) Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Phase-to-phase counts as delta whatever SupplyConnection holds.
    ''' </summary>
    Public Overrides Function IsDeltaConnection() As Boolean
        'special case for Uk (phase-to-phase)
        If (IsPhPh() OrElse SupplyConnection = supply.EnumSupplyConnection.Delta) Then
            Return True
        Else
            Return False
        End If
    End Function
    'V2.1.61
    Public Function HasDownstreamSections() As Boolean
        'V2.1.61
        For Each el As Tree.TreeNode In Nodes
            ' Only direct children are inspected; the first child db flagged BusBarTrunkingSection
            ' returns True.
            If TypeOf el Is db AndAlso CType(el, db).BusBarTrunkingSection Then
                Return True
            End If
        Next

        Return False
    End Function
    ''' <summary>
    ''' Scales the rated current worked out from _TransformerKVA by _TransformerInrush, then rounds
    ''' to two places with Math.Round.
    ''' </summary>
    Public Function getInrushTxCurrent() As Double
        Dim V As Double = VoltsPhase
        ' For type 3, VoltsPhase is first passed through get3PhVoltsFrom1Ph with SupplyConnection,
        ' and the result is used in the three-phase formula below.
        If type = 3 Then
            V = get3PhVoltsFrom1Ph(V, SupplyConnection)
        End If
        Dim In_single_phase
        If type = 1 Then
            ' Example: 10 kVA at 230 V gives 1000 * 10 / 230, about 43.48, before myRound. For
            ' three phase, 100 kVA at 400 V gives about 144.34 before myRound.
            In_single_phase = myRound(1000 * _TransformerKVA / (V), 1)
        Else
            In_single_phase = myRound(1000 * _TransformerKVA / (V * Math.Sqrt(3)), 1)
        End If

        Return Math.Round(_TransformerInrush * In_single_phase, 2)
    End Function
    ''' <summary>
    ''' True only for a switchboard that is neither a busbar trunking system nor a section, has more
    ''' than two ParallelSwitches, has a schedules parent db that is not a switchboard, and whose
    ''' connected supply colours under the first listed db include Sienna, Black and Gray. Every
    ''' other path returns False.
    ''' </summary>
    Public Function Is1PhActingAs3ph() As Boolean
        With Me
            If Not .isSwitchboard OrElse .BusBarTrunkingSystem OrElse .BusBarTrunkingSection Then
                Return False
            End If
            'we need at least 3 phases to check about 3ph
            If .ParallelSwitches.Count <= 2 Then
                Return False
            End If

            'we need to find parent db to see if tis is 3ph
            If .ParentForSchedules() Is Nothing Then
                Return False
            End If
            If TypeOf .ParentForSchedules() Is db Then
                If CType(.ParentForSchedules(), db).isSwitchboard Then
                    Return False
                End If
            Else
                Return False
            End If

            ' Each entry holds a db at index 0 and a colour at index 1; only entries whose db is
            ' the same object as the first entry's are kept.
            Dim colors As List(Of ArrayList) = .Tag.getConnectedSuppliesColors()
            If colors Is Nothing OrElse colors.Count <= 2 Then
                Return False
            Else
                Dim phase_colors As New List(Of Color)
                Dim db_parent As db = colors(0)(0)
                For Each item As ArrayList In colors
                    If db_parent Is item(0) Then
                        phase_colors.Add(item(1))
                    End If
                Next
                If phase_colors.Count <= 2 Then
                    Return False
                Else
                    Dim has_l1 As Boolean = False
                    Dim has_l2 As Boolean = False
                    Dim has_l3 As Boolean = False
                    ' Example: the colours Sienna, Black and Black pass the count test but fail
                    ' here because Gray is missing.
                    For Each col As Color In phase_colors
                        has_l1 = has_l1 OrElse col = Color.Sienna
                        has_l2 = has_l2 OrElse col = Color.Black
                        has_l3 = has_l3 OrElse col = Color.Gray
                    Next
                    If Not has_l1 OrElse Not has_l2 OrElse Not has_l3 Then
                        Return False
                    End If
                End If
            End If


        End With
        Return True
    End Function

    ''' <summary>
    ''' Examples: type 1 with VoltsPhase 230 gives "230V"; PhaseType 1 gives only the three-phase
    ''' figure, such as "400V"; otherwise both are shown, as in "400/230V".
    ''' </summary>
    Public Overrides Function getVoltsString() As String
        If type = 1 Then
            Return CStr(VoltsPhase) & "V"
        ElseIf PhaseType = 1 Then
            Return CStr(VoltsThreePhase) & "V"
        Else
            Return CStr(VoltsThreePhase) & "/" & CStr(VoltsPhase) & "V"
        End If

    End Function
    'V2.1.609 debug STUDY AREA
    Public Sub rvt_fix_section_desctiption_from_parent(p As db)
        'STUDY AREA
        'OK the prob was with the bus section duplicated names when child parent had the same name so when importing new sections had wrong names
        'for instance section 1\section 1\1\1 when had to be section 2\section1\1\1\ a new class will be introduced to handle the connection between newly imported sections and the clear out action on split bars
        'for now just renumber the ock sections after the first duplicate one so no future duplucate wil be impported with the same name
        If p.BusBarTrunkingSection AndAlso p.DescriptionNoPrefix.StartsWith("Section") AndAlso p.DescriptionNoPrefix.Split().Length = 2 Then
            ' Only a parent busbar section whose description is two whitespace-separated words
            ' starting with "Section" qualifies. Its trailing number plus one becomes this db's
            ' description, so a parent "Section 3" makes this "Section 4". A second word that is
            ' not numeric leaves _Description unchanged.
            Dim last_ord As String = p.DescriptionNoPrefix.Split()(1)
            If last_ord.Length > 0 AndAlso IsNumeric(last_ord) Then
                _Description = "Section " & (CInt(last_ord) + 1).ToString
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns a fault-rating current scaled by a voltage step and sets VoltStep, and sometimes
    ''' eff_elem, by reference. It may stop at this db, climb to the schedules parent, or take a
    ''' value from a supply's main db or its protection. Example: FromInn 100 with a step of 0.5
    ''' returns 50.
    ''' </summary>
    Public Overrides Function getInnEffective(FromInn As Double, FromEl As element, ByRef VoltStep As Double, Optional ByRef eff_elem As element = Nothing) As Double
        'VirtualSCs Live 2.1.609
        'use aggregated incomer only is not using cpd and using incomer sc
        If Not useCPD AndAlso useIncomerSC AndAlso (OverloadAtEndPoint OrElse ActiveUpstreamDeviceTreeNode Is Nothing) Then
            ' With no CPD but an incomer SC that is the overload end point, or that has no active
            ' upstream device, IncomerInn is scaled by the step from FromEl to this db, and
            ' FromInn is ignored.
            VoltStep = FromEl.getVoltStep(Me)
            Return Math.Round(IncomerInn * VoltStep, 2)
        End If

        'for inverters exceptionally the Ik Cptr is the Inn of the protective device
        If Not useCPD AndAlso Not CheckCPDSameasIncomer() Then
            'take first hop upstream and find if its parent node has an active cpd
            Dim parent_node_for_schedules As ElectricalOMCommon.Tree.TreeNode = ParentForSchedules()
            ' When there is no CPD and CheckCPDSameasIncomer is False, the lookup climbs one level
            ' to the schedules parent; with no parent it drops to the final block.
            If parent_node_for_schedules IsNot Nothing Then
                If parent_node_for_schedules.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                    ' Inverter loads: a rectifier-inverter parent jumps to next_code, a parent
                    ' with an incomer SC returns FromInn unscaled, and any other parent db is
                    ' asked recursively with the same arguments.
                    If InverterLoad Then
                        If CType(parent_node_for_schedules, db).IsRectifierInverter Then
                            GoTo next_code
                        ElseIf CType(parent_node_for_schedules, db).useIncomerSC Then
                            Return FromInn
                        Else
                            Return CType(parent_node_for_schedules, db).getInnEffective(FromInn, FromEl, VoltStep, eff_elem)
                        End If
                    Else
                        'normal bus trunking cases should become inlet
                        If CType(parent_node_for_schedules, db).useCPD OrElse CType(parent_node_for_schedules, db).useIncomerSC Then
                            ' A parent with its own CPD or incomer SC ends the climb, and FromInn
                            ' is scaled by the step from FromEl to that parent; otherwise the
                            ' recursion carries on upward.
                            VoltStep = FromEl.getVoltStep(CType(parent_node_for_schedules, db))
                            Return Math.Round(FromInn * VoltStep, 2)
                        Else
                            Return CType(parent_node_for_schedules, db).getInnEffective(FromInn, FromEl, VoltStep, eff_elem)
                        End If
                    End If

                ElseIf parent_node_for_schedules.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.SU Then
                    ' At a supply, the supply's main db is examined only when the supply or that
                    ' db relies on overload at the incomer or end point.
                    Dim sup As supply = CType(parent_node_for_schedules, supply)
                    Dim own_db As db = sup.MainDb
                    If own_db IsNot Nothing Then
                        'here i have to also check if this db is overload relying on parent supply and reutnr the incomer sc 
                        If sup.OverloadByMainIncomerEffective OrElse own_db.OverloadAtEndPoint Then
                            If own_db.useCPD OrElse own_db.useIncomerSC Then
                                'V2.1.214
                                'V2.1.62
                                ' V2.1.883 shifted from the line directly above
                                If own_db.Nodes.Count = 1 AndAlso CType(own_db.Nodes(0), element).VoltsPhase = own_db.VoltsPhase AndAlso own_db.DC = CType(own_db.Nodes(0), element).DC Then
                                    ' With exactly one child at the same VoltsPhase and DC, that
                                    ' child sets FromInn. A db child without CPD but with an
                                    ' incomer SC gives its incomer rating; any other child gives
                                    ' its own getInnEffective. A result of zero or below falls
                                    ' through. The return multiplies by the VoltStep argument as
                                    ' it currently stands.
                                    Dim db_child As element = own_db.Nodes(0)
                                    'V2.1.609 FIX if overload remote pick first element WITHOUT CHECKING IF IT OVERLOAD
                                    If db_child.useCPD = False AndAlso db_child.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB AndAlso CType(db_child, db).useIncomerSC Then
                                        own_db.VoltageStepForFaultLevel = own_db.getVoltStep(db_child)
                                        Dim tempInn As Double = Math.Round(CType(db_child, db).IncomerDeviceRating() * own_db.VoltageStepForFaultLevel, 2)
                                        If tempInn > 0 Then
                                            FromInn = tempInn
                                            Return Math.Round(FromInn * VoltStep, 2)
                                        End If
                                    Else
                                        Dim out_inn As Double = db_child.getInnEffective(db_child.Inn, own_db, own_db.VoltageStepForFaultLevel, eff_elem)
                                        If out_inn > 0 Then
                                            FromInn = out_inn
                                            Return Math.Round(FromInn * VoltStep, 2)
                                        End If
                                    End If
                                End If
                            Else
                                ' A main db with neither a CPD nor an incomer SC takes
                                ' OverloadRunToDevices. When that finds devices, its first device
                                ' becomes eff_elem, and its Inn and VoltStep are used and stored
                                ' on own_db.
                                Dim o_r As db.OverloadRun = own_db.OverloadRunToDevices()
                                If o_r.HasDevices Then
                                    own_db.VoltageStepForFaultLevel = o_r.VoltStep
                                    VoltStep = o_r.VoltStep
                                    eff_elem = CType(o_r.Devices(0), element)
                                    FromInn = o_r.Inn
                                    Return Math.Round(FromInn * VoltStep, 2)
                                End If
                                'V2.1.81  
                            End If
                        End If
                    End If
                    '2020-12-10 handles for dbs in another drawing
                    If sup.UseEACProtection Then
                        ' Reached when the overload checks produced nothing. EAC protection scales
                        ' FromInn by the step to the supply. HV protection replaces FromInn with
                        ' the HV device Ir times GetHVtoLVVoltageMultipier before scaling.
                        ' Otherwise control falls to the final block.
                        VoltStep = FromEl.getVoltStep(sup)
                        Return Math.Round(FromInn * VoltStep, 2)
                    ElseIf sup.UseHVProtection Then
                        FromInn = sup.HVProtectionDeviceIn.getIr(sup.HVdeviceSettings, False, False) * sup.GetHVtoLVVoltageMultipier
                        'HV is linked to one element so 
                        VoltStep = FromEl.getVoltStep(sup)
                        Return Math.Round(FromInn * VoltStep, 2)
                    End If
                End If
            End If



        End If
next_code:

        ' Inverter loads return an unscaled value and leave VoltStep and eff_elem as they were:
        ' FromInn with a CPD, IncomerInn with an incomer SC, and Ib otherwise.
        If InverterLoad Then
            If useCPD Then
                Return FromInn
            ElseIf useIncomerSC Then
                Return IncomerInn
            Else
                Return Ib
            End If
        End If

        ' Default: this db becomes the effective element, and FromInn is scaled by the step from
        ' FromEl to it.
        VoltStep = FromEl.getVoltStep(Me)
        eff_elem = Me
        Return Math.Round(FromInn * VoltStep, 2)
    End Function
    'VirtualSCLive 2.1.609
    Public Function CheckCPDSameasIncomer() As Boolean
        ' True means the incomer stands in for a missing CPD, which makes getInnEffective skip the
        ' climb to the parent; a db with its own CPD is always False.
        If useCPD Then
            Return False
        End If

        If useIncomerSC Then   '	 Amend the Inn used for the downstream the Df  #8
            ' With an incomer SC, any one of these qualifies: a supply parent with
            ' OverloadByMainIncomerEffective, HideConductor, an inverter load that is not a
            ' rectifier-inverter, or a fault end point with length of 3 or less.
            If (TypeOf Parent Is supply AndAlso CType(Parent, supply).OverloadByMainIncomerEffective) OrElse
                HideConductor OrElse (InverterLoad AndAlso Not IsRectifierInverter) OrElse (FaultEndPoint AndAlso length <= 3) Then      'Inverter load
                Return True
            End If
        End If

        'HV On the LV level the cb size at a distance of <3m from the transformer is not scaled, i.e. it keeps the full HV value of the connected cb
        If _3mRule() Then
            Return True
        End If

        Return False
    End Function
    ''' <summary>
    ''' True only for a fault end point with length 3 or less and exactly one child that has a CPD
    ''' and the same type and VoltsPhase. For example, length 2.5 with one matching child gives
    ''' True, and length 3.5 gives False.
    ''' </summary>
    Public Function _3mRule() As Boolean
        If FaultEndPoint AndAlso length <= 3 AndAlso Nodes.Count = 1 Then
            'V2.1.883
            Dim dbchild As element = CType(Nodes(0), element)
            If dbchild.useCPD AndAlso dbchild.type = type AndAlso dbchild.VoltsPhase = VoltsPhase Then
                Return True
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' Sums this db's own Ib loss, the recursive totals of child dbs and the Ib losses of FC
    ''' children; children of any other node type add nothing.
    ''' </summary>
    Public Function getTotalEnergyIb() As Double
        Dim out_val As Double = getEnergyLossIb()
        For Each el As element In Nodes
            If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                out_val += CType(el, db).getTotalEnergyIb()
            ElseIf el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC Then
                out_val += el.getEnergyLossIb()
            End If
        Next
        Return out_val
    End Function
    ''' <summary>
    ''' Same walk as getTotalEnergyIb, but using the full-load loss figures.
    ''' </summary>
    Public Function getTotalEnergyFull() As Double
        Dim out_val As Double = getEnergyLossFull()
        For Each el As element In Nodes
            If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                out_val += CType(el, db).getTotalEnergyFull()
            ElseIf el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC Then
                out_val += el.getEnergyLossFull()
            End If
        Next
        Return out_val
    End Function
    Public Property PDInIDProp As String
        Get
            Return PDInID
        End Get
        Set(val As String)
            ' Setting an equal value does nothing, so no undo entry is recorded and no handler
            ' runs. The undo entry stores the property name with the old value so it can be
            ' restored.
            If val <> PDInID Then
                _add_property_undo_action("PDInIDProp", PDInID)
                PDInID = val
                If Tag IsNot Nothing And Not _no_events() Then
                    ' While StopRaiseCPDIncomer is set, the handler call is deferred:
                    ' RaiseCPDRequiredIncomer is flagged instead, and IncomerSCHandler is not
                    ' called.
                    If StopRaiseCPDIncomer Then
                        RaiseCPDRequiredIncomer = True
                        Return
                    End If
                    Tag.Source.IncomerSCHandler()
                End If
            End If
        End Set
    End Property
    Public Property PDInIDUseProp As Boolean
        Get
            Return PDInIDUse
        End Get
        Set(val As Boolean)
            ' Follows the same pattern as PDInIDProp: a change check, an undo entry, then a
            ' deferred or immediate IncomerSCHandler call.
            If val <> PDInIDUse Then
                _add_property_undo_action("PDInIDUseProp", PDInIDUse)
                PDInIDUse = val
                If Tag IsNot Nothing And Not _no_events() Then

                    If StopRaiseCPDIncomer Then
                        RaiseCPDRequiredIncomer = True
                        Return
                    End If
                    Tag.Source.IncomerSCHandler()
                End If
            End If
        End Set
    End Property


    Public Property PDInCustomUseProp As Boolean
        Get
            Return PDInCustomUse
        End Get
        Set(val As Boolean)
            ' Follows the same pattern as PDInIDProp, including the deferral through
            ' RaiseCPDRequiredIncomer.
            If val <> PDInCustomUse Then
                _add_property_undo_action("PDInCustomUseProp", PDInCustomUse)
                PDInCustomUse = val
                If Tag IsNot Nothing And Not _no_events() Then
                    If StopRaiseCPDIncomer Then
                        RaiseCPDRequiredIncomer = True
                        Return
                    End If
                    Tag.Source.IncomerSCHandler()
                End If
            End If
        End Set
    End Property
    Public Property PDInCustomProp As String
        Get
            Return PDInCustom
        End Get
        Set(val As String)
            ' Follows the same pattern as PDInIDProp, including the deferral through
            ' RaiseCPDRequiredIncomer.
            If val <> PDInCustom Then
                _add_property_undo_action("PDInCustomProp", PDInCustom)
                PDInCustom = val
                If Tag IsNot Nothing And Not _no_events() Then
                    If StopRaiseCPDIncomer Then
                        RaiseCPDRequiredIncomer = True
                        Return
                    End If
                    Tag.Source.IncomerSCHandler()
                End If
            End If
        End Set
    End Property
    Public Property PDInHideProp As Boolean
        Get
            Return PDInHide
        End Get
        Set(val As Boolean)
            ' Follows the same pattern as PDInIDProp; hiding the incomer also triggers
            ' IncomerSCHandler.
            If val <> PDInHide Then
                _add_property_undo_action("PDInHideProp", PDInHide)
                PDInHide = val
                If Tag IsNot Nothing And Not _no_events() Then
                    If StopRaiseCPDIncomer Then
                        RaiseCPDRequiredIncomer = True
                        Return
                    End If
                    Tag.Source.IncomerSCHandler()
                End If
            End If
        End Set
    End Property
    'V2.2.2 INCOMER EARTH FAULT
    Public Property EFInIDProp As String
        Get
            Return EFInID
        End Get
        Set(val As String)
            ' The earth-fault setters also require TreeView and have no deferral, so each change
            ' calls IncomerEarthHandler straight away.
            If val <> EFInID Then
                _add_property_undo_action("EFInIDProp", EFInID)
                EFInID = val
                If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then
                    Tag.Source.IncomerEarthHandler()
                End If
            End If
        End Set
    End Property
    Public Property EFInIDUseProp As Boolean
        Get
            Return EFInIDUse
        End Get
        Set(val As Boolean)
            ' Follows the same pattern as EFInIDProp: a change check, an undo entry, then
            ' IncomerEarthHandler when attached.
            If val <> EFInIDUse Then
                _add_property_undo_action("EFInIDUseProp", EFInIDUse)
                EFInIDUse = val
                If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then
                    Tag.Source.IncomerEarthHandler()
                End If
            End If
        End Set
    End Property


    Public Property EFInCustomUseProp As Boolean
        Get
            Return EFInCustomUse
        End Get
        Set(val As Boolean)
            ' Follows the same pattern as EFInIDProp.
            If val <> EFInCustomUse Then
                _add_property_undo_action("EFInCustomUseProp", EFInCustomUse)
                EFInCustomUse = val
                If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then
                    Tag.Source.IncomerEarthHandler()
                End If
            End If
        End Set
    End Property
    Public Property EFInCustomProp As String
        Get
            Return EFInCustom
        End Get
        Set(val As String)
            ' Follows the same pattern as EFInIDProp.
            If val <> EFInCustom Then
                _add_property_undo_action("EFInCustomProp", EFInCustom)
                EFInCustom = val
                If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then
                    Tag.Source.IncomerEarthHandler()
                End If
            End If
        End Set
    End Property

    Public Property ISOLIDProp As String
        Get
            Return ISOLID
        End Get
        Set(val As String)
            ' The isolator setters notify IncomerIsolatorHandler without deferral and without the
            ' TreeView check the earth-fault setters make.
            If val <> ISOLID Then
                _add_property_undo_action("ISOLIDProp", ISOLID)
                ISOLID = val
                If Tag IsNot Nothing And Not _no_events() Then
                    Tag.Source.IncomerIsolatorHandler()
                End If
            End If
        End Set
    End Property
    Public Property IsolIDUseProp As Boolean
        Get
            Return IsolIDUse
        End Get
        Set(value As Boolean)
            ' Follows the same pattern as ISOLIDProp.
            If value <> IsolIDUse Then
                _add_property_undo_action("IsolIDUseProp", IsolIDUse)
                IsolIDUse = value
                If Tag IsNot Nothing And Not _no_events() Then
                    Tag.Source.IncomerIsolatorHandler()
                End If
            End If
        End Set
    End Property
End Class
End Namespace
