' Provides the circuit-level helpers of element. It passes circuit notes through to the Tag, reads
' flags from the cable table and busbar table, finds the active upstream protective device, clears
' computed load and fault results, and returns conductor resistances and reactances for line,
' neutral, loop and protective paths. Each impedance getter returns __ZeroResistance when the
' conductor is hidden or below that floor. The nested serializable classes hold option sets with a
' reflection-based Clone, split earth-fault current between armour and a separate protective
' conductor, and apply a temperature correction to PV open-circuit voltage.
Imports System.Numerics
Imports System.Runtime.Serialization
Imports ADV.Com.DXF.Blocks
Imports DevExpress.Pdf.Native.BouncyCastle.Math.Field
Imports DevExpress.Utils.Filtering.Internal
Imports ElectricalOMCommon.DBTextConstruct
Imports ElectricalOMCommon.GlobalData
Imports ElectricalOMCommon.Tree
Imports UKFormsShares.ErrUtilities
Imports MiviTro.h3d
Partial Public Class element
    Inherits TreeNode
    Implements ISerializable

    ''' <summary>
    ''' Returns an empty string when there is no Tag or no User_Figures; otherwise the Tag's
    ''' internal object builds the text, honouring single_line.
    ''' </summary>
    Public Overloads Function getAdditionalCircuitNotes(Optional single_line As Boolean = True) As String

        If Tag IsNot Nothing AndAlso Tag.Internal.User_Figures IsNot Nothing Then
            Return Tag.Internal.getAdditionalCircuitNotes(single_line)
        End If

        Return ""
    End Function
    ''' <summary>
    ''' Returns Nothing rather than an empty list when no user figures exist, so callers must check
    ''' for Nothing before iterating.
    ''' </summary>
    Public Function getAdditionalCircuitNotesLines() As List(Of String())
        If Tag IsNot Nothing AndAlso Tag.Internal.User_Figures IsNot Nothing Then
            Return Tag.Internal.getAdditionalCircuitNotesLines()
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' True only when the schedule parent is a DB and that board reports it is acting as
    ''' three-phase; any other parent type gives False.
    ''' </summary>
    Public Function IsParentSinglePhaseDistributedTo3Ph() As Boolean
        If ParentForSchedules() IsNot Nothing AndAlso ParentForSchedules.TreeNodeType = EnumTreeNodeType.DB Then
            Return CType(ParentForSchedules, db).Is1PhActingAs3ph()
        End If
        Return False
    End Function
    ''' <summary>
    ''' lim is written only when the cable entry has a "5Clim" key and is otherwise left as passed.
    ''' For example, with s1 = 120 and 5Clim = 95 it returns True; without the key it returns True
    ''' only when s1 exceeds 95. The outer test limits the check to type 3, cable_core 1, more than
    ''' four cores and s1 above 35.
    ''' </summary>
    Public Function Is5CoreLimit(ByRef lim As Double) As Boolean
        If HideConductor = False AndAlso type = 3 AndAlso cable_core = 1 AndAlso CableCoresCheck > 4 AndAlso s1 > 35 Then
            Dim h As Hashtable = cables(cable)
            If h.ContainsKey("5Clim") Then
                lim = h("5Clim")
                If lim < s1 Then Return True
            ElseIf s1 > 95 Then
                Return True
            End If

        End If
        Return False
    End Function
    ''' <summary>
    ''' True only for a busbar whose non-empty id is in GlobalData.Busbars and whose Loop_Ph_PN_R is
    ''' positive; getRN, getXN and the MAX/MIN getters use this to switch to the busbar's own
    ''' neutral values.
    ''' </summary>
    Public Function HasBusbarN() As Boolean
        If IsBusbar AndAlso BusbarId IsNot Nothing AndAlso BusbarId <> "" Then
            If GlobalData.Busbars.ContainsKey(BusbarId) Then
                If GlobalData.Busbars(BusbarId).Loop_Ph_PN_R > 0 Then Return True
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' Only the presence of the "h07_ground" key matters; its value is never read.
    ''' </summary>
    Public Function H07GroundWarning() As Boolean
        Dim h As Hashtable = cables(cable)
        Return h.ContainsKey("h07_ground")
    End Function
    ''' <summary>
    ''' As with H07GroundWarning, only the presence of the "DNO" key in the cable entry decides the
    ''' result.
    ''' </summary>
    Public Function IsCombinedNeutralEarthCable() As Boolean
        Dim h As Hashtable = cables(cable)
        Return h.ContainsKey("DNO")
    End Function
    ''' <summary>
    ''' Gives 0 unless this is an inverter load with an optimiser attached, so callers can treat 0
    ''' as "no fixed DC voltage".
    ''' </summary>
    Public ReadOnly Property OptimisedPV_Volts As Double
        Get
            If InverterLoad AndAlso Opt IsNot Nothing Then
                Return Opt.FixedDCVolts
            End If
            Return 0
        End Get
    End Property
    ''' <summary>
    ''' A floating element asks its Tag's Source to run the optimiser handler; any other element
    ''' runs it on its own Tag.
    ''' </summary>
    Public Sub RefreshOptimiser()
        If Floating = True Then
            Tag.Source.PVOptimiserHandler()
        Else
            Tag.PVOptimiserHandler()
        End If

    End Sub
    ''' <summary>
    ''' Resets every computed load, current, power factor, harmonic, voltage-drop and fault-current
    ''' result to zero, so a recalculation starts from a clean state instead of adding to old
    ''' figures.
    ''' </summary>
    Public Overridable Sub ClearLoad()
        LOAD_L1 = 0
        LOAD_L2 = 0
        LOAD_L3 = 0

        load_br = 0
        load_bl = 0
        load_gr = 0

        load_br_df = 0
        load_bl_df = 0
        load_gr_df = 0

        Harmonics_L1_calc = 0
        Harmonics_L2_calc = 0
        Harmonics_L3_calc = 0

        PF_REPORT = 0
        PF_L1 = 0
        PF_L2 = 0
        PF_L3 = 0

        load = 0


        LOAD_L1_W = 0
        LOAD_L2_W = 0
        LOAD_L3_W = 0

        LOAD_L1_W_DF = 0
        LOAD_L2_W_DF = 0
        LOAD_L3_W_DF = 0

        Ib = 0

        IB_L1 = 0
        IB_L2 = 0
        IB_L3 = 0


        IB_L1_connected = 0
        IB_L2_connected = 0
        IB_L3_connected = 0

        IB_L1_connected_NO_LL = 0
        IB_L2_connected_NO_LL = 0
        IB_L3_connected_NO_LL = 0


        IB_L1_df_NO_LL = 0
        IB_L2_df_NO_LL = 0
        IB_L3_df_NO_LL = 0

        IB_REPORT = 0

        VD_L1 = 0
        VD_L2 = 0
        VD_L3 = 0

        VD_L1_CIRCUIT_REPORT = 0
        VD_L2_CIRCUIT_REPORT = 0
        VD_L3_CIRCUIT_REPORT = 0

        VD_L1_SUPPLY_REPORT = 0
        VD_L2_SUPPLY_REPORT = 0
        VD_L3_SUPPLY_REPORT = 0

        VD_L1_TOTAL_REPORT = 0
        VD_L2_TOTAL_REPORT = 0
        VD_L3_TOTAL_REPORT = 0

        vd_L1_per = 0
        vd_L2_per = 0
        vd_L3_per = 0

        ZsOnEarthFault = 0
        Ief = 0


        minIsc = 0
        maxIsc = 0

        maxIscWithUPSContribution = 0
        maxIscWithUPSContribution1Ph = 0

        maxIscNonLimited = 0
        maxIscNonLimited1Ph = 0
        minIscNonLimited1Ph = 0

        ' The Has_LimitedFaults_ flags are cleared together with their LimitedFaults_ values, so
        ' no flag is left pointing at a zeroed value.
        Has_LimitedFaults_Ief = False
        Has_LimitedFaults_IscMin = False
        Has_LimitedFaults_IscMax = False
        Has_LimitedFaults_IscMax1ph = False
        Has_LimitedFaults_IscMaxPhPh = False

        LimitedFaults_Ief = 0
        LimitedFaults_IscMin = 0
        LimitedFaults_IscMax = 0
        LimitedFaults_IscMax1ph = 0
        LimitedFaults_IscMaxPhPh = 0
        LimitedFaults_IscMaxWithUPSContr = 0
        LimitedFaults_IscMax1phWithUPSContr = 0

    End Sub
    ''' <summary>
    ''' For a DB upstream, the incomer device is used when useIncomerSC is set and the outgoing
    ''' DeviceInSC otherwise. For a supply, the EAC device is returned only when UseEACProtection is
    ''' set. All other cases give Nothing.
    ''' </summary>
    Public Function getActiveDeviceUpstream() As DeviceIn
        If ActiveUpstreamDeviceTreeNode IsNot Nothing Then
            If ActiveUpstreamDeviceTreeNode.TreeNodeType = EnumTreeNodeType.DB Then
                Dim cdb As db = CType(ActiveUpstreamDeviceTreeNode, db)
                If cdb.useIncomerSC Then
                    Return cdb.DeviceInIncomerSC
                Else
                    Return cdb.DeviceInSC
                End If
            ElseIf ActiveUpstreamDeviceTreeNode.TreeNodeType = EnumTreeNodeType.supply Then
                Dim csupply As supply = CType(ActiveUpstreamDeviceTreeNode, supply)
                If csupply.UseEACProtection = True Then
                    Return csupply.EACProtectionDeviceIn
                End If
            End If
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Follows the same selection as getActiveDeviceUpstream but returns the settings list, so the
    ''' device and its settings always come from the same source; change both methods together.
    ''' </summary>
    Public Function getActiveDeviceUpstreamSettings() As List(Of DeviceIn.DeviceSettingContainer)
        If ActiveUpstreamDeviceTreeNode IsNot Nothing Then
            If ActiveUpstreamDeviceTreeNode.TreeNodeType = EnumTreeNodeType.DB Then
                Dim cdb As db = CType(ActiveUpstreamDeviceTreeNode, db)
                If cdb.useIncomerSC Then
                    Return cdb._DeviceSettingsIncomer
                Else
                    Return cdb._DeviceSettings
                End If
            ElseIf ActiveUpstreamDeviceTreeNode.TreeNodeType = EnumTreeNodeType.supply Then
                Dim csupply As supply = CType(ActiveUpstreamDeviceTreeNode, supply)
                If csupply.UseEACProtection = True Then
                    Return csupply.EACdeviceSettings
                End If
            End If
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Unlike getActiveDeviceUpstream, a DB's outgoing device is considered only when useCPD is
    ''' set. Any case without a selected device returns False.
    ''' </summary>
    Public Function IsUpstreamFuse() As Boolean
        If ActiveUpstreamDeviceTreeNode IsNot Nothing Then
            If ActiveUpstreamDeviceTreeNode.TreeNodeType = EnumTreeNodeType.supply Then
                Dim csupply As supply = CType(ActiveUpstreamDeviceTreeNode, supply)
                If csupply.UseEACProtection = True Then
                    Return csupply.EACProtectionDeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse
                End If
            ElseIf ActiveUpstreamDeviceTreeNode.TreeNodeType = EnumTreeNodeType.DB Then
                Dim cdb As db = CType(ActiveUpstreamDeviceTreeNode, db)
                If cdb.useIncomerSC = True Then
                    Return cdb.DeviceInIncomerSC.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse
                ElseIf cdb.useCPD = True Then
                    Return cdb.DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse
                End If
            End If
        End If
        Return False
    End Function
    Public Property RDCDD As Boolean
        Get
            Return _RDCDD
        End Get
        Set(ByVal value As Boolean)
            _RDCDD = value
        End Set
    End Property
    ''' <summary>
    ''' Scales the chosen breaking capacity by 1000. DC circuits prefer Ics240DC when it is positive
    ''' and otherwise take the larger of Icu240 and Icu415. Type 1 circuits that are not
    ''' phase-to-phase also take the larger value; all others use Icu415. For example, Icu240 = 10
    ''' and Icu415 = 6 give 10000 for single-phase and 6000 for three-phase. Returns 0 when useCPD
    ''' is off.
    ''' </summary>
    Public Function Icu_from_device() As Double
        If useCPD = True Then
            If DC = True Then
                If DeviceInSC.Ics240DC > 0 Then
                    Return DeviceInSC.Ics240DC * 1000
                Else
                    Return Math.Max(DeviceInSC.Icu240, DeviceInSC.Icu415) * 1000
                End If
            ElseIf type = 1 AndAlso IsPhPh() = False Then
                Return Math.Max(DeviceInSC.Icu240, DeviceInSC.Icu415) * 1000
            Else
                Return DeviceInSC.Icu415 * 1000
            End If
        End If
        Return 0
    End Function
    ''' <summary>
    ''' Needs a DB parent that is three-phase (type 3) or split-phase, and a following sibling that
    ''' is a Spare. The Count - 1 &gt; Index test keeps Index + 1 inside the node list.
    ''' </summary>
    Public Function CanBePhPhInDB() As Boolean
        If Me.Parent IsNot Nothing AndAlso _
            Me.Parent.TreeNodeType = EnumTreeNodeType.DB AndAlso ((CType(Me.Parent, db)).type = 3 OrElse CType(Me.Parent, db).IsSplitPhase()) Then
            If Me.Parent.Nodes.Count - 1 > Index AndAlso CType(Me.Parent.Nodes(Index + 1), element).TreeNodeType = EnumTreeNodeType.Spare Then
                Return True
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' Builds text such as "A + B + C" from the active supply, then its non-identical parallel
    ''' sources, then its parallel sources, skipping the active supply itself in both lists. Returns
    ''' "N/A" when there is no active supply.
    ''' </summary>
    Public Function getActiveSuppliesForReport() As String
        If ActiveSupply IsNot Nothing Then
            Dim s As String = ActiveSupply.Text
            For Each ps As supply In ActiveSupply.ParallelNonIndenticalSources
                If ps IsNot ActiveSupply Then
                    s = s & " + " & ps.Text
                End If
            Next
            For Each ps As supply In ActiveSupply.ParallelSources
                If ps IsNot ActiveSupply Then
                    s = s & " + " & ps.Text
                End If
            Next
            Return s
        End If
        Return "N/A"
    End Function
    ''' <summary>
    ''' eff_r replaces R1 only when it is positive, so the default -1 means "use R1". The result is
    ''' scaled by LengthFactor.
    ''' </summary>
    Public Function getR1(Optional eff_r As Double = -1) As Double
        Dim effR As Double = If(eff_r > 0, eff_r, R1)
        If HideConductor OrElse effR < __ZeroResistance Then
            Return __ZeroResistance
        End If
        Return effR * LengthFactor
    End Function
    ''' <summary>
    ''' Reactance is scaled by _FreqXMultiplier as well as by LengthFactor; the resistance getters
    ''' take no frequency factor.
    ''' </summary>
    Public Function getX1() As Double
        If HideConductor OrElse X1 < __ZeroResistance Then
            Return __ZeroResistance
        End If
        Return X1 * LengthFactor * _FreqXMultiplier
    End Function
    ''' <summary>
    ''' When the armour or busbar carries the neutral, RN is used; otherwise the neutral is taken to
    ''' match the line conductor. The zero-floor test looks at the line resistance even in the RN
    ''' branch.
    ''' </summary>
    Public Function getRN(Optional eff_r As Double = -1) As Double
        Dim effR As Double = If(eff_r > 0, eff_r, R1)
        If HideConductor OrElse effR < __ZeroResistance Then
            Return __ZeroResistance
        ElseIf HasArmourN OrElse HasBusbarN() Then
            Return RN * LengthFactor
        End If
        Return effR * LengthFactor
    End Function
    ''' <summary>
    ''' The reactance version of getRN, choosing XN for an armour or busbar neutral and X1
    ''' otherwise.
    ''' </summary>
    Public Function getXN() As Double
        If HideConductor OrElse X1 < __ZeroResistance Then
            Return __ZeroResistance
        ElseIf HasArmourN OrElse HasBusbarN() Then
            Return XN * LengthFactor * _FreqXMultiplier
        End If
        Return X1 * LengthFactor * _FreqXMultiplier
    End Function
    ''' <summary>
    ''' Divides the loop resistance by 1 + (NORMAL_TEMP_S1 - 20) * cable_element_temp_factor. With
    ''' 70 and 0.004 the divisor is 1.2, so an effR of 1.2 becomes 1.0. Type 3 uses a single
    ''' conductor, an armour or busbar neutral adds RN, and otherwise the line is doubled. Unlike
    ''' getR1MIN, no LengthFactor is applied here.
    ''' </summary>
    Public Overridable Function getR1MAX(Optional eff_r As Double = -1) As Double
        Dim effR As Double = If(eff_r > 0, eff_r, R1)
        If HideConductor OrElse effR < __ZeroResistance Then
            Return __ZeroResistance
        ElseIf type = 3 Then
            Return effR / (1 + (NORMAL_TEMP_S1 - 20) * cable_element_temp_factor)
        ElseIf HasArmourN OrElse HasBusbarN() Then
            Return (effR + RN) / (1 + (NORMAL_TEMP_S1 - 20) * cable_element_temp_factor)
        End If
        Return effR * 2 / (1 + (NORMAL_TEMP_S1 - 20) * cable_element_temp_factor)
    End Function
    ''' <summary>
    ''' Reactance follows the same branch order as getR1MAX, with no temperature or length scaling.
    ''' </summary>
    Public Overridable Function getX1MAX() As Double
        If HideConductor OrElse X1 < __ZeroResistance Then
            Return __ZeroResistance
        ElseIf type = 3 Then
            Return X1 * _FreqXMultiplier
        ElseIf HasArmourN OrElse HasBusbarN() Then
            Return (X1 + XN) * _FreqXMultiplier
        End If
        Return X1 * 2 * _FreqXMultiplier
    End Function
    ''' <summary>
    ''' The loop resistance with no temperature division and with LengthFactor applied. It has no
    ''' type 3 branch, so three-phase circuits also get a line-plus-return loop.
    ''' </summary>
    Public Overridable Function getR1MIN(Optional eff_r As Double = -1) As Double
        Dim effR As Double = If(eff_r > 0, eff_r, R1)
        If HideConductor OrElse effR < __ZeroResistance Then
            Return __ZeroResistance
        ElseIf HasArmourN OrElse HasBusbarN() Then
            Return (effR + RN) * LengthFactor
        End If
        Return effR * 2 * LengthFactor
    End Function
    Public Overridable Function getX1MIN() As Double
        If HideConductor OrElse X1 < __ZeroResistance Then
            Return __ZeroResistance
        ElseIf HasArmourN OrElse HasBusbarN() Then
            Return (X1 + XN) * LengthFactor * _FreqXMultiplier
        End If
        Return X1 * 2 * LengthFactor * _FreqXMultiplier
    End Function
    ''' <summary>
    ''' Adds the protective conductor R2 to the line resistance before length scaling.
    ''' </summary>
    Public Overridable Function getR1R2(Optional eff_r As Double = -1) As Double
        Dim effR As Double = If(eff_r > 0, eff_r, R1)
        If HideConductor OrElse effR < __ZeroResistance Then
            Return __ZeroResistance
        End If
        Return (effR + R2) * LengthFactor
    End Function
    ''' <summary>
    ''' The protective conductor reactance comes from EffectiveX2, which is passed the global
    ''' SWA_effect setting.
    ''' </summary>
    Public Overridable Function getX1X2() As Double
        If HideConductor OrElse X1 < __ZeroResistance Then
            Return __ZeroResistance
        End If
        Return (X1 + EffectiveX2(GlobalData.SWA_effect)) * LengthFactor * _FreqXMultiplier
    End Function
    ''' <summary>
    ''' Rated current is watts / (√3 · V · efficiency · pf), with efficiency taken as 1 through an
    ''' inverter; a BESS takes the larger of this and its rating. The starting current gives the
    ''' per-phase impedance V/√3/Istart, which the starting PF splits into R and X. Example: 11000
    ''' W, 400 V, 0.9 efficiency, pf 0.85 gives about 20.8 A; ×6 gives 124.5 A and z ≈ 1.855; a
    ''' starting PF of 0.3 gives r ≈ 0.556 and x ≈ 1.770. Through an inverter the PF is 1, so x is
    ''' 0.
    ''' </summary>
    Public Function getMotorContrRX() As Complex
        Dim throughInverter As Boolean = ContributesThroughInverter
        Dim ratedAmps As Double = getWatts() / (VoltsThreePhase * 1.732 * If(throughInverter, 1.0, _MotorEfficiency) * pf)
        If IsBESS Then
            ratedAmps = Math.Max(ratedAmps, BESSRatingAmps())
        End If
        Dim startAmps As Double = ratedAmps * MotorStartingCurrentM
        Dim zMotor As Double = VoltsThreePhase / 1.732 / startAmps
        Dim startPF As Double = If(throughInverter, 1.0, _MotorStartingPF)
        Dim rMotor As Double = zMotor * startPF
        Dim xMotor As Double = zMotor * Math.Sqrt(1 - startPF ^ 2)
        Return New Complex(rMotor, xMotor)
    End Function
    ''' <summary>
    ''' The ratio of three-phase to earth voltage, for example 400 / 230 ≈ 1.739.
    ''' </summary>
    Public Function getVoltageFactor3phEathFault() As Double
        Return VoltsThreePhase / VoltsEarth
    End Function
    ''' <summary>
    ''' Records an undo item holding the old value, but only when the value actually changes.
    ''' </summary>
    Public Property NECContLoadProp As Boolean
        Get
            Return NECContLoad
        End Get
        Set(ByVal value As Boolean)
            If value <> NECContLoad Then
                _add_undo_item(New ProperyUndoAction(Me, "NECContLoadProp", NECContLoad))
                NECContLoad = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' A separate RCD takes precedence over an RCBO's own type. Gives Nothing when neither applies.
    ''' </summary>
    Public Function getEffectiveRCDtype() As String
        If use_rcd Then
            Return rcd_classification_type
        ElseIf useCPD AndAlso DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.RCBO Then
            Return rcbo_type
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Unlike NECContLoadProp, this records an undo item even when the same value is assigned
    ''' again.
    ''' </summary>
    Public Property rvt_opt As rvt_options
        Get
            Return _rvt_opt
        End Get
        Set(ByVal value As rvt_options)
            _add_undo_item(New ProperyUndoAction(Me, "rvt_opt", _rvt_opt))
            _rvt_opt = value
        End Set
    End Property
    <Serializable>
    Public Class rvt_options
        Public Property ExcLength As Boolean
        Public Property ExcDescr As Boolean
        Public Property ExcLoad As Boolean
        Public Property ExcDevice As Boolean
        Public Property ExcCable As Boolean
        Public Property ExcLoadKind As Boolean
        Public Property ExcNoPoints As Boolean
        ''' <summary>
        ''' Copies each readable and writable public property onto a new instance by reflection, so
        ''' a property added later is cloned without editing this method; object values are copied
        ''' by reference.
        ''' </summary>
        Public Function Clone() As rvt_options

            Dim c As New rvt_options

            Dim props As Reflection.PropertyInfo() = Me.GetType.GetProperties

            For Each prop In props
                'do it for all properties
                If prop.CanRead = True AndAlso prop.CanWrite = True Then
                    'copy the value
                    c.GetType.GetProperty(prop.Name).SetValue(c, prop.GetValue(Me, Nothing), Nothing)
                End If
            Next

            Return c

        End Function

    End Class
    <Serializable>
    Public Class NEC_US_Cg
        Public Property UserDefined As Boolean
        Public Property NumTotal As Integer
        Public Property NumOther As Integer
        Public Property NumThis As Integer
        ''' <summary>
        ''' Uses the same reflection-based property copy as rvt_options.Clone.
        ''' </summary>
        Public Function Clone() As NEC_US_Cg

            Dim c As New NEC_US_Cg

            Dim props As Reflection.PropertyInfo() = Me.GetType.GetProperties

            For Each prop In props
                'do it for all properties
                If prop.CanRead = True AndAlso prop.CanWrite = True Then
                    'copy the value
                    c.GetType.GetProperty(prop.Name).SetValue(c, prop.GetValue(Me, Nothing), Nothing)
                End If
            Next

            Return c

        End Function
    End Class
    <Serializable>
    Public Class ExtraCPCCalc
        Public Property R_Armour As Double
        Public Property R_Sep_CPC As Double
        Public Property CSA_Armour As Double
        Public Property CSA_SepCPC As Double
        Public Property k_Armour As Double
        Public Property k_sep As Double

        ''' <summary>
        ''' Treats the armour, with its resistance weighted by 1.1, and the separate protective
        ''' conductor as parallel paths. The current divider gives each path's share, and each
        ''' minimum size is sqrt(I²·t)/k. Example: Ief = 1000, R_Armour = 0.1, R_Sep_CPC = 0.3, t =
        ''' 0.4, k_sep = 115 gives Icpc ≈ 268.3 and minSepCPC ≈ 1.48.
        ''' </summary>
        Public Shared Sub minCSA_ERA(ByVal Ief As Double, _
                              ByVal TimeAtEarthFault As Double, _
                              ByVal R_Armour As Double, _
                              ByVal R_Sep_CPC As Double, _
                              ByVal K_armour As Double, _
                              ByVal k_sep As Double, _
                              ByRef minArmour As Double, _
                              ByRef minSepCPC As Double, _
                              ByRef Ief_cpc As Double, _
                              ByRef Ief_armour As Double, _
                              ByVal Ia_device As Double)
            Dim Icpc As Double = Ief * (1.1 * R_Armour / (1.1 * R_Armour + R_Sep_CPC))
            minSepCPC = Math.Sqrt(Icpc * Icpc * TimeAtEarthFault) / k_sep
            Ief_cpc = Icpc

            'assuming X negligible
            Dim Iarmour As Double = Ief * Math.Sqrt(R_Sep_CPC * R_Sep_CPC + 0.2 * 0.2) / Math.Sqrt((1.1 * R_Armour + R_Sep_CPC) ^ 2 + 0.2 * 0.2)
            minArmour = Math.Sqrt(Iarmour * Iarmour * TimeAtEarthFault) / K_armour
            Ief_armour = Iarmour
        End Sub
        ''' <summary>
        ''' Uses the same reflection-based property copy as the other nested classes.
        ''' </summary>
        Public Function Clone() As ExtraCPCCalc

            Dim c As New ExtraCPCCalc

            Dim props As Reflection.PropertyInfo() = Me.GetType.GetProperties

            For Each prop In props
                'do it for all properties
                If prop.CanRead = True AndAlso prop.CanWrite = True Then
                    'copy the value
                    c.GetType.GetProperty(prop.Name).SetValue(c, prop.GetValue(Me, Nothing), Nothing)
                End If
            Next

            Return c

        End Function
    End Class
    ''' <summary>
    ''' When IsaUocmV is set, aUoc holds a voltage coefficient in mV per degree; otherwise it holds
    ''' a percentage per degree. Tmin is the temperature used for the correction.
    ''' </summary>
    <Serializable>
    Public Class UocMaxCalc
        Private _aUoc As Double
        Public Property aUoc As Double
            Get
                Return _aUoc
            End Get
            Set(ByVal value As Double)
                _aUoc = value
            End Set
        End Property
        Private _IsaUocmV As Boolean
        Public Property IsaUocmV As Boolean
            Get
                Return _IsaUocmV
            End Get
            Set(ByVal value As Boolean)
                _IsaUocmV = value
            End Set
        End Property
        Private _Tmin As Double
        Public Property Tmin As Double
            Get
                Return _Tmin
            End Get
            Set(ByVal value As Double)
                _Tmin = value
            End Set
        End Property
        ''' <summary>
        ''' Turns the mV coefficient into percent per degree: (mV / 1000) / Uoc_STC · 100 = 0.1 · mV
        ''' / Uoc_STC. For example, -130 mV with Uoc_STC = 40 gives -0.325.
        ''' </summary>
        Public Function aUocFrom_mV(ByVal aUoc_mV As Double, ByVal Uoc_STC As Double) As Double
            'aUoc_mV = aUoc*Uoc_stc
            Return 0.1 * aUoc_mV / Uoc_STC
        End Function
        ''' <summary>
        ''' Ku = 1 + (a / 100)·(Tmin - 25). With a = -0.325 and Tmin = -10 this gives 1 +
        ''' (-0.00325)(-35) = 1.11375. The local _aUoc shadows the field, so the field itself is
        ''' never changed here.
        ''' </summary>
        Public Function getKu(ByVal Uoc_STC As Double) As Double
            Dim _aUoc As Double
            If IsaUocmV Then
                _aUoc = aUocFrom_mV(aUoc, Uoc_STC)
            Else
                _aUoc = aUoc
            End If
            Return 1 + (_aUoc / 100) * (Tmin - 25)
        End Function
        ''' <summary>
        ''' Rounded to two decimals; for example, 40 × 1.11375 gives 44.55.
        ''' </summary>
        Public Function getUocMax(ByVal Uoc_STC As Double) As Double
            Return Math.Round(Uoc_STC * getKu(Uoc_STC), 2)
        End Function
        Public Function Clone() As UocMaxCalc

            Dim c As New UocMaxCalc

            Dim props As Reflection.PropertyInfo() = Me.GetType.GetProperties

            For Each prop In props
                'do it for all properties
                If prop.CanRead = True AndAlso prop.CanWrite = True Then
                    'copy the value
                    c.GetType.GetProperty(prop.Name).SetValue(c, prop.GetValue(Me, Nothing), Nothing)
                End If
            Next

            Return c

        End Function
    End Class
    <Serializable>
    Partial Public Class PV
        Private _Uoc_stc As Double
        Public Property Uoc_stc As Double
            Get
                Return _Uoc_stc
            End Get
            Set(ByVal value As Double)
                _Uoc_stc = value
            End Set
        End Property
        Private _Isc_stc As Double
        Public Property Isc_stc As Double
            Get
                Return _Isc_stc
            End Get
            Set(ByVal value As Double)
                _Isc_stc = value
            End Set
        End Property
        Private _Ump_stc As Double
        Private _IMOD_MAX_OCPR As Double
        Private _Imp As Double
        ''' <summary>
        ''' Marked NonSerialized, so after deserialization the optimiser reference is empty and must
        ''' be set again.
        ''' </summary>
        <NonSerialized>
        Public _Opt As db.InverterProperties.Optimiser
        ''' <summary>
        ''' A public field rather than a property, holding the Uoc correction settings used with
        ''' _UseUocMaxCalc.
        ''' </summary>
        Public _UocMaxCalc As UocMaxCalc
        Private _UseUocMaxCalc As Boolean

        Private __Kcorr As Double
        Private _Kcorr_type As Integer

        Private _Kcorr_Isc_BNPI As Double

    End Class
End Class
