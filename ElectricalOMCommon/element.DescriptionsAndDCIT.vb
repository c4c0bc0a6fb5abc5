' Builds the display text and several calculated values for electrical tree elements.
' getPowerFactorCorrectionResults turns the parent db's per-phase loads and power factors into
' before-and-after compensation figures. getExtraDescription joins the values picked by the _Show*
' flags into one string, and the description members combine _PlanPrefix and _Description with
' that string. SetNodeText uses these pieces to write the tree label, which it assigns only when
' the label changes. The remaining members cover impedance magnitudes, the motor starting curve,
' the choice of conductor block, DC factors, undo-recorded properties and the IT second-fault
' touch voltage.
Imports System.Runtime.Serialization
Imports ElectricalOMCommon.Data
Imports ElectricalOMCommon.Elements
Imports ElectricalOMCommon.Tree

Partial Public Class element
    Inherits TreeNode
    Implements ISerializable


    ''' <summary>
    ''' Returns all eight keys on every call, each holding zero unless kind is "999", so callers can
    ''' index any key without a lookup check. For kind "999", Parent must be a db: the CType cast
    ''' fails for any other parent type, and a parent of Nothing fails on the next property read.
    ''' </summary>
    Public Function getPowerFactorCorrectionResults() As Dictionary(Of String, Double)
        Dim new_values = New Dictionary(Of String, Double)

        new_values.Add("pf", 0)
        new_values.Add("va", 0)
        new_values.Add("w", 0)
        new_values.Add("var", 0)
        new_values.Add("pf_corrected", 0)
        new_values.Add("va_corrected", 0)
        new_values.Add("w_corrected", 0)
        new_values.Add("var_corrected", 0)

        If kind = "999" Then

            Dim parent_db As db = CType(Me.Parent, db)
            Dim ff = type
            Dim IL1_sp = parent_db.Load_L1_NotCorrected_sp
            Dim IL2_sp = parent_db.Load_L2_NotCorrected_sp
            Dim IL3_sp = parent_db.Load_L3_NotCorrected_sp
            ' Each phase load is multiplied by sqrt(1 - pf²), which is the sine of its angle, and
            ' the sum is scaled by 1000. This is the existing reactive part. Example: IL1 = 10 at
            ' PF_L1 = 0.8, with the other phases at zero, gives 1000·10·0.6 = 6000.
            Dim VA_ph_ph = 1000 * (IL1_sp * Math.Sqrt(1 - parent_db.PF_L1 * parent_db.PF_L1) + IL2_sp * Math.Sqrt(1 - parent_db.PF_L2 * parent_db.PF_L2) + IL3_sp * Math.Sqrt(1 - parent_db.PF_L3 * parent_db.PF_L3))
            ' The active part uses the same scaling. With the example above, 1000·10·0.8 = 8000.
            Dim W_ph_ph = 1000 * (IL1_sp * parent_db.PF_L1 + IL2_sp * parent_db.PF_L2 + IL3_sp * parent_db.PF_L3)

            Dim W = W_ph_ph
            ' pf is this element's target power factor, so VA is the apparent power once
            ' correction is applied. Example: 8000 / 0.95 ≈ 8421.05. A pf of zero makes this
            ' division non-finite.
            Dim VA = W_ph_ph / pf
            Dim VAR = 0.0

            'set corrected

            Dim VAR_corrected_needed = 0.0

            ' There are two modes. When TotalCircuitLoad is False, the compensation is sized from
            ' the target pf. When it is True, watt is the fixed compensation rating and the
            ' resulting pf is calculated from it.
            If TotalCircuitLoad = False Then

                If W < VA Then
                    'correct
                    VAR_corrected_needed = Math.Sqrt(VA * VA - W * W)
                    If VA_ph_ph > VAR_corrected_needed Then
                        'maximum 
                        new_values("var") = VA_ph_ph - VAR_corrected_needed
                    Else
                        new_values("var") = 0.0
                    End If
                ElseIf W = VA Then
                    ' A target of exactly 1 leaves no reactive power, so all of the existing
                    ' reactive part must be compensated.
                    VAR_corrected_needed = 0.0
                    new_values("var") = VA_ph_ph
                Else
                    'someone wanted pf > 1 .......do not correct
                    new_values("var") = 0.0
                End If

                ' In this mode the corrected pf is reported as the requested target, not
                ' recalculated.
                new_values("pf_corrected") = pf

            Else

                ' Here watt holds the compensation size in VAr. The remaining reactive power is
                ' clamped at zero, so overcompensation reports zero remaining. Example: 6000 -
                ' 4000 = 2000, VA = sqrt(2000² + 8000²) ≈ 8246.2, and the corrected pf ≈ 0.970.
                new_values("var") = watt
                VAR_corrected_needed = VA_ph_ph - new_values("var")
                If VAR_corrected_needed < 0.0 Then VAR_corrected_needed = 0.0

                VA = Math.Sqrt(VAR_corrected_needed * VAR_corrected_needed + W * W)

                ' Falls back to 1.0 when nothing remains or VA is zero, which avoids dividing by
                ' zero.
                If VAR_corrected_needed = 0.0 Then
                    new_values("pf_corrected") = 1.0
                Else
                    If VA > 0 Then
                        new_values("pf_corrected") = W / VA
                    Else
                        new_values("pf_corrected") = 1.0
                    End If

                End If
            End If

            ' The parent db's colour chooses which phase's pf is reported: Sienna for L1, Black
            ' for L2, Gray for L3. Any other colour reports the lowest of the three.
            If parent_db.Color = Color.Sienna Then
                new_values("pf") = parent_db.PF_L1

            ElseIf parent_db.Color = Color.Black Then
                new_values("pf") = parent_db.PF_L2

            ElseIf parent_db.Color = Color.Gray Then
                new_values("pf") = parent_db.PF_L3
            Else
                new_values("pf") = Math.Min(parent_db.PF_L1, Math.Min(parent_db.PF_L2, parent_db.PF_L3))

            End If

            'results

            new_values("var_corrected") = VAR_corrected_needed
            new_values("w") = W_ph_ph
            new_values("w_corrected") = new_values("w")
            ' "va" is the plain sum of the three phase loads and does not get the 1000 scaling
            ' applied to "w".
            new_values("va") = IL1_sp + IL2_sp + IL3_sp
            ' Combines the active power with the remaining reactive power. In the first example,
            ' sqrt(8000² + 2629.5²) ≈ 8421.05, which matches the target VA.
            new_values("va_corrected") = Math.Sqrt(W_ph_ph ^ 2 + VAR_corrected_needed ^ 2)

        End If

        Return new_values
    End Function


    ''' <summary>
    ''' Returns the prefix when it is non-empty. A prefix of Nothing or zero length falls back to
    ''' the description.
    ''' </summary>
    Public ReadOnly Property PrefixOrDescription As String
        Get
            If _PlanPrefix Is Nothing OrElse _PlanPrefix.Length = 0 Then
                Return _Description
            Else
                Return _PlanPrefix
            End If
        End Get
    End Property

    ''' <summary>
    ''' Every piece is followed by temp_second, and the result always starts with a separator. In
    ''' one-line mode the separators are spaces. In multi-line mode the text starts with vbNewLine,
    ''' and pieces are split by line breaks, or by spaces when _DOSL is set.
    ''' </summary>
    Public Function getExtraDescription(oneline As Boolean) As String
        Dim temp As String = " "
        Dim temp_second As String = " "
        If oneline = False Then
            temp = vbNewLine
            If _DOSL Then
                temp_second = " "
            Else
                temp_second = vbNewLine
            End If
        End If

        ' Kind "1000" shows nothing beyond the leading separator. Kind "888" reuses three show
        ' flags for PV string figures: _ShowWatts gives Wp, _ShowPf gives Isc_STC and _ShowPFC
        ' gives Uoc_STC.
        If kind = "1000" Then
        ElseIf kind = "888" Then
            If _PVString IsNot Nothing Then
                If _ShowWatts Then
                    temp += "Wp:" + CStr(watt) + "W" + temp_second
                End If

                If _ShowPf Then
                    temp += "Isc_STC:" + CStr(_PVString.Isc_stc) + "A" + temp_second
                End If

                If _ShowPFC Then
                    temp += "Uoc_STC:" + CStr(_PVString.Uoc_stc) + "V" + temp_second
                End If
            End If
        Else

            If _ShowWatts Then

                Dim loc_watt As Double

                ' The power source depends on the node. A db uses its total kW with argument 1,
                ' converted to W. A BESS uses its total kVA rating scaled by 1000. Any other node
                ' uses getWatts.
                If TreeNodeType = EnumTreeNodeType.DB Then
                    loc_watt = CType(Me, db).getTotalkWatts_DF(1) * 1000 'kWatts
                ElseIf IsBESS Then
                    'total active power discharge
                    loc_watt = BESSTotalRatingKVA() * 1000
                Else
                    loc_watt = getWatts()
                End If

                Dim str_unit = "W"

                ' Kind "999" treats its power as reactive (see getPowerFactorCorrectionResults),
                ' so it is labelled VAr.
                If _kind = "999" Then
                    str_unit = "VAr"
                End If

                ' Values of 1000 or more switch to the k prefix. Example: 1534.567 shows as
                ' "1.53kW", and 999.999 rounds to "1000W" because the test runs before rounding.
                If loc_watt >= 1000 Then
                    temp += CStr(Math.Round(loc_watt / 1000.0, 2)) + "k" + str_unit + temp_second
                Else
                    temp += CStr(Math.Round(loc_watt, 2)) + str_unit + temp_second
                End If
            End If

            ' Final circuits refresh Ib before either the current or the kVA figure is printed,
            ' because both read Ib.
            If TreeNodeType = EnumTreeNodeType.FC AndAlso (_ShowIb OrElse _ShowKVA) Then
                UpdateIbLocal()
            End If

            If _ShowIb Then
                ' Under NEC_USA the label is "Amps:" with no unit sign. Otherwise it is "Ib:" with
                ' "A". For a db, the whole value is replaced by InfoIbDB, so no unit is appended
                ' in either case.
                If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC_USA Then
                    Dim curren_sign As String = ""
                    Dim InfoIb_text As String = CStr(Math.Round(Ib, 2)) + curren_sign

                    If TreeNodeType = EnumTreeNodeType.DB Then
                        InfoIb_text = CType(Me, db).InfoIbDB
                    End If

                    temp += "Amps:" + InfoIb_text + temp_second
                Else

                    Dim curren_sign As String = "A"
                    Dim InfoIb_text As String = CStr(Math.Round(Ib, 2)) + curren_sign

                    If TreeNodeType = EnumTreeNodeType.DB Then
                        InfoIb_text = CType(Me, db).InfoIbDB
                    End If

                    temp += "Ib:" + InfoIb_text + temp_second
                End If

            End If

            If _ShowDIb Then
                'Duty Ib
                If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC_USA Then
                    Dim curren_sign As String = ""
                    ' Duty current is Ib multiplied by _dfSaved, rounded to two decimals. For a
                    ' db, InfoIbDB is shown here as well, the same text as the Ib line.
                    Dim InfoIb_text As String = CStr(Math.Round(Ib * _dfSaved, 2)) + curren_sign

                    If TreeNodeType = EnumTreeNodeType.DB Then
                        InfoIb_text = CType(Me, db).InfoIbDB
                    End If
                    temp += "DutyAmps:" + InfoIb_text + temp_second
                Else
                    Dim curren_sign As String = "A"
                    Dim InfoIb_text As String = CStr(Math.Round(Ib * _dfSaved, 2)) + curren_sign

                    If TreeNodeType = EnumTreeNodeType.DB Then
                        InfoIb_text = CType(Me, db).InfoIbDB
                    End If

                    temp += "DutyIb:" + InfoIb_text + temp_second
                End If
            End If

            If _ShowKVA Then
                Dim str_units As String = "kVA"
                If TreeNodeType = EnumTreeNodeType.DB Then
                    ' The db total kVA, taken with argument 1, is printed without rounding, unlike
                    ' the other branches.
                    temp += "P:" + CStr(CType(Me, db).getTotalkVA(1)) + str_units + temp_second
                ElseIf IsBESS Then

                    'total active power discharge
                    temp += "P:" + CStr(Math.Round(BESSTotalRatingKVA(), 2)) + str_units + temp_second
                Else
                    ' For type 1 the phase voltage is used. Otherwise it is VoltsThreePhase·√3.
                    ' Example: Ib = 10 with VoltsThreePhase = 400 gives 10·400·1.732/1000 ≈ 6.93
                    ' kVA.
                    temp += "P:" + CStr(Math.Round(Ib * If(type = 1, VoltsPhase, VoltsThreePhase * Math.Sqrt(3)) / 1000, 2)) + str_units + temp_second
                End If
            End If

            If _ShowPf Then
                'add the pf of the first cable
                temp += "pf:" + CStr(Math.Round(_pf, 2)) + temp_second
            End If

            If _ShowZs Then

                Dim units = "Ω" 'ohms
                temp += "Zs:" + CStr(Math.Round(ZsOnEarthFault, 2)) + units + temp_second
            End If
            If _ShowZs80 Then
                Dim units As String = "Ω" 'ohms
                ' Shows 80% of the earth-fault loop impedance. Example: Zs = 1.5 Ω shows as 1.2 Ω.
                temp += "Zs(m)80%:" + CStr(Math.Round(ZsOnEarthFault * 0.8, 2)) + units + temp_second
            End If
            If _ShowPFC Then
                Dim units As String = "kA"
                ' LimitedFaults_IscMax is divided by 1000 for display in kA.
                temp += "PSCC:" + CStr(Math.Round(LimitedFaults_IscMax / 1000, 2)) + units + temp_second
            End If


            If _ShowLEV Then
                ' InfoVoltsLoadEnd is appended as it stands, with no separator after it.
                temp += InfoVoltsLoadEnd
            End If
        End If

        ' If the only content is the leading vbNewLine, trimming one character leaves a length of
        ' 1. DescriptionWithPrefixNewLineOrNot relies on this with its Length > 1 test.
        If oneline = False AndAlso temp.EndsWith(vbNewLine) Then
            temp = temp.Remove(temp.Count - 1)
        End If

        Return temp
    End Function

    ''' <summary>
    ''' Gives "prefix-description". A description that is empty or a single space counts as absent.
    ''' When a prefix exists, _Description must not be Nothing, because its Length is read.
    ''' </summary>
    Public Function DescriptionForUkForms() As String

        If _PlanPrefix IsNot Nothing AndAlso _PlanPrefix.Length > 0 Then
            If _Description.Length > 0 AndAlso _Description <> " " Then
                Return _PlanPrefix + "-" + _Description

            Else
                Return _PlanPrefix

            End If

        Else
            Return _Description
        End If

    End Function

    ''' <summary>
    ''' In new-line mode the joiner between prefix and description becomes the multi-line extra
    ''' text, then prefixNotes, then a line break. Otherwise the joiner is a plain hyphen.
    ''' </summary>
    Public Function DescriptionWithPrefixNewLineOrNot(prefixNotes As String) As String

        Dim hyphen = "-"

        If GlobalData.UseNewLineForPrefixDescription = True Then
            hyphen = getExtraDescription(False) + prefixNotes + vbNewLine
        End If

        Dim extra_desc_prefix As String = ""

        If _PlanPrefix IsNot Nothing AndAlso _PlanPrefix.Length > 0 Then

            ' Length > 1 means the extra text has real content beyond its leading separator (see
            ' the trim in getExtraDescription).
            If getExtraDescription(False).Length > 1 OrElse (_Description.Length > 0 AndAlso _Description <> " ") Then

                If TreeNodeType = EnumTreeNodeType.FC OrElse TreeNodeType = EnumTreeNodeType.DB Then
                    If _Description.Length > 0 AndAlso _Description <> " " Then
                        ' Final circuits and dbs return at once. Example in hyphen mode, with
                        ' prefix "L1", description "Lights" and notes "*": "L1-Lights*" followed
                        ' by the extra text.
                        Return _PlanPrefix + If(GlobalData.UseNewLineForPrefixDescription, prefixNotes + vbNewLine + _Description, "-" + _Description + prefixNotes) + getExtraDescription(False)
                    Else

                        Return _PlanPrefix + prefixNotes + getExtraDescription(False)
                    End If
                Else
                    ' Other nodes use the joiner built above. In new-line mode the extra text and
                    ' notes are already inside the joiner, so they are appended only in hyphen
                    ' mode.
                    extra_desc_prefix = _PlanPrefix + hyphen + _Description

                    If GlobalData.UseNewLineForPrefixDescription = False Then
                        extra_desc_prefix += getExtraDescription(False) + prefixNotes
                    End If
                End If
            Else
                ' With a prefix but no description and no extra content, only the prefix and notes
                ' are shown.
                extra_desc_prefix = _PlanPrefix + prefixNotes
            End If
        Else
            ' Without a prefix, the description is followed directly by the extra text and the
            ' notes.
            extra_desc_prefix = _Description + getExtraDescription(False) + prefixNotes
        End If

        Return extra_desc_prefix
    End Function

    Public ReadOnly Property DescriptionWithPrefix As String
        Get
            If _PlanPrefix IsNot Nothing AndAlso _PlanPrefix.Length > 0 Then
                If _Description.Length > 0 AndAlso _Description <> " " Then
                    Return _PlanPrefix + "-" + _Description
                Else
                    Return _PlanPrefix
                End If

            Else
                Return _Description
            End If

        End Get
    End Property

    ''' <summary>
    ''' Does nothing while the element suppresses events, unless force is set. A forced update
    ''' records no undo entry. The label is built in layers: options in brackets, multiplicity,
    ''' existing/off markers, way position, then status, tag, load type and Revit id.
    ''' </summary>
    Public Shared Sub SetNodeText(element As element, Optional force As Boolean = False, Optional show_options As List(Of element.ShowOptions) = Nothing, Optional skipPrefix As Boolean = False)
        If force = True OrElse element._no_events() = False Then

            If force = False Then
                element._add_text_undo_item()
            End If


            If element.TreeNodeType = EnumTreeNodeType.Spare Then
                Dim sp = CType(element, spare)

                Dim sp_text = sp.Description

                If sp.OccupiedBySwitchboard Then


                    If sp.Switchboard.ActiveSwitchboard IsNot Nothing Then
                        ' An occupied spare shows the switchboard's description in place of its
                        ' own, preferring the active switchboard. The "==>" marker is omitted for
                        ' auto nodes.
                        sp_text = (If(sp._auto_node = True, "", " ==> ")) & sp.Switchboard.ActiveSwitchboard.Treenode.Description
                    Else
                        sp_text = (If(sp._auto_node = True, "", " ==> ")) & sp.Switchboard.Treenode.Description
                    End If

                End If

                Dim new_text = "[" & element.getWayPosition(True, False) & "] " & sp_text


                If new_text <> element.Text Then
                    element.Text = new_text

                End If

            Else
                Dim options As String = ""


                ' The first option opens the "[" bracket. Cable details either open it or continue
                ' it after " , ", and the bracket is closed once below.
                If element.useCPD AndAlso show_options IsNot Nothing AndAlso show_options.Contains(ShowOptions.show_device) Then
                    'OCP,DRCD PARAMS (BREAKER,FUSE)
                    options += " [" + element.getProtectionDescriptionAll(True, False)
                End If

                If element.TreeNodeType = EnumTreeNodeType.FC Then

                    ' Final circuits of kind "1000" never show cable data. Other nodes hide it
                    ' when HideConductor is set.
                    If element._kind <> "1000" AndAlso show_options IsNot Nothing AndAlso show_options.Contains(ShowOptions.show_cable) Then

                        If options = "" Then
                            options = " [" + element._CableSymbolization
                            options += " , " + element._CableShortDiscription
                            options += " , L: " + element.LengthText(element.length, False)
                        Else
                            options += " , " + element._CableSymbolization
                            options += " , " + element._CableShortDiscription
                            options += " , L: " + element.LengthText(element.length, False)
                        End If
                    End If

                Else

                    If element.HideConductor = False AndAlso show_options IsNot Nothing AndAlso show_options.Contains(ShowOptions.show_cable) Then
                        If options = "" Then
                            options = " [" + element._CableSymbolization
                            options += " , " + element._CableShortDiscription
                            options += " , L: " + element.LengthText(element.length, False)
                        Else
                            options += " , " + element._CableSymbolization
                            options += " , " + element._CableShortDiscription
                            options += " , L: " + element.LengthText(element.length, False)
                        End If

                    End If

                End If


                If options <> "" Then options += "]"

                Dim show_prefix = True

                Dim multile = ""
                ' Example: num = 3 adds " (x3) ". This is skipped for kinds "1000" and "999", and
                ' the db branch below never uses it.
                If element.num > 1 AndAlso element._kind <> "1000" AndAlso element._kind <> "999" Then
                    multile = " (x" + CStr(element.num) + ") "

                End If

                Dim plain_text As String
                If element.IsActive Then
                    If element.TreeNodeType = EnumTreeNodeType.DB Then
                        Dim db_element = CType(element, db)
                        ' The main db carries no way-position prefix.
                        If db_element.IsMainDb Then
                            show_prefix = False
                        End If

                        If db_element.ExcludeFromChecks Then
                            ' When lang is "_en" the English marker is used. Any other value gets
                            ' the Greek marker.
                            If lang = "_en" Then
                                plain_text = "[Existing - Excluded from checks] " + element.Description + options
                            Else
                                plain_text = "[Υφιστάμενο - Χωρίς έλεγχο] " + element.Description + options
                            End If
                        Else
                            plain_text = element.Description + options
                        End If

                    Else
                        plain_text = element.Description + multile + options

                        If element.ExcludeFromChecks Then
                            If lang = "_en" Then
                                plain_text = "[Existing - Excluded from checks] " + plain_text
                            Else
                                plain_text = "[Υφιστάμενο - Χωρίς έλεγχο] " + plain_text
                            End If
                        End If
                    End If

                Else
                    ' Inactive elements get "[Off]" and an olive colour, and the
                    ' excluded-from-checks marker is not added.
                    plain_text = "[Off] " + element.Description + multile + options
                    element.ForeColor = Color.Olive

                End If

                Dim extented_text = plain_text

                ' The status is prepended after this step, so the final order reads "[status]
                ' [way] text".
                If show_prefix AndAlso skipPrefix = False Then
                    extented_text = "[" & element.WaysPosition & "] " & plain_text
                End If

                If show_options IsNot Nothing Then
                    If element._Status <> EnumElementStatus.EMPTY AndAlso show_options.Contains(ShowOptions.show_status) Then
                        Dim status_name = element.StatusName()

                        If status_name.Length > 0 Then
                            extented_text = "[" + status_name + "] " + extented_text
                        End If

                    End If

                    If show_options.Contains(ShowOptions.show_equipment_tag) Then
                        Dim equipment_tag = ""

                        If element.EqTag IsNot Nothing AndAlso element.EqTag.Length > 0 Then
                            equipment_tag = element.EqTag
                        End If

                        ' The tag bracket is added whenever the option is set, even with an empty
                        ' tag, which gives " [Eq.Type: ]".
                        extented_text += " [Eq.Type: " + equipment_tag + "]"

                    End If

                    If show_options.Contains(ShowOptions.show_db_loadtypes) Then
                        If TypeOf element Is db Then
                            Dim database = CType(element, db)
                            ' Load type is shown only for ordinary dbs: not busbar trunking
                            ' sections or systems, not split dbs, and switchboards only when their
                            ' kind is "0". A useDForPreDefineLoad value of 1 means Predefined, 2
                            ' means Load density, and any other value means Sub-Circuits.
                            If database.BusBarTrunkingSection = False AndAlso database.BusBarTrunkingSystem = False AndAlso database.isSplitDB = False Then

                                If database.isSwitchboard = False OrElse (database.isSwitchboard AndAlso database.kind = "0") Then
                                    Dim loadType_txt = " [Load type: Sub-Circuits]"

                                    If database.useDForPreDefineLoad = 1 Then
                                        loadType_txt = " [Load type: Predefined]"

                                    ElseIf database.useDForPreDefineLoad = 2 Then
                                        loadType_txt = " [Load type: Load density]"
                                    End If

                                    extented_text += loadType_txt

                                End If

                            End If

                        End If


                    End If


                    If show_options.Contains(ShowOptions.show_revit_id) AndAlso element.Rvt_Key IsNot Nothing AndAlso element.Rvt_Key.Length > 0 Then
                        extented_text += " [RVT: " + element.Rvt_Key + "]"
                    End If
                End If

                ' Assigns the text only when it changes, so unchanged labels are not written
                ' again.
                If extented_text <> element.Text Then
                    element.Text = extented_text
                End If

            End If

        End If
    End Sub

    ''' <summary>
    ''' Takes the magnitude of R1 + jX1, with the reactance scaled by FreqXMultiplier, rounded to
    ''' four decimals. Example: R1 = 0.3 and X1 = 0.4 at a multiplier of 1 give 0.5.
    ''' </summary>
    Public Function get_z1_result(FreqXMultiplier As Double) As Double
        Dim z1 As Double = Math.Sqrt(R1 * R1 + X1 * FreqXMultiplier * X1 * FreqXMultiplier)
        Return myRound(z1, 4)
    End Function

    ''' <summary>
    ''' Same calculation as get_z1_result, applied to the R2/X2 pair.
    ''' </summary>
    Public Function get_z2_result(FreqXMultiplier As Double) As Double
        Dim z2 As Double = Math.Sqrt(R2 * R2 + X2 * FreqXMultiplier * X2 * FreqXMultiplier)
        Return myRound(z2, 4)
    End Function



    ''' <summary>
    ''' Returns a curve only when the starting multiplier exceeds 1, otherwise Nothing, so callers
    ''' must check. The starting current is IbNoContinuous multiplied by that multiplier. Only final
    ''' circuits whose TypeElement is a motor pass True and MotorAF; every other node passes False
    ''' and 1.
    ''' </summary>
    Public Function getMotorCurve() As TimeAmparesCurve

        With Me
            If .MotorStartingCurrentM > 1 Then

                Return New TimeAmparesCurve(.Ib, .IbNoContinuous * .MotorStartingCurrentM, .MotorStartingCurentDuration, Data.FinalCircuits.FinalCircuitType.EnumMotorTypes.Other, If(TreeNodeType = EnumTreeNodeType.FC AndAlso TypeElement.IsMotor, True, False), If(TreeNodeType = EnumTreeNodeType.FC AndAlso TypeElement.IsMotor, MotorAF, 1))
            Else
                Return Nothing
            End If
        End With
    End Function



    ''' <summary>
    ''' True whenever the parent db has premises settings other than TV_50 (50 V). It is False
    ''' with no db parent or no settings.
    ''' </summary>
    Public Overridable Function IsSpecialLocation() As Boolean
        If Parent IsNot Nothing Then

            If TypeOf Parent Is db Then
                Dim parent_db = CType(Parent, db)

                If parent_db.PremisesSettings IsNot Nothing Then

                    If parent_db.PremisesSettings.TouchVoltageSetting = PremisesSettings.EnumTouchVoltage.TV_50 Then
                        Return False
                    Else
                        Return True
                    End If

                End If

            End If

        End If

        Return False
    End Function

    ''' <summary>
    ''' This threshold is compared with VoltsEarth in get_conductor_Block: 120 for DC, 50 otherwise.
    ''' </summary>
    Public Overridable Function MinVoltsForEarth() As Double
        If DC Then
            Return 120
        Else
            Return 50
        End If

    End Function

    ''' <summary>
    ''' Returns a block name built from the phase layout and the earthing case. When type is 1, a
    ''' non-db node reads TypeElement, which must then be set. A phase layout of L1, or of L1L2 for
    ''' DP, selects the single-phase or two-phase names. one_pole = False drops the neutral from the
    ''' three-phase earthed block.
    ''' </summary>
    Public Function get_conductor_Block() As String

        Dim one_pole = True

        Dim ph_config As ElectricalOMCommon.Elements.Phase = ElectricalOMCommon.Elements.Phase.L1L2L3
        With Me

            If .HideConductor Then Return "empty_conductor"

            If .TreeNodeType = EnumTreeNodeType.DB Then

                If .type = 1 Then
                    ph_config = ElectricalOMCommon.Elements.Phase.L1
                Else

                    If CType(Me, db).PhaseType = 1 Then
                        one_pole = False
                    End If
                End If

            Else
                If .type = 1 Then
                    ph_config = ElectricalOMCommon.Elements.Phase.L1
                ElseIf .TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.DP Then
                    ph_config = ElectricalOMCommon.Elements.Phase.L1L2
                ElseIf .TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TP Then
                    one_pole = False
                End If
            End If

            If .TypeElement IsNot Nothing Then
                ' A PFC type with EC > 0 restores one_pole, so a TP setting or a db PhaseType of 1
                ' is overridden here.
                If .TypeElement.IsPFC AndAlso .EC > 0 Then
                    one_pole = True
                End If
            End If


            ' Below the earth-voltage threshold, or for Class2, multi-phase circuits get blocks
            ' without earth. Single-phase circuits get an earth conductor only when UseELVCPC is
            ' set and the element is not Class2.
            If (.VoltsEarth < MinVoltsForEarth()) OrElse .Class2 Then

                If ph_config <> ElectricalOMCommon.Elements.Phase.L1 And ph_config <> ElectricalOMCommon.Elements.Phase.L2 And ph_config <> ElectricalOMCommon.Elements.Phase.L3 Then
                    'two or three phase
                    If ph_config = ElectricalOMCommon.Elements.Phase.L1L2L3 Then
                        Return "conductor_LLL_"
                    Else
                        Return "conductor_LL_"
                    End If

                Else
                    'single phase

                    If .Class2 Then
                        Return "conductor_LL_"
                    Else
                        If .UseELVCPC Then
                            If .IsPhPh Then
                                Return "conductor_LLE_"
                            Else
                                Return "conductor_LNE_"
                            End If
                        Else
                            Return "conductor_LL_" 'no load only 2 cores
                        End If
                    End If
                End If
            Else

                ' Phase-to-phase loads always get "conductor_LLE_" here, whatever the phase
                ' layout.
                If .IsPhPh Then
                    Return "conductor_LLE_"
                Else
                    If ph_config <> ElectricalOMCommon.Elements.Phase.L1 And ph_config <> ElectricalOMCommon.Elements.Phase.L2 And ph_config <> ElectricalOMCommon.Elements.Phase.L3 Then
                        'two or three phase

                        If ph_config = ElectricalOMCommon.Elements.Phase.L1L2L3 Then


                            ' A three-phase circuit with one_pole = False gets "conductor_LLLE_".
                            ' Otherwise it gets "conductor_LLLNE".
                            If one_pole = False Then
                                'leaks to ground no Neutral
                                Return "conductor_LLLE_"
                            Else
                                Return "conductor_LLLNE"
                            End If
                        Else
                            Return "conductor_LLNE_"
                        End If


                    Else
                        'single phase
                        Return "conductor_LNE_"
                    End If
                End If
            End If

        End With

    End Function

    ''' <summary>
    ''' For DC the stored factor is clamped to at least 1 and the clamped value is written back.
    ''' Example: a stored 0.5 reads as 1 and becomes 1. For AC the getter always returns 1, so
    ''' multiplying by it has no effect.
    ''' </summary>
    Public Overridable Property DC_Ikm As Double

        Get

            If DC Then

                If _DC_Ikm < 1 Then _DC_Ikm = 1

                Return _DC_Ikm

            Else

                Return 1 'no effect
            End If

        End Get
        Set(value As Double)
            _DC_Ikm = value
        End Set
    End Property

    Public Overridable Property DC As Boolean
        Get
            Return _DC
        End Get
        Set(value As Boolean)

            ' Turning DC on while the factor is exactly 1.0 sets it to 1.5. Any other stored
            ' factor is kept, and turning DC off leaves the factor unchanged.
            _DC = value

            If _DC AndAlso _DC_Ikm = 1.0 Then
                _DC_Ikm = 1.5
            End If
        End Set
    End Property

    Public Property _IsolatedNoEarth As Boolean
        Get
            Return __IsolatedNoEarth
        End Get
        Set(value As Boolean)
            __IsolatedNoEarth = value

        End Set
    End Property

    Public Property _IsolationPointNode As db
        Get
            Return __IsolationPointNode
        End Get
        Set(value As db)
            __IsolationPointNode = value

        End Set
    End Property

    Public Property Class2 As Boolean
        Get
            Return _Class2
        End Get
        Set(value As Boolean)

            ' An undo entry is recorded and cable symbolization refreshed only on a real change.
            ' The refresh is deferred through RaiseCableSymbolizatioRequired when
            ' DisableCableSymbolizationRaise is set, and is skipped without a Tag or TreeView, or
            ' while events are suppressed.
            Dim prev = _Class2
            _Class2 = value
            If prev <> value Then
                _add_undo_item(New ProperyUndoAction(Me, NameOf(Class2), prev))

                If Tag IsNot Nothing AndAlso Me.TreeView IsNot Nothing And _no_events() = False Then
                    If DisableCableSymbolizationRaise Then
                        RaiseCableSymbolizatioRequired = True
                    Else
                        Tag.CableSymbolization()
                    End If
                End If
            End If


        End Set
    End Property

    Public Property TVL_IT As Double
        Get
            Return _TVL_IT
        End Get
        Set(value As Double)
            ' Records the previous value for undo on every assignment, including when the value
            ' does not change.
            _add_undo_item(New ProperyUndoAction(Me, NameOf(TVL_IT), _TVL_IT))
            _TVL_IT = value
        End Set
    End Property

    ''' <summary>
    ''' Multiplies the current by the magnitude of (R2·LengthFactor + Ra_tt_e) + j(X2·LengthFactor +
    ''' Xa_tt_e)·FreqXMultiplier, rounded to two decimals. Check mode uses IaForTT and returns 0
    ''' when the regulation disallows it. Otherwise it uses Ief with no gate. Example: IaForTT = 100
    ''' with resistance 0.3 and reactance 0.4 gives 50.
    ''' </summary>
    Function ITsystem2ndFaultTouchVoltage(FreqXMultiplier As Double, reg As GlobalData.EnumRegulation, Optional for_check As Boolean = True) As Double

        If for_check Then
            If AllowEarthFaultsITThouchVolts(reg) = True Then
                Return Math.Round(IaForTT * Math.Sqrt(((R2 * LengthFactor + Ra_tt_e) ^ 2 + (X2 * LengthFactor * FreqXMultiplier + Xa_tt_e * FreqXMultiplier) ^ 2)), 2)
            Else
                Return 0.0
            End If
        Else
            Return Math.Round(Ief * Math.Sqrt(((R2 * LengthFactor + Ra_tt_e) ^ 2 + (X2 * LengthFactor * FreqXMultiplier + Xa_tt_e * FreqXMultiplier) ^ 2)), 2)
        End If

    End Function

    Public Overridable Property DC_Source3PHRectifier As Boolean
        Get
            Return False
        End Get
        Set(value As Boolean)
            _DC_Source3PHRectifier = value
        End Set
    End Property

End Class
