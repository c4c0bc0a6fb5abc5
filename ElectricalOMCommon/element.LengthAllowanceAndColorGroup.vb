' Extends the element tree node with report output, length-allowance settings and colour-group
' painting. RVT_Load gathers per-phase power, harmonic, diversity, voltage-drop and fault figures
' for one element into a string dictionary. For a DB node the load figures come from the board's
' per-phase loads; for any other node they are derived from wattage, power factor and motor
' efficiency. The length-allowance setters record an undo entry, compare the schematic cable label
' before and after the change, and ask the tag to redraw cables only if the label changed. The
' three colour-group properties share one backing field and differ only in how the tag repaints.
Imports ElectricalOMCommon.Data
Imports ElectricalOMCommon.Data.CableTypes
Imports ElectricalOMCommon.Data.FinalCircuits
Imports ElectricalOMCommon.Tree
Imports MiviTro.Serialize

Partial Public Class element
    Inherits TreeNode

    ''' <summary>
    ''' True when the element is flagged as an unchecked circuit, or when the caller asks to skip
    ''' existing items and this element is excluded from checks.
    ''' </summary>
    Public Overridable Function SkipReport(skip_existing As Boolean) As Boolean
        Return Me.ReportUnCheckedCircuit OrElse (skip_existing AndAlso Me.ExcludeFromChecks)
    End Function
    ''' <summary>
    ''' Same rule as SkipReport, but driven by the selectivity flag instead of the circuit flag.
    ''' </summary>
    Function SkipSelectivityReport(skip_existing As Boolean) As Boolean
        Return Me.ReportUnCheckedSelectivity OrElse (skip_existing AndAlso Me.ExcludeFromChecks)
    End Function

    ''' <summary>
    ''' Builds the report dictionary with Add, so each key can be written only once; adding the same
    ''' key again throws. Later corrections use the indexer or += on a key that already exists.
    ''' </summary>
    Public Shared Function RVT_Load(supply As supply, element As element) As Dictionary(Of String, String)
        Dim data = New Dictionary(Of String, String) 'κραταει τα στοιχεια που θα γραφτουν στο RVT report

        ' Per-phase accumulators start at zero, so a phase the element does not load reports zero
        ' in the power and reactive-power entries.
        Dim pf_l1 As Double = 0, pf_l2 As Double = 0, pf_l3 As Double = 0
        Dim pw_l1 As Double = 0, pw_l2 As Double = 0, pw_l3 As Double = 0
        Dim kva_l1 As Double = 0, kva_l2 As Double = 0, kva_l3 As Double = 0
        Dim kvar_l1 As Double = 0, kvar_l2 As Double = 0, kvar_l3 As Double = 0

        If element.TreeNodeType = TreeNode.EnumTreeNodeType.DB Then
            data.Add("harmonics_L1", CStr(myRound(element.Harmonics_L1_calc_per, 2)))
            data.Add("harmonics_L2", CStr(myRound(element.Harmonics_L2_calc_per, 2)))
            data.Add("harmonics_L3", CStr(myRound(element.Harmonics_L3_calc_per, 2)))

            pf_l1 = element.PF_L1 : pf_l2 = element.PF_L2 : pf_l3 = element.PF_L3

            ' Board loads are divided by ParallelSourcesCount so each parallel source reports its
            ' share; for example, load_br 30 with 2 sources gives 15 on L1.
            kva_l1 = element.load_br / CType(element, db).ParallelSourcesCount
            kva_l2 = element.load_bl / CType(element, db).ParallelSourcesCount
            kva_l3 = element.load_gr / CType(element, db).ParallelSourcesCount

            ' Active power is the phase load times that phase's power factor, shared between
            ' sources, e.g. 30 × 0.9 / 2 = 13.5.
            pw_l1 = element.load_br * pf_l1 / CType(element, db).ParallelSourcesCount 'pw
            pw_l2 = element.load_bl * pf_l2 / CType(element, db).ParallelSourcesCount 'pw
            pw_l3 = element.load_gr * pf_l3 / CType(element, db).ParallelSourcesCount 'pw

            data.Add("df_L1", CStr(myRound(CType(element, db).DF_L1, 2)))
            data.Add("df_L2", CStr(myRound(CType(element, db).DF_L2, 2)))
            data.Add("df_L3", CStr(myRound(CType(element, db).DF_L3, 2)))

            data.Add("Spare_percentage", CStr(CType(element, db).SpareLoadPercentage))
        Else
            ' A non-DB element has one harmonic value, which is reported on all three phases.
            data.Add("harmonics_L1", CStr(element.Harmonic))
            data.Add("harmonics_L2", CStr(element.Harmonic))
            data.Add("harmonics_L3", CStr(element.Harmonic))

            ' For type 1 the whole load goes to the single phase chosen by the element's Color,
            ' and the other phases stay at zero. Here df is written to the report but is not
            ' multiplied into pw.
            If element.type = 1 Then 'kineto συστημα
                If element.Color = Color.Sienna Then 'fash L1
                    pf_l1 = element.pf
                    pw_l1 = element.watt / 1000.0 'elements φορτα ειναι watt

                    ' Apparent power is real power divided by pf × MotorEfficiency, rounded to 2
                    ' places; e.g. 2300 W, pf 0.92 and efficiency 1 give 2.3 kW and 2.5 kVA.
                    kva_l1 = myRound(pw_l1 / (element.pf * element.MotorEfficiency), 2)
                    data.Add("df_L1", CStr(element.df))
                    data.Add("df_L2", CStr(0))
                    data.Add("df_L3", CStr(0))
                ElseIf element.Color = Color.Black Then 'fash L2
                    pf_l2 = element.pf
                    pw_l2 = element.watt / 1000.0 'elements φορτα ειναι watt

                    kva_l2 = myRound(pw_l2 / (element.pf * element.MotorEfficiency), 2)
                    data.Add("df_L2", CStr(element.df))
                    data.Add("df_L1", CStr(0))
                    data.Add("df_L3", CStr(0))
                ElseIf element.Color = Color.Gray Then 'fash L3
                    pf_l3 = element.pf
                    pw_l3 = element.watt / 1000.0 'elements φορτα ειναι watt

                    kva_l3 = myRound(pw_l3 / (element.pf * element.MotorEfficiency), 2)
                    data.Add("df_L3", CStr(element.df))
                    data.Add("df_L1", CStr(0))
                    data.Add("df_L2", CStr(0))
                End If
            Else 'treefasiko
                pf_l1 = element.pf
                pf_l2 = element.pf
                pf_l3 = element.pf

                ' The wattage is split across phases: divided by 2 for type 3 with the DP
                ' three-phase setting, otherwise by 3. The same share is still assigned to all
                ' three phases.
                Dim w = element.watt 'elements φορτα ειναι watt
                If element.type = 3 AndAlso element.TypeElement IsNot Nothing AndAlso element.TypeElement.ThreePhaseSetting = FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.DP Then
                    w = w / 2.0
                Else
                    w = w / 3.0
                End If

                ' Worked example: 6000 W split by 3 gives 2000; with df 0.8 that is 1.6 kW per
                ' phase. With pf 0.8 and efficiency 1 that is 2.0 kVA, and the reactive step below
                ' gives 1.2 kVAr.
                pw_l1 = w * element.df / 1000.0 'pw
                pw_l2 = w * element.df / 1000.0 'pw
                pw_l3 = w * element.df / 1000.0 'pw

                kva_l1 = myRound(pw_l1 / (element.pf * element.MotorEfficiency), 2)
                kva_l2 = myRound(pw_l2 / (element.pf * element.MotorEfficiency), 2)
                kva_l3 = myRound(pw_l3 / (element.pf * element.MotorEfficiency), 2)

                data.Add("df_L1", CStr(element.df))
                data.Add("df_L2", CStr(element.df))
                data.Add("df_L3", CStr(element.df))
            End If
            ' Non-DB elements always report a spare percentage of zero.
            data.Add("Spare_percentage", CStr(0))
        End If

        'reactive power
        If (kva_l1 * kva_l1 - pw_l1 * pw_l1) > 0.0 Then
            ' Reactive power is sqrt(kVA² − kW²). The guard writes 0 when the difference is not
            ' positive, for example when the rounded kVA equals or falls just below kW, so
            ' Math.Sqrt never returns NaN.
            kvar_l1 = Math.Sqrt(kva_l1 * kva_l1 - pw_l1 * pw_l1)
        Else
            kvar_l1 = 0.0
        End If
        If (kva_l2 * kva_l2 - pw_l2 * pw_l2) > 0.0 Then
            kvar_l2 = Math.Sqrt(kva_l2 * kva_l2 - pw_l2 * pw_l2)
        Else
            kvar_l2 = 0.0
        End If
        If (kva_l3 * kva_l3 - pw_l3 * pw_l3) > 0.0 Then
            kvar_l3 = Math.Sqrt(kva_l3 * kva_l3 - pw_l3 * pw_l3)
        Else
            kvar_l3 = 0.0
        End If

        ' For a DB these are the board's phase power factors; for other elements they are
        ' element.pf on each phase it loads.
        data.Add("pf_L1", CStr(myRound(pf_l1, 2)))
        data.Add("pf_L2", CStr(myRound(pf_l2, 2)))
        data.Add("pf_L3", CStr(myRound(pf_l3, 2)))

        'database
        If element.TreeNodeType = TreeNode.EnumTreeNodeType.DB Then
            ' The DB figures are recomputed from load_br/bl/gr rather than taken from the kva
            ' variables. Each load is rounded before the division, so 30.456 with 2 sources
            ' reports 30.46 / 2 = 15.23, and the quotient itself is not rounded again.
            Dim ele = CType(element, db)
            'kva
            data.Add("KVA_L1", CStr(myRound(ele.load_br, 2) / ele.ParallelSourcesCount))
            data.Add("KVA_L2", CStr(myRound(ele.load_bl, 2) / ele.ParallelSourcesCount))
            data.Add("KVA_L3", CStr(myRound(ele.load_gr, 2) / ele.ParallelSourcesCount))
            data.Add("KVA_L1L2L3", CStr((myRound(ele.load_br, 2) + myRound(ele.load_bl, 2) + myRound(ele.load_gr, 2)) / ele.ParallelSourcesCount))

            'kw
            data.Add("KW_L1", CStr(myRound(ele.load_br * pf_l1, 2) / ele.ParallelSourcesCount))
            data.Add("KW_L2", CStr(myRound(ele.load_bl * pf_l2, 2) / ele.ParallelSourcesCount))
            data.Add("KW_L3", CStr(myRound(ele.load_gr * pf_l3, 2) / ele.ParallelSourcesCount))
            data.Add("KW_L1L2L3", CStr((myRound(ele.load_br * pf_l1, 2) + myRound(ele.load_bl * pf_l2, 2) + myRound(ele.load_gr * pf_l3, 2)) / ele.ParallelSourcesCount))

            'kvar
            Try
                ' This equals load·sqrt(1 − pf²); e.g. load 30 and pf 0.8 give sqrt(900 − 576) =
                ' 18, or 9 with two sources. A pf of 1 or more makes the difference non-positive,
                ' and 0 is written. The Try block also writes 0 if any step throws.
                If ((ele.load_br * ele.load_br) - (ele.load_br * pf_l1 * ele.load_br * pf_l1)) > 0 Then
                    data.Add("KVAr_L1", CStr(myRound(Math.Sqrt((ele.load_br * ele.load_br) - (ele.load_br * pf_l1 * ele.load_br * pf_l1)), 2) / ele.ParallelSourcesCount))
                Else
                    data.Add("KVAr_L1", CStr(0))
                End If
            Catch ex As Exception
                data.Add("KVAr_L1", CStr(0))
            End Try

            Try
                If ((ele.load_bl * ele.load_bl) - (ele.load_bl * pf_l2 * ele.load_bl * pf_l2)) > 0 Then
                    data.Add("KVAr_L2", CStr(myRound(Math.Sqrt((ele.load_bl * ele.load_bl) - (ele.load_bl * pf_l2 * ele.load_bl * pf_l2)), 2) / ele.ParallelSourcesCount))
                Else
                    data.Add("KVAr_L2", CStr(0))
                End If
            Catch ex As Exception
                data.Add("KVAr_L2", CStr(0))
            End Try

            Try
                If ((ele.load_gr * ele.load_gr) - (ele.load_gr * pf_l3 * ele.load_gr * pf_l3)) > 0 Then
                    data.Add("KVAr_L3", CStr(myRound(Math.Sqrt((ele.load_gr * ele.load_gr) - (ele.load_gr * pf_l3 * ele.load_gr * pf_l3)), 2) / ele.ParallelSourcesCount))
                Else
                    data.Add("KVAr_L3", CStr(0))
                End If
            Catch ex As Exception
                data.Add("KVAr_L3", CStr(0))
            End Try

            ' The total is rebuilt by parsing the three phase strings just stored, so it matches
            ' exactly what the report shows for each phase.
            data.Add("KVAr_L1L2L3", CStr(myRound(CDbl(data.Item("KVAr_L1")) + CDbl(data.Item("KVAr_L2")) + CDbl(data.Item("KVAr_L3")), 2)))
        Else
            data.Add("KVA_L1", CStr(myRound(kva_l1, 2)))
            data.Add("KVA_L2", CStr(myRound(kva_l2, 2)))
            data.Add("KVA_L3", CStr(myRound(kva_l3, 2)))
            data.Add("KVA_L1L2L3", CStr(myRound(kva_l1 + kva_l2 + kva_l3, 2)))

            ' In this path TypeElement is dereferenced, so a non-DB element must have one. For a
            ' power-factor-correction type, the computed power is reported as kVAr and kW is zero.
            If element.TypeElement.IsPFC Then
                data.Add("KW_L1", CStr(0))
                data.Add("KW_L2", CStr(0))
                data.Add("KW_L3", CStr(0))
                data.Add("KW_L1L2L3", CStr(0))

                data.Add("KVAr_L1", CStr(myRound(pw_l1, 2)))
                data.Add("KVAr_L2", CStr(myRound(pw_l2, 2)))
                data.Add("KVAr_L3", CStr(myRound(pw_l3, 2)))
                data.Add("KVAr_L1L2L3", CStr(myRound(pw_l1 + pw_l2 + pw_l3, 2)))
            Else
                data.Add("KW_L1", CStr(myRound(pw_l1, 2)))
                data.Add("KW_L2", CStr(myRound(pw_l2, 2)))
                data.Add("KW_L3", CStr(myRound(pw_l3, 2)))
                data.Add("KW_L1L2L3", CStr(myRound(pw_l1 + pw_l2 + pw_l3, 2)))

                data.Add("KVAr_L1", CStr(myRound(kvar_l1, 2)))
                data.Add("KVAr_L2", CStr(myRound(kvar_l2, 2)))
                data.Add("KVAr_L3", CStr(myRound(kvar_l3, 2)))
                data.Add("KVAr_L1L2L3", CStr(myRound(kvar_l1 + kvar_l2 + kvar_l3, 2)))
            End If

        End If

        ' The supply, circuit and total voltage-drop report values are copied unchanged.
        data.Add("vd_source_L1", CStr(element.VD_L1_SUPPLY_REPORT))
        data.Add("vd_source_L2", CStr(element.VD_L2_SUPPLY_REPORT))
        data.Add("vd_source_L3", CStr(element.VD_L3_SUPPLY_REPORT))
        data.Add("VD_Cable_L1", CStr(element.VD_L1_CIRCUIT_REPORT))
        data.Add("VD_Cable_L2", CStr(element.VD_L2_CIRCUIT_REPORT))
        data.Add("VD_Cable_L3", CStr(element.VD_L3_CIRCUIT_REPORT))
        data.Add("VD_FromSource_L1", CStr(element.VD_L1_TOTAL_REPORT))
        data.Add("VD_FromSource_L2", CStr(element.VD_L2_TOTAL_REPORT))
        data.Add("VD_FromSource_L3", CStr(element.VD_L3_TOTAL_REPORT))

        'max volt drop
        Dim MAX_VD = element.maxVoldDrop
        ' The label stays "User defined:" unless the supply's VoltDropSetting is 0 or 1.
        Dim voldropisText As String
        voldropisText = "User defined:"
        'local
        If GlobalData.IsASNZS3000() Then
            ' Under AS/NZS 3000, settings 0 and 1 take their label from the supply's preset name.
            If supply.VoltDropSetting = 0 OrElse supply.VoltDropSetting = 1 Then
                voldropisText = supply.PresetVDName(False) & ":"
            Else
                'user define
            End If
        Else
            ' Otherwise setting 0 is labelled public and 1 private. A final circuit whose
            ' diversity category is Lighting gets the lighting variant.
            If supply.VoltDropSetting = 0 Then  'public supply
                voldropisText = "Public supply other uses:"
                If element.TreeNodeType = TreeNode.EnumTreeNodeType.FC AndAlso element.TypeElement.DiversityCategory = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.Lighting Then
                    voldropisText = "Public supply lighting:"
                End If
            ElseIf supply.VoltDropSetting = 1 Then 'private supply 
                voldropisText = "Private supply other uses:"
                If element.TreeNodeType = TreeNode.EnumTreeNodeType.FC AndAlso element.TypeElement.DiversityCategory = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.Lighting Then
                    voldropisText = "Private supply lighting:"
                End If
            Else

            End If
        End If
        ' The label is followed by the element's own maxVoldDrop as a percentage.
        data.Add("max_voltdrop", voldropisText & " " & element.maxVoldDrop & "%")

        'extra voltdrop >100m
        Dim extra_lim As Double = 0.0
        If supply.UsesVDLengthAllowance Then
            ' When the supply uses the allowance, the extra limit is 0.005% per metre beyond 100
            ' m, capped at 0.5% and rounded to 3 places. For example, 160 m gives 0.3% and 250 m
            ' gives 0.75, which is capped to 0.5. It is only appended to the text and does not
            ' change maxVoldDrop.
            If element.length > 100 Then extra_lim = (element.length - 100) * (1 / 200)
            If extra_lim > 0.5 Then extra_lim = 0.5
            extra_lim = Math.Round(extra_lim, 3)
            If extra_lim > 0.0 Then
                ' The note's language follows lang: English for "_en", Greek otherwise.
                If lang = "_en" Then
                    data!max_voltdrop += " (extra limit >100m = " & CStr(extra_lim) & "%)"
                Else
                    data!max_voltdrop += " (επιπλέον όριο >100m = " & CStr(extra_lim) & "%)"
                End If
            End If
        End If

        'output data....
        data.Add("EarthFault_Current", CStr(myRound(element.Ief / 1000.0, 4)))
        ' These earth-fault entries are added first, so the block below can overwrite them through
        ' the indexer.
        data.Add("EarthFault_Zs", CStr(myRound(element.ZsOnEarthFault, 4)))
        data.Add("EarthFault_DeviceMaxZs", CStr(myRound(element.upper_lim_zs, 4)))
        data.Add("EarthFault_time", CStr(element.t))
        data.Add("EarthFault_minCPC", CStr(myRound(element.cpc, 4)))
        ' When VoltsEarth does not exceed MinVoltsForEarth, every earth-fault figure is replaced
        ' by "-".
        If element.VoltsEarth <= element.MinVoltsForEarth Then
            data.Item("EarthFault_minCPC") = "-"
            data.Item("EarthFault_time") = "-"
            data.Item("EarthFault_DeviceMaxZs") = "-"
            data.Item("EarthFault_Current") = "-"
            data.Item("EarthFault_Zs") = "-"
        End If
        If element.VoltsEarth > element.MinVoltsForEarth Then
            ' A device time of 10000 or more is shown as "inf" instead of a number.
            If element.pdActualTimeAtEarthFault >= 10000 Then
                data.Add("ShortFault_DeviceTime", "inf")
            Else
                data.Add("ShortFault_DeviceTime", CStr(myRound(element.pdActualTimeAtEarthFault, 4)))
            End If
        Else
            data.Add("ShortFault_DeviceTime", "-")
        End If
        data.Add("ShortFault_LetThrough", element.PhaseFaultCPD_LetThroughOrDisconnectionTime)
        ' Embedded line breaks become spaces so each value reads as a single line in the report.
        data.Add("ShortFault_K2S2", element.PhaseFaultCable_WithstandEnergyOrWithstandDuration.Replace(vbCrLf, " "))

        data.Add("label_CPDLetThroughOrTime", element.PhaseFaultCPD_LetThroughOrDisconnectionTxt.Replace(vbCrLf, " "))
        data.Add("label_CableWithStandOrDuration", element.PhaseFaultCable_WithstandEnergyOrWithstandDurationTxt.Replace(vbCrLf, " "))
        data.Add("TouchV", element.TouchV)
        data.Add("maxTouchV", CStr(element.touchVolts))
        data.Add("maxFaultAtStart", CStr(myRound(element.LimitedIscMaxStartingPointKA, 4)))

        Return data
    End Function

    ''' <summary>
    ''' The setter records the old value for undo before assigning. There is no equality check, so
    ''' assigning the same value still adds an undo entry.
    ''' </summary>
    Public Property UseUserMaxTemp As Boolean
        Get
            Return _UseUserMaxTemp
        End Get
        Set(value As Boolean)
            Me._add_undo_item(New ProperyUndoAction(Me, NameOf(Me.UseUserMaxTemp), Me._UseUserMaxTemp))
            Me._UseUserMaxTemp = value
        End Set
    End Property

    Public Property UserMaxTemp As Double
        Get
            Return _UserMaxTemp
        End Get
        Set(value As Double)
            Me._add_undo_item(New ProperyUndoAction(Me, NameOf(Me.UserMaxTemp), Me._UserMaxTemp))
            Me._UserMaxTemp = value
        End Set
    End Property

    ''' <summary>
    ''' Returns early when the value is unchanged, so no undo entry or redraw happens. The label is
    ''' captured before the change so RefreshCableLabelForLengthAllowance can compare old and new.
    ''' LengthFactor is not updated here; SetLengthFactor does that.
    ''' </summary>
    Public Property UseLengthAllowance As Boolean
        Get
            Return _UseLengthAllowance
        End Get
        Set(value As Boolean)
            If value = Me._UseLengthAllowance Then Exit Property
            Me._add_undo_item(New ProperyUndoAction(Me, NameOf(Me.UseLengthAllowance), Me._UseLengthAllowance))
            Dim label_before As String = CableLabelForSchematic
            Me._UseLengthAllowance = value
            Me.RefreshCableLabelForLengthAllowance(label_before)
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as UseLengthAllowance, applied to the allowance percentage.
    ''' </summary>
    Public Property LengthAllowance As Double
        Get
            Return _LengthAllowance
        End Get
        Set(value As Double)
            If value = Me._LengthAllowance Then Exit Property
            Me._add_undo_item(New ProperyUndoAction(Me, NameOf(Me.LengthAllowance), Me._LengthAllowance))
            Dim label_before As String = CableLabelForSchematic
            Me._LengthAllowance = value
            Me.RefreshCableLabelForLengthAllowance(label_before)
        End Set
    End Property

    ''' <summary>
    ''' Returns 1 when the allowance is off and clamps a negative percentage to 0; e.g. 5 gives
    ''' 1.05.
    ''' </summary>
    Public Shared Function LengthAllowanceFactor(use As Boolean, percent As Double) As Double
        If Not use Then Return 1.0
        Return 1.0 + Math.Max(0.0, percent) / 100.0
    End Function

    ''' <summary>
    ''' The allowance is not applied to busbars, to elements whose TestResOW has UseOW set, or to db
    ''' tails.
    ''' </summary>
    Public Function LengthAllowanceApplies() As Boolean
        If Me.IsBusbar Then
            Return False
        ElseIf Me.TestResOW IsNot Nothing AndAlso Me.TestResOW.UseOW Then
            Return False
        ElseIf TypeOf Me Is db AndAlso DirectCast(Me, db).IsTails Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' LengthAllowanceText reads this stored factor, while LengthAllowanceSettingText recomputes it
    ''' from the current settings. The two can differ until this method runs.
    ''' </summary>
    Public Sub SetLengthFactor()
        Me.LengthFactor = If(Me.LengthAllowanceApplies, LengthAllowanceFactor(Me._UseLengthAllowance, Me._LengthAllowance), 1.0)
    End Sub

    Public Function LengthAllowanceText() As String
        Return LengthAllowanceText(Me.LengthFactor)
    End Function

    Public Function LengthAllowanceSettingText() As String
        Return LengthAllowanceText(If(Me.LengthAllowanceApplies, LengthAllowanceFactor(Me._UseLengthAllowance, Me._LengthAllowance), 1.0))
    End Function

    ''' <summary>
    ''' A factor of 1.075 gives " +7.5%"; a factor of 1 or less gives an empty string.
    ''' </summary>
    Private Shared Function LengthAllowanceText(factor As Double) As String
        If factor > 1.0 Then
            Return " +" & CStr(Math.Round((factor - 1.0) * 100.0, 1)) & "%"
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Uses this element's length and its feet-only rule.
    ''' </summary>
    Public Function LengthText(metres As String, Optional spaced As Boolean = False) As String
        Return LengthText(metres, Me.length, Me.LengthInFeetOnly(), spaced)
    End Function

    ''' <summary>
    ''' Outside NEC only the caller's metre text is returned. Under NEC the feet value is computed
    ''' from length_m and rounded to a whole number, then shown alone or as "metres/ft" ("metres /
    ''' ft" when spaced). The caller's text and length_m should describe the same length.
    ''' </summary>
    Public Shared Function LengthText(metres As String, length_m As Double,
                                      feet_only As Boolean, Optional spaced As Boolean = False) As String
        Dim m_str As String = metres & If(spaced, " m", "m")
        If GlobalData.CoreRegulation <> GlobalData.EnumCoreRegulation.NEC_USA Then
            Return m_str
        Else
            Dim ft_str As String = CStr(Math.Round(m2feet(length_m))) & If(spaced, " ft", "ft")
            Return If(feet_only, ft_str, m_str & If(spaced, " / ", "/") & ft_str)
        End If
    End Function

    ''' <summary>
    ''' Feet alone are used only under the NEC core regulation when the cable standard is exactly
    ''' "NEC US".
    ''' </summary>
    Public Function LengthInFeetOnly() As Boolean
        Return (GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC_USA) AndAlso (Me._StandardForCable = "NEC US")
    End Function

    ''' <summary>
    ''' Unlike LengthText, under NEC the report shows feet alone, with no metre part.
    ''' </summary>
    Public Shared Function ReportLengthText(metres As String, length_m As Double, Optional spaced As Boolean = False) As String
        If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC_USA Then
            Return CStr(ReportLength(length_m)) & If(spaced, " ft", "ft")
        Else
            Return metres & If(spaced, " m", "m")
        End If
    End Function

    ''' <summary>
    ''' Numeric counterpart of ReportLengthText: metres unchanged, or whole feet under NEC.
    ''' </summary>
    Public Shared Function ReportLength(length_m As Double) As Double
        If GlobalData.CoreRegulation <> GlobalData.EnumCoreRegulation.NEC_USA Then
            Return length_m
        Else
            Return Math.Round(m2feet(length_m))
        End If
    End Function

    Public Shared Function ReportLengthUnit() As String
        If GlobalData.CoreRegulation <> GlobalData.EnumCoreRegulation.NEC_USA Then
            Return "m"
        Else
            Return "ft"
        End If
    End Function

    ''' <summary>
    ''' A redraw happens only if the tag and tree view exist, events are not suppressed and the
    ''' label actually changed. While raising is disabled, it only sets a flag so the redraw can run
    ''' later.
    ''' </summary>
    Public Sub RefreshCableLabelForLengthAllowance(label_before As String)
        If Me.Tag IsNot Nothing AndAlso Me.TreeView IsNot Nothing AndAlso Not Me._no_events AndAlso Me.CableLabelForSchematic <> label_before Then
            If Me.DisableCableSymbolizationRaise Then
                Me.RaiseCableSymbolizatioRequired = True
            Else
                Me.Tag.CableSymbolization()
            End If
        End If
    End Sub

    ''' <summary>
    ''' All three colour-group properties read and write the same _ColorGroup field. They differ
    ''' only in the undo name and the SetColor arguments. Repainting is skipped when there is no
    ''' tag, when events are suppressed or during fromOpen. A null group paints Transparent.
    ''' </summary>
    Public Property ColorGroupOnlySymbol As ColorGroup
        Get
            Return _ColorGroup
        End Get
        Set(value As ColorGroup)
            Me._add_undo_item(New ProperyUndoAction(Me, "ColorGroupOnlySymbol", Me._ColorGroup))
            Me._ColorGroup = value

            If Not Me.Tag Is Nothing And Not Me._no_events AndAlso Not Me.fromOpen Then
                If value Is Nothing Then
                    Me.Tag.SetColor(Color.Transparent, False, True)
                Else
                    Me.Tag.SetColor(value.GroupColor, False, True)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Calls SetColor with False as the second argument and no third argument.
    ''' </summary>
    Public Property ColorGroup As ColorGroup
        Get
            Return _ColorGroup
        End Get
        Set(value As ColorGroup)
            Me._add_undo_item(New ProperyUndoAction(Me, "ColorGroup", Me._ColorGroup))
            Me._ColorGroup = value

            If Not Me.Tag Is Nothing And Not Me._no_events AndAlso Not Me.fromOpen Then
                If value Is Nothing Then
                    Me.Tag.SetColor(Color.Transparent, False)
                Else
                    Me.Tag.SetColor(value.GroupColor, False)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Calls SetColor with True as the second argument.
    ''' </summary>
    Public Property ColorGroupSkipFeeder As ColorGroup
        Get
            Return _ColorGroup
        End Get
        Set(value As ColorGroup)
            Me._add_undo_item(New ProperyUndoAction(Me, "ColorGroupSkipFeeder", Me._ColorGroup))
            Me._ColorGroup = value

            If Not Me.Tag Is Nothing And Not Me._no_events AndAlso Not Me.fromOpen Then
                If value Is Nothing Then
                    Me.Tag.SetColor(Color.Transparent, True)
                Else
                    Me.Tag.SetColor(value.GroupColor, True)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' Paints through ExtendedTag rather than Tag, without touching _ColorGroup or adding an undo
    ''' entry.
    ''' </summary>
    Public Overloads Sub SetColor(color As System.Drawing.Color)
        Me.ExtendedTag.SetColor(color)
    End Sub

End Class
