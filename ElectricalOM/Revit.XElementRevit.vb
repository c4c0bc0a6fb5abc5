' Builds one XElement named "EOM" that carries an electrical element's design data as a flat list
' of "param" children for Revit, each with a display name and a value. The function first looks up
' the installation method and cable records and gathers two string dictionaries, one for
' protective-conductor data and one for load and fault results. It then appends the params in a
' fixed order, reading some from those dictionaries by key and computing others inline from the
' element. The module-level flag _map_params_with_id is the only shared state, and it decides
' whether some params get extra ID and value attributes.
Imports System.Math
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Electrical2OMeditionFunctions

Partial Public Module Revit

#Region "@Revit API"


    ''' <summary>
    ''' Nothing in this file assigns the flag, so as declared the ID-tagged branches below are the
    ''' ones taken; setting it False drops the MC_* and MC_PANEL_* attributes but keeps the same
    ''' param names and "value" attributes.
    ''' </summary>
    Private _map_params_with_id As Boolean = True
    'true to map system params with ID, for MEP Connect sync --> 15/07/2022

    Public Function getXelementRevit(ByVal _main As main, ByVal el As element) As XElement

        ' The lookups run once and are reused. The installation method feeds four
        ' installation-method params and the correction factors, the actual cable code feeds the
        ' cable description and settings, and the design cable code feeds only the cable table.
        Dim _InstallationMethod = getInstallationMethod(el.MethodCode)
        Dim _infoActualCable = getCable(el.CableActualCode)
        Dim _infoCable = getCable(el.cable_code)
        ' The CPC params read this dictionary with the keys CPC_installation, CPC_total,
        ' CPC_conductor and CPC_armour, and the Dictionary indexer throws KeyNotFoundException if
        ' RVT_CPCInstallation leaves any of them out.
        Dim CPCs As Dictionary(Of String, String) = el.RVT_CPCInstallation()
        ' ActiveSupply is passed even when it is Nothing. Every OC(...) lookup below needs its key
        ' present, so a key added here must also come back from RVT_Load.
        Dim OC As Dictionary(Of String, String) = element.RVT_Load(_main.ActiveSupply, el)
        ' AndAlso binds tighter than OrElse, so the id falls back to PlanPrefix when Rvt_Key is
        ' Nothing, or when it is empty and el is the first child node of the active supply. Any
        ' other element with an empty key gets an empty id. For example, Rvt_Key = "" on the
        ' second circuit gives id="", while Rvt_Key = Nothing on any element gives its PlanPrefix.
        ' FI_Id becomes "" when unset.
        Dim xel1 As New XElement("EOM", New XAttribute("id", If(el.Rvt_Key Is Nothing OrElse el.Rvt_Key.Length = 0 AndAlso _main.ActiveSupply IsNot Nothing AndAlso el Is CType(_main.ActiveSupply, ElectricalOMCommon.Tree.TreeNode).Nodes(0), el.PlanPrefix, el.Rvt_Key)), New XAttribute("FI_Id", If(el.Rvt_FI_Id Is Nothing, "", el.Rvt_FI_Id)))
        ' Without an active supply the impedance params are computed at multiplier 1. Otherwise
        ' they use the supply's FreqXMultiplier, which is passed to the four Z params further
        ' down.
        Dim freq_multiplier As Double = 1
        If _main.ActiveSupply IsNot Nothing Then freq_multiplier = _main.ActiveSupply.FreqXMultiplier

        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Prefix-Description"), New XAttribute("value", el.Description)))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Prefix"), New XAttribute("value", el.PlanPrefix)))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Description"), New XAttribute("value", el.DescriptionNoPrefix)))
        ' The remarks are appended after a single space only when they are non-null, so an element
        ' without remarks gets exactly its Description here.
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Description with remarks"), New XAttribute("value", el.Description & If(el._Remarks Is Nothing, "", " " & el._Remarks))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Cable ID"), New XAttribute("value", el.CableIDRevit)))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Notes"), New XAttribute("value", el.RVT_NotesForSchematic())))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Supply from"), New XAttribute("value", el.RVT_SupplyFrom())))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Way"), New XAttribute("value", el.WaysPosition)))
        ' WaysPosition and getWayPosition(False, False) are exported as separate params, and the
        ' flags choose which form of the way position the second one returns.
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Way no."), New XAttribute("value", el.getWayPosition(False, False))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Phase"), New XAttribute("value", element.Rvt_Phase(el))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Voltage"), New XAttribute("value", el.RVT_PhaseVoltage())))

        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Circuit type"), New XAttribute("value", el.RVT_CircuitType())))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Installation points"), New XAttribute("value", el.num)))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Diversity factor"), New XAttribute("value", el.df)))
        ' The per-phase load values come straight from the OC dictionary as returned. Each param
        ' name maps to a fixed key, for example "Power factor L1" reads pf_L1 and "Spare load (%)"
        ' reads Spare_percentage.
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Power factor L1"), New XAttribute("value", OC("pf_L1"))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Power factor L2"), New XAttribute("value", OC("pf_L2"))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Power factor L3"), New XAttribute("value", OC("pf_L3"))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Harmonics - L1 (%)"), New XAttribute("value", OC("harmonics_L1"))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Harmonics - L2 (%)"), New XAttribute("value", OC("harmonics_L2"))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Harmonics - L3 (%)"), New XAttribute("value", OC("harmonics_L3"))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Diversity factor - L1"), New XAttribute("value", OC("df_L1"))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Diversity factor - L2"), New XAttribute("value", OC("df_L2"))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Diversity factor - L3"), New XAttribute("value", OC("df_L3"))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Spare load (%)"), New XAttribute("value", OC("Spare_percentage"))))

        ' Totals are not summed here. "kVA Total", "kW Total" and "kVAr Total" each read their own
        ' precomputed L1L2L3 key.
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] kVA L1"), New XAttribute("value", OC("KVA_L1"))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] kVA L2"), New XAttribute("value", OC("KVA_L2"))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] kVA L3"), New XAttribute("value", OC("KVA_L3"))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] kVA Total"), New XAttribute("value", OC("KVA_L1L2L3"))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] kW L1"), New XAttribute("value", OC("KW_L1"))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] kW L2"), New XAttribute("value", OC("KW_L2"))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] kW L3"), New XAttribute("value", OC("KW_L3"))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] kW Total"), New XAttribute("value", OC("KW_L1L2L3"))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] kVAr L1"), New XAttribute("value", OC("KVAr_L1"))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] kVAr L2"), New XAttribute("value", OC("KVAr_L2"))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] kVAr L3"), New XAttribute("value", OC("KVAr_L3"))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] kVAr Total"), New XAttribute("value", OC("KVAr_L1L2L3"))))

        ' The three voltage-drop groups map as follows: "from source" reads vd_source_*, "within
        ' circuit" reads VD_Cable_*, and "Total" reads VD_FromSource_*. Keep this mapping when
        ' renaming either side.
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Voltage drop from source L1 (%)"), New XAttribute("value", OC("vd_source_L1"))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Voltage drop from source L2 (%)"), New XAttribute("value", OC("vd_source_L2"))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Voltage drop from source L3 (%)"), New XAttribute("value", OC("vd_source_L3"))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Voltage drop within circuit L1 (%)"), New XAttribute("value", OC("VD_Cable_L1"))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Voltage drop within circuit L2 (%)"), New XAttribute("value", OC("VD_Cable_L2"))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Voltage drop within circuit L3 (%)"), New XAttribute("value", OC("VD_Cable_L3"))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Voltage drop Total L1 (%)"), New XAttribute("value", OC("VD_FromSource_L1"))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Voltage drop Total L2 (%)"), New XAttribute("value", OC("VD_FromSource_L2"))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Voltage drop Total L3 (%)"), New XAttribute("value", OC("VD_FromSource_L3"))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Voltage drop limit"), New XAttribute("value", OC("max_voltdrop"))))

        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Wiring arrangment"), New XAttribute("value", el.rvt_getWiringArrangment())))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Cable type"), New XAttribute("value", el.CableShortDiscription)))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Cable makeup"), New XAttribute("value", el.CableSymbolization(True))))

        If _map_params_with_id Then

            ' In ID mode the cross-sectional area param also carries an MC_ID and an MC_value
            ' holding the same string as "value", so the receiving side can match the param by
            ' identifier instead of by name.
            xel1.Add(New XElement("param", New XAttribute("name", "[eom] Cable csa (mm²)"), New XAttribute("value", el.s1.ToString), New XAttribute("MC_ID", "849ad2d0-6dc4-46f5-adda-b083e55fae25"), New XAttribute("MC_value", el.s1.ToString)))

        Else

            xel1.Add(New XElement("param", New XAttribute("name", "[eom] Cable csa (mm²)"), New XAttribute("value", el.s1.ToString)))

        End If

        ' When useParallelCables is False the param is always 1, whatever ParallelCables holds.
        ' For example, ParallelCables = 3 with the option off still exports 1.
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Cable parallel runs"), New XAttribute("value", If(el.useParallelCables, el.ParallelCables, 1))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Cable description"), New XAttribute("value", el.RVT_CableDetails(_infoActualCable))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Cable settings"), New XAttribute("value", el.RVT_CableSettings(_infoActualCable))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Cable length (m)"), New XAttribute("value", el.length)))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Cable temperature (°C)"), New XAttribute("value", el.RVT_CableTemp())))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Cable table"), New XAttribute("value", el.RVT_CableTable(_infoCable))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Cable cores"), New XAttribute("value", el.RVT_CableCores())))
        ' RVT_InstallationMethod is called three times with the flag pairs (True, True), (False,
        ' True) and (True, False), which produce the "Reference", plain and "reference" variants
        ' of the installation method text.
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Installation method - Reference"), New XAttribute("value", el.RVT_InstallationMethod(_InstallationMethod, True, True))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Installation method settings"), New XAttribute("value", el.RVT_InstalltionMethodSettings(_InstallationMethod))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Installation method"), New XAttribute("value", el.RVT_InstallationMethod(_InstallationMethod, False, True))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Installation method reference"), New XAttribute("value", el.RVT_InstallationMethod(_InstallationMethod, True, False))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] CPC Installation"), New XAttribute("value", CPCs("CPC_installation"))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] CPC total csa (mm²)"), New XAttribute("value", CPCs("CPC_total"))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] CPC conductor (mm²)"), New XAttribute("value", CPCs("CPC_conductor"))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] CPC other (mm²)"), New XAttribute("value", CPCs("CPC_armour"))))

        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Correction Factors"), New XAttribute("value", el.RVT_CorrectionFactors(_InstallationMethod))))
        ' The protective-device params each come from their own element method. The "Overcurrent
        ' ..." group and the "Protective Device ..." group are separate calls, so changing one
        ' method does not change the other param.
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Overcurrent protective device"), New XAttribute("value", el.protection_description(True, False))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Overcurrent protective device rating"), New XAttribute("value", el.RVT_ProtectiveDeviceRatring())))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Overcurrent Protective device type"), New XAttribute("value", el.RVT_ProtectiveDeviceType())))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Overcurrent Protective device details"), New XAttribute("value", el.RVT_ProtectiveDeviceDetails())))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Overcurrent protective device BS(EN)"), New XAttribute("value", el.RVT_ProtectiveDeviceBSEN())))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Protective Device type"), New XAttribute("value", el.RVT_ProtectiveDeviceTypeSimple())))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Protective Device poles"), New XAttribute("value", el.RVT_ProtectiveDevicePoles())))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Protective Device rating"), New XAttribute("value", el.RVT_ProtectiveDeviceRatringSimple())))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Protective Device overload setting"), New XAttribute("value", el.RVT_ProtectiveDeviceIr())))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Protective Device settings"), New XAttribute("value", el.getDeviceSettingsString(True, False))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Protective Device curve"), New XAttribute("value", el.RVT_ProtectiveDeviceCurve())))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] RCD Operating Current (mA)"), New XAttribute("value", el.RVT_RCDmA())))
        ' A separate RCD takes priority and exports rcd_classification_type. Otherwise, when a CPD
        ' is in use and its RCD operating current for the current DeviceSettings is above zero,
        ' _rcbo_type is exported. In every other case the value is "". Because of AndAlso
        ' short-circuiting, DeviceInSC is only touched when useCPD is True.
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] RCD Type"), New XAttribute("value", If(el.use_rcd, el.rcd_classification_type, If(el.useCPD AndAlso el.DeviceInSC.IDn_RCD(el.DeviceSettings) > 0, el._rcbo_type, "")))))

        ' "YES" is exported either when AFDD is allowed and switched on for the element, or when a
        ' CPD is in use whose device reports Afd. Every other combination gives "NO".
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] AFDD"), New XAttribute("value", If((el.AllowAFDD() AndAlso el.AFDD) OrElse (el.useCPD AndAlso el.DeviceInSC.Afd), "YES", "NO"))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Short Circuit Capacity - Icu (kA)"), New XAttribute("value", el.protection_KA)))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Short Circuit Capacity - Ics (kA)"), New XAttribute("value", el.protectionService_KA)))

        ' The design current is exported once overall and once for each of L1, L2, L3 and neutral,
        ' each from its own RVT_Ib method.
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Ib - Design Current"), New XAttribute("value", el.RVT_Ib())))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Ib L1 (A)"), New XAttribute("value", el.RVT_Ib_L1())))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Ib L2 (A)"), New XAttribute("value", el.RVT_Ib_L2())))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Ib L3 (A)"), New XAttribute("value", el.RVT_Ib_L3())))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Ib N (A)"), New XAttribute("value", el.RVT_Ib_N())))

        xel1.Add(New XElement("param", New XAttribute("name", "[eom] min Iz - Conductor's effective capacity (A)"), New XAttribute("value", el.RVT_Iz())))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] It - Conductor's tabulated capacity (A)"), New XAttribute("value", el.RVT_It())))

        ' All four impedances receive the same frequency multiplier chosen at the top, so each one
        ' scales consistently with the active supply.
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Z1 - Phase conductor impedance (Ω)"), New XAttribute("value", el.RVT_PhaseConsuctorImpedance(freq_multiplier))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Z2 - Earthing conductor impedance (Ω)"), New XAttribute("value", el.RVT_EarthingConsuctorImpedance(freq_multiplier))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Ze Phase - External Phase Fault impedance (Ω)"), New XAttribute("value", el.RVT_ExternalImpedancePahseFault(freq_multiplier))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Ze Earth - External Earth Fault impedance (Ω)"), New XAttribute("value", el.RVT_ExternalImpedanceEarthFault(freq_multiplier))))

        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Earth fault protection"), New XAttribute("value", el.RCDuseDescription)))

        If _map_params_with_id Then

            ' maxIsc is divided by 1000 for the kA "value", while MC_PANEL_value keeps it
            ' unscaled. For example, maxIsc = 12345.67 gives value 12.3457 and MC_PANEL_value
            ' 12345.67. This param uses MC_PANEL_ID, not MC_ID.
            xel1.Add(New XElement("param", New XAttribute("name", "[eom] Phase fault max (kA)"), New XAttribute("value", Round(el.maxIsc / 1000, 4)), New XAttribute("MC_PANEL_ID", "acc04aa2-90ed-404e-abde-49a326a2e2db"), New XAttribute("MC_PANEL_value", Round(el.maxIsc, 4))))

        Else

            xel1.Add(New XElement("param", New XAttribute("name", "[eom] Phase fault max (kA)"), New XAttribute("value", Round(el.maxIsc / 1000, 4))))

        End If

        ' The minimum phase fault has no ID-tagged form in either mode. It uses the same
        ' divide-by-1000 and round-to-4 scaling as the maximum.
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Phase fault min (kA)"), New XAttribute("value", Round(el.minIsc / 1000, 4))))

        If _map_params_with_id Then

            ' The OC value is a string, so "* 1000" relies on VB's implicit conversion to Double,
            ' and a non-numeric string throws InvalidCastException. For example, "2.5" gives
            ' MC_value 2500. The identifier here matches the one used for the maximum phase fault,
            ' but it is attached as MC_ID.
            xel1.Add(New XElement("param", New XAttribute("name", "[eom] Phase fault at starting point (kA)"), New XAttribute("value", OC("maxFaultAtStart")), New XAttribute("MC_ID", "acc04aa2-90ed-404e-abde-49a326a2e2db"), New XAttribute("MC_value", OC("maxFaultAtStart") * 1000)))

        Else

            xel1.Add(New XElement("param", New XAttribute("name", "[eom] Phase fault at starting point (kA)"), New XAttribute("value", OC("maxFaultAtStart"))))

        End If

        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Device disconnection time at phase fault (sec)"), New XAttribute("value", OC("ShortFault_DeviceTime"))))

        If _map_params_with_id Then

            ' Ief is divided by 1000 for the kA value, while MC_value and MC_PANEL_value both hold
            ' the unscaled Ief and share a single identifier.
            xel1.Add(New XElement("param", New XAttribute("name", "[eom] Earth fault (kA)"), New XAttribute("value", Round(el.Ief / 1000, 4)), New XAttribute("MC_ID", "3857087c-d0af-40a3-b8e1-a59df229c8f7"), New XAttribute("MC_value", Round(el.Ief, 4)), New XAttribute("MC_PANEL_ID", "3857087c-d0af-40a3-b8e1-a59df229c8f7"), New XAttribute("MC_PANEL_value", Round(el.Ief, 4))))
            ' IefkAMax() is already in kA, so it is not divided. Instead MC_value multiplies it by
            ' 1000. For example, 1.23456 gives value 1.2346 and MC_value 1234.56.
            xel1.Add(New XElement("param", New XAttribute("name", "[eom] Earth fault Max (kA)"), New XAttribute("value", Round(el.IefkAMax(), 4)), New XAttribute("MC_ID", "fbb1c9ce-eaff-4cdb-b18e-1cc30f4b47ff"), New XAttribute("MC_value", Round(el.IefkAMax() * 1000, 4))))
            ' The remaining earth-fault and touch-voltage params are identical in both branches.
            ' They have no ID attributes and pass the OC strings through unchanged.
            xel1.Add(New XElement("param", New XAttribute("name", "[eom] Earth Fault Loop Impedance - Zs (Ω)"), New XAttribute("value", OC("EarthFault_Zs"))))
            xel1.Add(New XElement("param", New XAttribute("name", "[eom] Maximum Earth Fault Loop Impedance - max Zs (Ω)"), New XAttribute("value", OC("EarthFault_DeviceMaxZs"))))
            xel1.Add(New XElement("param", New XAttribute("name", "[eom] Maximum Earth Fault Disconnection time (sec)"), New XAttribute("value", OC("EarthFault_time"))))
            xel1.Add(New XElement("param", New XAttribute("name", "[eom] Touch voltage (V)"), New XAttribute("value", OC("TouchV"))))
            xel1.Add(New XElement("param", New XAttribute("name", "[eom] Maximum touch voltage (V)"), New XAttribute("value", OC("maxTouchV"))))

        Else

            xel1.Add(New XElement("param", New XAttribute("name", "[eom] Earth fault (kA)"), New XAttribute("value", Round(el.Ief / 1000, 4))))
            xel1.Add(New XElement("param", New XAttribute("name", "[eom] Earth fault Max (kA)"), New XAttribute("value", Round(el.IefkAMax(), 4))))
            xel1.Add(New XElement("param", New XAttribute("name", "[eom] Earth Fault Loop Impedance - Zs (Ω)"), New XAttribute("value", OC("EarthFault_Zs"))))
            xel1.Add(New XElement("param", New XAttribute("name", "[eom] Maximum Earth Fault Loop Impedance - max Zs (Ω)"), New XAttribute("value", OC("EarthFault_DeviceMaxZs"))))
            xel1.Add(New XElement("param", New XAttribute("name", "[eom] Maximum Earth Fault Disconnection time (sec)"), New XAttribute("value", OC("EarthFault_time"))))
            xel1.Add(New XElement("param", New XAttribute("name", "[eom] Touch voltage (V)"), New XAttribute("value", OC("TouchV"))))
            xel1.Add(New XElement("param", New XAttribute("name", "[eom] Maximum touch voltage (V)"), New XAttribute("value", OC("maxTouchV"))))

        End If


        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Incomer device"), New XAttribute("value", el.RVT_IncomerDevice())))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Incomer device details"), New XAttribute("value", el.RVT_ProtectiveDeviceDetailsIncomer())))
        ' The value is the lower-case string "true" or "false", depending on whether el is a db
        ' instance.
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] IsDB"), New XAttribute("value", (TypeOf el Is db).ToString().ToLower())))

        ' The null checks here and below make missing remarks, classification or notes export as
        ' "" instead of Nothing.
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Cable remarks"), New XAttribute("value", If(el._Remarks Is Nothing, "", el._Remarks))))

        xel1.Add(New XElement("param", New XAttribute("name", "[eom] Cable classification"), New XAttribute("value", If(el._CableClass Is Nothing, "", el._CableClass))))

        xel1.Add(New XElement("param", New XAttribute("name", "[eom] General notes"), New XAttribute("value", If(el.Notes Is Nothing, "", el.Notes))))

        ' A DB exports its own BoardRating. A CIRCUIT exports its parent's rating through CType to
        ' db, which throws InvalidCastException if that parent is not a db. Any other node type
        ' exports "". The two fault-rating params below follow the same three-way rule.
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] DB Assembly rating - InA (A)"), New XAttribute("value", If(el.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB, CType(el, db).BoardRating, If(el.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.CIRCUIT, CType(el.Parent, db).BoardRating, "")))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] DB Peak Fault Rating (kA)"), New XAttribute("value", If(el.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB, CType(el, db).BoardFaultLevel, If(el.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.CIRCUIT, CType(el.Parent, db).BoardFaultLevel, "")))))
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] DB Fault RMS Rating (kA@1s)"), New XAttribute("value", If(el.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB, CType(el, db).BoardRMS1s, If(el.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.CIRCUIT, CType(el.Parent, db).BoardRMS1s, "")))))

        ' This adds a second "[eom] General notes" param with the same value as the earlier one,
        ' so the element carries two params with that name.
        xel1.Add(New XElement("param", New XAttribute("name", "[eom] General notes"), New XAttribute("value", If(el.Notes Is Nothing, "", el.Notes))))

        ' The equipment params are only written when EqTag is set. EOM_EquipmentType joins the
        ' type text and the colour's ToString with "|", giving a value of the form "type|colour".
        If el.EqTag IsNot Nothing Then
            xel1.Add(New XElement("param", New XAttribute("name", "[eom] Equipment type"), New XAttribute("value", el.RVT_EqType())))
            xel1.Add(New XElement("param", New XAttribute("name", "EOM_EquipmentType"), New XAttribute("value", el.RVT_EqType() & "|" & el.RVT_EqTypeColor().ToString)))
        End If

        ' The element is returned detached, and the caller is responsible for adding it to a
        ' document or sending it on.
        Return xel1
    End Function

#End Region

End Module
