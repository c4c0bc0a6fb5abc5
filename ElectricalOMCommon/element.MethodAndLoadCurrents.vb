' Adds per-circuit calculations to the element tree node. The three starting-point properties take
' a fault current from the parent distribution board, held in ActualParent, and adjust it for UPS,
' transformer, rectifier, junction-box and motor cases. The load methods derive watts, amps, kVA
' and kvar from watt, num, pf, df and MotorEfficiency, and getWatts feeds all of them. MethodCode
' resolves the installation method lazily and feeds the method lookups and descriptions. The
' VALVANIX helpers build a cable designation string from the cable table, and the colour and icon
' helpers map phase colours to display output.
Imports Electrical2OMeditionFunctions
Imports ElectricalOMCommon.Data.FinalCircuits
Imports System.Drawing.Imaging
Imports System.Drawing

Partial Public Class element
    Inherits ElectricalOMCommon.Tree.TreeNode

    ''' <summary>
    ''' Fault current that a circuit's limited maximum calculation starts from. With no parent the
    ''' result is 0, and for an inverter load it is the load current Ib. Otherwise ActualParent must
    ''' be a db, because DirectCast throws for any other type. Each later override replaces the
    ''' earlier value, so transformer, rectifier and junction-box sources take precedence over the
    ''' UPS value.
    ''' </summary>
    Public Overridable ReadOnly Property LimitedIscMaxStartingPoint As Double
        Get
            Dim result As Double
            If ActualParent Is Nothing Then
                result = 0
            ElseIf InverterLoad Then
                result = Ib
            Else
                Dim parentDb As db = DirectCast(ActualParent, db)
                ' For a type 1 circuit fed from a type 3 or split-phase board, the phase-to-phase
                ' or single-phase board value is picked by IsPhPh(). Every other combination uses
                ' the board's general limited maximum.
                Dim startIsc As Double = If(type = 1 AndAlso (parentDb.type = 3 OrElse parentDb.IsSplitPhase3W()), If(IsPhPh(), parentDb.LimitedFaults_IscMaxPhPh, parentDb.LimitedFaults_IscMax1ph), parentDb.LimitedFaults_IscMax)
                ' UPS contribution applies only when the board is a UPS with a positive UPS_R.
                ' Split-phase boards are not tested here, so they get the general UPS value.
                If parentDb.UPS_R > 0 AndAlso parentDb.IsUPS Then
                    startIsc = If(type = 1 AndAlso parentDb.type = 3 AndAlso Not IsPhPh(), parentDb.LimitedFaults_IscMax1phWithUPSContr, parentDb.LimitedFaults_IscMaxWithUPSContr)
                End If
                ' Transformer-fed ways recompute the current from the transformer fault for this
                ' way, scaled by 1000 and by Cmax. The False argument is passed to
                ' TransformerFaultForWay in the maximum calculations and True in the minimum one.
                If parentDb.IsTransformer OrElse (parentDb.IsUPS AndAlso parentDb._TransformerDetails) Then
                    startIsc = TransformerFaultForWay(parentDb, False) * 1000 * Cmax
                ElseIf parentDb.IsRectifier Then
                    startIsc = parentDb.TransformerFault * 1000 * Cmax
                ElseIf parentDb.UnknownNet AndAlso parentDb.IsJunctionBox() Then
                    startIsc = parentDb.TransformerFault * 1000 * Cmax
                ElseIf type = 3 AndAlso TreeNodeType <> ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB Then
                    startIsc -= parentDb.FaultContributionFromMotors() * parentDb.Cmax
                    startIsc += FaultContributionFromMotors() * Cmax
                End If
                result = startIsc
            End If
            Return result
        End Get
    End Property

    ''' <summary>
    ''' Same structure as LimitedIscMaxStartingPoint, but it starts from the board's unlimited
    ''' maxIsc values. It has no rectifier branch.
    ''' </summary>
    Public Overridable ReadOnly Property NonLimitedIscMaxStartingPoint As Double
        Get
            Dim result As Double
            If ActualParent Is Nothing Then
                result = 0
            ElseIf InverterLoad Then
                result = Ib
            Else
                Dim parentDb As db = DirectCast(ActualParent, db)
                Dim startIsc As Double = parentDb.maxIsc
                ' Only type 1 circuits on type 3 or split-phase boards switch to the single-phase
                ' or phase-to-phase value. Type 3 circuits keep maxIsc.
                If parentDb.type = 3 OrElse parentDb.IsSplitPhase3W() Then
                    If type = 1 Then
                        If Not IsPhPh() Then
                            startIsc = parentDb.MaxIsc1Ph
                        Else
                            startIsc = parentDb.MaxIscPhPh
                        End If
                    End If
                End If
                If parentDb.UPS_R > 0 AndAlso parentDb.IsUPS Then
                    startIsc = If(type = 1 AndAlso parentDb.type = 3 AndAlso Not IsPhPh(), parentDb.maxIscWithUPSContribution1Ph, parentDb.maxIscWithUPSContribution)
                End If
                ' Both the transformer and junction-box overrides discard any UPS value chosen
                ' above.
                If parentDb.IsTransformer OrElse (parentDb.IsUPS AndAlso parentDb._TransformerDetails) Then
                    startIsc = TransformerFaultForWay(parentDb, False) * 1000 * Cmax
                ElseIf parentDb.UnknownNet AndAlso parentDb.IsJunctionBox() Then
                    startIsc = parentDb.TransformerFault * 1000 * Cmax
                ElseIf type = 3 AndAlso TreeNodeType <> ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB Then
                    startIsc -= parentDb.FaultContributionFromMotors() * parentDb.Cmax
                    startIsc += FaultContributionFromMotors() * Cmax
                End If
                result = startIsc
            End If
            Return result
        End Get
    End Property

    ''' <summary>
    ''' Minimum counterpart of the two maximum properties. It starts from the board's minIsc and
    ''' scales transformer values by Cmin instead of Cmax. It has no UPS or rectifier branch.
    ''' </summary>
    Public Overridable ReadOnly Property NonLimitedIscMinStartingPoint As Double
        Get
            Dim result As Double
            If ActualParent Is Nothing Then
                result = 0
            ElseIf InverterLoad Then
                result = Ib
            Else
                Dim parentDb As db = DirectCast(ActualParent, db)
                Dim startIsc As Double = parentDb.minIsc
                ' The split-phase test comes first, so a split-phase board never reaches the type
                ' 3 branch below for type 1 circuits.
                If parentDb.IsSplitPhase3W() AndAlso type = 1 Then
                    startIsc = If(IsPhPh(), parentDb.MinIscPhPh, parentDb.MinIsc1Ph)
                ElseIf parentDb.type = 3 Then
                    If type = 1 Then
                        If IsPhPh() Then
                            startIsc = parentDb.MinIscPhPh
                        Else
                            startIsc = parentDb.MinIsc1Ph
                        End If
                    ElseIf TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.TP AndAlso parentDb.PhaseType = 0 Then
                        ' For a TP circuit on a board with PhaseType 0, the start value comes from
                        ' this circuit's own minimum impedance as voltage over the magnitude of R
                        ' + jX·multiplier. Example: 400 / √(3² + 4²) = 80.
                        startIsc = VoltsThreePhase / Math.Sqrt(Re_circuit_phph_min ^ 2 + (Xe_circuit_phph_min * _FreqXMultiplier) ^ 2)
                    End If
                End If
                ' Passing True requests the minimum transformer fault for this way, which Cmin
                ' then scales.
                If parentDb.IsTransformer OrElse (parentDb.IsUPS AndAlso parentDb._TransformerDetails) Then
                    startIsc = TransformerFaultForWay(parentDb, True) * 1000 * Cmin
                ElseIf parentDb.UnknownNet AndAlso parentDb.IsJunctionBox() Then
                    startIsc = parentDb.TransformerFault * 1000 * Cmin
                ElseIf type = 3 AndAlso TreeNodeType <> ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB Then
                    startIsc -= parentDb.FaultContributionFromMotors() * parentDb.Cmin
                    startIsc += FaultContributionFromMotors() * Cmin
                End If
                result = startIsc
            End If
            Return result
        End Get
    End Property

    Public Property MethodCode As String
        Get
            If _MethodCode = "" Then
                _MethodCode = Electrical2OMeditionFunctions.FixMethodCode(install_method_code)
            End If
            Return _MethodCode
        End Get
        Set(value As String)
            _MethodCode = value
        End Set
    End Property

    ''' <summary>
    ''' Aligns MethodCode with the method list stored on the cable table entry. A code already in
    ''' the list is kept. Otherwise the first entry whose part before "_" is a prefix of the current
    ''' code replaces it. Example: "B1_3" with entries "A_1" and "B1_2" becomes "B1_2". Any
    ''' exception leaves MethodCode as it was.
    ''' </summary>
    Public Sub FixMatchOldMethodCodes()
        Try
            If CBool(Electrical2OMeditionFunctions.cables(cable).containskey("methods")) Then
                Dim methodCodes As String() = CType(Electrical2OMeditionFunctions.cables(cable)("methods"), String())
                If Not methodCodes.Contains(MethodCode) Then
                    For Each methodCodeItem As String In methodCodes
                        ' Return stops at the first match, so list order decides which entry wins
                        ' when several prefixes fit.
                        If MethodCode.StartsWith(methodCodeItem.Split("_")(0)) Then
                            MethodCode = methodCodeItem
                            Return
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' True only when the method's "reference" entry is a string equal to the fixed reference text.
    ''' A non-string entry yields False without comparing.
    ''' </summary>
    Public Function IsUnderGround() As Boolean
        Dim result As Boolean
        If TypeOf Electrical2OMeditionFunctions.methods(MethodCode)("reference") Is String AndAlso Electrical2OMeditionFunctions.methods(MethodCode)("reference") = "Υπογ" Then
            result = True
        Else
            result = False
        End If
        Return result
    End Function

    Public Function GetPhaseText() As String
        Dim result As String
        ' Phase text is decided by the element's colour first, so even a db coloured Sienna, Black
        ' or Gray reports one phase. DP circuits report TwoPhaseType, and everything else reports
        ' all three phases.
        If Color = System.Drawing.Color.Sienna Then
            result = "L1"
        ElseIf Color = System.Drawing.Color.Black Then
            result = "L2"
        ElseIf Color = System.Drawing.Color.Gray Then
            result = "L3"
        ElseIf TypeOf Me Is db Then
            result = "L1, L2, L3"
        ElseIf TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.DP Then
            result = TwoPhaseType
        Else
            result = "L1, L2, L3"
        End If
        Return result
    End Function

    ''' <summary>
    ''' With the divisor fixed at 1, the result equals Ib.
    ''' </summary>
    Public Function IbNoContinuous() As Double
        Dim divisor As Double = 1
        Return Ib / divisor
    End Function

    ''' <summary>
    ''' Base power used by every other load method. Inverter loads count watt × num without extra
    ''' watts. Total circuit loads take watt as the whole circuit value. Otherwise extra watts are
    ''' added: watt 100, num 5 and extra 50 give 550.
    ''' </summary>
    Public Function getWatts() As Double
        Dim result As Double
        Dim factor As Double = 1
        If InverterLoad Then
            result = factor * watt * num
        ElseIf TotalCircuitLoad Then
            result = factor * watt
        Else
            result = factor * (watt * num + _extra_watts)
        End If
        Return result
    End Function

    ''' <summary>
    ''' Connected watts multiplied by the diversity factor df. Example: 8333 W with df 0.6 gives
    ''' 5000 W.
    ''' </summary>
    Public Function getWattsDiversified() As Double
        Return getWattsConnected() * df
    End Function

    ''' <summary>
    ''' Only motors are divided by MotorEfficiency here. Example: 7500 W at 0.9 gives 8333 W of
    ''' input power.
    ''' </summary>
    Public Function getWattsConnected() As Double
        Return getWatts() / If(TypeElement.IsMotor, MotorEfficiency, 1.0)
    End Function

    ''' <summary>
    ''' Load-flow current uses the bus voltages instead of the element's own. Phase-to-phase
    ''' circuits use NominalVoltage, type 1 uses NominalVoltage1Ph, and the rest use NominalVoltage
    ''' × √3.
    ''' </summary>
    Public Function getAmpsLoadFlow(Bus As Bus) As Double
        Dim result As Double
        If IsPhPh() Then
            result = getWatts() / (pf * Bus.NominalVoltage * MotorEfficiency)
        ElseIf type = 1 Then
            result = getWatts() / (pf * Bus.NominalVoltage1Ph * MotorEfficiency)
        Else
            result = getWatts() / (pf * Bus.NominalVoltage * Math.Sqrt(3) * MotorEfficiency)
        End If
        Return result
    End Function

    ''' <summary>
    ''' Current at the nominal voltage, scaled by nominal over supplied voltage. Example: phase 1,
    ''' 2300 W, pf 1, VoltsPhase 230 and efficiency 1 gives 10 A. At source_volts 115 this becomes
    ''' 10 / 0.5 = 20 A. Phase 2 uses twice VoltsPhase as the voltage.
    ''' </summary>
    Public Function getAmps(phase As Integer, source_volts As Double) As Double
        Dim result As Double
        If phase = 1 Then
            result = getWatts() / (pf * VoltsPhase * MotorEfficiency) / (source_volts / VoltsPhase)
        ElseIf phase = 2 Then
            result = getWatts() / (pf * 2 * VoltsPhase * MotorEfficiency) / (source_volts / VoltsPhase)
        Else
            ' The √3 terms in the last divisor cancel, so it reduces to source_volts /
            ' VoltsThreePhase.
            result = getWatts() / (pf * VoltsThreePhase * Math.Sqrt(3) * MotorEfficiency) / (source_volts * Math.Sqrt(3) / (VoltsThreePhase * Math.Sqrt(3)))
        End If
        Return result
    End Function

    ''' <summary>
    ''' kVA is watts over pf and efficiency, divided by 1000. getkva_df below applies df before the
    ''' same division.
    ''' </summary>
    Public Function getkva() As Double
        Return getWatts() / (pf * MotorEfficiency * 1000)
    End Function

    Public Function getkva_df() As Double
        Return getWatts() * df / (pf * MotorEfficiency * 1000)
    End Function

    Public Function getkvar() As Double
        Dim result As Double
        Dim kva As Double = getkva()
        Dim kw As Double = getWatts() / 1000
        ' A negative or zero difference gives 0 instead of a square-root error. Example: 8000 W at
        ' pf 0.8 gives kVA 10 and kW 8, so kvar 6.
        If kva * kva - kw * kw > 0 Then
            result = Math.Sqrt(kva * kva - kw * kw)
        Else
            result = 0
        End If
        Return result
    End Function

    ''' <summary>
    ''' Current for a single point, using watt alone, without num or extra watts. A DP type element
    ''' uses twice VoltsPhase, and the TypeElement null check lets elements without a type fall
    ''' through to the three-phase formula.
    ''' </summary>
    Public Function getAmpsPerPoint() As Double
        Dim result As Double
        If type = 1 Then
            result = watt / (pf * VoltsPhase * MotorEfficiency)
        ElseIf TypeElement IsNot Nothing AndAlso TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.DP Then
            result = watt / (pf * 2 * VoltsPhase * MotorEfficiency)
        Else
            result = watt / (pf * VoltsThreePhase * Math.Sqrt(3) * MotorEfficiency)
        End If
        Return result
    End Function

    ''' <summary>
    ''' Resets cable, protection and installation defaults for the active regulation. The ambient
    ''' temperature text is written first for every regulation, and only the AS/NZS branch rewrites
    ''' it. Regulations other than NEC and AS/NZS get only this text.
    ''' </summary>
    Public Overridable Sub setDefault()
        If Electrical2OMeditionFunctions.lang = "_en" Then
            CgCablesPerTray = "Ambient temperature (°C): 30."
        Else
            CgCablesPerTray = "Θερμοκρασία περιβάλλοντος (°C): 30."
        End If
        If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC_USA Then
            _StandardForCable = "NEC US"
            cable = 239
            cable_code = "NEC-USA-75-S"
            CableActualCode = cable_code
            _CableShortDiscription = "NEC USA 75 Single"
            ' Device identifiers are stored as given. The incomer fields share the same values as
            ' the outgoing ones.
            _PDSCId = "AFAF94E7104F0FA2F1365DA3"
            _PDSCIncomerId = "AFAF94E7104F0FA2F1365DA3"
            _RCDId = "21DA956EEA62F9584754575A"
            _RCDIncomerId = "21DA956EEA62F9584754575A"
            protectionService_KA = 10
            protection_KA = 10
            s1 = 2.1
            s2 = 2.1
            total_s2 = 2.1
            R1 = 0.156
            X1 = 0.0024
            R2 = 0.156
            X2 = 0.0024
            NORMAL_TEMP_S1 = 75
            InstallMethodNum = 12
            it_allowable = 30
            it = 30
            itTerm = 30
            Term_Nec = "75"
            Ins_Nec = "THWN"
            ' Type 1 and other elements receive different method and install codes, and MethodCode
            ' later resolves from these.
            If type = 1 Then
                _MethodCode = "NEC500_5"
                install_method_code = "1/1/1"
            Else
                _MethodCode = "NEC500_6"
                install_method_code = "1/2/3"
            End If
            cpc_el = 1
            InstallationSetting = ""
            TimeAmperesCurve = Nothing
            TimeAmperesCurveEarth = Nothing
            Electrical2OMeditionFunctions.setCableSymbolization(Me, False, 0, 0, -1)
        ElseIf GlobalData.IsASNZS3000() Then
            Dim isNewZealand As Boolean = GlobalData.ASNZSNewZealand
            _StandardForCable = GlobalData.ASNZSCableStandard()
            _PDSCId = ProjectData.DefaultDeviceIdSC()
            _PDSCIncomerId = ProjectData.DefaultDeviceIdSC()
            _RCDId = ProjectData.DefaultDeviceIdRCD()
            _RCDIncomerId = ProjectData.DefaultDeviceIdRCCB()
            cable_code = If(isNewZealand, "ASNZS-NZ-X90/S/Cu", "ASNZS-AU-X90/S/Cu")
            cable = Electrical2OMeditionFunctions.getCableIndex(cable_code)
            CableActualCode = cable_code
            _CableShortDiscription = If(isNewZealand, "X-90/S/Cu (NZ)", "X-90/S/Cu")
            cable_core = 0
            cable_element = 0
            s1 = 2.5
            s2 = 2.5
            total_s2 = 2.5
            InstallMethodNum = 603
            MethodCategory = 1
            If type = 1 Then
                _MethodCode = "AS603_1"
                install_method_code = "603/1/1"
            Else
                _MethodCode = "AS603_2"
                install_method_code = "603/2/3"
            End If
            ' The low-temperature choice sets resistance, reactance, conductor temperature and
            ' allowable current together, so these four stay consistent.
            _IsRunTo70 = GlobalData.RunToLowTempDefault
            If _IsRunTo70 Then
                ' Coefficients are scaled by _length / 1000, so _length must be set before
                ' calling. Example: 9.01 with length 20 gives R1 = 0.1802.
                R1 = 9.01 * _length / 1000
                X1 = 0.143 * _length / 1000
                NORMAL_TEMP_S1 = 75
                it_allowable = If(isNewZealand, 26, 23)
            Else
                R1 = 9.45 * _length / 1000
                X1 = 0.141 * _length / 1000
                NORMAL_TEMP_S1 = 90
                it_allowable = If(isNewZealand, 31, 28)
            End If
            ' The protective conductor gets the phase values, matching s2 = s1 = 2.5 above.
            R2 = R1
            X2 = X1
            it = it_allowable
            itTerm = it_allowable
            cpc_el = 1
            InstallationSetting = ""
            TimeAmperesCurve = Nothing
            TimeAmperesCurveEarth = Nothing
            Electrical2OMeditionFunctions.setCableSymbolization(Me, False, 0, 0, -1)
            Ca = 1
            ' The backing field is cleared before the AmpientTemp property is read, so the text
            ' shows what that property returns after the reset.
            _AmpientTemp = 0
            Dim ambientTemp As Integer = AmpientTemp
            If Electrical2OMeditionFunctions.lang = "_en" Then
                CgCablesPerTray = "Ambient temperature (°C): " & CStr(ambientTemp) & "."
            Else
                CgCablesPerTray = "Θερμοκρασία περιβάλλοντος (°C): " & CStr(ambientTemp) & "."
            End If
        End If
    End Sub

    ''' <summary>
    ''' NEC projects with an NEC cable standard prefer the "short_description_nec" entry and fall
    ''' back to the language-specific one when it is Nothing. mText() adds a prefix for cable_core
    ''' 1.
    ''' </summary>
    Public ReadOnly Property MethodDescription As String
        Get
            Dim result As String
            If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC_USA AndAlso _StandardForCable = "NEC US" Then
                Dim description As String = CStr(Electrical2OMeditionPDFunctions.getMethodDescriptionByMethodCode(MethodCode)("short_description_nec"))
                If description Is Nothing Then
                    description = CStr(Electrical2OMeditionPDFunctions.getMethodDescriptionByMethodCode(MethodCode)(mText() & "short_description" & Electrical2OMeditionFunctions.lang))
                End If
                result = description
            Else
                result = CStr(Electrical2OMeditionPDFunctions.getMethodDescriptionByMethodCode(MethodCode)(mText() & "short_description" & Electrical2OMeditionFunctions.lang))
            End If
            Return result
        End Get
    End Property

    ''' <summary>
    ''' Key prefix for method description entries: "m_" when cable_core is 1, otherwise empty.
    ''' </summary>
    Public Function mText() As String
        Dim result As String
        If cable_core = 1 Then
            result = "m_"
        Else
            result = ""
        End If
        Return result
    End Function

    ''' <summary>
    ''' Returns Nothing unless the CPC installation text contains "separate". Example: ParallelCPC 2
    ''' and s2 2.5 give "2x2.5", while a single CPC gives "2.5".
    ''' </summary>
    Public Function getECCforVALVANIX() As String
        Dim result As String = Nothing
        If CPC_Installation.ToLower().Contains("separate") Then
            If ParallelCPC > 1 Then
                result = CStr(ParallelCPC) & "x" & CStr(s2)
            Else
                result = CStr(s2)
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' The core count string depends on type, whether the cable table marks the cable as single
    ''' core "S", and whether the CPC is integral. Example: a type 1 multicore cable with an
    ''' integral CPC and one parallel run gives "1 x 3c ".
    ''' </summary>
    Public Function getNumOfCoresVALVANIX() As String
        Dim result As String
        If type = 1 Then
            If Electrical2OMeditionFunctions.cables(cable).Item("core") = "S" Then
                result = CStr(ParallelCables) & " x 2 x 1c "
            ElseIf CPC_Installation.ToLower().Contains("integral") Then
                result = CStr(ParallelCables) & " x 3c "
            Else
                result = CStr(ParallelCables) & " x 2c "
            End If
        ElseIf Electrical2OMeditionFunctions.cables(cable).Item("core") = "S" Then
            result = CStr(ParallelCables) & " x 4 x 1c "
        ElseIf CPC_Installation.ToLower().Contains("integral") Then
            result = CStr(ParallelCables) & " x 5c "
        Else
            result = CStr(ParallelCables) & " x 4c "
        End If
        Return result
    End Function

    ''' <summary>
    ''' Builds the insulation and armour suffix. Example: steel armour, LSZH and insulation "XLPE"
    ''' give " XLPE/SWA/LSZH". LSF is tested first, so it wins when both flags are set.
    ''' </summary>
    Public Function getCableTypeVALVANIX() As String
        Dim insulation As String = ""
        Dim armour As String = ""
        If Electrical2OMeditionFunctions.cables(cable).Item("armour_en") = "Steel" Then
            armour = "/SWA"
        ElseIf Electrical2OMeditionFunctions.cables(cable).Item("armour_en") = "Aluminium" Then
            armour = "/AWA"
        End If
        If IsLSF Then
            armour &= "/LSF"
        ElseIf IsLSZH Then
            armour &= "/LSZH"
        End If
        If CBool(Electrical2OMeditionFunctions.cables(cable).ContainsKey("insulation")) Then
            insulation = CStr(" " & Electrical2OMeditionFunctions.cables(cable).Item("insulation"))
        End If
        Return insulation & armour
    End Function

    ''' <summary>
    ''' Assembles the full designation from cores, section, conductor element and type. Example: "2
    ''' x 4c " + "16mm²" + " Cu" + " XLPE/SWA". A separate CPC then appends " + 1 x 1c 10mm² Cu G/Y
    ''' XLPE ECC".
    ''' </summary>
    Public Function getCableSymbolizationForVALVANIX() As String
        Dim elementName As String = CStr(Electrical2OMeditionFunctions.cables(cable).Item("element"))
        Dim symbolization As String = getNumOfCoresVALVANIX() & getS1ForCableSymbolization() & " " & elementName & getCableTypeVALVANIX()
        If CPC_Installation.ToLower().Contains("separate") Then
            Dim insulation As String = ""
            If CBool(Electrical2OMeditionFunctions.cables(cable).ContainsKey("insulation")) Then
                insulation = CStr(" " & Electrical2OMeditionFunctions.cables(cable).Item("insulation"))
            End If
            symbolization = symbolization & " + " & CStr(ParallelCPC) & " x 1c " & CStr(s2) & "mm² " & elementName & " G/Y" & insulation & " ECC"
        End If
        Return symbolization
    End Function

    ''' <summary>
    ''' Section text for the phase conductors, with the neutral shown when it differs. A reduced
    ''' neutral gives "16/10N mm²" and takes precedence over a changed neutral. A parallel changed
    ''' neutral gives "16/2x1Cx10N mm²".
    ''' </summary>
    Public Function getS1ForCableSymbolization() As String
        Dim result As String
        If _ReducedNeutral Then
            result = CStr(s1) & "/" & CStr(sN) & "N mm²"
        ElseIf UseChangedNeutral Then
            If UseParallelNeutral Then
                result = CStr(s1) & "/" & CStr(ParallelNeutral) & "x1Cx" & CStr(sN) & "N mm²"
            Else
                result = CStr(s1) & "/1Cx" & CStr(sN) & "N mm²"
            End If
        Else
            result = CStr(s1) & "mm²"
        End If
        Return result
    End Function

    ''' <summary>
    ''' Maps a phase label to a display colour. Exact labels are tested before prefixes, so "L1-L2"
    ''' takes the L1 colour. Unknown labels or schemes return the default Color value, Color.Empty.
    ''' </summary>
    Public Shared Function getColorByColorScheme(switchboard_phase As String, colorscheme As Electrical2OMeditionFunctions.EnumColorScheme) As System.Drawing.Color
        Dim result As System.Drawing.Color = Nothing
        If colorscheme = Electrical2OMeditionFunctions.EnumColorScheme.BrownBlackGray Then
            If switchboard_phase = "L1" Then
                result = System.Drawing.Color.Sienna
            ElseIf switchboard_phase = "L2" Then
                result = System.Drawing.Color.Black
            ElseIf switchboard_phase = "L3" Then
                result = System.Drawing.Color.Gray
            ElseIf switchboard_phase.StartsWith("L1") Then
                result = System.Drawing.Color.Sienna
            ElseIf switchboard_phase.StartsWith("L2") Then
                result = System.Drawing.Color.Black
            ElseIf switchboard_phase.StartsWith("L3") Then
                result = System.Drawing.Color.Gray
            End If
        ElseIf colorscheme = Electrical2OMeditionFunctions.EnumColorScheme.RedYellowBlue Then
            If switchboard_phase = "L1" Then
                result = System.Drawing.Color.DarkRed
            ElseIf switchboard_phase = "L2" Then
                result = System.Drawing.Color.DarkGoldenrod
            ElseIf switchboard_phase = "L3" Then
                result = System.Drawing.Color.DarkBlue
            ElseIf switchboard_phase.StartsWith("L1") Then
                result = System.Drawing.Color.DarkRed
            ElseIf switchboard_phase.StartsWith("L2") Then
                result = System.Drawing.Color.DarkGoldenrod
            ElseIf switchboard_phase.StartsWith("L3") Then
                result = System.Drawing.Color.DarkBlue
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' Converts the element's stored brown/black/gray colour into the requested scheme. Type 3
    ''' elements and the brown/black/gray scheme keep Color unchanged. An unmapped colour returns
    ''' Color.Empty.
    ''' </summary>
    Public Function getColorByColorScheme(colorscheme As Electrical2OMeditionFunctions.EnumColorScheme) As System.Drawing.Color
        Dim result As System.Drawing.Color = Nothing
        If colorscheme = Electrical2OMeditionFunctions.EnumColorScheme.BrownBlackGray Then
            result = Color
        ElseIf type = 3 Then
            result = Color
        ElseIf colorscheme = Electrical2OMeditionFunctions.EnumColorScheme.RedYellowBlue Then
            If Color = System.Drawing.Color.Sienna Then
                result = System.Drawing.Color.DarkRed
            ElseIf Color = System.Drawing.Color.Black Then
                result = System.Drawing.Color.DarkGoldenrod
            ElseIf Color = System.Drawing.Color.Gray Then
                result = System.Drawing.Color.DarkBlue
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' Renders the element's figure, held in ExtendedTag, to a 40×100 bitmap through a dedicated
    ''' "bmp" layout. It returns Nothing when there is no figure.
    ''' </summary>
    Public Function ToBmp() As System.Drawing.Bitmap
        Dim result As System.Drawing.Bitmap
        If ExtendedTag IsNot Nothing Then
            Dim figure As MiviTro.Professional.vdPrimaries.vdFigure = CType(ExtendedTag, MiviTro.Professional.vdPrimaries.vdFigure)
            Dim layout As MiviTro.Professional.vdPrimaries.vdLayout = figure.Document.LayOuts.FindName("bmp")
            ' The layout is created once per document with a white background and reused on later
            ' calls.
            If layout Is Nothing Then
                layout = figure.Document.LayOuts.Add("bmp")
                layout.BkColorEx = System.Drawing.Color.White
            End If
            ' Clearing entities first ensures the bitmap shows only this figure and not ones left
            ' from earlier calls.
            layout.Entities.RemoveAll()
            layout.Entities.Add(figure)
            layout.ZoomExtents()
            Dim bmp As New System.Drawing.Bitmap(40, 100)
            layout.RenderToBitmap(bmp)
            result = bmp
        Else
            result = Nothing
        End If
        Return result
    End Function

    ''' <summary>
    ''' Keeps the icons of a split-phase pole and its paired phase-to-phase empty way in step on a
    ''' non-switchboard split-phase board. Either the spare or the pole may be passed, and the
    ''' partner is found at the adjacent index.
    ''' </summary>
    Private Shared Sub _splitPhasePoleIcon(n As element)
        Dim parentDb As db = TryCast(n.Parent, db)
        If parentDb IsNot Nothing AndAlso Not parentDb.isSwitchboard AndAlso parentDb.IsSplitPhase() Then
            Dim poleElement As element = Nothing
            Dim emptyWay As spare = Nothing
            ' A spare must be a phase-to-phase empty way with a pole before it, so index 0 is
            ' rejected. A pole looks at the next node, which must be such an empty way.
            If TypeOf n Is spare Then
                If Not DirectCast(n, spare).IsPhPh_EmptyWay() OrElse n.Index < 1 Then
                    Return
                End If
                emptyWay = DirectCast(n, spare)
                poleElement = TryCast(parentDb.Nodes(n.Index - 1), element)
            ElseIf n.IsPhPh() AndAlso n.Index + 1 < parentDb.Nodes.Count Then
                emptyWay = TryCast(parentDb.Nodes(n.Index + 1), spare)
                If emptyWay Is Nothing OrElse Not emptyWay.IsPhPh_EmptyWay() Then
                    Return
                End If
                poleElement = n
            End If
            If poleElement IsNot Nothing AndAlso emptyWay IsNot Nothing Then
                Dim baseIndex As Integer
                ' Known icon families map to a base index. Example: pole icon 59 with colour Black
                ' gives base 9, so the pole gets 10 and the empty way gets 9. For any other colour
                ' the two are swapped.
                Select Case poleElement.ImageIndex
                    Case 9, 10, 58, 59, 60
                        baseIndex = 9
                    Case 20, 21, 61, 62, 63
                        baseIndex = 20
                    Case 6, 7, 122, 123, 124
                        baseIndex = 6
                    Case 69, 70, 125, 126, 127
                        baseIndex = 69
                    Case Else
                        ' An unknown negative icon leaves both nodes unchanged. An unknown
                        ' non-negative icon is copied to the empty way below.
                        If poleElement.ImageIndex < 0 Then
                            Return
                        End If
                        baseIndex = -1
                End Select
                If baseIndex >= 0 Then
                    Dim isBlack As Boolean = poleElement._color = System.Drawing.Color.Black
                    poleElement.ImageIndex = baseIndex + If(isBlack, 1, 0)
                    poleElement.SelectedImageIndex = poleElement.ImageIndex
                    emptyWay.ImageIndex = baseIndex + If(Not isBlack, 1, 0)
                    emptyWay.SelectedImageIndex = emptyWay.ImageIndex
                    Return
                End If
                emptyWay.ImageIndex = poleElement.ImageIndex
                emptyWay.SelectedImageIndex = poleElement.SelectedImageIndex
            End If
        End If
    End Sub

End Class
