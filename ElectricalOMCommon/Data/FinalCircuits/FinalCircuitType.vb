' Holds the settings for one kind of final circuit: load, power factor, harmonics, motor starting
' data, diversity factors, RCD flags and symbol names. Each stored property keeps a private field
' and passes every write through SetXElementValue together with the XElement it is mirrored in. An
' instance is built in one of three ways: fresh with defaults from a phase number, from an
' existing element whose attributes are applied one by one, or by Clone. Fixed IDs mark PFC,
' spare, PV panel and BESS types, and these override category, symbol and starting-current
' answers. RCD requirements are worked out from GlobalData regulation settings and the premises
' type.
Imports System.Runtime.CompilerServices
Imports System.Xml.Linq
Namespace Data.FinalCircuits
<Serializable>
Public Class FinalCircuitType

    ''' <summary>
    ''' Numbered codes with short display labels in Description attributes; Other is listed last but
    ''' holds 0, so a type is identified by the stored integer, not by its position in the list.
    ''' </summary>
    Enum EnumVALVANIXType
        <ComponentModel.Description("LTG")> LTG = 1
        <ComponentModel.Description("C. FAN")> CFAN = 2
        <ComponentModel.Description("EX. FAN")> EXFAN = 3
        <ComponentModel.Description("SH S/O")> SHSO = 4
        <ComponentModel.Description("13 A S/O")> SO13A = 5
        <ComponentModel.Description("W/H")> WH = 6
        <ComponentModel.Description("H/D")> HD = 7
        <ComponentModel.Description("COOKER")> COOKER = 8
        <ComponentModel.Description("15 A S/O")> SO15A = 9
        <ComponentModel.Description("'W' A/C")> ACW = 10
        <ComponentModel.Description("'S' A/C")> ACS = 11
        <ComponentModel.Description("WAT. PUMP")> WATPAMP = 12

        Other = 0
    End Enum

    ''' <summary>
    ''' Every alias maps to 0, 1 or 2, so turning a stored number back into a name may give any
    ''' member sharing it; compare settings by value, never by name text.
    ''' </summary>
    Enum EnumThreePhaseSettings
        <ComponentModel.Description("3Ph + N")> TPN = 0
        <ComponentModel.Description("3Ph")> TP = 1
        <ComponentModel.Description("2Ph")> DP = 2
        ' Other names the callers use for the same settings (same numbers).
        [ThreePhase_with_N] = TPN
        [ThreePhaseAndNeutral] = TPN
        [NEUTRAL] = TPN
        [group_three_phase_only_N] = TPN
        [eNormal] = TPN
        [Unknown] = TPN
        [ThreePhase] = TP
        [Three_phase] = TP
        [three_ph] = TP
        [_3Phases] = TP
        [L1_L2_L3] = TP
        [ThreePhases] = TP
        [three_phase_supply_side] = TP
        [ThreePhaseConnection] = TP
        [EightColors3PhaseCircuit] = TP
        [TwoPhase] = DP
        [Two_phase] = DP
        [TwoPhases] = DP
        [Two] = DP
        [PhPh] = DP
        [_2P] = DP
        [Off] = DP
        [Alternate] = DP
        [SplitPhase] = DP
        [OnePhaseInput] = DP
        [ThreeSinglePhaseCircuits] = DP
        [setting2ThreSingle] = DP
        [Sharedwith2] = DP
        [Type2] = DP
        [offset_lines_t2_and_every_t3] = DP
        [Motor3PhaseDual] = DP
        ' Named by callers with nothing that ties them to a value above.
        Auto = 3
        Custome
        SinglePhaseInAllThree
    End Enum

    ''' <summary>
    ''' VSD is 5 and Other is 4 even though they are declared out of order, and STDLoad is 6; stored
    ''' integers, not declaration order, decide the motor type.
    ''' </summary>
    Enum EnumMotorTypes
        <ComponentModel.Description("Direct On Line")> DirectOnLine = 0
        <ComponentModel.Description("Soft Start")> SoftStart = 1
        <ComponentModel.Description("Star Delta")> StarDelta = 2
        <ComponentModel.Description("Auto Transformer")> AutoTransformer = 3
        <ComponentModel.Description("VSD/VFD")> VSD = 5
        Other = 4
        STDLoad = 6
    End Enum

    ''' <summary>
    ''' Only the first two members have explicit values and the rest count on, so CookingAppliance
    ''' is 2, SocketOutlets 10, EVPoint 13 and aus_new_circuit 19; inserting a member mid-list would
    ''' renumber every later one and change what stored integers mean.
    ''' </summary>
    Enum EnumDiversityCategories
        Lighting = 0
        <ComponentModel.Description("Heating And Power")> HeatingAndPower = 1
        <ComponentModel.Description("Cooking Appliance")> CookingAppliance
        <ComponentModel.Description("Cooking Appliance WithSocket")> CookingApplianceWithSocket
        Motors
        <ComponentModel.Description("Lift Motors")> LiftMotors
        <ComponentModel.Description("Water Heaters Instantaneous")> WaterHeatersInstantaneous
        <ComponentModel.Description("Water Heaters Thermostatically Controlled")> WaterHeatersThermostaticallyControlled
        <ComponentModel.Description("Floor Warming Installations")> FloorWarmingInstallations
        <ComponentModel.Description("Storage Space Heaters")> StorageSpaceHeaters
        <ComponentModel.Description("Socket Outlets")> SocketOutlets
        <ComponentModel.Description("Other Final Circuits")> OtherFinalCircuits
        <ComponentModel.Description("Renewable source")> RenewableSource
        <ComponentModel.Description("Electric Vehicle Charging Point")> EVPoint
        None
        NotSelected
        LightingPoint
        FinalCircuit
        EMERGENCY_LIGHTING
        aus_new_circuit
    End Enum

    ''' <summary>
    ''' Not serialized; after a round trip only _XelementString survives, and the XElement property
    ''' rebuilds the element from it on first read.
    ''' </summary>
    <NonSerialized> Private _Xelement As XElement
    ''' <summary>
    ''' Returns Nothing when no element was set and the stored string is Nothing or empty, as after
    ''' the parameterless constructor.
    ''' </summary>
    Public ReadOnly Property XElement() As XElement
        Get
            If _Xelement Is Nothing Then
                If _XelementString IsNot Nothing AndAlso _XelementString.Length > 0 Then
                    _Xelement = XElement.Parse(_XelementString)
                End If
            End If
            Return _Xelement
        End Get
    End Property

    ''' <summary>
    ''' Text snapshot of the element, taken in the element-based constructor and refreshed by Clone;
    ''' the property setters change _Xelement but do not touch this string.
    ''' </summary>
    Private _XelementString As String
    Public ReadOnly Property XelementString As String
        Get
            Return _XelementString
        End Get
    End Property

#Region "Properties"

    Private _ID As String
    ''' <summary>
    ''' Like every stored property here, the setter hands the element, the attribute name, the
    ''' backing field and the new value to SetXElementValue instead of assigning the field itself.
    ''' </summary>
    Public Property ID() As String
        Get
            Return _ID
        End Get
        Set(ByVal value As String)
            SetXElementValue(_Xelement, NameOf(ID), _ID, value, True)
        End Set
    End Property

    Private _System As Boolean
    Public Property System() As Boolean
        Get
            Return _System
        End Get
        Set(ByVal value As Boolean)
            SetXElementValue(_Xelement, NameOf(System), _System, value, True)
        End Set
    End Property

    Private _Visible As Boolean
    Public Property Visible() As Boolean
        Get
            Return _Visible
        End Get
        Set(ByVal value As Boolean)
            SetXElementValue(_Xelement, NameOf(Visible), _Visible, value, True)
        End Set
    End Property


    ''' <summary>
    ''' Phase 1 makes ThreePhaseSetting read -1 and is also required by the welding machine and fire
    ''' alarm checks below.
    ''' </summary>
    Private _Phase As Integer
    Public Property Phase() As Integer
        Get
            Return _Phase
        End Get
        Set(ByVal value As Integer)
            SetXElementValue(_Xelement, NameOf(Phase), _Phase, value, True)
        End Set
    End Property


    Private _DiversityCategory As EnumDiversityCategories
    Public Property DiversityCategory() As EnumDiversityCategories
        Get
            ' PFC, spare and PV panel types report -1, which matches no member, so any comparison
            ' with a category is False for them.
            If IsPFC OrElse IsSpare OrElse IsPVPanel Then Return -1

            Return _DiversityCategory
        End Get
        Set(ByVal value As EnumDiversityCategories)
            ' Writes for those three special types are dropped, leaving the stored category as it
            ' was.
            If IsPFC OrElse IsSpare OrElse IsPVPanel Then Exit Property

            ' The enum is passed as its integer, as with the other enum properties.
            SetXElementValue(_Xelement, NameOf(DiversityCategory), _DiversityCategory, CInt(value), True)
        End Set
    End Property


    ''' <summary>
    ''' Reading picks the text by lang, but writing always goes to the English text, so setting
    ''' Description while lang is not "_en" leaves the returned Greek text unchanged.
    ''' </summary>
    Public Property Description() As String
        Get
            If lang = "_en" Then
                Return DescriptionEn
            Else
                Return DescriptionGreek
            End If
        End Get
        Set(ByVal value As String)
            DescriptionEn = value
        End Set
    End Property

    Private _DescriptionEn As String
    Public Property DescriptionEn() As String
        Get
            Return _DescriptionEn
        End Get
        Set(ByVal value As String)
            SetXElementValue(_Xelement, NameOf(DescriptionEn), _DescriptionEn, value, True)
        End Set
    End Property

    Private _DescriptionGreek As String
    Public Property DescriptionGreek() As String
        Get
            Return _DescriptionGreek
        End Get
        Set(ByVal value As String)
            SetXElementValue(_Xelement, NameOf(DescriptionGreek), _DescriptionGreek, value, True)
        End Set
    End Property

    Private _ThreePhaseSetting As EnumThreePhaseSettings
    Public Property ThreePhaseSetting() As EnumThreePhaseSettings
        Get
            ' Single-phase types report -1 whatever is stored; the stored value is kept and comes
            ' back if Phase changes.
            If Phase = 1 Then Return -1
            Return _ThreePhaseSetting
        End Get
        Set(ByVal value As EnumThreePhaseSettings)
            SetXElementValue(_Xelement, NameOf(ThreePhaseSetting), _ThreePhaseSetting, CInt(value), True)
        End Set
    End Property


    Private _VALVANIXType As EnumVALVANIXType
    Public Property VALVANIXType() As EnumVALVANIXType
        Get
            Return _VALVANIXType
        End Get
        Set(ByVal value As EnumVALVANIXType)
            SetXElementValue(_Xelement, NameOf(VALVANIXType), _VALVANIXType, CInt(value), True)
        End Set
    End Property

    Private _Watt As Double
    Public Property Watt() As Double
        Get
            Return _Watt
        End Get
        Set(ByVal value As Double)
            SetXElementValue(_Xelement, NameOf(Watt), _Watt, value, True)
        End Set
    End Property

    Private _PF As Double
    Public Property PF() As Double
        Get
            Return _PF
        End Get
        Set(ByVal value As Double)
            SetXElementValue(_Xelement, NameOf(PF), _PF, value, True)
        End Set
    End Property

    Private _HarmonicPercentage As Double
    Public Property HarmonicPercentage() As Double
        Get
            Return _HarmonicPercentage
        End Get
        Set(ByVal value As Double)
            SetXElementValue(_Xelement, NameOf(HarmonicPercentage), _HarmonicPercentage, value, True)
        End Set
    End Property

    Private _MotorType As EnumMotorTypes
    Public Property MotorType() As EnumMotorTypes
        Get
            Return _MotorType
        End Get
        Set(ByVal value As EnumMotorTypes)
            SetXElementValue(_Xelement, NameOf(MotorType), _MotorType, CInt(value), True)
        End Set
    End Property

    Private _MotorEfficiency As Double
    Public Property MotorEfficiency() As Double
        Get
            Return _MotorEfficiency
        End Get
        Set(ByVal value As Double)
            SetXElementValue(_Xelement, NameOf(MotorEfficiency), _MotorEfficiency, value, True)
        End Set
    End Property

    Private _MotorStartingCurrentMultiplier As Double
    Public Property MotorStartingCurrentMultiplier() As Double
        Get
            Return _MotorStartingCurrentMultiplier
        End Get
        Set(ByVal value As Double)
            SetXElementValue(_Xelement, NameOf(MotorStartingCurrentMultiplier), _MotorStartingCurrentMultiplier, value, True)
        End Set
    End Property

    Private _MotorStartingDuration As Double
    Public Property MotorStartingDuration() As Double
        Get
            Return _MotorStartingDuration
        End Get
        Set(ByVal value As Double)
            SetXElementValue(_Xelement, NameOf(MotorStartingDuration), _MotorStartingDuration, value, True)
        End Set
    End Property

    Private _LightingWithGearLosses As Boolean
    Public Property LightingWithGearLosses() As Boolean
        Get
            Return _LightingWithGearLosses
        End Get
        Set(ByVal value As Boolean)
            SetXElementValue(_Xelement, NameOf(LightingWithGearLosses), _LightingWithGearLosses, value, True)
        End Set
    End Property


    Private _RingCircuit As Boolean
    Public Property RingCircuit() As Boolean
        Get
            Return _RingCircuit
        End Get
        Set(ByVal value As Boolean)
            SetXElementValue(_Xelement, NameOf(RingCircuit), _RingCircuit, value, True)
        End Set
    End Property

    Private _EN60204Device As Boolean
    Public Property EN60204Device() As Boolean
        Get
            Return _EN60204Device
        End Get
        Set(ByVal value As Boolean)
            SetXElementValue(_Xelement, NameOf(EN60204Device), _EN60204Device, value, True)
        End Set
    End Property

    ''' <summary>
    ''' True only for a premises that is not Nothing and whose type is dwelling house, hotel or
    ''' multiple domestic; Nothing gives False.
    ''' </summary>
    Public Shared Function IsASNZSResidential(premises As PremisesSettings) As Boolean
        Return premises IsNot Nothing AndAlso (premises.PremisesType = PremisesSettings.EnumPremisesType.DwellingHouse OrElse premises.PremisesType = PremisesSettings.EnumPremisesType.Hotels OrElse premises.PremisesType = PremisesSettings.EnumPremisesType.MultipleDomestic)
    End Function

    ''' <summary>
    ''' Example: under AS/NZS 3000 a dwelling house gets Double.MaxValue, so no rating exceeds it,
    ''' while commercial premises in Australia get 32; outside AS/NZS the limit is always 32.
    ''' </summary>
    Public Shared Function RCD30mARatingLimit(premises As PremisesSettings) As Double
        If GlobalData.IsASNZS3000 AndAlso (IsASNZSResidential(premises) OrElse GlobalData.ASNZSNewZealand) Then Return Double.MaxValue
        Return 32
    End Function

    ''' <summary>
    ''' The clause text depends only on the New Zealand flag; IsASNZS3000 is not checked here.
    ''' </summary>
    Public Shared Function ASNZSRCDClause() As String
        If Not GlobalData.ASNZSNewZealand Then Return "AS/NZS 3000 Clause 2.6.3.2"
        Return "AS/NZS 3000 Clause 2.6.3.3 (New Zealand)"
    End Function

    ''' <summary>
    ''' Default parameterised property where the first matching rule wins, in this order: NEC,
    ''' AS/NZS New Zealand, other AS/NZS, 18th edition lighting, then the RequiresRCD property. It
    ''' is typed Object, but every branch returns a Boolean.
    ''' </summary>
    Default Public ReadOnly Property RequiresRCD_Global(premises As PremisesSettings, parent As db, Optional circuitRating As Double = 0.0) As Object
        Get
            If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC_USA Then Return False
            If GlobalData.IsASNZS3000 AndAlso GlobalData.ASNZSNewZealand Then
                If IsASNZSResidential(premises) Then
                    Return DiversityCategory = EnumDiversityCategories.Lighting OrElse RequiresRCD
                End If
                ' Non-residential New Zealand premises read the raw field, skipping the
                ' socket-outlet and cooking-with-socket rule that RequiresRCD applies.
                Return _RequiresRCD
            End If

            If GlobalData.IsASNZS3000 Then
                If IsASNZSResidential(premises) Then
                    Return True
                ElseIf circuitRating > 32 Then
                    Return False
                Else
                    Return DiversityCategory = EnumDiversityCategories.Lighting OrElse RequiresRCD
                End If
            End If

            If GlobalData.IsAny18thEdition AndAlso DiversityCategory = EnumDiversityCategories.Lighting Then
                ' parent is dereferenced only on this path, for lighting under the 18th edition;
                ' every other path works with any parent value.
                If parent.StreetLight Then
                    If parent.StreetLigtingCircuitType = Element.EnumStreetLigtingCircuitType.NonHighWayPublicAccesible Then
                        Return True
                    Else
                        Return False
                    End If
                ElseIf premises IsNot Nothing AndAlso premises.PremisesType = PremisesSettings.EnumPremisesType.DwellingHouse Then
                    Return True
                End If
            End If

            Return RequiresRCD
        End Get
    End Property

    Private _RequiresRCD As Boolean
    Public Property RequiresRCD() As Boolean
        Get
            ' Socket outlets and cooking appliances with socket always report True outside NEC,
            ' whatever was stored.
            If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC_USA Then Return False
            If Me.DiversityCategory = EnumDiversityCategories.SocketOutlets OrElse Me.DiversityCategory = EnumDiversityCategories.CookingApplianceWithSocket Then Return True
            Return _RequiresRCD
        End Get
        Set(ByVal value As Boolean)
            SetXElementValue(_Xelement, NameOf(RequiresRCD), _RequiresRCD, value, True)
        End Set
    End Property

    Private _RequiresRCD30mA As Boolean
    ''' <summary>
    ''' Same precedence as RequiresRCD_Global, but the street-lighting type is passed in directly
    ''' instead of read from a parent, and the fallback RequiresRCD30mA is already False when no RCD
    ''' is required.
    ''' </summary>
    Public ReadOnly Property RequiresRCD30mA_Global(premises As PremisesSettings, publicLights As Element.EnumStreetLigtingCircuitType) As Boolean
        Get
            If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC_USA Then Return False
            If GlobalData.IsASNZS3000 AndAlso GlobalData.ASNZSNewZealand Then
                If IsASNZSResidential(premises) AndAlso (DiversityCategory = EnumDiversityCategories.Lighting OrElse Me.DiversityCategory = EnumDiversityCategories.SocketOutlets OrElse Me.DiversityCategory = EnumDiversityCategories.CookingApplianceWithSocket) Then Return True
                Return Me.RequiresRCD30mA
            End If

            If GlobalData.IsASNZS3000 Then
                ' Unlike the New Zealand branch, lighting, sockets and cooking with socket return
                ' True here even in non-residential premises.
                If IsASNZSResidential(premises) OrElse DiversityCategory = EnumDiversityCategories.Lighting OrElse Me.DiversityCategory = EnumDiversityCategories.SocketOutlets OrElse Me.DiversityCategory = EnumDiversityCategories.CookingApplianceWithSocket Then Return True
                Return Me.RequiresRCD30mA
            End If

            If GlobalData.IsAny18thEdition AndAlso DiversityCategory = EnumDiversityCategories.Lighting Then
                If premises IsNot Nothing AndAlso premises.PremisesType = PremisesSettings.EnumPremisesType.DwellingHouse Then Return True
                If publicLights = Element.EnumStreetLigtingCircuitType.NonHighWayPublicAccesible Then Return True
            End If

            Return Me.RequiresRCD30mA
        End Get
    End Property

    Public Property RequiresRCD30mA() As Boolean
        Get
            ' The 30 mA and DC flags only apply together with an RCD: when RequiresRCD is False,
            ' both read False even though their stored values are kept.
            If Not RequiresRCD Then Return False
            Return _RequiresRCD30mA
        End Get
        Set(ByVal value As Boolean)
            SetXElementValue(_Xelement, NameOf(RequiresRCD30mA), _RequiresRCD30mA, value, True)
        End Set
    End Property

    Private _RequiresRCDForDC As Boolean
    Public Property RequiresRCDForDC() As Boolean
        Get
            If Not RequiresRCD Then Return False
            Return _RequiresRCDForDC
        End Get
        Set(ByVal value As Boolean)
            SetXElementValue(_Xelement, NameOf(RequiresRCDForDC), _RequiresRCDForDC, value, True)
        End Set
    End Property


    Private _ElectroMechanicalEquipment As Boolean
    Public Property ElectroMechanicalEquipment() As Boolean
        Get
            Return _ElectroMechanicalEquipment
        End Get
        Set(ByVal value As Boolean)
            SetXElementValue(_Xelement, NameOf(ElectroMechanicalEquipment), _ElectroMechanicalEquipment, value, True)
        End Set
    End Property

    Private _CustomDiversity As Boolean
    Public Property CustomDiversity() As Boolean
        Get
            Return _CustomDiversity
        End Get
        Set(ByVal value As Boolean)
            SetXElementValue(_Xelement, NameOf(CustomDiversity), _CustomDiversity, value, True)
        End Set
    End Property

    ''' <summary>
    ''' The constructor sets all three diversity factors to 1.
    ''' </summary>
    Private _Diversity1 As Double
    Public Property Diversity1() As Double
        Get
            Return _Diversity1
        End Get
        Set(ByVal value As Double)
            SetXElementValue(_Xelement, NameOf(Diversity1), _Diversity1, value, True)
        End Set
    End Property

    Private _Diversity2 As Double
    Public Property Diversity2() As Double
        Get
            Return _Diversity2
        End Get
        Set(ByVal value As Double)
            SetXElementValue(_Xelement, NameOf(Diversity2), _Diversity2, value, True)
        End Set
    End Property

    Private _Diversity3 As Double
    Public Property Diversity3() As Double
        Get
            Return _Diversity3
        End Get
        Set(ByVal value As Double)
            SetXElementValue(_Xelement, NameOf(Diversity3), _Diversity3, value, True)
        End Set
    End Property

    ''' <summary>
    ''' Maps a category to a fixed integer code. Some pairs share a code: both cooking categories
    ''' give 4, and floor warming and storage heaters give 10. RenewableSource, None and later
    ''' members, and the -1 reported for PFC, spare and PV types, all give -1.
    ''' </summary>
    Public Function ASNZSLoadKindFromCategory() As Integer

        Select Case DiversityCategory
            Case EnumDiversityCategories.Lighting
                Return 0
            Case EnumDiversityCategories.HeatingAndPower
                Return 6
            Case EnumDiversityCategories.CookingApplianceWithSocket, EnumDiversityCategories.CookingAppliance
                Return 4
            Case EnumDiversityCategories.Motors
                Return 15
            Case EnumDiversityCategories.LiftMotors
                Return 14
            Case EnumDiversityCategories.WaterHeatersInstantaneous
                Return 8
            Case EnumDiversityCategories.WaterHeatersThermostaticallyControlled
                Return 9
            Case EnumDiversityCategories.FloorWarmingInstallations, EnumDiversityCategories.StorageSpaceHeaters
                Return 10
            Case EnumDiversityCategories.SocketOutlets
                Return 2
            Case EnumDiversityCategories.EVPoint
                Return 13
            Case EnumDiversityCategories.OtherFinalCircuits
                Return 21
            Case Else
                Return -1
        End Select

    End Function

#End Region

    Private _Voltage As Double
    Public Property Voltage() As Double
        Get
            Return _Voltage
        End Get
        Set(ByVal value As Double)
            SetXElementValue(_Xelement, NameOf(Voltage), _Voltage, value, True)
        End Set
    End Property
    Public ReadOnly Property SymbolName() As String
        Get
            ' Unlike DefaultSymbolName, PV panels are not special-cased here; they go to
            ' DefaultSymbols with their ID and Phase.
            If IsPFC Then
                Return "PFC"
            ElseIf IsSpare Then
                Return "VDDIM_DEFAULT"
            Else
                Return DefaultSymbols.GetDefaultFinalCircuitSymbolName(Me.ID, Me.Phase)
            End If
        End Get
    End Property

    Private _DefaultSymbolName As String
    Public Property DefaultSymbolName() As String
        Get
            If IsPFC Then
                Return "PFC"
            ElseIf IsPVPanel Then
                Return "General"
            ElseIf IsSpare Then
                Return "VDDIM_DEFAULT"
            ElseIf _DefaultSymbolName Is Nothing OrElse _DefaultSymbolName = "" Then
                If Me.DiversityCategory = EnumDiversityCategories.Lighting Then
                    Return "Lamp"
                ElseIf Me.DiversityCategory = EnumDiversityCategories.SocketOutlets Then
                    If Me.RingCircuit Then
                        Return "Socket Outlet Ring"
                    Else
                        Return "Socket Outlet"
                    End If
                ElseIf Me.DiversityCategory = EnumDiversityCategories.CookingAppliance OrElse
                    Me.DiversityCategory = EnumDiversityCategories.CookingApplianceWithSocket Then
                    Return "Cooker"
                ElseIf Me.DiversityCategory = EnumDiversityCategories.Motors OrElse
                    Me.DiversityCategory = EnumDiversityCategories.LiftMotors Then
                    Return "Motor"
                ElseIf Me.DiversityCategory = EnumDiversityCategories.EVPoint Then
                    Return "EV Charging"
                Else
                    Return "General"
                End If
            Else
                Return _DefaultSymbolName
            End If
        End Get
        Set(ByVal value As String)
            ' Without an element, as after the parameterless constructor, the value is stored
            ' directly instead of going through SetXElementValue.
            If _Xelement Is Nothing Then
                _DefaultSymbolName = value
                Return
            End If
            SetXElementValue(_Xelement, NameOf(DefaultSymbolName), _DefaultSymbolName, value, True)
        End Set
    End Property


    Public ReadOnly Property IsMotor() As Boolean
        Get
            ' Or evaluates both sides, which is harmless here since both are plain property reads.
            If Me.DiversityCategory = EnumDiversityCategories.Motors Or
                Me.DiversityCategory = EnumDiversityCategories.LiftMotors Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Public ReadOnly Property IsWeldingMachine() As Boolean
        Get
            ' Matched by the fixed ID "15" together with Phase 1; the same ID with any other phase
            ' is not a welding machine.
            If Me.Phase = 1 AndAlso Me.ID = "15" Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Public ReadOnly Property IsFireAlarm() As Boolean
        Get
            ' Matched by a fixed ID, and only when Phase is 1.
            If Me.Phase = 1 AndAlso Me.ID = "45918B6EF127D6E6E5474044" Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Public ReadOnly Property HasStartingCurrent() As Boolean
        Get
            Return Not IsSpare AndAlso
                Not IsPVPanel AndAlso
                Not IsPFC
        End Get
    End Property

    Public ReadOnly Property IsPVPanel() As Boolean
        Get
            ' PV panel, PFC and spare types are recognised only by the fixed IDs "888", "999" and
            ' "1000"; these checks compare _ID as a string, so a Nothing ID gives False.
            If Me._ID = "888" Then Return True

            Return False
        End Get
    End Property

    ''' <summary>
    ''' Fixed IDs that mark BESS types; BESS checks membership with Array.IndexOf, after a guard
    ''' against a Nothing ID.
    ''' </summary>
    Private Shared ReadOnly _BESSIDs() As String = {"2F10E9758D5DCF174C62A9CE", "454AE17390272A7408B8CA2F", "FE1DBA5B7FAE1B2366AD7454"}
    Public ReadOnly Property BESS() As Boolean
        Get
            Return _ID IsNot Nothing AndAlso Array.IndexOf(_BESSIDs, _ID) >= 0
        End Get
    End Property

    Public ReadOnly Property IsPFC() As Boolean
        Get
            If Me._ID = "999" Then Return True

            Return False
        End Get
    End Property

    Public ReadOnly Property IsSpare() As Boolean
        Get
            If Me._ID = "1000" Then Return True

            Return False
        End Get
    End Property

    ''' <summary>
    ''' Public and not serialized; nothing in this class sets it, and IsOther only reports it.
    ''' </summary>
    <NonSerialized>
    Public _isOther As Boolean
    Public ReadOnly Property IsOther As Boolean
        Get
            Return _isOther
        End Get
    End Property

    Public Sub New(ByVal phase As Integer)
        ' The element is created first so that every setter below has an element to write into.
        _Xelement = New XElement("FinalCircuitType")
        Me.Phase = phase
        Me.System = False
        Me.Visible = True
        ' ID is set before DiversityCategory so the special-type checks in that setter see the
        ' final ID.
        Me.ID = getGUID(False)
        Me.DescriptionEn = "Description"
        Me.DescriptionGreek = "Περιγραφή"
        Me.Watt = 1000
        Me.PF = 1
        Me.HarmonicPercentage = 0
        Me.RingCircuit = False
        Me.RequiresRCD = False
        Me.LightingWithGearLosses = False
        ' An empty name makes DefaultSymbolName fall back to the symbol chosen by category.
        Me.DefaultSymbolName = ""
        Me.MotorType = EnumMotorTypes.DirectOnLine
        ' Default motor starting data: 5 for the duration and 6.5 times for the starting current.
        Me.MotorStartingDuration = 5
        Me.MotorStartingCurrentMultiplier = 6.5
        Me.MotorEfficiency = 1
        Me.ThreePhaseSetting = EnumThreePhaseSettings.TPN
        Me.CustomDiversity = False
        Me.Diversity1 = 1
        Me.Diversity2 = 1
        Me.Diversity3 = 1
        ' OtherFinalCircuits triggers none of the forced-RCD rules, so RequiresRCD reads the False
        ' stored above.
        Me.DiversityCategory = EnumDiversityCategories.OtherFinalCircuits
        Me.Voltage = 230
        ' Repeats the earlier assignment; with Phase 1 the getter still reports -1.
        Me.ThreePhaseSetting = EnumThreePhaseSettings.TPN
    End Sub

    Public Overrides Function ToString() As String

        ' Always English, whatever lang is.
        Return Me.DescriptionEn

    End Function

    Public Sub New(ByVal xe As XElement)

        ' The given element is used as is, not copied, so later setters also change the caller's
        ' element.
        _Xelement = xe
        _XelementString = xe.ToString

        ' Only attributes present on the element are applied; fields without one keep their type
        ' defaults of Nothing, 0 or False.
        For Each attr In xe.Attributes
            Functions.SetPropertyValueFromXAttribute(Me, attr)
        Next

    End Sub

    ''' <summary>
    ''' Leaves both the element and the string empty, so XElement returns Nothing and setters other
    ''' than DefaultSymbolName receive a null element.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Needs a non-null XElement, because the XElement copy constructor rejects Nothing.
    ''' </summary>
    Public Function Clone() As FinalCircuitType

        ' A deep copy, so edits to the clone never reach this instance's element.
        Dim _xel As New XElement(Me.XElement)
        ' The With block runs after the constructor has applied the copied attributes, so the
        ' fresh GUID replaces the copied ID; the next line writes it into the element, and First
        ' throws if the element has no ID attribute.
        Dim ntype As New FinalCircuitType(_xel) With {._ID = getGUID(False)}
        ntype.XElement.Attributes("ID").First.Value = ntype._ID

        ' A clone is never a system type; the Boolean is written into the attribute as its string
        ' form.
        ntype._System = False
        ntype.XElement.Attributes("System").First.Value = ntype._System
        ' Refreshes the snapshot so that a serialized clone re-parses with its new ID and System
        ' values.
        ntype._XelementString = ntype.XElement.ToString

        Return ntype

    End Function

End Class
End Namespace
