' Extends the element tree node with text and values used in grids, schedules and reports. Several
' methods look up the element's installation method by MethodCode, pick the single-core ("m_") or
' normal keys by cable_core, and build reference letters, descriptions or numbers from the result.
' The ambient-temperature property feeds getCableWorkingTemp, which combines load currents,
' ratings and correction factors into a running temperature that RVT_CableTemp prints. The RVT_
' functions turn the element's current settings into display strings and read state set elsewhere;
' they do not change it.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree

Namespace Global.ElectricalOMCommon
Partial Public Class element
    Inherits TreeNode
    Implements System.Runtime.Serialization.ISerializable

    ''' <summary>
    ''' Single-core cables (cable_core = 1) use "m_reference17" when the method has it and fall back
    ''' to "reference17" otherwise. Only report output under _18th2026 or an IEC-family regulation
    ''' swaps a "D" reference for the "RefIEC" entry that methods_descriptions holds for the
    ''' method's info_code. If that entry is missing, "D" is kept.
    ''' </summary>
    Public Function getReferenceMethod(Optional forReport As Boolean = False) As String
        Dim method = getInstallationMethod(MethodCode)
        Dim RefMethodIEC = ""
        If cable_core = 1 AndAlso method.ContainsKey("m_reference17") Then
            RefMethodIEC = method.Item("m_reference17")
        Else
            RefMethodIEC = method.Item("reference17")
        End If

        If forReport Then
            If GlobalData.Regulation = GlobalData.EnumRegulation._18th2026 OrElse GlobalData.IsIECFamily() Then
                If RefMethodIEC = "D" Then
                    Dim info_code As String = method.Item("info_code")
                    If methods_descriptions.ContainsKey(info_code) AndAlso methods_descriptions(info_code).ContainsKey("RefIEC") Then
                        RefMethodIEC = methods_descriptions(info_code)("RefIEC")
                    End If
                End If
            End If
        End If

        Return RefMethodIEC
    End Function

    ''' <summary>
    ''' Goes from MethodCode to the method record, then through its info_code to the record that
    ''' holds the English short description.
    ''' </summary>
    Public Function getMethodDescription() As String
        Dim method = getInstallationMethod(MethodCode)
        Dim info_code = method.Item("info_code")
        Dim data = getInstallationMethodInfoCode(info_code)

        Return data.Item("short_description_en")
    End Function

    ''' <summary>
    ''' Unlike getReferenceMethod, the IEC "D" swap here reads "RefIEC" from the info-code record
    ''' and ignores the report flag. For example, reference "C" with incl_ref gives "C-" followed by
    ''' description_small.
    ''' </summary>
    Public Function getMethodDescriptionSmall(Optional incl_ref As Boolean = True) As String
        Dim method = getInstallationMethod(MethodCode)
        Dim info_code = method.Item("info_code")
        Dim data = getInstallationMethodInfoCode(info_code)
        Dim ref As String = ""

        If incl_ref Then
            If cable_core = 1 AndAlso method.ContainsKey("m_reference17") Then
                ref = method.Item("m_reference17")
            Else
                ref = method.Item("reference17")
            End If
            If (GlobalData.Regulation = GlobalData.EnumRegulation._18th2026 OrElse GlobalData.IsIECFamily()) AndAlso ref = "D" Then
                If data.ContainsKey("RefIEC") Then ref = data.Item("RefIEC")
            End If
            ref = ref & "-"
        End If

        ' NEC gets no reference prefix at all; its own small description is used and
        ' description_small is the fallback when that entry is Nothing.
        If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC_USA Then
            Return If(data.Item("description_small_nec"), data.Item("description_small"))
        Else
            Return ref & data.Item("description_small")
        End If
    End Function

    ''' <summary>
    ''' For example, a single-core cable reads "m_id" from the info-code record and any other core
    ''' count reads "id".
    ''' </summary>
    Public Function getMethodNumber() As String
        Dim method = getInstallationMethod(MethodCode)
        Dim info_code = method.Item("info_code")
        Dim data = getInstallationMethodInfoCode(info_code)
        Dim key = ""
        If cable_core = 1 Then key = "m_"

        Return data.Item(key & "id")
    End Function

    ''' <summary>
    ''' A db depends only on its HideConductor flag and ignores allow_final_loads. Other elements
    ''' return False when allow_final_loads is False, when they are spare, or when they have kind
    ''' "1000" without SPD; otherwise they return True only if the conductor is not hidden.
    ''' </summary>
    Public Function UseCableCheck(Optional allow_final_loads As Boolean = True) As Boolean
        If TypeOf Me Is db Then
            If Not DirectCast(Me, db).HideConductor Then
                Return True
            End If
        ElseIf Not allow_final_loads Then
            Return False
        Else
            If TypeOf Me Is spare Then
                Return False
            ElseIf Not SPD AndAlso kind = "1000" Then
                Return False
            ElseIf Not HideConductor Then
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Requires UseCableCheck to pass. A db must also be three-phase, and it runs the check with
    ''' its default argument. Any other element must have a three-phase setting other than TP.
    ''' </summary>
    Public Function UseNeutralCheck(Optional allow_final_loads As Boolean = True) As Boolean
        If TypeOf Me Is db Then
            Return UseCableCheck() AndAlso CType(Me, db).PhaseType = db.EnumPhaseType.three
        ElseIf TypeOf Me Is spare Then
            Return False
        ElseIf Not SPD AndAlso kind = "1000" Then
            Return False
        Else
            Return UseCableCheck(allow_final_loads) AndAlso TypeElement.ThreePhaseSetting <> Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TP
        End If
    End Function

    ''' <summary>
    ''' Builds the name of the board that feeds this node in schedules, and returns "" when there is
    ''' none. A db fed straight from a supply gets the supply's Text plus every other running
    ''' parallel source from both parallel lists, for example "G1 + G2". The loops skip the supply
    ''' itself so that it is not listed twice.
    ''' </summary>
    Public Function getPatentDBFrefix() As String
        If ParentForSchedules() IsNot Nothing Then
            If TypeOf Me Is db Then
                If TypeOf ParentForSchedules() Is supply Then
                    Dim s = CType(ParentForSchedules(), supply)
                    Dim prefix = s.Text
                    If s.RunningParallelSourcesCount > 1 Then
                        For Each parallelSource In s._RunningParallelSources
                            If parallelSource IsNot s Then prefix &= " + " & parallelSource.Text
                        Next
                    End If
                    If s.RunningParallelNonIndenticalSourcesCount > 1 Then
                        For Each parallelSource In s._RunningParallelSourcesNonIdentical
                            If parallelSource IsNot s Then prefix &= " + " & parallelSource.Text
                        Next
                    End If
                    Return prefix
                Else
                    Return CType(ParentForSchedules(), db).PrefixOrDescription
                End If
            Else
                ' Any node that is not a db is treated as having a db schedule parent. A
                ' motor-starter parent is skipped in favour of its own parent when that one
                ' exists.
                Dim el = CType(ParentForSchedules(), db)
                If el.IsMotorStarter Then
                    Dim el_p = CType(el.ParentForSchedules(), db)
                    If Not el_p Is Nothing Then Return el_p.PrefixOrDescription
                End If
                Return el.PrefixOrDescription
            End If
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Description including parent description in the form desc -> parentdesc
    ''' </summary>
    Public Overridable Function GetDescriptionWithParent(Optional forGrid As Boolean = False) As String
        ' The grid form is built from Parent, while the plain form uses ParentForSchedules, so the
        ' two can name different parents. A node with no schedule parent returns only its own
        ' Description, even when forGrid is set.
        If ParentForSchedules() IsNot Nothing Then
            If forGrid Then
                Return getDescriptionForGrid()
            Else
                Return If(TypeOf ParentForSchedules() Is db, CType(ParentForSchedules(), db).Description, ParentForSchedules().Text) & " -> " & Description
            End If
        Else
            Return Description
        End If
    End Function

    ''' <summary>
    ''' A stored positive value is read back but capped at NORMAL_TEMP_S1. A zero or negative value
    ''' is derived from Ca and its index, busbar, standard and ground-method flags and then stored,
    ''' so later reads reuse it. A derived value that is not positive is worked out again on the
    ''' next read.
    ''' </summary>
    Public Property AmpientTemp As Integer
        Get
            If _AmpientTemp > 0 Then
                If _AmpientTemp > NORMAL_TEMP_S1 Then
                    Return CInt(NORMAL_TEMP_S1)
                Else
                    Return _AmpientTemp
                End If
            Else
                _AmpientTemp = getAmbientTempFromCaIndex(Ca, Ca_index, IsBusbar, _StandardForCable, NORMAL_TEMP_S1, ASNZS_Functions.IsASNZSGroundMethod(Me.InstallMethodNum), InstallMethodNum)
                Return _AmpientTemp
            End If
        End Get
        Set(value As Integer)
            _AmpientTemp = value
        End Set
    End Property
    ''' <summary>
    ''' Scales the allowed temperature rise by the square of the load ratio: ambient + (Ib / (it ×
    ''' ParallelCables × factors))² × (NORMAL_TEMP_S1 − ambient), rounded to 0.1. For example, Ib 32
    ''' A, it 40 A, one cable, factors 1, NORMAL_TEMP_S1 70 and ambient 30 give 30 + 0.64 × 40 =
    ''' 55.6.
    ''' </summary>
    Public Overridable Function getCableWorkingTemp() As Double
        Dim ambtemp = AmpientTemp
        ' An unset ambient falls back to 30 °C, so the formula always has a positive base.
        If ambtemp <= 0 Then
            ambtemp = 30
        End If
        If ambtemp > 0 Then
            ' Starts from the element's combined correction factor. Later steps multiply extra
            ' factors into it, and each one lowers the effective rating and raises the
            ' temperature.
            Dim table = calcCorrectionFactor(Me, 1, 1, 1, 1, 1, Nothing, 1, False, True)
            Dim Ch = 1.0
            Dim calcIb = Me.Ib
            Dim calcIB_N = Me.IB_N
            ' Ring value 4 divides both currents by 1.6, so 32 A is treated as 20 A.
            If ring = 4 Then
                calcIb = calcIb * (1 / 1.6)
                calcIB_N = calcIB_N * (1 / 1.6)
            End If
            ' For a delta-connected motor only the phase current is divided by √3 (100 A becomes
            ' about 57.7 A). The star-delta grouping factor is applied only when the motor results
            ' of the db, or the element's own SDCg, ask for it.
            If Me.IsMotorDeltaConnection() Then
                calcIb = calcIb * (1 / Math.Sqrt(3))
                If TreeNodeType = EnumTreeNodeType.DB Then
                    If CType(Me, db).MotorConnectionResults.Item("SDCg") Then table = table * getCgForStarDelta()
                Else
                    If Me.SDCg Then table = table * getCgForStarDelta()
                End If
            End If
            ' Single-core cables fold Ch into the factor and use the larger of phase and neutral
            ' current in one formula, so a heavier neutral sets the temperature.
            If cable_core = 1 Then
                Ch = Me.Ch
                calcIb = Math.Max(calcIb, calcIB_N) 'if neutral draw more current should replace Ib
                table = table * Ch
                Return Math.Round(((calcIb / (it * ParallelCables * table)) ^ 2) * (NORMAL_TEMP_S1 - ambtemp) + ambtemp, 1)
            Else
                ' Lowers the factor by 0.8 only for a db longer than 10 m, with cable_element 1,
                ' method 22 or 24, not bent, and one of two specific cable codes.
                If length > 10 AndAlso Me.cable_element = 1 Then
                    If Me.InstallMethodNum = 22 OrElse Me.InstallMethodNum = 24 Then
                        If Me.TreeNodeType = EnumTreeNodeType.DB AndAlso Not CType(Me, db).BWCBent Then
                            If String.Compare(Me.cable_code, "SSEN-BWC/M/Al") = 0 OrElse String.Compare(Me.cable_code, "SSEN-BWC-LS0H/M/Al") = 0 Then
                                table = table * 0.8
                            End If
                        End If
                    End If
                End If
                Dim phase_temp = Math.Round(((calcIb / (it * ParallelCables * table)) ^ 2) * (NORMAL_TEMP_S1 - ambtemp) + ambtemp, 1)
                Dim neutral_temp As Double = 0
                ' A neutral current that rounds to zero at 4 decimals leaves the neutral
                ' temperature at 0, so the phase temperature wins in the Max below.
                If Math.Round(calcIB_N, 4) > 0 Then
                    Dim ItN = it * ParallelCables
                    ' A changed neutral uses its own rating ItN instead of the phase rating times
                    ' parallel count. With parallel neutrals that rating is multiplied by their
                    ' count and derated by getCgForNeutralTemp, unless Spaced2De is set.
                    If UseChangedNeutral Then
                        ItN = Me.ItN
                        If UseParallelNeutral Then
                            ItN = ItN * ParallelNeutral
                            If ParallelNeutral > 0 AndAlso Me.Spaced2De = False Then
                                Dim CgN = getCgForNeutralTemp(ParallelNeutral)
                                table = table * CgN
                            End If
                        End If
                    End If
                    neutral_temp = Math.Round(((calcIB_N / (ItN * table)) ^ 2) * (NORMAL_TEMP_S1 - ambtemp) + ambtemp, 1)

                End If
                Return Math.Max(phase_temp, neutral_temp)
            End If
        Else
            Return -1
        End If
    End Function
    ''' <summary>
    ''' Grouping factor by number of parallel neutrals. One or fewer gives 1, for example 3 gives
    ''' 0.7 and 16 gives 0.41. Counts not listed, such as 11, 13 or anything above 20, all give
    ''' 0.38.
    ''' </summary>
    Public Shared Function getCgForNeutralTemp(parallel_N As Integer) As Double
        Dim CgN As Double = 1.0
        If parallel_N <= 1 Then
            Return 1
        ElseIf parallel_N = 2 Then
            CgN = 0.8
        ElseIf parallel_N = 3 Then
            CgN = 0.7
        ElseIf parallel_N = 4 Then
            CgN = 0.65
        ElseIf parallel_N = 5 Then
            CgN = 0.6
        ElseIf parallel_N = 6 Then
            CgN = 0.57
        ElseIf parallel_N = 7 Then
            CgN = 0.54
        ElseIf parallel_N = 8 Then
            CgN = 0.52
        ElseIf parallel_N = 9 Then
            CgN = 0.5
        ElseIf parallel_N = 10 Then
            CgN = 0.48
        ElseIf parallel_N = 12 Then
            CgN = 0.45
        ElseIf parallel_N = 14 Then
            CgN = 0.43
        ElseIf parallel_N = 16 Then
            CgN = 0.41
        ElseIf parallel_N = 18 Then
            CgN = 0.39
        ElseIf parallel_N = 20 Then
            CgN = 0.38
        Else
            CgN = 0.38
        End If
        Return CgN
    End Function
    ''' <summary>
    ''' Uses the direct Parent. A db parent supplies its PlanPrefix, or its Description when the
    ''' prefix is empty, giving for example "DB1 [3] Lights". A parent that is not a db leaves the
    ''' prefix empty, so the text starts with " [".
    ''' </summary>
    Public Function getDescriptionForGrid() As String
        Dim prefix = ""
        If TypeOf Me.Parent Is db Then
            Dim par = CType(Me.Parent, db)
            If par.PlanPrefix IsNot Nothing AndAlso par.PlanPrefix.Length > 0 Then
                prefix = par.PlanPrefix

            Else
                prefix = par.Description
            End If
        End If
        Return prefix & " [" & WaysPosition & "] " & Me.Description
    End Function
    ''' <summary>
    ''' (parent -> description)
    ''' </summary>
    Public Overrides Function ToString() As String
        ' Uses the direct Parent, not the schedule parent: a db contributes its Description and
        ' any other node its Text.
        If Me.Parent IsNot Nothing Then
            If TypeOf Me.Parent Is db Then
                Return CType(Me.Parent, db).Description & " -> " & Me.Description
            Else
                Return Me.Parent.Text & " -> " & Me.Description
            End If
        Else
            Return Me.Description
        End If
    End Function
    ''' <summary>
    ''' Maps PhPh 1, 2 and 3 to the L1L2, L2L3 and L1L3 label pairs. Any other value falls through
    ''' and returns Nothing, since the function has no declared return type.
    ''' </summary>
    Public Shared Function PhaseLabelPhPh(e As element)
        If e.PhPh = 1 Then
            Return GlobalData.PhaseLabelL1_DEF & GlobalData.PhaseLabelL2_DEF
        ElseIf e.PhPh = 2 Then
            Return GlobalData.PhaseLabelL2_DEF & GlobalData.PhaseLabelL3_DEF
        ElseIf e.PhPh = 3 Then
            Return GlobalData.PhaseLabelL1_DEF & GlobalData.PhaseLabelL3_DEF
        End If
    End Function

    ''' <summary>
    ''' just a tag, used to differentiate between frontend and backend tag 
    ''' </summary>
    ''' <param name="for_vdf_way_label"></param>
    Public Shared Function PhaseLabelL1(e As TreeNode, Optional for_vdf_way_label As Boolean = False) As String
        ' The order of checks matters. With the way-label flag, a DC transformer db gives "dc" and
        ' an inverter db keeps the normal label even if it is DC. Without the flag, any element
        ' with DC set gives "dc".
        If for_vdf_way_label AndAlso TypeOf e Is db AndAlso CType(e, db)._TransformerDC Then
            Return "dc"
        ElseIf for_vdf_way_label AndAlso TypeOf e Is db AndAlso CType(e, db)._TransformerInverter Then
            Return GlobalData.PhaseLabelL1_DEF
        ElseIf TypeOf e Is element AndAlso CType(e, element).DC Then
            Return "dc"
        End If
        Return GlobalData.PhaseLabelL1_DEF
    End Function
    Public Shared Function PhaseLabelL2(e As TreeNode, Optional for_vdf_way_label As Boolean = False) As String
        ' Follows the same check order as PhaseLabelL1, for the second phase label.
        If for_vdf_way_label AndAlso TypeOf e Is db AndAlso CType(e, db)._TransformerDC Then
            Return "dc"
        ElseIf for_vdf_way_label AndAlso TypeOf e Is db AndAlso CType(e, db)._TransformerInverter Then
            Return GlobalData.PhaseLabelL2_DEF
        ElseIf TypeOf e Is element AndAlso CType(e, element).DC Then
            Return "dc"
        End If
        Return GlobalData.PhaseLabelL2_DEF
    End Function
    Public Shared Function PhaseLabelL3(e As TreeNode, Optional for_vdf_way_label As Boolean = False) As String
        ' Follows the same check order as PhaseLabelL1, for the third phase label.
        If for_vdf_way_label AndAlso TypeOf e Is db AndAlso CType(e, db)._TransformerDC Then
            Return "dc"
        ElseIf for_vdf_way_label AndAlso TypeOf e Is db AndAlso CType(e, db)._TransformerInverter Then
            Return GlobalData.PhaseLabelL3_DEF
        ElseIf TypeOf e Is element AndAlso CType(e, element).DC Then
            Return "dc"
        End If
        Return GlobalData.PhaseLabelL3_DEF
    End Function

    ''' <summary>
    ''' calculate min resistance for neutral
    ''' </summary>
    Public Function getRNmin(RCORRECTION_FACTOR_TABLE_E2 As Double) As Double
        ' Takes the same 20 °C base as getRNmax and multiplies it by the caller's correction
        ' factor.
        Return Me.RN / (1 + (NORMAL_TEMP_S1 - 20) * Me.cable_element_temp_factor) * RCORRECTION_FACTOR_TABLE_E2
    End Function

    ''' <summary>
    ''' calculate max resistance for neutral
    ''' </summary>
    Public Function getRNmax() As Double
        ' Removes the temperature rise from RN by dividing by 1 + (NORMAL_TEMP_S1 − 20) ×
        ' cable_element_temp_factor. For example, RN 1.2, NORMAL_TEMP_S1 70 and a factor of 0.004
        ' give 1.2 / 1.2 = 1.0.
        Return Me.RN / (1 + (NORMAL_TEMP_S1 - 20) * Me.cable_element_temp_factor)
    End Function
    ''' <summary>
    ''' Names the schedule parent: a db gives its Description and any other node its Text. Without a
    ''' parent the result is "".
    ''' </summary>
    Public Function RVT_SupplyFrom() As String
        Dim parentNode = Me.ParentForSchedules()
        If parentNode IsNot Nothing Then
            Dim supply_From = parentNode.Text
            If TypeOf parentNode Is db Then supply_From = CType(parentNode, db).Description
            Return supply_From
        Else
            Return ""
        End If
    End Function
    Public Function RVT_EqType() As String
        If EqTag Is Nothing Then Return ""
        Return EqTag
    End Function
    Public Function RVT_EqTypeColor() As Integer
        ' Without a tag the colour is black as ARGB, and the stored EqTagColor is ignored.
        If EqTag Is Nothing Then Return System.Drawing.Color.Black.ToArgb
        Return EqTagColor
    End Function
    ''' <summary>
    ''' Method codes 21–24 print Cd, Cs, Cg, Ca, Ct, Cf and Ch, and every other code prints Ci in
    ''' place of Cd and Cs. The labels differ from the fields: "Cd" shows Cc1, "Cs" shows Cc2 and
    ''' "Cf" shows Cd.
    ''' </summary>
    Public Function RVT_CorrectionFactors(instalationMethod As Collections.Hashtable) As String
        Dim strCorrectionFactor = ""
        Dim this = Me
        If instalationMethod("method") = 21 Or instalationMethod("method") = 22 Then
            strCorrectionFactor = "Cd: " & this.Cc1 & "  Cs: " & this.Cc2 & "  Cg: " & this.Cg & "  Ca: " & this.Ca & "   Ct: " & this.Ct & "   Cf: " & this.Cd & "   Ch: " & this.Ch
        ElseIf instalationMethod("method") = 23 Or instalationMethod("method") = 24 Then
            ' Codes 23 and 24 add a fixed "Cc: 0.9" only when CC is enabled globally, overload is
            ' not omitted for CC, and the cable standard is neither SANS nor FleXbus.
            Dim print_CC = GlobalData.UseCC AndAlso Not this.OmitOverloadForCC() AndAlso (this._StandardForCable <> "SANS" AndAlso this._StandardForCable <> "FleXbus")
            strCorrectionFactor = If(print_CC, "Cc: 0.9  ", "") & "Cd: " & this.Cc1 & "  Cs: " & this.Cc2 & "  Cg: " & this.Cg & "  Ca: " & this.Ca & "   Ct: " & this.Ct & "   Cf: " & this.Cd & "   Ch: " & this.Ch
        Else
            strCorrectionFactor = "Ci: " & this.Ci & "  Cg: " & this.Cg & "  Ca: " & this.Ca & "   Ct: " & this.Ct & "   Cf: " & this.Cd & "   Ch: " & this.Ch
        End If
        ' RDF is shown only when it actually derates, that is strictly between 0 and 1.
        If Me.RDF < 1 AndAlso Me.RDF > 0 Then
            strCorrectionFactor &= "  RDF: " & Me.RDF
        End If

        Return strCorrectionFactor
    End Function
    Public Function RVT_CableDetails(ByVal ActualCable As Collections.Hashtable) As String

        Return (ActualCable("description" & lang))
    End Function
    ''' <summary>
    ''' Collects the cable flags in a fixed order (run temperature, LSF, LSZH, FR, conductor
    ''' material) and joins them with "/", for example "LSZH/Copper (Cu)". It returns "" when none
    ''' apply.
    ''' </summary>
    Public Function RVT_CableSettings(ByVal ActualCable As Collections.Hashtable) As String
        Dim strCableSettings As New List(Of String)
        Dim this = Me

        If AllowRun70() AndAlso this.IsRunTo70 Then
            strCableSettings.Add("Run to " & getRunLowTemp(CType(cables(this.cable), Collections.Hashtable), this._StandardForCable) & "°C")
        End If
        If this.IsLSF Then strCableSettings.Add("LSF")
        If this.IsLSZH Then strCableSettings.Add("LSZH")
        If this.IsFP Then strCableSettings.Add("FR")

        If ActualCable("element") = "Cu" Then
            strCableSettings.Add("Copper (Cu)")
        ElseIf ActualCable("element") = "Al" Then
            strCableSettings.Add("Aluminium (Al)")
        End If
        Dim resReport = ""
        For Each st In strCableSettings
            If resReport.Length = 0 Then
                resReport &= st
            Else
                resReport &= "/" & st
            End If
        Next
        Return resReport
    End Function
    ''' <summary>
    ''' Example: "Full loaded:70 / Actual:55.6". The actual part is left out when
    ''' getCableWorkingTemp returns 0 or less.
    ''' </summary>
    Public Function RVT_CableTemp() As String
        Dim temp = "Full loaded:" & NORMAL_TEMP_S1
        Dim temp_act = getCableWorkingTemp()
        If temp_act > 0 Then temp = "Full loaded:" & NORMAL_TEMP_S1 & " / Actual:" & temp_act

        Return temp
    End Function
    ''' <summary>
    ''' Busbars have no cable table and show "-". Otherwise the result reads standard/table.
    ''' </summary>
    Public Function RVT_CableTable(cable As Collections.Hashtable) As String
        If Me.IsBusbar Then
            Return "-"
        Else
            Return (Me._StandardForCable & "/") & cable("table")
        End If
    End Function
    Public Function RVT_CableCores() As String
        If Me.IsBusbar Then
            Return "-"
        Else
            Dim n As List(Of Integer)
            Dim this = Me
            If this.TreeNodeType = EnumTreeNodeType.DB Then
                ' A db is counted as TPN with its own phase type, while other elements pass their
                ' three-phase setting and a fixed three-phase type. Only the part of
                ' install_method_code before "/" is sent, and the duct count is sent only when
                ' _ductsConfig is non-zero.
                n = getNumberOfCablesForConduit(this.useParallelCables, this.ParallelCables, CType(this, db).UseChangedNeutral, 1, this.CPC_Installation, this.type, this.cable_core, this.CableActualCode, Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TPN, this.Name, this.install_method_code.Split("/")(0), False, CType(this, db).PhaseType, False, this.EC, 1, cables(this.cable).ContainsKey("vfd_cable") OrElse cables(this.cable).ContainsKey("mining_cable_4c"), If(this._ductsConfig = 0, 0, this._ducts))
            Else
                n = getNumberOfCablesForConduit(this.useParallelCables, this.ParallelCables, this.UseChangedNeutral, 1, this.CPC_Installation, this.type, this.cable_core, this.CableActualCode, this.TypeElement.ThreePhaseSetting, this.Name, this.install_method_code.Split("/")(0), False, db.EnumPhaseType.three, False, this.EC, 1, cables(this.cable).ContainsKey("vfd_cable") OrElse cables(this.cable).ContainsKey("mining_cable_4c"), If(this._ductsConfig = 0, 0, this._ducts))
            End If
            ' Only the first count is shown, so 4 gives "4C".
            Return n(0) & "C"
        End If
    End Function

    ''' <summary>
    ''' Truncation applies only when the reference is included: a description of 100 characters or
    ''' more becomes its first 98 plus "...". With inclMethod False the result is just "Busbar" or
    ''' the reference code.
    ''' </summary>
    Public Function RVT_InstallationMethod(instalationMethod As Collections.Hashtable, Optional inclReference As Boolean = True, Optional inclMethod As Boolean = True) As String
        Dim print_string = MethodDescription
        If inclReference Then
            Dim this = Me
            Dim installation_method_descr = ""
            If (print_string.Length >= 100) Then print_string = print_string.Substring(0, 98) & "..."
            Dim keyPrefix As String = ""
            If this.cable_core = 1 Then keyPrefix = "m_"
            Dim reference17 As String = instalationMethod("reference17")
            ' Single-core cables use "m_reference17" when the method has it, and otherwise the
            ' plain "reference17".
            If instalationMethod.ContainsKey(keyPrefix & "reference17") Then reference17 = instalationMethod(keyPrefix & "reference17")
            If this.IsBusbar Then
                If Not inclMethod Then Return "Busbar"
                ' A named busbar adds its manufacturer and family descriptions, separated by " \
                ' ". A busbar with an empty id is shown as "Generic".
                If this.BusbarId <> "" Then
                    installation_method_descr = print_string & " - " & GlobalData.Busbars(this.BusbarId).Famely.Manufacture.Description & " \ " & GlobalData.Busbars(this.BusbarId).Famely.Description
                Else
                    installation_method_descr = print_string & " - Generic"
                End If

            Else
                If Not inclMethod Then Return reference17
                installation_method_descr = print_string & " - Reference method " & reference17
            End If
            Return installation_method_descr
        Else
            Return print_string
        End If
    End Function
    ''' <summary>
    ''' Pieces are appended without separators in between, so the settings text begins with " In"
    ''' when there are no parallel conductors. An empty result becomes "-".
    ''' </summary>
    Public Function RVT_InstalltionMethodSettings(ByVal instalationMethod As Collections.Hashtable) As String
        Dim print_string As String = ""
        Dim this = Me
        If this.useParallelCables Then print_string &= "Use of " & this.ParallelCables & " parallel conductors"
        If this.InstallationSetting.Length > 0 Then print_string &= " In " & this.InstallationSetting
        If this.CgCablesPerTray.Length > 0 Then
            If print_string.Length > 0 Then
                print_string &= ". " & this.CgCablesPerTray
            Else
                print_string &= this.CgCablesPerTray
            End If
        End If
        ' Method codes from 21 upward, except "999", add underground details. Depth and soil
        ' resistivity are written only when their index lookups return a positive value.
        If instalationMethod("method") >= 21 AndAlso instalationMethod("method") <> "999" Then
            print_string &= " Underground settings: "
            Dim depth = getDepthFromCc1_index(this, CInt(this.Cc1_index), instalationMethod("method"))
            If depth > 0 Then print_string &= " Depth " & depth & "m. "
            Dim soil_resistivity = getSoilResistivityFromCc2_index(this, CInt(this.Cc2_index), instalationMethod("method"))
            If soil_resistivity > 0 Then print_string &= "Soil thermal resistivity " & soil_resistivity & "Κ.m/W. "
            ' Spacing is printed only when grouping derates (Cg ≠ 1). Spacing -1 means one cable
            ' diameter, and the non-English form is used when lang is not "_en".
            If this.Cg <> 1 Then
                Dim spacing = "0m"
                If this.UndergroundSpacing = -1 Then
                    If lang = "_en" Then spacing = "one cable diameter" Else spacing = "διάμετρος καλωδίου"
                Else
                    spacing = this.UndergroundSpacing & "m"
                End If
                print_string &= "Circuit spacing: " & spacing
            End If

        End If
        If print_string = "" Then print_string = "-"
        Return print_string
    End Function
    ''' <summary>
    ''' Returns "" when there is no protective device. A device with settings shows its rating
    ''' followed by the set current, rounded to 2 decimals. One without settings shows only the
    ''' rounded current. Final circuits that are motors add the motor starter overload rating when a
    ''' starter is used.
    ''' </summary>
    Public Function RVT_ProtectiveDeviceRatring() As String
        Dim resBty = ""
        Dim bIncludeBty = False
        If useCPD Then
            If DeviceInSC.HasSettings Then
                bIncludeBty = True
            End If
            If bIncludeBty Then
                resBty = DeviceInSC.Rating & "A (Set to " & myRound(Inn, 2) & "Α)"
            Else
                resBty = Math.Round(Inn, 2) & "A"
            End If
            If TreeNodeType = EnumTreeNodeType.FC AndAlso TypeElement IsNot Nothing AndAlso TypeElement.IsMotor Then
                If UseMotorStarter Then resBty &= " (Motor starter O/L:" & MotorStarterRating & " A)"
            End If
        End If
        Return resBty
    End Function
    ''' <summary>
    ''' Returns the device's Rating without any units, or "" when there is no protective device.
    ''' </summary>
    Public Function RVT_ProtectiveDeviceRatringSimple() As String
        Dim this = Me
        Dim resBty = ""
        If useCPD Then
            resBty = this.DeviceInSC.Rating
        End If
        Return resBty
    End Function
    ''' <summary>
    ''' Gives the set current, rounded to 2 decimals, only when the device has settings; otherwise
    ''' it returns "".
    ''' </summary>
    Public Function RVT_ProtectiveDeviceIr() As String
        Dim resFund = ""
        Dim bIncludeBty = False
        If useCPD Then
            If DeviceInSC.HasSettings Then
                bIncludeBty = True
                resFund = myRound(Inn, 2)
            End If
        End If
        Return resFund
    End Function
End Class
End Namespace
