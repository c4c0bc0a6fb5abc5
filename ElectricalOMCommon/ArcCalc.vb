' Holds the inputs and results of one arc flash study point, attached either to a supply (the MV
' scope) or to a tree element, and computes arcing current, clearing time, incident energy and
' flash boundary by one of the two IEEE 1584 methods in EnumArcFlashStudyStandard or one of the
' two DC methods in EnumArcFlashStudyStandardDC. InitElement must run after element or supply is
' attached: it stores the shared short-circuit scenarios, applies first-time defaults and calls
' SetCalcParameters, which reads V and Isc from the node and fills t and t_Min through CalcT.
' Incident_Energy and Flash_Protection_Boundary then read those fields, and Incident_Energy may
' overwrite Isc, t and t_Min while it searches for the worst scenario. Rounded results are cached
' in the _schematic_* and IaEffective fields for labels and reports, and Clone copies the settings
' onto another node by reflection.
Imports System.Drawing
<Serializable>
Public Class ArcCalc
    'save schedual
    Public _ExcludePrintDate As Boolean
    ''' <summary>
    ''' Selects the AC method read by SetTypicalG, Ia_arcing_current, Incident_Energy and
    ''' Flash_Protection_Boundary; every one of them ignores it when DC() is True.
    ''' </summary>
    Public Property Standard As EnumArcFlashStudyStandard
    ''' <summary>
    ''' Used only when DC() is True: MaxPower takes half the bolted current as arcing current,
    ''' Strokes iterates arc and system resistance in Ia_arcing_current.
    ''' </summary>
    Public Property StandardDC As EnumArcFlashStudyStandardDC

    Public Enum EnumArcFlashStudyStandard
        IEEE_1584_2002
        IEEE_1584_2018
    End Enum

    Public Enum EnumArcFlashStudyStandardDC
        Strokes
        MaxPower
    End Enum

    ''' <summary>
    ''' Neither link is serialized, so after loading, the owner must attach element or supply again
    ''' and call InitElement before any calculation. InitElement, SetCalcParameters and ARMSEnabled
    ''' check supply before element; DC() checks element first.
    ''' </summary>
    <NonSerialized()> Public element As element
    <NonSerialized()> Public supply As supply

    Public Property ExcludePrintDate As Boolean
        Get
            Return _ExcludePrintDate
        End Get
        Set(value As Boolean)
            _ExcludePrintDate = value
        End Set
    End Property
    ''' <summary>
    ''' False until InitElement first runs; while False, InitElement writes all defaults, and Clone
    ''' copies it so a copy keeps the source's settings.
    ''' </summary>
    Public Property IsInit As Boolean
    Public Property Deactivated As Boolean
    ''' <summary>
    ''' Upper limit on clearing time: getAcctualT caps t and t_Min at it, and the disconnection
    ''' functions return it outright when the arcing current exceeds the device's kA rating.
    ''' </summary>
    Public Property MaxReactionTime As Double
    ''' <summary>
    ''' When set, CalcT and Device use the upstream device whatever DisconnectionDevice holds, and
    ''' EffectiveDisconnectionDevice reports LineSide.
    ''' </summary>
    Public Property UseUpstreamDevice As Boolean

    ''' <summary>
    ''' DeviceScope is a plain field, so Clone's property loop does not copy it; both Clone
    ''' overloads set it explicitly.
    ''' </summary>
    Public DeviceScope As EnumDeviceScope
    ''' <summary>
    ''' OptionalField lets data saved without this field load with it left at 0, which is LoadSide.
    ''' </summary>
    <System.Runtime.Serialization.OptionalField()> Private _DisconnectionDevice As EnumDisconnectionDevice
    ''' <summary>
    ''' Not serialized; refreshed from EnableCurrentLimitingArcFlash on every InitElement, and it
    ''' gates the current-limited arcing current in Incident_Energy and Flash_Protection_Boundary.
    ''' </summary>
    <NonSerialized()> Public CurrentLimitingEanbled As Boolean

    ''' <summary>
    ''' EN50110 selects the first table in both approach boundary functions; NFPA70E and Other share
    ''' the second table.
    ''' </summary>
    Public Enum EnumBoundaryType
        NFPA70E
        EN50110
        Other
    End Enum

    ''' <summary>
    ''' The scope decides where V, Isc and the clearing device come from: MV reads the supply's HV
    ''' data, IncomerProtection and IncomerIsolation read a db's incomer or its own device, and
    ''' CircuitProtection and LoadEnd read the element's own device.
    ''' </summary>
    Public Enum EnumDeviceScope
        CircuitProtection
        IncomerProtection
        IncomerIsolation
        MV
        LoadEnd
        ' Other names the callers use for the same scopes (same numbers).
        [all] = CircuitProtection
        [LV] = CircuitProtection
        [Toggle] = CircuitProtection
        [Incomer] = IncomerProtection
        [Incommer] = IncomerProtection
        [Imcoming_Device] = IncomerProtection
        [enumDevice_home_circuit] = IncomerProtection
        [Isolator] = IncomerIsolation
        [enumDevice_isolator] = IncomerIsolation
        [mv_panel] = MV
        [MV_Device] = MV
        [Supply] = MV
        [Second] = MV
        [Load_End] = LoadEnd
        [enumDevice_circuit_load_end] = LoadEnd
    End Enum

    ''' <summary>
    ''' The side whose device clears the arc: Line side or Load side;
    ''' Worst case uses the longer clearing time of both sides (highest
    ''' incident energy).
    ''' </summary>
    Public Enum EnumDisconnectionDevice
        ''' <summary>
        ''' LoadSide is 0, the value held by calculations loaded from data that lack
        ''' _DisconnectionDevice.
        ''' </summary>
        LoadSide
        LineSide
        WorstCase
    End Enum

    ''' <summary>
    ''' Help text describing the disconnection device options.
    ''' </summary>
    Public Shared Function DisconnectionDeviceInfo() As String
        ' The text describes the branching in CalcT, LineSideDisconnectionTime and HasLocalDevice,
        ' so a change to that logic needs the same change here.
        Return "Disconnection device" & vbCrLf &
            "The protective device whose clearing time is used for the arc flash " &
            "incident energy at this point." & vbCrLf & vbCrLf &
            "Load side" & vbCrLf &
            "The device at the point itself (the circuit's own device, or the " &
            "board's incomer). For an arc on the load side of that device - its " &
            "outgoing terminals, the cable or equipment beyond it - which the " &
            "device itself clears." & vbCrLf & vbCrLf &
            "Line side" & vbCrLf &
            "The device feeding the point (the upstream board's device, or the " &
            "device protecting the board's supply). For an arc on the line side " &
            "of the point's device - its incoming terminals, the busbars ahead " &
            "of it - which that device cannot clear, so the upstream device " &
            "must." & vbCrLf &
            "Where the point has no device of its own - the panel of a board " &
            "without an incomer device, or the load end of a final circuit - " &
            "the device clearing an arc there is the equipment's own (the one " &
            "feeding it), so the line side is the same as the load side." & vbCrLf & vbCrLf &
            "Worst case" & vbCrLf &
            "Both are calculated and the longer clearing time is used, as it " &
            "gives the higher incident energy, at the maximum and the minimum " &
            "arcing currents each. Conservative: for when it is not known which " &
            "side of the device work will be carried out." & vbCrLf & vbCrLf &
            "Use upstream device, when ticked, takes precedence: the device " &
            "upstream is used, wherever the point is." & vbCrLf &
            "New arc flash calculations take the default set in Options > Calcs " &
            "> Arc flash; calculations made before this option use the load " &
            "side."
    End Function

    ''' <summary>
    ''' Stored choice only; CalcT applies it after the MV scope and UseUpstreamDevice, and
    ''' EffectiveDisconnectionDevice reports what is actually used.
    ''' </summary>
    Public Property DisconnectionDevice As EnumDisconnectionDevice
        Get
            Return _DisconnectionDevice
        End Get
        Set(value As EnumDisconnectionDevice)
            _DisconnectionDevice = value
        End Set
    End Property

    ''' <summary>
    ''' The element's DC flag decides when an element is attached, otherwise the supply's
    ''' _TransformerDC; with neither attached the point is treated as AC.
    ''' </summary>
    Public Shadows Function DC() As Boolean
        If element IsNot Nothing Then
            Return element.DC
        ElseIf supply IsNot Nothing Then
            Return supply._TransformerDC
        End If
        Return False
    End Function

    ''' <summary>
    ''' Holds a scenario key, the literal "Worst case", which makes Incident_Energy search every
    ''' scenario, or Nothing or "N/A", which getScenarioString reports as no scenario.
    ''' </summary>
    Public Property IscScenarioKey As String
    ''' <summary>
    ''' Written by Incident_Energy with the key of the scenario giving the highest energy, and set
    ''' to Nothing whenever the worst-case search is not in use.
    ''' </summary>
    Public Property WorstCaseKey As String

    ''' <summary>
    ''' A point is inactive when its scope has nothing to compute: MV without a supply,
    ''' IncomerProtection on a db not using its incomer, IncomerIsolation on a db without
    ''' DeviceInSC, a circuit whose element does not use its CPD, or a load end without DeviceInSC.
    ''' Incomer scopes on a non-db element skip those checks, and every remaining case follows
    ''' Deactivated.
    ''' </summary>
    Public ReadOnly Property Active As Boolean
        Get
            If DeviceScope = EnumDeviceScope.MV AndAlso supply Is Nothing Then
                Return False
            ElseIf DeviceScope = EnumDeviceScope.IncomerProtection AndAlso TypeOf element Is db AndAlso Not CType(element, db).useIncomerSC Then
                Return False
            ElseIf DeviceScope = EnumDeviceScope.IncomerIsolation AndAlso TypeOf element Is db AndAlso CType(element, db).DeviceInSC Is Nothing Then
                Return False
            ElseIf DeviceScope = EnumDeviceScope.CircuitProtection AndAlso element IsNot Nothing AndAlso Not element.useCPD Then
                Return False
            ElseIf DeviceScope = EnumDeviceScope.LoadEnd AndAlso element IsNot Nothing AndAlso element.DeviceInSC Is Nothing Then
                Return False
            End If
            Return Not Deactivated
        End Get
    End Property

    ''' <summary>
    ''' V is in kV, so V * 1000 gives volts against upper-exclusive band limits: V = 0.4 gives 400
    ''' and "00", V = 11 gives 11000 and "1", and 26.5 kV or more gives "3".
    ''' </summary>
    Public Function getMinGloveClass() As String
        If V * 1000 < 1000 Then
            Return "00"
        ElseIf V * 1000 < 7500 Then
            Return "0"
        ElseIf V * 1000 < 17000 Then
            Return "1"
        ElseIf V * 1000 < 26500 Then
            Return "2"
        Else
            Return "3"
        End If
    End Function

    ''' <summary>
    ''' With the 2018 standard G is always 32. Otherwise G follows the voltage band (up to 1, 5 and
    ''' 15 kV, upper-inclusive) and the equipment type, e.g. 0.4 kV MCCandPanels gives 25 and 11 kV
    ''' Switchgear gives 153; above 15 kV G keeps its previous value.
    ''' </summary>
    Public Sub SetTypicalG()
        If Standard = EnumArcFlashStudyStandard.IEEE_1584_2018 Then
            G = 32
            Exit Sub
        End If
        If V <= 1 Then
            If EquipmentType = EnumEquipmentType.OpenAir Then
                G = 40
            ElseIf EquipmentType = EnumEquipmentType.Switchgear Then
                G = 32
            ElseIf EquipmentType = EnumEquipmentType.MCCandPanels Then
                G = 25
            ElseIf EquipmentType = EnumEquipmentType.Cable Then
                G = 13
            End If
        ElseIf V <= 5 Then
            If EquipmentType = EnumEquipmentType.OpenAir Then
                G = 102
            ElseIf EquipmentType = EnumEquipmentType.Switchgear Then
                G = 102
            ElseIf EquipmentType = EnumEquipmentType.MCCandPanels Then
                G = 102
            ElseIf EquipmentType = EnumEquipmentType.Cable Then
                G = 13
            End If
        ElseIf V <= 15 Then
            If EquipmentType = EnumEquipmentType.OpenAir Then
                G = 153
            ElseIf EquipmentType = EnumEquipmentType.Switchgear Then
                G = 153
            ElseIf EquipmentType = EnumEquipmentType.MCCandPanels Then
                G = 153
            ElseIf EquipmentType = EnumEquipmentType.Cable Then
                G = 13
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns metres with upper-inclusive bands. no_contact is written only in the EN50110 case at
    ''' or below 1 kV, so a caller reading it must preset it. Example: V = 0.4 gives 0.3 under
    ''' NFPA70E or Other, and 0 with "No contact" under EN50110; V = 11 gives 0.7 or 0.16.
    ''' </summary>
    Public Function getRestrictedApproachBoundaryMeters(Optional ByRef no_contact As String = Nothing) As Double
        If BoundaryType = EnumBoundaryType.EN50110 Then
            If V <= 1 Then
                no_contact = "No contact"
                Return 0
            ElseIf V <= 3 Then
                Return 0.06
            ElseIf V <= 6 Then
                Return 0.09
            ElseIf V <= 10 Then
                Return 0.12
            ElseIf V <= 15 Then
                Return 0.16
            ElseIf V <= 20 Then
                Return 0.22
            ElseIf V <= 30 Then
                Return 0.32
            Else
                Return 0.38
            End If
        ElseIf V <= 0.15 Then
            Return 0
        ElseIf V <= 0.75 Then
            Return 0.3
        ElseIf V <= 15 Then
            Return 0.7
        ElseIf V <= 36 Then
            Return 0.8
        ElseIf V <= 46 Then
            Return 0.8
        ElseIf V <= 72 Then
            Return 1
        ElseIf V <= 121 Then
            Return 1
        Else
            Return 1.2
        End If
    End Function

    ''' <summary>
    ''' Same banding as the restricted boundary, in metres. Example: V = 0.4 gives 1 under NFPA70E
    ''' or Other and 0.3 under EN50110; V = 11 gives 1.5 or 1.16; above 121 kV the non-EN50110 table
    ''' gives 3.
    ''' </summary>
    Public Function getLimitedApproachBoundaryMeters() As Double
        If BoundaryType = EnumBoundaryType.EN50110 Then
            If V <= 1 Then
                Return 0.3
            ElseIf V <= 3 Then
                Return 1.12
            ElseIf V <= 6 Then
                Return 1.12
            ElseIf V <= 10 Then
                Return 1.12
            ElseIf V <= 15 Then
                Return 1.16
            ElseIf V <= 20 Then
                Return 1.22
            ElseIf V <= 30 Then
                Return 1.32
            Else
                Return 1.38
            End If
        ElseIf V <= 0.15 Then
            Return 1
        ElseIf V <= 0.75 Then
            Return 1
        ElseIf V <= 15 Then
            Return 1.5
        ElseIf V <= 36 Then
            Return 1.8
        ElseIf V <= 46 Then
            Return 2.5
        ElseIf V <= 72 Then
            Return 2.5
        ElseIf V <= 121 Then
            Return 2.5
        Else
            Return 3
        End If
    End Function

    ''' <summary>
    ''' Fills _PFCArc from the element, which must already exist: watt / 1000 taken as kVAr, phase
    ''' or three-phase volts chosen by element.type, peak volts as volts × √2 (400 V gives 565.69),
    ''' and capacitance from getMicroFaradFromKVAr at 50 Hz when FreqXMultiplier is 1 and 60 Hz
    ''' otherwise. Incident_Energy later reads these values for load ends.
    ''' </summary>
    Public Sub CalcPFC(FreqXMultiplier As Double)
        Dim kvar As Double = element.watt / 1000
        Dim volts As Double = If(element.type = 1, element.VoltsPhase, element.VoltsThreePhase)
        _PFCArc.PeakVolts = Math.Round(volts * Math.Sqrt(2), 2)
        _PFCArc.microFarad = Math.Round(getMicroFaradFromKVAr(kvar, If(element.type = 1, volts, volts), If(FreqXMultiplier = 1, 50, 60)), 4)
    End Sub

    ''' <summary>
    ''' min selects t_Min, the time computed at the minimum arcing current. Either is capped at
    ''' MaxReactionTime: t = 2.5 with MaxReactionTime = 2 returns 2, and t = 0.08 returns 0.08.
    ''' </summary>
    Public Function getAcctualT(min As Boolean) As Double
        Dim time As Double = t
        If min Then
            time = t_Min
        End If
        If time > MaxReactionTime Then
            Return MaxReactionTime
        End If
        Return time
    End Function

    Public Property BoundaryType As EnumBoundaryType
    ''' <summary>
    ''' UseLimited, UseRestricted and the two Other strings are stored settings only; nothing shown
    ''' here reads them, so they reach callers as saved.
    ''' </summary>
    Public Property UseLimited As Boolean
    Public Property UseRestricted As Boolean
    Public Property LimitedBoundaryOther As String
    Public Property RestrictedBoundaryOther As String
    Public Property ShowEnergyLevel As Boolean
    ''' <summary>
    ''' Optional capacitor data read only for load ends; the element overload of Clone deep-copies
    ''' it through _PFCArc.Clone.
    ''' </summary>
    Public _PFCArc As PFCArc
    ''' <summary>
    ''' Shared scenario table from the caller, not serialized. SetCalcParameters,
    ''' CheckIfiscScenarioExists and Incident_Energy's worst-case loop all read it, so InitElement
    ''' must have set it first.
    ''' </summary>
    <NonSerialized()> Private _scenarions As Dictionary(Of String, ShortCircuitScenario)
    ''' <summary>
    ''' Rebuilds EquipmentID on every call, but defaults apply only while IsInit is False, so later
    ''' calls keep user edits. SetCalcParameters runs on the first call and on every later call
    ''' unless OverwriteCalcParameters is set, which is how user-entered V, Isc and times survive. A
    ''' supply wins when both supply and element are attached.
    ''' </summary>
    Public Sub InitElement(ByVal scenarions As Dictionary(Of String, ShortCircuitScenario))
        _scenarions = scenarions
        ' Refreshed here because the field is not serialized.
        CurrentLimitingEanbled = EnableCurrentLimitingArcFlash
        If supply IsNot Nothing Then
            ' The label is rebuilt every call, so a renamed supply shows its new text.
            EquipmentID = supply.Text & " (MV/HV Panel)"
            If Not IsInit Then
                BoundaryType = EnumBoundaryType.NFPA70E
                MaxReactionTime = 2
                ElectrodeConfiguration = EnumElectrodeConfiguration.Enclosed
                ElectrodeConfigurationIEEE2018 = EnumElectrodeConfigurationIEEE2018.VCBB
                BoxSizeIEEE2018 = EnumBoxSizeIEEE2018.TypicalEnclosure
                Grounding = EnumGrounding.Grounded
                Standard = EnumArcFlashStudyStandard.IEEE_1584_2018
                EquipmentType = EnumEquipmentType.Switchgear
                BoxHeight = 1143  ' in mm
                BoxWidth = 762  ' in mm
                ' 36 in is 914.4 mm; a positive ArcWorkingDistanceHV replaces it.
                DistancePerson = 36 * 25.4 'mm
                If ArcWorkingDistanceHV > 0 Then
                    DistancePerson = ArcWorkingDistanceHV
                End If
                ' Standard was set to IEEE_1584_2018 just above, so this always yields G = 32
                ' here.
                SetTypicalG()
            End If
            ' The defaults come first so that SetCalcParameters and CalcT see the configured
            ' standard, electrode configuration and MaxReactionTime.
            If Not OverwriteCalcParameters OrElse Not IsInit Then
                SetCalcParameters()
            End If
            IsInit = True
        ElseIf element IsNot Nothing Then
            EquipmentID = element.Description
            ' Scopes without a suffix here (MV with only an element) get just the description and
            ' the supply text.
            If DeviceScope = EnumDeviceScope.CircuitProtection Then
                EquipmentID &= " (Protective device)"
            ElseIf DeviceScope = EnumDeviceScope.IncomerProtection Then
                EquipmentID &= " (Incomer protection)"
            ElseIf DeviceScope = EnumDeviceScope.IncomerIsolation Then
                EquipmentID &= " (Panel)"
            ElseIf DeviceScope = EnumDeviceScope.LoadEnd Then
                EquipmentID &= " (Load End)"
            End If
            ' getPatentDBFrefix supplies the text naming what feeds this element.
            EquipmentID &= " - Supplied by: " & element.getPatentDBFrefix
            If Not IsInit Then
                BoundaryType = EnumBoundaryType.NFPA70E
                MaxReactionTime = 2
                ElectrodeConfiguration = EnumElectrodeConfiguration.Enclosed
                ElectrodeConfigurationIEEE2018 = EnumElectrodeConfigurationIEEE2018.VCBB
                BoxSizeIEEE2018 = EnumBoxSizeIEEE2018.TypicalEnclosure
                Grounding = EnumGrounding.Grounded
                Standard = EnumArcFlashStudyStandard.IEEE_1584_2018
                EquipmentType = EnumEquipmentType.Switchgear
                ' The global default arrives as a number and is cast into EnumDisconnectionDevice
                ' by its underlying value.
                DisconnectionDevice = CType(ArcFlashDisconnectionDevice, EnumDisconnectionDevice)
                ' 508 mm is 20 in, the size below which IEEE_2018_EquivalentWidthHeight gives 20
                ' in for typical enclosures.
                BoxHeight = 508 ' in mm
                BoxWidth = 508 ' in mm
                ' Unlike the supply branch, DistancePerson is not reset to a fixed value; without
                ' a positive ArcWorkingDistanceLV it keeps its initial 18 in (457.2 mm) or
                ' whatever it already held.
                If ArcWorkingDistanceLV > 0 Then
                    DistancePerson = ArcWorkingDistanceLV
                End If
                SetTypicalG()
            End If
            If Not OverwriteCalcParameters OrElse Not IsInit Then
                SetCalcParameters()
            End If
            IsInit = True
        End If
    End Sub
    ''' <summary>
    ''' Sets V in kV and Isc in kA from the attached node, may replace Isc with a scenario value,
    ''' then recomputes both clearing times. The supply's PrimaryVoltage and MVIsc are taken as
    ''' stored, while element volts and currents are divided by 1000.
    ''' </summary>
    Public Sub SetCalcParameters()
        Dim m_Isc As Double
        If supply IsNot Nothing Then
            V = supply.PrimaryVoltage
            Isc = supply.MVIsc
        ElseIf element IsNot Nothing Then
            ' element.type = 1 reads the phase voltage, any other type the three-phase voltage;
            ' e.g. 400 V becomes V = 0.4.
            If element.type = 1 Then
                V = element.VoltsPhase / 1000
            Else
                V = element.VoltsThreePhase / 1000
            End If
            ' Incomer scopes on a db use the board's maxIsc, the level at the board itself.
            If (DeviceScope = EnumDeviceScope.IncomerProtection OrElse DeviceScope = EnumDeviceScope.IncomerIsolation) AndAlso TypeOf element Is db Then
                Isc = element.maxIsc / 1000
            ElseIf DeviceScope = EnumDeviceScope.LoadEnd Then
                ' A non-db element of kind "1000", or one with zero maxIsc, borrows its db
                ' parent's maxIsc; the same rule appears for the other scopes below.
                If Not TypeOf element Is db AndAlso (element.kind = "1000" OrElse element.maxIsc = 0) AndAlso TypeOf element.ParentForSchedules Is db Then
                    Isc = CType(element.ParentForSchedules, db).maxIsc / 1000
                Else
                    Isc = element.maxIsc / 1000
                End If
            Else
                If Not TypeOf element Is db AndAlso (element.kind = "1000" OrElse element.maxIsc = 0) AndAlso TypeOf element.ParentForSchedules Is db Then
                    Isc = CType(element.ParentForSchedules, db).maxIsc / 1000
                Else
                    ' Protective-device scopes take NonLimitedIscMaxStartingPoint, the element's
                    ' value at its starting point.
                    Isc = element.NonLimitedIscMaxStartingPoint / 1000
                End If
            End If
        End If
        ' The scenario replaces Isc only when parameters are not overwritten, the scope is not MV,
        ' the key is in the shared table and active, and the element carries its own entry for it;
        ' CheckIfiscScenarioExists returns the value in kA.
        If Not OverwriteCalcParameters AndAlso DeviceScope <> EnumDeviceScope.MV AndAlso IscScenarioKey IsNot Nothing AndAlso _scenarions IsNot Nothing AndAlso _scenarions.ContainsKey(IscScenarioKey) AndAlso _scenarions(IscScenarioKey).Active AndAlso element.IscScenarios IsNot Nothing AndAlso element.IscScenarios.Count > 0 AndAlso CheckIfiscScenarioExists(m_Isc, IscScenarioKey) Then
            Isc = m_Isc
        End If
        ' CalcT(True) goes through Min_Ia_arcing_current, which under the 2018 method also stores
        ' _Correction, later read by the MIN energy and boundary calculations.
        CalcT(False)
        CalcT(True)
    End Sub
    ''' <summary>
    ''' Returns the clearing time from the supply's protection curve, rounded to 4 decimals, or -1
    ''' when the supply has neither EAC protection nor enabled HV protection; callers take a
    ''' non-positive result as no upstream time. EAC is checked first, and Ia in kA is passed to the
    ''' curve as amperes.
    ''' </summary>
    Public Function getSupplyDisconnectionTime(supply As supply, Ia As Double, volt_step As Double) As Double

        If supply.UseEACProtection Then
            Return Math.Round(getTimeAtFaultByCurve(supply.EACProtectionDeviceIn, Ia * 1000, volt_step, supply.BackUpTimeAmperesCurveForArc, supply.EACdeviceSettings, False, True, 0, Electrical2OMeditionPDFunctions.TimeAtFaultByCurveStudyType.Calc, EnumCurvePurpose.ArcFlash), 4)
        ElseIf supply.AllowHVProtection AndAlso supply.UseHVProtection Then
            ' A CT scales the current to the relay side: primary 200 and secondary 5 give a ratio
            ' of 40, so 8 kA becomes 0.2 kA. Zero ratings skip the division, and the change stays
            ' local because Ia is passed ByVal.
            If supply.UseCT AndAlso supply.CTR_Secondary > 0 AndAlso supply.CTR_Primary > 0 Then
                Ia /= supply.CTR_Primary / supply.CTR_Secondary
            End If
            Return Math.Round(getTimeAtFaultByCurve(supply.HVProtectionDeviceIn, Ia * 1000, volt_step, supply.HVTimeAmperesCurveForArc, supply.HVdeviceSettings, False, False, 0, Electrical2OMeditionPDFunctions.TimeAtFaultByCurveStudyType.Calc, EnumCurvePurpose.ArcFlash), 4)
        End If
        Return -1
    End Function
    ''' <summary>
    ''' The incomer takes precedence over the CPD. A current above the device's kA rating
    ''' (IncomerSCUltimeate_kA or protection_KA) returns MaxReactionTime instead of a curve time,
    ''' and a board with neither device returns -1.
    ''' </summary>
    Public Function getDBDisconnectionTime(db As db, Ia As Double, volt_step As Double) As Double
        If db.useIncomerSC Then
            If Ia > db.IncomerSCUltimeate_kA Then
                Return MaxReactionTime
            Else
                Return Math.Round(getTimeAtFaultByCurve(db.DeviceInIncomerSC, Ia * 1000, volt_step, db.IncomersTimeAmperesCurveForArc, db.DeviceSettingsIncomer, False, True, 0, Electrical2OMeditionPDFunctions.TimeAtFaultByCurveStudyType.Calc, EnumCurvePurpose.ArcFlash), 4)
            End If
        ElseIf db.useCPD Then
            If Ia > db.protection_KA Then
                Return MaxReactionTime
            Else
                Return Math.Round(getTimeAtFaultByCurve(db.DeviceInSC, Ia * 1000, volt_step, db.TimeAmperesCurveForArc, db.DeviceSettings, False, True, 0, Electrical2OMeditionPDFunctions.TimeAtFaultByCurveStudyType.Calc, EnumCurvePurpose.ArcFlash), 4)
            End If
        End If
        Return -1
    End Function
    ''' <summary>
    ''' The maximum and minimum cases run the same path and differ only in arcing current and in
    ''' whether t or t_Min is written. Priority is MV scope first, then UseUpstreamDevice, then
    ''' DisconnectionDevice.
    ''' </summary>
    Public Sub CalcT(Min As Boolean)
        Dim Ia As Double
        If Min Then
            ' The minimum current is lower, so an inverse-time device usually takes longer to
            ' clear; this is why t_Min is kept apart from t.
            Ia = Min_Ia_arcing_current()
        Else
            Ia = Ia_arcing_current(False)
        End If

        Dim res As Double

        ' MV scope measures to the supply's own HV protection, which is
        ' always the clearing device regardless of the configured device.
        If DeviceScope = EnumDeviceScope.MV AndAlso supply IsNot Nothing Then
            ' Same CT scaling as getSupplyDisconnectionTime; e.g. 200:5 turns 8 kA into 0.2 kA
            ' before the MV-level curve lookup with a voltage step of 1.
            If supply.UseCT AndAlso supply.CTR_Secondary > 0 AndAlso supply.CTR_Primary > 0 Then
                Ia /= supply.CTR_Primary / supply.CTR_Secondary
            End If
            res = Math.Round(getTimeAtFaultByCurve(supply.HVProtectionDeviceIn, Ia * 1000, 1, supply.HVTimeAmperesCurveAtMVLevelForArc, supply.HVdeviceSettings, False, False, 0, Electrical2OMeditionPDFunctions.TimeAtFaultByCurveStudyType.Calc, EnumCurvePurpose.ArcFlash), 4)
        ElseIf UseUpstreamDevice Then
            ' Use upstream device for the disconnection time, wherever
            ' the eligible point is.
            res = DisconnectionTime(Ia, True)
        Else
            Select Case DisconnectionDevice
                Case EnumDisconnectionDevice.LineSide
                    res = LineSideDisconnectionTime(Ia)
                Case EnumDisconnectionDevice.WorstCase
                    ' Each current is evaluated separately, so WorstCase can pick the line side
                    ' for t and the load side for t_Min. Example: load side 0.05 and line side 0.3
                    ' give 0.3.
                    res = Math.Max(DisconnectionTime(Ia, False), LineSideDisconnectionTime(Ia))
                Case Else
                    res = DisconnectionTime(Ia, False)
            End Select
        End If

        If Min Then
            t_Min = res
        Else
            t = res
        End If
    End Sub
    ''' <summary>
    ''' Mirrors CalcT's priority so reports show the side actually used; the MV scope is not
    ''' considered here.
    ''' </summary>
    Public ReadOnly Property EffectiveDisconnectionDevice As EnumDisconnectionDevice
        Get
            If UseUpstreamDevice Then Return EnumDisconnectionDevice.LineSide
            Return DisconnectionDevice
        End Get
    End Property
    ''' <summary>
    ''' True when this arc flash point has a device of its own: False for
    ''' a load end, and for the panel of a board without an incomer device.
    ''' </summary>
    Public Function HasLocalDevice() As Boolean
        ' IncomerIsolation has a local device only when the element is a db using its incomer;
        ' load ends never have one; every other scope, MV included, counts as having one.
        Select Case DeviceScope
            Case EnumDeviceScope.IncomerIsolation
                Return TypeOf element Is db AndAlso CType(element, db).useIncomerSC
            Case EnumDeviceScope.LoadEnd
                Return False
            Case Else
                Return True
        End Select
    End Function
    ''' <summary>
    ''' The line-side clearing time: the upstream device where the point
    ''' has a device of its own, otherwise the point's own clearing time.
    ''' </summary>
    Private Function LineSideDisconnectionTime(Ia As Double) As Double
        ' With no local device, upstream is False, so the line-side time equals the load-side
        ' time, as the help text states.
        Return DisconnectionTime(Ia, HasLocalDevice())
    End Function
    ''' <summary>
    ''' Decides whether Device names the line-side clearing device. For WorstCase it compares the
    ''' two times at the maximum arcing current only, so it can differ from the minimum-current
    ''' choice CalcT made; a tie, or any exception while computing, gives False.
    ''' </summary>
    Public Function TakesLineSideDevice() As Boolean
        If UseUpstreamDevice Then Return True
        If Not HasLocalDevice() Then Return False

        Select Case DisconnectionDevice
            Case EnumDisconnectionDevice.LineSide
                Return True
            Case EnumDisconnectionDevice.WorstCase
                Try
                    Dim ia = Ia_arcing_current(False)
                    Return DisconnectionTime(ia, True) > DisconnectionTime(ia, False)
                Catch ex As Exception
                    Return False
                End Try
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Returns the clearing time of the point's own device, or with upstream the line-side device:
    ''' a board's own CPD where the point is its incomer, otherwise the parent node's protection. A
    ''' parent of node type Supply goes to getSupplyDisconnectionTime, any other parent is cast to
    ''' db; a positive parent time is returned at once, and otherwise the local res stands.
    ''' </summary>
    Private Function DisconnectionTime(Ia As Double, upstream As Boolean) As Double
        Dim res As Double
        If DeviceScope = EnumDeviceScope.IncomerProtection AndAlso TypeOf element Is db Then
            Dim db = CType(element, db)
            ' A current above the incomer's ultimate kA rating gives MaxReactionTime, skipping
            ' both curves and the parent search.
            If Ia > db.IncomerSCUltimeate_kA Then
                res = MaxReactionTime
            Else
                ' line side takes the board's own protective device where
                ' it has one
                If upstream AndAlso db.useCPD Then
                    res = Math.Round(getTimeAtFaultByCurve(db.DeviceInSC, Ia * 1000, 1, db.TimeAmperesCurveForArc, db.DeviceSettings, False, True, 0, Electrical2OMeditionPDFunctions.TimeAtFaultByCurveStudyType.Calc, EnumCurvePurpose.ArcFlash), 4)
                Else
                    res = Math.Round(getTimeAtFaultByCurve(db.DeviceInIncomerSC, Ia * 1000, 1, db.IncomersTimeAmperesCurveForArc, db.DeviceSettingsIncomer, False, True, 0, Electrical2OMeditionPDFunctions.TimeAtFaultByCurveStudyType.Calc, EnumCurvePurpose.ArcFlash), 4)
                End If
            End If

            ' Only a board without its own CPD looks one level up; with a CPD, that CPD already
            ' served as the line-side device above.
            If upstream AndAlso Not db.useCPD Then
                Dim supply_upstream As Double
                Dim supply = db.ParentForSchedules
                If supply IsNot Nothing Then
                    If supply.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Supply Then
                        supply_upstream = getSupplyDisconnectionTime(CType(supply, supply), Ia, db.VoltageStepForFaultLevel)
                    Else
                        supply_upstream = getDBDisconnectionTime(CType(supply, db), Ia, db.VoltageStepForFaultLevel)
                    End If
                    If supply_upstream > 0 Then
                        Return supply_upstream
                    End If
                End If
            End If

        ElseIf DeviceScope = EnumDeviceScope.IncomerIsolation AndAlso TypeOf element Is db Then
            Dim db = CType(element, db)
            ' upstream_ok becomes False only when the board's own CPD served as the line-side
            ' device, which stops the climb to the parent.
            Dim upstream_ok = True
            If db.useIncomerSC Then
                If Ia > db.IncomerSCUltimeate_kA Then
                    res = MaxReactionTime
                ElseIf upstream AndAlso db.useCPD Then
                    upstream_ok = False
                    res = Math.Round(getTimeAtFaultByCurve(db.DeviceInSC, Ia * 1000, 1, db.TimeAmperesCurveForArc, db.DeviceSettings, False, True, 0, Electrical2OMeditionPDFunctions.TimeAtFaultByCurveStudyType.Calc, EnumCurvePurpose.ArcFlash), 4)
                Else
                    res = Math.Round(getTimeAtFaultByCurve(db.DeviceInIncomerSC, Ia * 1000, 1, db.IncomersTimeAmperesCurveForArc, db.DeviceSettingsIncomer, False, True, 0, Electrical2OMeditionPDFunctions.TimeAtFaultByCurveStudyType.Calc, EnumCurvePurpose.ArcFlash), 4)
                End If
            Else
                ' A board without an incomer falls back to its own device, with the element's
                ' VoltageStepForFaultLevel instead of the fixed step of 1 used for the incomer
                ' curves.
                If Ia > db.protection_KA Then
                    res = MaxReactionTime
                Else
                    res = Math.Round(getTimeAtFaultByCurve(element.DeviceInSC, Ia * 1000, element.VoltageStepForFaultLevel, element.TimeAmperesCurveForArc, element.DeviceSettings, False, True, 0, Electrical2OMeditionPDFunctions.TimeAtFaultByCurveStudyType.Calc, EnumCurvePurpose.ArcFlash), 4)
                End If
            End If

            If upstream AndAlso upstream_ok Then
                Dim supply_upstream As Double
                Dim supply = db.ParentForSchedules
                If supply IsNot Nothing Then
                    If supply.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Supply Then
                        supply_upstream = getSupplyDisconnectionTime(CType(supply, supply), Ia, element.VoltageStepForFaultLevel)
                    Else
                        supply_upstream = getDBDisconnectionTime(CType(supply, db), Ia, element.VoltageStepForFaultLevel)
                    End If
                    If supply_upstream > 0 Then
                        Return supply_upstream
                    End If
                End If
            End If

        Else
            ' CircuitProtection, LoadEnd, MV without a supply and incomer scopes on a non-db
            ' element all land here on the element's own device.
            If Ia > element.protection_KA Then
                res = MaxReactionTime
            Else
                res = Math.Round(getTimeAtFaultByCurve(element.DeviceInSC, Ia * 1000, element.VoltageStepForFaultLevel, element.TimeAmperesCurveForArc, element.DeviceSettings, False, True, 0, Electrical2OMeditionPDFunctions.TimeAtFaultByCurveStudyType.Calc, EnumCurvePurpose.ArcFlash), 4)
            End If
            If upstream Then
                Dim supply_upstream As Double
                Dim supply = element.ParentForSchedules
                If supply IsNot Nothing Then
                    If supply.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Supply Then
                        supply_upstream = getSupplyDisconnectionTime(CType(supply, supply), Ia, element.VoltageStepForFaultLevel)
                    Else
                        supply_upstream = getDBDisconnectionTime(CType(supply, db), Ia, element.VoltageStepForFaultLevel)
                    End If
                    ' A parent time of 0 or -1 falls through to res, so a parent without usable
                    ' protection never replaces the local time.
                    If supply_upstream > 0 Then
                        Return supply_upstream
                    End If
                End If
            End If
        End If

        Return res
    End Function
    ''' <summary>
    ''' Display text for the device whose clearing time is used, in the form
    ''' manufacturer\family\[Nx]ratingA, with an "Upstream ..." prefix when that device is not the
    ''' point's own. TakesLineSideDevice decides whether the clearing node moves away from the
    ''' point.
    ''' </summary>
    Public ReadOnly Property Device As String
        Get
            ' When the arc is on the line side of this point's device, the
            ' clearing device lives elsewhere: the upstream board's device,
            ' or the supply's own protection where there is no board above.
            Dim clearingNode As Tree.TreeNode = Nothing
            Dim clearingScope As EnumDeviceScope = DeviceScope
            If DeviceScope <> EnumDeviceScope.MV AndAlso TakesLineSideDevice() AndAlso element IsNot Nothing Then
                Dim device_in_this As Boolean = True
                ' For a db point outside CircuitProtection, this reduces to a board with both an
                ' incomer and its own CPD; that CPD becomes the line-side device, named by the
                ' local formatting below with the "Upstream device " prefix, matching
                ' DisconnectionTime. Every other line-side case takes the parent node, or the
                ' element itself when there is no parent.
                If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB AndAlso DeviceScope <> EnumDeviceScope.CircuitProtection Then
                    If element.TreeNodeType <> Tree.TreeNode.EnumTreeNodeType.DB OrElse CType(element, db).useIncomerSC OrElse Not element.useCPD Then
                        If element.useCPD Then
                            clearingScope = EnumDeviceScope.CircuitProtection
                            device_in_this = False
                        End If
                    End If
                End If
                If device_in_this Then
                    clearingNode = element.ParentForSchedules
                    If clearingNode Is Nothing Then clearingNode = element
                End If
            End If
            ' A supply is named only when it has EAC or enabled HV protection, EAC first as in
            ' getSupplyDisconnectionTime; otherwise the code falls through to the point's own
            ' device text.
            If TypeOf clearingNode Is supply Then
                If CType(clearingNode, supply).UseEACProtection OrElse (CType(clearingNode, supply).AllowHVProtection AndAlso CType(clearingNode, supply).UseHVProtection) Then
                    Dim supply = CType(clearingNode, supply)
                    If supply.UseEACProtection Then
                        Return "Upstream LV device @ " & supply.Text & " - " & supply.EACProtectionDeviceIn.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name & "\" & supply.EACProtectionDeviceIn.DeviceFamelyParent.Name & "\" & supply.EACProtectionDeviceIn.getEffectiveRating(supply.EACdeviceSettings) & " A"
                    Else
                        Dim dev = "Upstream HV device @ " & supply.Text & " - " & supply.HVProtectionDeviceIn.DeviceFamelyParent.Name
                        If supply.UseCT Then
                            dev &= " (CT " & supply.CTR_Primary & ":" & supply.CTR_Secondary & ")"
                        End If
                        Return dev
                    End If
                End If
            End If
            If TypeOf clearingNode Is db Then
                ' A db clearing node is named by its incomer without prefix, or by its CPD with
                ' "Upstream device @ description"; a board with neither falls through.
                If CType(clearingNode, db).useIncomerSC OrElse CType(clearingNode, db).useCPD Then
                    Dim db = CType(clearingNode, db)
                    If db.useIncomerSC Then
                        ' ParallelProtectionIncomer above 1 puts e.g. "3x" before the rating; a
                        ' value of 1 or less adds nothing.
                        Dim _parallel = If(db.ParallelProtectionIncomer > 1, db.ParallelProtectionIncomer & "x", "")
                        Return db.DeviceInIncomerSC.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name & "\" & db.DeviceInIncomerSC.DeviceFamelyParent.Name & "\" & _parallel & db.DeviceInIncomerSC.getEffectiveRating(db.DeviceSettingsIncomer) & "A"
                    ElseIf db.useCPD Then
                        Dim _parallel = If(db.ParallelProtection > 1, db.ParallelProtection & "x", "")
                        Return "Upstream device @ " & db.Description & " - " & db.DeviceInSC.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name & "\" & db.DeviceInSC.DeviceFamelyParent.Name & "\" & _parallel & db.DeviceInSC.getEffectiveRating(db.DeviceSettings) & "A"
                    End If
                End If
            End If
            ' The MV scope shows only the HV family name plus any CT ratio, e.g. " (CT 200:5)".
            If DeviceScope = EnumDeviceScope.MV AndAlso supply IsNot Nothing Then
                Dim dev = supply.HVProtectionDeviceIn.DeviceFamelyParent.Name
                If supply.UseCT Then
                    dev &= " (CT " & supply.CTR_Primary & ":" & supply.CTR_Secondary & ")"
                End If
                Return dev
            ElseIf clearingScope = EnumDeviceScope.IncomerProtection AndAlso TypeOf element Is db Then
                Dim db = CType(element, db)
                Dim _parallel As String = If(db.ParallelProtectionIncomer > 1, db.ParallelProtectionIncomer & "x", "")
                Return db.DeviceInIncomerSC.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name & "\" & db.DeviceInIncomerSC.DeviceFamelyParent.Name & "\" & _parallel & db.DeviceInIncomerSC.getEffectiveRating(db.DeviceSettingsIncomer) & "A"
            ElseIf clearingScope = EnumDeviceScope.IncomerIsolation AndAlso TypeOf element Is db Then
                Dim db = CType(element, db)
                If db.useIncomerSC Then
                    Dim _parallel As String = If(db.ParallelProtectionIncomer > 1, db.ParallelProtectionIncomer & "x", "")
                    Return db.DeviceInIncomerSC.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name & "\" & db.DeviceInIncomerSC.DeviceFamelyParent.Name & "\" & _parallel & db.DeviceInIncomerSC.getEffectiveRating(db.DeviceSettingsIncomer) & "A"
                Else
                    Dim _parallel As String = If(db.ParallelProtection > 1, db.ParallelProtection & "x", "")
                    ' The family and rating come from element.DeviceInSC, while the settings and
                    ' parallel count come from the same object viewed as db.
                    Return element.DeviceInSC.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name & "\" & element.DeviceInSC.DeviceFamelyParent.Name & "\" & _parallel & element.DeviceInSC.getEffectiveRating(db.DeviceSettings) & "A"
                End If
            Else
                Dim prefix As String = ""
                ' The prefix appears only when clearingScope was moved to CircuitProtection above.
                If clearingScope <> DeviceScope Then prefix = "Upstream device "
                Dim _parallel As String = If(element.ParallelProtection > 1, element.ParallelProtection & "x", "")
                Return prefix & element.DeviceInSC.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name & "\" & element.DeviceInSC.DeviceFamelyParent.Name & "\" & _parallel & element.DeviceInSC.getEffectiveRating(element.DeviceSettings) & "A"
            End If
        End Get
    End Property
    ''' <summary>
    ''' When True, SetCalcParameters is skipped after the first init, and both the scenario override
    ''' and the worst-case search are off, so user-entered V, Isc, t and t_Min stay as entered.
    ''' </summary>
    Public Property OverwriteCalcParameters As Boolean
    Public Property BoxSizeIEEE2018 As EnumBoxSizeIEEE2018
    Public Property BoxSizeDC As EnumBoxSizeDC

    Public Enum EnumBoxSizeIEEE2018
        ShallowEnclosure
        TypicalEnclosure
        SmallEnclosure
    End Enum
    Public Enum EnumBoxSizeDC
        Panelboard
        LVSwitchboard
        MVSwitchboard
        OpenAir
    End Enum


    ''' <summary>
    ''' DC points report the BoxSizeDC name; AC points report "Shallow" for shallow enclosures and
    ''' "Typical" for every other size, then width x height in mm, e.g. "Typical - 508x508" when
    ''' twoLines is False.
    ''' </summary>
    Public Function getEnclosureTypeForReport(Optional twoLines As Boolean = True) As String
        If DC() Then
            Return BoxSizeDC.ToString
        Else

            If BoxSizeIEEE2018 = EnumBoxSizeIEEE2018.ShallowEnclosure Then
                Return "Shallow" & If(twoLines, vbCrLf, " - ") & BoxWidth & "x" & BoxHeight
            Else
                Return "Typical" & If(twoLines, vbCrLf, " - ") & BoxWidth & "x" & BoxHeight

            End If
        End If
    End Function
    Public Property BoxWidth As Double
    Public Property BoxHeight As Double
    ''' <summary>
    ''' Converts a box dimension in mm to the equivalent inches used by the 2018 enclosure
    ''' correction; values below 100 mm are raised to 100 first. E.g. 600 mm converts directly to
    ''' 23.62 in.
    ''' </summary>
    Public Function IEEE_2018_EquivalentWidthHeight(width_or_height As Double, IsHeight As Boolean) As Double
        If width_or_height < 100 Then width_or_height = 100
        ' Under 508 mm, typical enclosures use a fixed 20 in, while others convert directly, e.g.
        ' 400 mm gives 15.75 in.
        If width_or_height < 508 Then ' in mm
            If BoxSizeIEEE2018 = EnumBoxSizeIEEE2018.TypicalEnclosure Then
                Return 20 ' in (508 mm)
            Else
                Return 0.03937 * width_or_height ' in
            End If
        ElseIf width_or_height <= 660.4 Then
            Return 0.03937 * width_or_height ' in
        ElseIf width_or_height <= 1244.6 Then
            ' From 660.4 to 1244.6 mm, VCB heights convert directly; every other case scales the
            ' excess over 660.4 mm with V.
            If ElectrodeConfigurationIEEE2018 = EnumElectrodeConfigurationIEEE2018.VCB AndAlso IsHeight Then
                Return 0.03937 * width_or_height ' in
            Else
                ' a and b default to 4 and 20, with 10 and 24 for VCBB and 10 and 22 for HCB.
                ' Example: 800 mm wide, VCBB, V = 0.4 gives (660.4 + 139.6 × 10.4 / 24) / 25.4 ≈
                ' 28.38 in.
                Dim a = 4
                Dim b = 20
                If ElectrodeConfigurationIEEE2018 = EnumElectrodeConfigurationIEEE2018.HCB OrElse ElectrodeConfigurationIEEE2018 = EnumElectrodeConfigurationIEEE2018.VCBB Then
                    a = 10
                    b = 24
                    If ElectrodeConfigurationIEEE2018 = EnumElectrodeConfigurationIEEE2018.HCB Then
                        b = 22
                    End If
                End If
                Return (660.4 + (width_or_height - 660.4) * ((V + a) / b)) * (25.4 ^ -1) ' in
            End If
        Else
            ' above 1244.6 mm the equation is taken at 1244.6 mm
            width_or_height = 1244.6
            ' With the value clamped to 1244.6, VCB heights return a fixed 49 in and other cases
            ' evaluate the scaled formula at the clamp.
            If ElectrodeConfigurationIEEE2018 = EnumElectrodeConfigurationIEEE2018.VCB AndAlso IsHeight Then
                Return 49 ' in
            Else
                Dim a = 4
                Dim b = 20
                If ElectrodeConfigurationIEEE2018 = EnumElectrodeConfigurationIEEE2018.HCB OrElse ElectrodeConfigurationIEEE2018 = EnumElectrodeConfigurationIEEE2018.VCBB Then
                    a = 10
                    b = 24
                    If ElectrodeConfigurationIEEE2018 = EnumElectrodeConfigurationIEEE2018.HCB Then
                        b = 22
                    End If
                End If
                Return (660.4 + (width_or_height - 660.4) * ((V + a) / b)) * (25.4 ^ -1) ' in
            End If
        End If

    End Function
    ''' <summary>
    ''' HOA and VOH always get 1. Otherwise the equivalent height and width are averaged into
    ''' BoxDepth (20 in and 20 in give 20), the coefficients come from
    ''' ArcIEEE2018.IEEE2018_EnclosureSizeFactor, and typical enclosures use the quadratic directly
    ''' while shallow and small ones use its reciprocal. The per-voltage energy and boundary
    ''' functions divide by the result through Log10(1 / CF).
    ''' </summary>
    Public Function EnclusureSizeCorrectionFactorIEEE2018() As Double
        If ElectrodeConfigurationIEEE2018 = EnumElectrodeConfigurationIEEE2018.HOA OrElse ElectrodeConfigurationIEEE2018 = EnumElectrodeConfigurationIEEE2018.VOH Then Return 1

        Dim BH = IEEE_2018_EquivalentWidthHeight(BoxHeight, True)
        Dim BW = IEEE_2018_EquivalentWidthHeight(BoxWidth, False)
        Dim BoxDepth = (BH + BW) / 2


        Dim k_factor1, k_factor2, k_factor3 As Double
        ArcIEEE2018.IEEE2018_EnclosureSizeFactor(ElectrodeConfigurationIEEE2018, BoxSizeIEEE2018, k_factor1, k_factor2, k_factor3)
        Dim CF As Double
        If BoxSizeIEEE2018 = EnumBoxSizeIEEE2018.TypicalEnclosure Then
            CF = k_factor1 * (BoxDepth ^ 2) + k_factor2 * BoxDepth + k_factor3
        Else
            CF = 1 / (k_factor1 * (BoxDepth ^ 2) + k_factor2 * BoxDepth + k_factor3)
        End If
        ' A negative factor is replaced by 1, so the enclosure then has no effect.
        If CF < 0 Then CF = 1

        Return CF
    End Function
    Public Property ShowInSchematic As Boolean
    ''' <summary>
    ''' Label state for the schematic, not serialized, so it starts empty after loading.
    ''' </summary>
    <NonSerialized()> Public SchematicLabel As String
    <NonSerialized()> Public SchematicLabelCalculated As Boolean
    <NonSerialized()> Public SchematicLabelApplied As String

    ''' <summary>
    ''' Not serialized; the element overload of Clone carries these five values to the copy, the
    ''' supply overload does not.
    ''' </summary>
    <NonSerialized()> Public CopiedLabelKept As Boolean
    <NonSerialized()> Public CopiedLabelMoved As Boolean
    <NonSerialized()> Public CopiedLabelTurned As Boolean
    <NonSerialized()> Public CopiedLabelX As Double
    <NonSerialized()> Public CopiedLabelY As Double

    Public Property UserNotes As String
    Public Enum EnumEquipmentType
        OpenAir
        Switchgear
        MCCandPanels
        Cable
    End Enum

    Public Enum EnumGrounding
        Grounded
        Ungrounded
        HighResistance
    End Enum

    Public Enum EnumElectrodeConfiguration
        Enclosed
        OpenAir
    End Enum

    Public Enum EnumElectrodeConfigurationIEEE2018
        VCB
        VCBB
        HCB
        VOH
        HOA
    End Enum

    Public Enum EnumVoltageRangeIEEE2018
        V600
        V2700
        V14300
        Variable600 = V600
    End Enum

    Public Property EquipmentID As String
    ''' <summary>
    ''' Units follow SetCalcParameters and the per-voltage functions: V in kV, Isc in kA, t and
    ''' t_Min in seconds (multiplied by 1000 into milliseconds), DistancePerson in mm.
    ''' </summary>
    Public Property V As Double = 0.4
    Public Property Isc As Double = 10
    Public Property t As Double = 0.1
    Public Property t_Min As Double = 0.1
    Public Property G As Double = 25
    ''' <summary>
    ''' Used only by the 2002 method, where it multiplies the minimum arcing current by 0.85.
    ''' </summary>
    Public Property ReducedIa As Boolean = True
    Public Property DistancePerson As Double = 18 * 25.4 'mm
    ''' <summary>
    ''' Used only as the divisor in the 2002 flash boundary formulas.
    ''' </summary>
    Public Property Eb As Double = 5
    Public Property EquipmentType As EnumEquipmentType
    Public Property ElectrodeConfiguration As EnumElectrodeConfiguration
    Public Property ElectrodeConfigurationIEEE2018 As EnumElectrodeConfigurationIEEE2018
    Public Property Grounding As EnumGrounding

    ''' <summary>
    ''' Rounded results from the last single or forced pass of Incident_Energy and
    ''' Flash_Protection_Boundary, read for labels and reports; the serialized ones survive save and
    ''' load, while _IaMin, _EnergyMin, _EnergyMax and _Correction do not.
    ''' </summary>
    Public _schematic_ia As Double
    Public _schematic_t As Double
    <NonSerialized()> Public _IaMin As Double
    <NonSerialized()> Public _EnergyMin As Double
    <NonSerialized()> Public _EnergyMax As Double
    <NonSerialized()> Public _Correction As Double
    Public _schematic_e As Double
    Public _schematic_e_rating As Double
    ''' <summary>
    ''' IaEffective is in amperes on the DC path and in kA on the 2018 path, where the limited value
    ''' is divided by 1000; IaEffectiveMin is set only on the 2018 path.
    ''' </summary>
    Public IaEffective As Double
    Public IaEffectiveMin As Double
    Public _schematic_arc_dist As Double
    ''' <summary>
    ''' Set by cal to the cal/cm² value rounded to 2 decimals.
    ''' </summary>
    Public _cal_calculated As Double

    ''' <summary>
    ''' Appends the ARMS maintenance-mode note on a second line when ARMSEnabled returns True.
    ''' </summary>
    Public ReadOnly Property EquipmentIDForReport As String
        Get
            Dim res = EquipmentID
            Dim ARMS_not_enabled = "*ARMS Maintenance Mode Must Be Enabled*"
            If ARMSEnabled() Then
                res &= vbCrLf & ARMS_not_enabled
            End If
            Return res
        End Get
    End Property
    ''' <summary>
    ''' A supply uses its HV ARMS setting; circuit and load-end scopes use the element's; incomer
    ''' scopes on a db using its incomer use the incomer's, and otherwise the element's; MV with
    ''' only an element, or nothing attached, gives False.
    ''' </summary>
    Public Function ARMSEnabled() As Boolean
        If supply IsNot Nothing Then
            Return supply.HVARMSEnabled()
        Else
            If element IsNot Nothing Then
                If DeviceScope = EnumDeviceScope.CircuitProtection OrElse DeviceScope = EnumDeviceScope.LoadEnd Then
                    Return element.ARMSEnabled()
                ElseIf DeviceScope = EnumDeviceScope.IncomerIsolation OrElse DeviceScope = EnumDeviceScope.IncomerProtection Then
                    If TypeOf element Is db Then
                        If CType(element, db).useIncomerSC Then
                            Return CType(element, db).ARMSEnabledIncomer()
                        Else
                            Return element.ARMSEnabled()
                        End If
                    Else
                        Return element.ARMSEnabled()
                    End If
                End If
            End If
            Return False
        End If
    End Function

    ''' <summary>
    ''' Distance exponent for the 2002 formulas, chosen by voltage band and equipment type. Cable
    ''' never matches a listed case and falls to the final 2, as does any type above 5 kV except
    ''' Switchgear, which gives 0.973.
    ''' </summary>
    Public Function x()
        If V <= 1 Then
            If EquipmentType = EnumEquipmentType.OpenAir Then Return 2
            If EquipmentType = EnumEquipmentType.Switchgear Then Return 1.473
            If EquipmentType = EnumEquipmentType.MCCandPanels Then Return 1.641
        ElseIf V <= 5 Then
            If EquipmentType = EnumEquipmentType.OpenAir Then Return 2
            If EquipmentType = EnumEquipmentType.Switchgear Then Return 0.973
            If EquipmentType = EnumEquipmentType.MCCandPanels Then Return 2
        End If
        If EquipmentType = EnumEquipmentType.OpenAir Then Return 2
        If EquipmentType = EnumEquipmentType.Switchgear Then Return 0.973
        If EquipmentType = EnumEquipmentType.MCCandPanels Then Return 2
        Return 2
    End Function
    ''' <summary>
    ''' Constant for the 2002 arcing current at or below 1 kV: -0.153 for open air, -0.097 for
    ''' enclosed.
    ''' </summary>
    Public Function K()
        If ElectrodeConfiguration = EnumElectrodeConfiguration.OpenAir Then
            Return -0.153
        Else
            Return -0.097
        End If
    End Function
    ''' <summary>
    ''' Constant for the 2002 normalized energy: -0.792 for open air, -0.555 for enclosed.
    ''' </summary>
    Public Function K1()
        If ElectrodeConfiguration = EnumElectrodeConfiguration.OpenAir Then
            Return -0.792
        Else
            Return -0.555
        End If
    End Function
    ''' <summary>
    ''' -0.113 for grounded systems, 0 for both Ungrounded and HighResistance.
    ''' </summary>
    Public Function K2()
        If Grounding = EnumGrounding.Grounded Then
            Return -0.113
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Runs the full energy calculation only for its side effects and returns the cached
    ''' _schematic_ia, so in worst-case mode Isc, t and t_Min are also left at the worst scenario.
    ''' The cached current is the reduced minimum under 2002, the side giving more energy under
    ''' 2018, and the arcing current on the DC path.
    ''' </summary>
    Public Function getWorstCaseIa() As Double
        Incident_Energy()
        Return _schematic_ia
    End Function
    ''' <summary>
    ''' Arc resistance from G and the arcing current in kA, scaled to amperes: G = 32 and 5 kA give
    ''' 37.088 / 5000^0.88 ≈ 37.088 / 1799 ≈ 0.0206.
    ''' </summary>
    Public Function Rarc_dc_maxpower(Idc_arc) As Double
        Return (20 + 0.534 * G) / Math.Pow(1000 * Idc_arc, 0.88)
    End Function
    Public Function Ia_arcing_current(Min As Boolean) As Double

        If DC() Then
            If StandardDC = EnumArcFlashStudyStandardDC.MaxPower Then
                ' Half the bolted current, e.g. Isc = 10 gives 5.
                Return Isc / 2
            ElseIf StandardDC = EnumArcFlashStudyStandardDC.Strokes Then
                ' Starts from half the bolted current with system resistance V / Isc, then runs
                ' exactly 11 passes (0 to 10), each recomputing the arc resistance at the latest
                ' current; the value after the last pass is returned.
                Dim ia = Isc / 2
                Dim Rarc_system = V / Isc
                For i = 0 To 10
                    Dim Rarc_pr1 = Rarc_dc_maxpower(ia)
                    ia = V / (Rarc_system + Rarc_pr1)
                Next
                Return ia
            End If
        ElseIf Standard = EnumArcFlashStudyStandard.IEEE_1584_2002 Then
            ' Result in kA as 10^log10ia; at or below 1 kV the formula uses K(), V and G, above 1
            ' kV only Isc. The Min argument has no effect here; Min_Ia_arcing_current applies the
            ' 0.85 factor.
            Dim log10ia As Double
            If V <= 1 Then
                log10ia = (K() + 0.662 * Math.Log10(Isc) + 0.0966 * V + 0.000526 * G + 0.5588 * V * Math.Log10(Isc) - 0.00304 * G * Math.Log10(Isc))
            Else
                log10ia = 0.00402 + 0.983 * Math.Log10(Isc)
            End If
            Return 10 ^ log10ia
        Else
            ' Only the minimum case gets the correction, and it is stored in _Correction so the
            ' MIN energy and boundary calls can apply the same factor to the reference currents.
            Dim Correction As Double = 1
            If Min Then
                Correction = IaCorrection_IEEE2018()
                _Correction = Correction
            End If
            If V <= 0.6 Then
                Dim arcIa = getArcIa(EnumVoltageRangeIEEE2018.V600)
                Dim ia As Double
                ' Isc = 0 gives 0, avoiding a division by zero in the square root term.
                If Isc > 0 Then
                    ia = 1 / Math.Sqrt((0.6 / V) ^ 2 * ((1 / (arcIa ^ 2)) - ((0.36 - (V * V)) / (0.36 * Isc * Isc))))
                Else
                    ia = 0
                End If
                Return ia * Correction
            Else
                ' The correction scales each reference current before interpolation, so it carries
                ' through to the result above 0.6 kV.
                Dim arcIa_600 = getArcIa(EnumVoltageRangeIEEE2018.V600) * Correction
                Dim arcIa_2700 = getArcIa(EnumVoltageRangeIEEE2018.V2700) * Correction
                Dim arcIa_14300 = getArcIa(EnumVoltageRangeIEEE2018.V14300) * Correction
                ' Two straight lines through the reference points (0.6 to 2.7 kV and 2.7 to 14.3
                ' kV) are blended: V = 1.5 weights them 1.2 / 2.1 ≈ 0.571 and 0.9 / 2.1 ≈ 0.429.
                ' At 0.6 kV the result is the 600 value, at 2.7 kV the 2700 value, and above 2.7
                ' kV only the upper line is used, extended past 14.3 kV.
                Dim arcIa_2700_v = (arcIa_2700 - arcIa_600) / (2.7 - 0.6) * (V - 2.7) + arcIa_2700
                Dim arcIa_14300_v = (arcIa_14300 - arcIa_2700) / (14.3 - 2.7) * (V - 14.3) + arcIa_14300
                If V <= 2.7 Then
                    Return arcIa_2700_v * (2.7 - V) / (2.7 - 0.6) + arcIa_14300_v * (V - 0.6) / (2.7 - 0.6)
                Else
                    Return arcIa_14300_v
                End If
            End If
        End If
        Return 0
    End Function
    ''' <summary>
    ''' DC returns the same current as the maximum; 2002 takes the uncorrected current times 0.85
    ''' when ReducedIa is set; 2018 takes the corrected current.
    ''' </summary>
    Public Function Min_Ia_arcing_current() As Double
        If DC() Then
            Return Ia_arcing_current(False)
        ElseIf Standard = EnumArcFlashStudyStandard.IEEE_1584_2002 Then
            Dim m As Double = 1
            If ReducedIa Then m = 0.85
            Return Ia_arcing_current(True) * m
        Else
            Return Ia_arcing_current(True)
        End If
    End Function
    ''' <summary>
    ''' The parameter v hides the property V in this method because VB names ignore case; it only
    ''' picks the coefficient set. The result is 10^(k1 + k2·log Isc + k3·log G) times a
    ''' sixth-degree polynomial in Isc, using the stored Isc in kA and G.
    ''' </summary>
    Public Function getArcIa(v As EnumVoltageRangeIEEE2018) As Double
        Dim _k1 = ArcIEEE2018.IEEE_2018_k(ElectrodeConfigurationIEEE2018, v, "k1")
        Dim _k2 = ArcIEEE2018.IEEE_2018_k(ElectrodeConfigurationIEEE2018, v, "k2")
        Dim _k3 = ArcIEEE2018.IEEE_2018_k(ElectrodeConfigurationIEEE2018, v, "k3")
        Dim _k4 = ArcIEEE2018.IEEE_2018_k(ElectrodeConfigurationIEEE2018, v, "k4")
        Dim _k5 = ArcIEEE2018.IEEE_2018_k(ElectrodeConfigurationIEEE2018, v, "k5")
        Dim _k6 = ArcIEEE2018.IEEE_2018_k(ElectrodeConfigurationIEEE2018, v, "k6")
        Dim _k7 = ArcIEEE2018.IEEE_2018_k(ElectrodeConfigurationIEEE2018, v, "k7")
        Dim _k8 = ArcIEEE2018.IEEE_2018_k(ElectrodeConfigurationIEEE2018, v, "k8")
        Dim _k9 = ArcIEEE2018.IEEE_2018_k(ElectrodeConfigurationIEEE2018, v, "k9")
        Dim _k10 = ArcIEEE2018.IEEE_2018_k(ElectrodeConfigurationIEEE2018, v, "k10")
        Return 10 ^ (_k1 + _k2 * Math.Log10(Isc) + _k3 * Math.Log10(G)) * (_k4 * (Isc ^ 6) + _k5 * (Isc ^ 5) + _k6 * (Isc ^ 4) + _k7 * (Isc ^ 3) + _k8 * (Isc ^ 2) + _k9 * Isc + _k10)
    End Function

    Public Function IaCorrection_IEEE2018() As Double
        'ia 1000 volts or less
        Dim cfk1 = ArcIEEE2018.IEEE_2018_VarCfK(ElectrodeConfigurationIEEE2018, "k1")
        ' Seven coefficients per electrode configuration from ArcIEEE2018.IEEE_2018_VarCfK feed a
        ' sixth-degree polynomial in V (kV).
        Dim cfk2 = ArcIEEE2018.IEEE_2018_VarCfK(ElectrodeConfigurationIEEE2018, "k2")
        Dim cfk3 = ArcIEEE2018.IEEE_2018_VarCfK(ElectrodeConfigurationIEEE2018, "k3")
        Dim cfk4 = ArcIEEE2018.IEEE_2018_VarCfK(ElectrodeConfigurationIEEE2018, "k4")
        Dim cfk5 = ArcIEEE2018.IEEE_2018_VarCfK(ElectrodeConfigurationIEEE2018, "k5")
        Dim cfk6 = ArcIEEE2018.IEEE_2018_VarCfK(ElectrodeConfigurationIEEE2018, "k6")
        Dim cfk7 = ArcIEEE2018.IEEE_2018_VarCfK(ElectrodeConfigurationIEEE2018, "k7")
        'The protective device voltage increases from 0.6 to 2.7 kV, requiring a 1000
        'volts or less equipment lower arcing current correction factor (Cf) calculated
        'from the formula

        Dim Cf = cfk1 * (V ^ 6) + cfk2 * (V ^ 5) + cfk3 * (V ^ 4) + cfk4 * (V ^ 3) + cfk5 * (V ^ 2) + cfk6 * V + cfk7
        ' E.g. Cf = 0.2 gives 0.9; a Cf of 2 or more would give zero or less, which is replaced by
        ' 1, meaning no reduction.
        Dim Correction = (1 - (0.5 * Cf))
        If Correction <= 0 Then Correction = 1
        Return Correction
    End Function
    ''' <summary>
    ''' 2002 normalized energy, 10^(K1 + K2 + 1.081·log Ia + 0.0011·G), always at the maximum arcing
    ''' current.
    ''' </summary>
    Public Function Incident_Energy_Normilized() As Double
        Dim log10e_n As Double = K1() + K2() + 1.081 * Math.Log10(Ia_arcing_current(False)) + 0.0011 * G
        Return 10 ^ log10e_n
    End Function
    ''' <summary>
    ''' Returns 1 when the node for the scope is missing; MV reads the supply, every other scope the
    ''' element.
    ''' </summary>
    Public Function getR() As Double
        Dim R As Double
        If DeviceScope = EnumDeviceScope.MV Then
            If supply IsNot Nothing Then
                R = supply.Re_circuit
            Else
                Return 1
            End If
        Else
            If element IsNot Nothing Then
                R = element.Re_circuit
            Else
                Return 1
            End If
        End If
        Return R
    End Function

    ''' <summary>
    ''' Reactance is scaled by the node's frequency multiplier; returns 1 when the node for the
    ''' scope is missing.
    ''' </summary>
    Public Function getX() As Double
        Dim x As Double
        If DeviceScope = EnumDeviceScope.MV Then
            If supply IsNot Nothing Then
                x = supply.Xe_circuit * supply.FreqXMultiplier
            Else
                Return 1
            End If
        Else
            If element IsNot Nothing Then
                x = element.Xe_circuit * element._FreqXMultiplier
            Else
                Return 1
            End If
        End If
        Return x
    End Function
    ''' <summary>
    ''' Scans the element's own scenarios for one whose key equals localkey and is also in
    ''' _scenarions, then writes Isc in kA: IscStart for CircuitProtection and IscEnd otherwise,
    ''' e.g. 12000 becomes 12. On no match, Isc is left as passed and False is returned. element and
    ''' its IscScenarios must be set.
    ''' </summary>
    Public Function CheckIfiscScenarioExists(ByRef Isc As Double, localkey As String) As Boolean  'get CB 1000 for example
        For Each sc In element.IscScenarios
            If _scenarions.ContainsKey(sc.ScenarioKey) AndAlso sc.ScenarioKey = localkey Then
                If DeviceScope = EnumDeviceScope.CircuitProtection Then
                    Isc = sc.IscStart / 1000
                Else
                    Isc = sc.IscEnd / 1000
                End If
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Returns "N/A" for no table, no key, the "N/A" key, an unknown key, or "Worst case" before a
    ''' worst key is stored.
    ''' </summary>
    Public Function getScenarioString(ShortCircuitSchenarios As Dictionary(Of String, ShortCircuitScenario)) As String
        If ShortCircuitSchenarios IsNot Nothing AndAlso ShortCircuitSchenarios.Count > 0 AndAlso IscScenarioKey IsNot Nothing AndAlso IscScenarioKey <> "N/A" Then
            If IscScenarioKey = "Worst case" Then
                If WorstCaseKey IsNot Nothing AndAlso ShortCircuitSchenarios.ContainsKey(WorstCaseKey) Then
                    Return "Worst case: " & ShortCircuitSchenarios(WorstCaseKey).Name
                End If
            ElseIf ShortCircuitSchenarios.ContainsKey(IscScenarioKey) Then
                Return ShortCircuitSchenarios(IscScenarioKey).Name
            End If
        End If
        Return "N/A"
    End Function
    ''' <summary>
    ''' Returns incident energy in J/cm², and _schematic_e_rating holds the same value converted to
    ''' cal/cm². In worst-case mode it loops over every scenario, records the highest energy, then
    ''' calls itself with that key to recompute and cache the winner; ForceScenarioKey marks that
    ''' recursive pass.
    ''' </summary>
    Public Function Incident_Energy(Optional ForceScenarioKey As String = Nothing) As Double
        Dim worst_case As Double = 0
        Dim Max_e As Double
        Dim loopcount As Integer = 0
        ' Reset first, so a call with no pass leaves 0 rather than a stale value.
        _schematic_e = 0
        Dim WC_scenariokey As String = Nothing
        Dim WorstCase As Boolean = False
        If Not OverwriteCalcParameters AndAlso IscScenarioKey IsNot Nothing AndAlso IscScenarioKey = "Worst case" Then
            WorstCase = True
            If ForceScenarioKey Is Nothing Then
                ' Count - 1 makes one pass per scenario index; an empty table gives -1, so no pass
                ' runs and 0 is returned. A forced key keeps loopcount at 0 for a single pass.
                loopcount = _scenarions.Count - 1
            End If
        Else
            WorstCaseKey = Nothing
        End If
        Dim is_DC As Boolean = DC()
        Dim scenario_Isc As Double
        Dim Max_e_max As Double
        Dim Max_e_min As Double
        For i = 0 To loopcount
            If WorstCase Then
                Dim scenariokey = If(ForceScenarioKey IsNot Nothing, ForceScenarioKey, _scenarions.Keys(i))
                ' A scenario changes Isc and recomputes t and t_Min only when it passes the same
                ' checks as SetCalcParameters; otherwise the pass uses the current Isc. Isc and
                ' the times stay changed after the method returns.
                If DeviceScope <> EnumDeviceScope.MV AndAlso scenariokey IsNot Nothing AndAlso _scenarions IsNot Nothing AndAlso _scenarions.ContainsKey(scenariokey) AndAlso _scenarions(scenariokey).Active AndAlso element.IscScenarios IsNot Nothing AndAlso element.IscScenarios.Count > 0 AndAlso CheckIfiscScenarioExists(scenario_Isc, scenariokey) Then
                    Isc = scenario_Isc
                    CalcT(False)
                    CalcT(True)
                End If
            End If
            If is_DC Then
                Dim Ia = Ia_arcing_current(False)
                IaEffective = Ia * 1000
                ' Current limiting replaces the arcing current with the let-through value from
                ' getLimitCurrent for the device getDeviceIn returns; on this path both are in
                ' amperes.
                If CurrentLimitingEanbled Then
                    Dim R = getR()
                    Dim x = getX()
                    Dim Icu As Double
                    Dim device_in = getDeviceIn(True, Icu)
                    IaEffective = getLimitCurrent(device_in, Ia * 1000, 1, True, R, x, True, Icu, False)
                End If
                If StandardDC = EnumArcFlashStudyStandardDC.MaxPower Then
                    ' V × 1000 gives volts, halved and multiplied by IaEffective for power, then
                    ' by the capped time for energy; open air spreads it over 4π·d², enclosures
                    ' use k_box / (Size² + d²).
                    Dim E_des_n = V * 0.5 * 1000 * IaEffective
                    Dim E_des = E_des_n * getAcctualT(False)

                    If BoxSizeDC = EnumBoxSizeDC.OpenAir Then
                        Max_e = E_des / (4 * Math.PI * DistancePerson * DistancePerson)
                    Else
                        Dim k_box As Double = 0.127
                        ' Box constants: Panelboard 0.127 and 100, LVSwitchboard 0.312 and 400,
                        ' MVSwitchboard 0.416 and 950.
                        Dim Size As Double = 100
                        If BoxSizeDC = EnumBoxSizeDC.LVSwitchboard Then
                            k_box = 0.312
                            Size = 100 * 4
                        ElseIf BoxSizeDC = EnumBoxSizeDC.MVSwitchboard Then
                            k_box = 0.416
                            Size = 100 * 9.5
                        End If
                        Max_e = k_box * E_des / (Size * Size + DistancePerson * DistancePerson)
                    End If
                ElseIf StandardDC = EnumArcFlashStudyStandardDC.Strokes Then

                    ' Power is I² times the arc resistance at IaEffective converted back to kA,
                    ' with the same geometry as MaxPower, and the result is multiplied by 100.
                    Dim E_des_n = IaEffective * IaEffective * Rarc_dc_maxpower(IaEffective / 1000)
                    Dim E_des = E_des_n * getAcctualT(False)

                    If BoxSizeDC = EnumBoxSizeDC.OpenAir Then
                        Max_e = E_des / (4 * Math.PI * DistancePerson * DistancePerson)
                    Else
                        Dim k_box As Double = 0.127
                        Dim Size As Double = 100
                        If BoxSizeDC = EnumBoxSizeDC.LVSwitchboard Then
                            k_box = 0.312
                            Size = 100 * 4
                        ElseIf BoxSizeDC = EnumBoxSizeDC.MVSwitchboard Then
                            k_box = 0.416
                            Size = 100 * 9.5
                        End If
                        Max_e = k_box * E_des / (Size * Size + DistancePerson * DistancePerson)
                    End If
                    Max_e = Max_e * 100
                End If

                ' During the search only the best energy and its key are recorded; >= lets a later
                ' scenario win a tie. Cached fields are written only on a single or forced pass.
                If ForceScenarioKey Is Nothing AndAlso WorstCase Then
                    If Max_e >= worst_case Then
                        worst_case = Max_e
                        WC_scenariokey = _scenarions.Keys(i)
                    End If
                Else
                    _schematic_ia = Math.Round(Ia, 2)
                    _schematic_t = Math.Round(t, 2)
                    _schematic_e = Math.Round(Max_e, 2)
                    _schematic_e_rating = Math.Round(Jcm2TOcalcm2(Max_e), 2)

                End If

            ElseIf Standard = EnumArcFlashStudyStandard.IEEE_1584_2002 Then
                Dim m As Double = 1
                If ReducedIa Then
                    m = 0.85
                End If
                ' Under 2002 the cached current is the reduced minimum (× 0.85 with ReducedIa),
                ' while the energy below uses the maximum current through
                ' Incident_Energy_Normilized and the capped t.
                _schematic_ia = Ia_arcing_current(True) * m
                Dim c1 As Double = 1.5
                ' G ≤ 152 and V ≤ 15 use the empirical expression, with c1 = 1.5 at or below 1 kV
                ' and 1 between 1 and 15 kV; otherwise the fallback uses V, Isc, t and distance
                ' directly.
                If G <= 152 AndAlso V <= 15 Then
                    If V > 1 Then c1 = 1
                    Max_e = (4.184 * c1 * Incident_Energy_Normilized() * (getAcctualT(False) / 0.2) * (Math.Pow(610, x()) / Math.Pow(DistancePerson, x())))
                Else
                    Max_e = (2142000 * V * Isc * (getAcctualT(False) / (DistancePerson * DistancePerson)))
                End If
                Dim pfc As Double = 0
                ' Load ends with a contributing capacitor (_PFCArc.Contr) add PFCArc.Calc's fourth
                ' result, converted from cal/cm² to J/cm².
                If DeviceScope = EnumDeviceScope.LoadEnd AndAlso _PFCArc IsNot Nothing AndAlso _PFCArc.Contr Then
                    pfc = calcm2ToJcm(PFCArc.Calc(_PFCArc.microFarad, _PFCArc.PeakVolts, DistancePerson)(3))
                End If
                Max_e += pfc
                If ForceScenarioKey Is Nothing AndAlso WorstCase Then
                    If Max_e >= worst_case Then
                        worst_case = Max_e
                        WC_scenariokey = _scenarions.Keys(i)
                    End If
                Else
                    _schematic_t = Math.Round(t, 2)
                    _schematic_e = Math.Round(Max_e, 2)
                    _schematic_e_rating = Math.Round(Jcm2TOcalcm2(Max_e), 2)
                End If

            ElseIf Standard = EnumArcFlashStudyStandard.IEEE_1584_2018 Then

                '1) The arcing current Ia for the calculated voltage
                Dim Ia = Ia_arcing_current(False)
                ' This call also sets _Correction, which the MIN per-voltage calls below depend
                ' on, so it must come before them.
                Dim Ia_min = Ia_arcing_current(True)
                IaEffective = Ia
                IaEffectiveMin = Ia_min
                ' Both currents go to getLimitCurrent in amperes and come back divided by 1000
                ' into kA. getDeviceIn is called again before the minimum case, which refreshes
                ' Icu.
                If CurrentLimitingEanbled Then
                    Dim R = getR()
                    Dim x = getX()
                    Dim Icu As Double
                    Dim device_in = getDeviceIn(True, Icu)
                    IaEffective = getLimitCurrent(device_in, Ia * 1000, 1, True, R, x, False, Icu, False) / 1000
                    device_in = getDeviceIn(True, Icu)
                    IaEffectiveMin = getLimitCurrent(device_in, Ia_min * 1000, 1, True, R, x, False, Icu, False) / 1000
                End If
                ' Above 0.6 kV the energies at the three reference voltages are blended exactly
                ' like the arcing current, e.g. V = 1.5 gives 0.571 of the lower line plus 0.429
                ' of the upper line.
                If V > 0.6 Then
                    Dim E_600 = getIncident_EnergyPerV(EnumVoltageRangeIEEE2018.V600, IaEffective, False)
                    Dim E_2700 = getIncident_EnergyPerV(EnumVoltageRangeIEEE2018.V2700, IaEffective, False)
                    Dim E_14300 = getIncident_EnergyPerV(EnumVoltageRangeIEEE2018.V14300, IaEffective, False)

                    Dim boundry_2700_v = (E_2700 - E_600) / (2.7 - 0.6) * (V - 2.7) + E_2700
                    Dim boundry_14300_v = (E_14300 - E_2700) / (14.3 - 2.7) * (V - 14.3) + E_14300

                    If V <= 2.7 Then
                        Max_e_max = boundry_2700_v * (2.7 - V) / (2.7 - 0.6) + boundry_14300_v * (V - 0.6) / (2.7 - 0.6)
                    Else
                        Max_e_max = boundry_14300_v
                    End If

                    ' The minimum case repeats the blend with MIN set, so each reference uses the
                    ' corrected current and t_Min.
                    Dim E_600_min = getIncident_EnergyPerV(EnumVoltageRangeIEEE2018.V600, IaEffectiveMin, True)
                    Dim E_2700_min = getIncident_EnergyPerV(EnumVoltageRangeIEEE2018.V2700, IaEffectiveMin, True)
                    Dim E_14300_min = getIncident_EnergyPerV(EnumVoltageRangeIEEE2018.V14300, IaEffectiveMin, True)

                    Dim boundry_2700_v_min = (E_2700_min - E_600_min) / (2.7 - 0.6) * (V - 2.7) + E_2700_min
                    Dim boundry_14300_v_min = (E_14300_min - E_2700_min) / (14.3 - 2.7) * (V - 14.3) + E_14300_min

                    If V <= 2.7 Then
                        Max_e_min = boundry_2700_v_min * (2.7 - V) / (2.7 - 0.6) + boundry_14300_v_min * (V - 0.6) / (2.7 - 0.6)
                    Else
                        Max_e_min = boundry_14300_v_min
                    End If

                Else
                    ' At or below 0.6 kV only the 600 reference is used, and here the effective
                    ' (possibly limited) current reaches the formula.
                    Max_e_max = getIncident_EnergyPerV(EnumVoltageRangeIEEE2018.V600, IaEffective, False)
                    Max_e_min = getIncident_EnergyPerV(EnumVoltageRangeIEEE2018.V600, IaEffectiveMin, True)
                End If

                Dim pfc As Double = 0
                If DeviceScope = EnumDeviceScope.LoadEnd AndAlso _PFCArc IsNot Nothing AndAlso _PFCArc.Contr Then
                    pfc = calcm2ToJcm(PFCArc.Calc(_PFCArc.microFarad, _PFCArc.PeakVolts, DistancePerson)(3))
                End If
                Max_e_max += pfc
                Max_e_min += pfc
                ' Both cases carry the PFC share, and the larger one is the point's energy, since
                ' the lower current may clear more slowly.
                Max_e = Math.Max(Max_e_max, Max_e_min)
                If ForceScenarioKey Is Nothing AndAlso WorstCase Then
                    If Max_e >= worst_case Then
                        worst_case = Max_e
                        WC_scenariokey = _scenarions.Keys(i)
                    End If
                Else
                    ' Kept with 3 decimals so the report can show both cases.
                    _EnergyMax = Math.Round(Max_e_max, 3)
                    _EnergyMin = Math.Round(Max_e_min, 3)
                    ' The reported current and time come from the side giving more energy; on a
                    ' tie the minimum side is reported.
                    If _EnergyMax > _EnergyMin Then
                        _schematic_ia = Math.Round(Ia, 2)
                        _schematic_t = Math.Round(t, 2)
                    Else
                        _schematic_ia = Math.Round(Ia_min, 2)
                        _schematic_t = Math.Round(t_Min, 2)
                    End If

                    _schematic_e = Math.Round(Max_e, 2)
                    _schematic_e_rating = Math.Round(Jcm2TOcalcm2(Max_e), 2)

                End If
            End If
        Next
        ' The recursive pass with the winning key recomputes Isc, the times and every cached field
        ' for that scenario and returns its energy; WorstCaseKey keeps a copy of the key.
        If WC_scenariokey IsNot Nothing Then
            WorstCaseKey = WC_scenariokey.Clone
            Return Incident_Energy(WC_scenariokey)
        Else
            Return Max_e
        End If

    End Function
    ''' <summary>
    ''' Energy at one reference voltage. Above 0.6 kV the passed Ia is replaced by the reference
    ''' arcing current, corrected by _Correction when MIN, so current limiting affects this result
    ''' only at or below 0.6 kV. The uncorrected raw_arcIa always enters the k3 term.
    ''' </summary>
    Public Function getIncident_EnergyPerV(v_sample As EnumVoltageRangeIEEE2018, Ia As Double, MIN As Boolean) As Double
        Dim arc_ia = getArcIa(v_sample)
        Dim raw_arcIa = arc_ia
        If MIN AndAlso V > 0.6 Then
            arc_ia *= _Correction
        End If
        ' Recomputed on every call from the box settings, and divided out through Log10(1 / CF)
        ' below.
        Dim CF = EnclusureSizeCorrectionFactorIEEE2018()

        Dim _k1 As Double = getInsidentEnergyCoefficient(v_sample, ElectrodeConfigurationIEEE2018, 1)
        Dim _k2 As Double = getInsidentEnergyCoefficient(v_sample, ElectrodeConfigurationIEEE2018, 2)
        Dim _k3 As Double = getInsidentEnergyCoefficient(v_sample, ElectrodeConfigurationIEEE2018, 3)
        Dim _k4 As Double = getInsidentEnergyCoefficient(v_sample, ElectrodeConfigurationIEEE2018, 4)
        Dim _k5 As Double = getInsidentEnergyCoefficient(v_sample, ElectrodeConfigurationIEEE2018, 5)
        Dim _k6 As Double = getInsidentEnergyCoefficient(v_sample, ElectrodeConfigurationIEEE2018, 6)
        Dim _k7 As Double = getInsidentEnergyCoefficient(v_sample, ElectrodeConfigurationIEEE2018, 7)
        Dim _k8 As Double = getInsidentEnergyCoefficient(v_sample, ElectrodeConfigurationIEEE2018, 8)
        Dim _k9 As Double = getInsidentEnergyCoefficient(v_sample, ElectrodeConfigurationIEEE2018, 9)
        Dim _k10 As Double = getInsidentEnergyCoefficient(v_sample, ElectrodeConfigurationIEEE2018, 10)
        Dim _k11 As Double = getInsidentEnergyCoefficient(v_sample, ElectrodeConfigurationIEEE2018, 11)
        Dim _k12 As Double = getInsidentEnergyCoefficient(v_sample, ElectrodeConfigurationIEEE2018, 12)
        Dim _k13 As Double = getInsidentEnergyCoefficient(v_sample, ElectrodeConfigurationIEEE2018, 13)
        ' The capped time in milliseconds, e.g. t = 0.1 gives 100.
        Dim arcing_time_ms As Double = getAcctualT(MIN) * 1000
        If V > 0.6 Then
            Ia = arc_ia
        End If

        ' A non-positive current returns 0 instead of passing it to Log10.
        If Ia > 0 Then
            Return 0.25104 * arcing_time_ms * 10 ^ (_k1 + _k2 * Math.Log10(G) + _k3 * raw_arcIa / (_k4 * Isc ^ 7 + _k5 * Isc ^ 6 + _k6 * Isc ^ 5 + _k7 * Isc ^ 4 + _k8 * Isc ^ 3 + _k9 * Isc ^ 2 + _k10 * Isc) + _k11 * Math.Log10(Isc) + _k12 * Math.Log10(DistancePerson) + _k13 * Math.Log10(Ia) + Math.Log10(1 / CF))
        End If
        Return 0 'the same for Flash_Protection_Boundary
    End Function
    ''' <summary>
    ''' Returns the device that limits the current at this point and sets icu; with
    ''' forEffectivaArcFault it returns Nothing when that device is not set up for current limiting.
    ''' MV uses the supply's HV device with icu = 100000; incomer scopes on a db prefer the incomer,
    ''' and every other case uses the element's DeviceInSC.
    ''' </summary>
    Public Function getDeviceIn(forEffectivaArcFault As Boolean, ByRef icu As Double) As DeviceIn
        If DeviceScope = EnumDeviceScope.MV AndAlso supply IsNot Nothing Then
            If forEffectivaArcFault AndAlso Not supply.UseCurrentLimitingHVProtection Then Return Nothing
            icu = 100000
            Return supply.HVProtectionDeviceIn

        ElseIf DeviceScope = EnumDeviceScope.IncomerProtection AndAlso TypeOf element Is db Then
            Dim db = CType(element, db)
            If forEffectivaArcFault AndAlso Not db.UseLimitedIncomer Then Return Nothing
            icu = db.Icu_from_device_incomer
            Return db.DeviceInIncomerSC
        ElseIf DeviceScope = EnumDeviceScope.IncomerIsolation AndAlso TypeOf element Is db Then
            Dim db = CType(element, db)
            If db.useIncomerSC Then
                If forEffectivaArcFault AndAlso Not db.UseLimitedIncomer Then Return Nothing
                icu = db.Icu_from_device_incomer
                Return db.DeviceInIncomerSC
            Else
                If forEffectivaArcFault AndAlso Not db.UseLimited Then Return Nothing
                icu = db.Icu_from_device
                Return db.DeviceInSC
            End If
        Else
            If forEffectivaArcFault AndAlso Not element.UseLimited Then Return Nothing
            icu = element.Icu_from_device
            Return element.DeviceInSC
        End If
    End Function
    ''' <summary>
    ''' Callers pass an EnumElectrodeConfigurationIEEE2018 value into a parameter typed
    ''' EnumElectrodeConfiguration; the conversion keeps the underlying number, so the CType back
    ''' restores it (VCBB = 1 stays VCBB). The parameter V also hides the property V here.
    ''' </summary>
    Public Function getInsidentEnergyCoefficient(ByVal V As EnumVoltageRangeIEEE2018, ByVal Electrode As EnumElectrodeConfiguration, ByVal k_num As Integer) As Double
        Return ArcIEEE2018.InsidentEnergyCoefficient(V, CType(Electrode, EnumElectrodeConfigurationIEEE2018), k_num)
    End Function
    ''' <summary>
    ''' Same structure as Incident_Energy, but it solves for the distance instead of the energy, has
    ''' no worst-case search, and leaves Isc untouched; the result is cached in _schematic_arc_dist.
    ''' </summary>
    Public Function Flash_Protection_Boundary(Optional ByRef Ia_res As Double = 0,
                                              Optional ByRef t_res As Double = 0) As Double
        If DC() Then
            Dim Ia = Ia_arcing_current(False)
            IaEffective = Ia * 1000
            If CurrentLimitingEanbled Then
                Dim R = getR()
                Dim x = getX()
                Dim Icu As Double
                Dim device_in = getDeviceIn(True, Icu)
                IaEffective = getLimitCurrent(device_in, Ia * 1000, 1, True, R, x, True, Icu, False)
            End If

            Dim D As Double
            If StandardDC = EnumArcFlashStudyStandardDC.MaxPower Then
                Dim E_des_n = V * 0.5 * 1000 * IaEffective
                Dim E_des = E_des_n * getAcctualT(False)

                If BoxSizeDC = EnumBoxSizeDC.OpenAir Then
                    ' The boundary uses t as stored, not the capped value from getAcctualT that
                    ' the energy calculation uses; E_des is not used in this branch.
                    D = Math.Sqrt(E_des_n * t / (4 * Math.PI * 5.0208))
                Else
                    Dim k_box As Double = 0.127
                    Dim Size As Double = 100
                    If BoxSizeDC = EnumBoxSizeDC.LVSwitchboard Then
                        k_box = 0.312
                        Size = 100 * 4
                    ElseIf BoxSizeDC = EnumBoxSizeDC.MVSwitchboard Then
                        k_box = 0.416
                        Size = 100 * 9.5
                    End If
                    ' A non-positive value under the root means the boundary sits inside the box
                    ' size term, and D is set to 0.
                    Dim dd = k_box * E_des_n * t / 5.0208 - Size * Size
                    If dd > 0 Then
                        D = Math.Sqrt(dd)
                    Else
                        D = 0
                    End If
                End If

            ElseIf StandardDC = EnumArcFlashStudyStandardDC.Strokes Then
                Dim E_des_n = IaEffective * IaEffective * Rarc_dc_maxpower(IaEffective / 1000)

                If BoxSizeDC = EnumBoxSizeDC.OpenAir Then
                    ' The factor 100 matches the × 100 on the Strokes energy path.
                    D = Math.Sqrt(100 * E_des_n * t / (4 * Math.PI * 5.0208))
                Else
                    Dim k_box As Double = 0.127
                    Dim Size As Double = 100
                    If BoxSizeDC = EnumBoxSizeDC.LVSwitchboard Then
                        k_box = 0.312
                        Size = 100 * 4
                    ElseIf BoxSizeDC = EnumBoxSizeDC.MVSwitchboard Then
                        k_box = 0.416
                        Size = 100 * 9.5
                    End If
                    Dim dd = 100 * k_box * E_des_n * t / 5.0208 - Size * Size
                    If dd > 0 Then
                        D = Math.Sqrt(dd)
                    Else
                        D = 0
                    End If
                End If
            End If
            Flash_Protection_Boundary = D

        ElseIf Standard = EnumArcFlashStudyStandard.IEEE_1584_2002 Then
            ' Inverts the 2002 energy formulas for the distance where energy equals Eb: the
            ' empirical branch raises to 1 / x(), the fallback takes a square root.
            Dim c1 As Double = 1.5
            If G <= 152 AndAlso V <= 15 Then
                If V > 1 Then c1 = 1
                Flash_Protection_Boundary = Math.Pow(4.184 * c1 * Incident_Energy_Normilized() * (getAcctualT(False) / 0.2) * (Math.Pow(610, x()) / Eb), 1 / x())
            Else
                Flash_Protection_Boundary = Math.Sqrt(2142000 * V * Isc * (getAcctualT(False) / Eb))
            End If
        ElseIf Standard = EnumArcFlashStudyStandard.IEEE_1584_2018 Then

            Dim Ia = Ia_arcing_current(False)
            Dim Ia_min = Ia_arcing_current(True)
            IaEffective = Ia
            IaEffectiveMin = Ia_min
            If CurrentLimitingEanbled Then
                Dim R = getR()
                Dim x = getX()
                Dim Icu As Double
                Dim device_in = getDeviceIn(True, Icu)
                IaEffective = getLimitCurrent(device_in, Ia * 1000, 1, True, R, x, False, Icu, False) / 1000
                device_in = getDeviceIn(True, Icu)
                IaEffectiveMin = getLimitCurrent(device_in, Ia_min * 1000, 1, True, R, x, False, Icu, False) / 1000
            End If

            Dim boundry As Double
            Dim boundry_min As Double
            ' Above 0.6 kV the three reference boundaries are blended with the same weights used
            ' for the energy and arcing current.
            If V > 0.6 Then
                Dim D_600 = getFlash_Protection_BoundaryPerV(EnumVoltageRangeIEEE2018.V600, IaEffective, False)
                Dim D_2700 = getFlash_Protection_BoundaryPerV(EnumVoltageRangeIEEE2018.V2700, IaEffective, False)
                Dim D_14300 = getFlash_Protection_BoundaryPerV(EnumVoltageRangeIEEE2018.V14300, IaEffective, False)

                Dim boundry_2700_v = (D_2700 - D_600) / (2.7 - 0.6) * (V - 2.7) + D_2700
                Dim boundry_14300_v = (D_14300 - D_2700) / (14.3 - 2.7) * (V - 14.3) + D_14300

                If V <= 2.7 Then
                    boundry = boundry_2700_v * (2.7 - V) / (2.7 - 0.6) + boundry_14300_v * (V - 0.6) / (2.7 - 0.6)
                Else
                    boundry = boundry_14300_v
                End If

                Dim D_600_min = getFlash_Protection_BoundaryPerV(EnumVoltageRangeIEEE2018.V600, IaEffectiveMin, True)
                Dim D_2700_min = getFlash_Protection_BoundaryPerV(EnumVoltageRangeIEEE2018.V2700, IaEffectiveMin, True)
                Dim D_14300_min = getFlash_Protection_BoundaryPerV(EnumVoltageRangeIEEE2018.V14300, IaEffectiveMin, True)

                Dim boundry_2700_v_min = (D_2700_min - D_600_min) / (2.7 - 0.6) * (V - 2.7) + D_2700_min
                Dim boundry_14300_v_min = (D_14300_min - D_2700_min) / (14.3 - 2.7) * (V - 14.3) + D_14300_min

                If V <= 2.7 Then
                    boundry_min = boundry_2700_v_min * (2.7 - V) / (2.7 - 0.6) + boundry_14300_v_min * (V - 0.6) / (2.7 - 0.6)
                Else
                    boundry_min = boundry_14300_v_min
                End If
            Else
                boundry = getFlash_Protection_BoundaryPerV(EnumVoltageRangeIEEE2018.V600, IaEffective, False)
                boundry_min = getFlash_Protection_BoundaryPerV(EnumVoltageRangeIEEE2018.V600, IaEffectiveMin, True)
            End If
            ' Ia_res and t_res report the side with the larger boundary; on a tie the minimum side
            ' is reported.
            If boundry > boundry_min Then
                Ia_res = Ia
                t_res = t
            Else
                Ia_res = Ia_min
                t_res = t_Min
            End If
            Flash_Protection_Boundary = Math.Max(boundry, boundry_min)

        End If
        ' Runs for every branch; a point matching neither DC nor either standard caches 0.
        _schematic_arc_dist = Math.Round(Flash_Protection_Boundary, 2)
    End Function

    ''' <summary>
    ''' The exponent of getIncident_EnergyPerV rearranged for the distance term: the k12 coefficient
    ''' becomes the divisor, and Log10(20 / arcing time in ms) replaces the time factor. The
    ''' substitution of Ia above 0.6 kV and the use of _Correction for MIN are the same.
    ''' </summary>
    Public Function getFlash_Protection_BoundaryPerV(v_sample As EnumVoltageRangeIEEE2018, Ia As Double, MIN As Boolean)
        Dim arc_ia = getArcIa(v_sample)
        Dim raw_arcIa = arc_ia
        If MIN AndAlso V > 0.6 Then
            arc_ia *= _Correction
        End If
        Dim CF = EnclusureSizeCorrectionFactorIEEE2018()

        Dim _k1 As Double = getInsidentEnergyCoefficient(v_sample, ElectrodeConfigurationIEEE2018, 1)
        Dim _k2 As Double = getInsidentEnergyCoefficient(v_sample, ElectrodeConfigurationIEEE2018, 2)
        Dim _k3 As Double = getInsidentEnergyCoefficient(v_sample, ElectrodeConfigurationIEEE2018, 3)
        Dim _k4 As Double = getInsidentEnergyCoefficient(v_sample, ElectrodeConfigurationIEEE2018, 4)
        Dim _k5 As Double = getInsidentEnergyCoefficient(v_sample, ElectrodeConfigurationIEEE2018, 5)
        Dim _k6 As Double = getInsidentEnergyCoefficient(v_sample, ElectrodeConfigurationIEEE2018, 6)
        Dim _k7 As Double = getInsidentEnergyCoefficient(v_sample, ElectrodeConfigurationIEEE2018, 7)
        Dim _k8 As Double = getInsidentEnergyCoefficient(v_sample, ElectrodeConfigurationIEEE2018, 8)
        Dim _k9 As Double = getInsidentEnergyCoefficient(v_sample, ElectrodeConfigurationIEEE2018, 9)
        Dim _k10 As Double = getInsidentEnergyCoefficient(v_sample, ElectrodeConfigurationIEEE2018, 10)
        Dim _k11 As Double = getInsidentEnergyCoefficient(v_sample, ElectrodeConfigurationIEEE2018, 11)
        Dim _k12 As Double = getInsidentEnergyCoefficient(v_sample, ElectrodeConfigurationIEEE2018, 12)
        Dim _k13 As Double = getInsidentEnergyCoefficient(v_sample, ElectrodeConfigurationIEEE2018, 13)
        Dim arcing_time_ms As Double = getAcctualT(MIN) * 1000
        If V > 0.6 Then
            Ia = arc_ia
        End If

        ' A non-positive current returns 0, as in the energy function.
        If Ia > 0 Then
            Return 10 ^ ((_k1 + _k2 * Math.Log10(G) + _k3 * raw_arcIa / (_k4 * Isc ^ 7 + _k5 * Isc ^ 6 + _k6 * Isc ^ 5 + _k7 * Isc ^ 4 + _k8 * Isc ^ 3 + _k9 * Isc ^ 2 + _k10 * Isc) + _k11 * Math.Log10(Isc) + _k13 * Math.Log10(Ia) + Math.Log10(1 / CF) - Math.Log10(20 / arcing_time_ms)) / (-1 * _k12))
        End If
        Return 0 'the same for Incident_Energy
    End Function
    ''' <summary>
    ''' E.g. 20 J/cm² gives 4.78 cal/cm².
    ''' </summary>
    Public Shared Function Jcm2TOcalcm2(jcm As Double) As Double
        Return 0.239 * jcm
    End Function
    ''' <summary>
    ''' Inverse of Jcm2TOcalcm2, e.g. 1.2 cal/cm² gives about 5.02 J/cm².
    ''' </summary>
    Public Shared Function calcm2ToJcm(calcm2 As Double) As Double
        Return calcm2 / 0.239
    End Function
    ''' <summary>
    ''' Takes energy in J/cm² (the parameter hides the method Incident_Energy) and returns it
    ''' unrounded in cal/cm². Upper-inclusive levels: up to 1.2 is "0", then 4, 8, 25 and 40 for "1"
    ''' to "4", and above 40 is "&gt;4 Danger" with Danger True. Example: 20 J/cm² gives 4.78 and
    ''' level "2" in DarkOrange.
    ''' </summary>
    Public Function cal(ByRef level As String, ByRef color As Color, Incident_Energy As Double, ByRef Danger As Boolean) As Double
        Dim ee = Jcm2TOcalcm2(Incident_Energy)
        Danger = False
        If ee <= 1.2 Then
            level = "0"
            color = Color.LimeGreen
        ElseIf ee <= 4 Then
            level = "1"
            color = Color.Orange
        ElseIf ee <= 8 Then
            level = "2"
            color = Color.DarkOrange
        ElseIf ee <= 25 Then
            level = "3"
            color = Color.OrangeRed
        ElseIf ee <= 40 Then
            level = "4"
            color = Color.Red
        Else
            level = ">4 Danger"
            color = Color.DarkRed
            Danger = True
        End If
        _cal_calculated = Math.Round(ee, 2)
        Return ee
    End Function
    ''' <summary>
    ''' Copies every readable and writable property by reflection; fields are not touched by the
    ''' loop, so DeviceScope, the copied-label fields and _PFCArc are set by hand below. Because
    ''' IsInit is copied, InitElement on the copy keeps the source's settings and, unless
    ''' OverwriteCalcParameters is set, re-reads V and Isc from the new node.
    ''' </summary>
    Public Function Clone(_element As Tree.TreeNode, _devive_scope As EnumDeviceScope) As ArcCalc
        Dim res As New ArcCalc
        Dim props = Me.GetType.GetProperties
        For Each prop In props
            If prop.CanRead AndAlso prop.CanWrite AndAlso prop.Name <> "supply" AndAlso prop.Name <> "element" Then
                res.GetType.GetProperty(prop.Name).SetValue(res, prop.GetValue(Me))
            End If
        Next
        res.DeviceScope = _devive_scope
        res.CopiedLabelKept = CopiedLabelKept
        res.CopiedLabelMoved = CopiedLabelMoved
        res.CopiedLabelTurned = CopiedLabelTurned
        res.CopiedLabelX = CopiedLabelX
        res.CopiedLabelY = CopiedLabelY
        ' Any node that is not a supply is cast to element, so _element must be one or the other.
        If TypeOf _element Is supply Then
            res.supply = CType(_element, supply)
        Else
            res.element = CType(_element, element)
        End If
        If _PFCArc IsNot Nothing Then
            res._PFCArc = _PFCArc.Clone
        End If
        ' The copy shares the source's scenario table, which must already be set for its
        ' worst-case search.
        res.InitElement(_scenarions)
        Return res
    End Function
    ''' <summary>
    ''' Supply overload: the copy gets the MV scope; the copied-label fields and _PFCArc are not
    ''' carried over, and InitElement recomputes V and Isc from the supply unless
    ''' OverwriteCalcParameters is set.
    ''' </summary>
    Public Function Clone(_supply As supply) As ArcCalc
        Dim res As New ArcCalc
        Dim props = Me.GetType.GetProperties
        For Each prop In props
            If prop.CanRead AndAlso prop.CanWrite AndAlso prop.Name <> "supply" AndAlso prop.Name <> "element" Then
                res.GetType.GetProperty(prop.Name).SetValue(res, prop.GetValue(Me))
            End If
        Next

        res.supply = _supply
        res.DeviceScope = EnumDeviceScope.MV

        res.InitElement(_scenarions)
        Return res
    End Function
End Class
