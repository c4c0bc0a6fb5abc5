' Models an electrical supply as a serializable tree node that holds its source, transformer,
' current transformer, medium-voltage cable, protection, earthing and meter-tail settings, along
' with calculation results and warning collections. Most settings are public fields with defaults.
' A few are wrapped in properties that push an undo entry holding the old value before they assign
' the new one. The special-device setters also call back into Tag.Source once the new value is
' stored, unless events are suppressed. InrushCurrentAt turns the transformer rating and a
' multiplier into an inrush current. LabelHeight reads and writes the height of a schematic label
' and wraps the change in a begin/end undo bracket.
Imports ElectricalOMCommon.Tree
Imports System.ComponentModel
Imports System.Runtime.Serialization
Imports ElectricalOMCommon.db
Imports ElectricalOMCommon.db.EnumInrushKinds
Imports ElectricalOMCommon.element

<Serializable()>
Partial Public Class supply
    Inherits TreeNode
    Implements ISerializable

    ''' <summary>
    ''' Backing field for BateryIscProperty. That setter records an undo entry on every assignment,
    ''' even when the new value equals the current one.
    ''' </summary>
    Public _BateryIsc As BateryIsc

    Public TNCStype As EnumTNCSType = EnumTNCSType.PME

    Public _EqTag As String
    Public _EqTagColor As Integer

    ''' <summary>
    ''' Backing fields for the UsingSpecialDevice properties. Changing them through those properties
    ''' also records undo and notifies Tag.Source. Writing the fields directly does neither.
    ''' </summary>
    Protected _using_special_device_one As Boolean
    Protected _using_special_device_two As Boolean
    Protected _using_special_device_three As Boolean
    Protected _using_special_device_four As Boolean

    ''' <summary>
    ''' Raw value behind InrushMultProp. Code that assigns the field directly bypasses the undo
    ''' entry that the property records.
    ''' </summary>
    Public InrushMult As Double

    ''' <summary>
    ''' Raw value behind InrushDurationProp. The same bypass applies when it is assigned directly.
    ''' </summary>
    Public InrushDuration As Double
    Public SortIndex As Integer = -1
    Public SimplifiedFaults As Boolean
    Public Ztol As Double
    Public Prosumer As Boolean

    Private _GMP As CurvePoint

    Public Key As String

    Public PremisesSettings As New PremisesSettings

    Public VoltageRegulationSetting As EnumVoltageRegulationSetting

    Public MobileInspectionItems As Generic.Dictionary(Of String, Generic.List(Of InspectedItem))

    Public MobileObservations As Generic.List(Of DBObservation)

    Public MobileLimitations As Generic.List(Of Limitation)

    Public NotesForEarthing As String

    Public UseTableForEarthCheck As Boolean

    ''' <summary>
    ''' Evaluated when each instance is constructed, so every new supply starts with the default
    ''' symbol name for the simple supply symbol type.
    ''' </summary>
    Public _SupplySymbolName As String = DefaultSymbols.GetDefaultSymbolName(EnumSymbolType.simple_supply)


    Public _ParallelProtection As Integer = 1

    Public _ParallelProtectionDerating As Double = 1

    Public _HVParallelProtection As Integer = 1

    Public _HVParallelProtectionDerating As Double = 1

    Public _ITSystem As Boolean

    Public _TransformerDC As Boolean

    ''' <summary>
    ''' Passed as the primary voltage to PrimaryAmps when InrushCurrentAt is called with HV set to
    ''' True.
    ''' </summary>
    Public PrimaryVoltage As Double = 11

    Public PrimaryMVA As Double = 250


    Public TN_Type As Integer

    Public SinglePhaseType As Integer = 1 'single phase: 1: RS, 2: ST, 3: TR

    Public _SplitPhase As Boolean


    Public UseCT As Boolean = False

    Public CTR_Primary As Integer = 100

    Public CTR_Secondary As Integer = 5

    Public CT_Check As Boolean = False

    Public CT_Class As Integer = 0

    Public CT_ALF As Integer = 20

    Public CT_VA As Double = 0

    Public CT_Rct As Double = 0

    Public CT_Rb As Double = 0

    Public CT_Ek As Double = 0

    Public UseMVCable As Boolean = False

    Public MVCableID As String = "XLPE-MV/S/Cu"

    Public MVCableInstallationMethod As Integer

    Public MVCableSize As Double = 16

    Public MVCableLength As Double = 15

    Public MVCableParallel As Integer = 1

    Public MVUseArcFlash As Boolean = False

    Public EACProtectionDevicePoles As Integer = 1

    Public EACdeviceSettings As New List(Of DeviceIn.DeviceSettingContainer)
    Public UseEACProtection As Boolean = False


    Public UseCurrentLimitngEACProtection As Boolean = False
    Public UseCurrentLimitingHVProtection As Boolean = False
    Public _EACProtectionID As String = "1064A95020BEB1DF6B2928EE"
    Public HVRatingPercent As Double = 100
    Public HVProtectionDevicePoles As Integer = 1
    Public HVdeviceSettings As New List(Of DeviceIn.DeviceSettingContainer)

    Public _UseHVProtection As Boolean = False
    Public _HVProtectionID As String = "A2378589A4349686A2726ADF"

    Public Cmax As Double = 1
    Public Cmin As Double = 1

    Public _ief_for_property As String
    Public _ze_for_property As String

    Public _HideSupplyDetails As Boolean
    Public _HideSupplyPhaseFault As Boolean
    Public _HideSupplyEarthingSystem As Boolean
    Public _HideSupplyVoltage As Boolean
    Public _HideSupplyRating As Boolean
    Public _HideSupplyEarthFault As Boolean
    Public _HideSupplyZe As Boolean

    Public CableSelectionEartingConductor As New CableSelection
    Public CableSelectionMeterTail As New CableSelection

    Public _type As Integer = 1

    Public pf1 As Double = 0.3

    Public pf1n As Double = 0.3

    Public pf2 As Double = 0.5

    Public supply_count As Integer = 0

    Public velrotec_index As Integer = 0

    Public _description As String = "User defined source"

    Public systima_paroxis_index As Integer = 0

    Public _imax1 As Double = 12.027911

    Public _imax1n As Double

    Public _imax2 As Double = 6.916089

    Public _max_valtage_drop As Double = 4

    Public _max_valtage_drop_lights As Double

    Public VRiseLimit As Double = 2

    Public BESSSupportsPeak As Boolean

    Public kind As UInteger = 0

    Public BondingConductor_CSA As Double = 10

    Public BondingEl As Integer = 0

    ''' <summary>
    ''' The rating fed to both SecondaryAmps and PrimaryAmps in InrushCurrentAt, so changing it
    ''' scales inrush results in both branches.
    ''' </summary>
    Public TransformerKVA As Double = 500

    Private _LoadKVA As Double


    ''' <summary>
    ''' Hidden from the property grid. The setter ignores an unchanged value, so re-assigning the
    ''' same number adds no undo entry. Otherwise it stores the old value under the property name
    ''' before overwriting it, so undo can restore it.
    ''' </summary>
    <Browsable(False)>
    Public Property InrushMultProp As Double
        Get
            Return InrushMult
        End Get
        Set(ByVal value As Double)
            If value <> InrushMult Then
                Me._add_property_undo_action("InrushMultProp", InrushMult)
                InrushMult = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same compare, record, then assign pattern as InrushMultProp, applied to InrushDuration.
    ''' </summary>
    <Browsable(False)>
    Public Property InrushDurationProp As Double
        Get
            Return InrushDuration
        End Get
        Set(ByVal value As Double)
            If value <> InrushDuration Then
                Me._add_property_undo_action("InrushDurationProp", InrushDuration)
                InrushDuration = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Shared, so one value is seen by all supply instances. It starts at -1 until something
    ''' assigns it.
    ''' </summary>
    Public Shared SplitPhaseImageIndex As Integer = -1

    Public TxClass As String = ""

    Public SystemDetail As Integer = 0

    Public SystemDetailTTelectrode As Integer = 1

    Public SystemDetailTTelectrodeDescription As String = "Ράβδος / Σωλήνα"

    Public SystemDetailTTground As Integer = 1

    Public SystemDetailTTgroundDescription As String = "Αργιλώδες / Πηλώδες / Αγρού"

    Public SystemetailTTLength As Double = 1

    Public SystemDetailTTDiameter As Double = 0.025

    Public SystemDetailTTDepth As Double = 0.5

    Public Re_circuit As Double = 0.00576

    Public Xe_circuit As Double = 0.01832

    Public Rpn_circuit As Double = 0.00576

    Public Xpn_circuit As Double = 0.01832

    Public Re_earth As Double = 0.01662

    Public Xe_earth As Double = 0.02879

    Public Ra As Double = 0

    Public Xa As Double = 0

    Public earthingConductorR As Double = 0

    Public earthingConductorX As Double = 0

    Public Rvt_FI_Id As String

    Public cable_length As Integer = 0

    Public cable_description As String = "35mm² Al"

    Public _VELROTEC_supply_method_index As Integer = 3

    Public VELROTEC_supply_method_description As String = "User defined source"

    Public _BackUpTimeAmperesCurve As TimeAmparesCurve


    Public _HVTimeAmperesCurve As TimeAmparesCurve

    Public _DC_Ikm As Double = 1

    Public OverloadByMainIncomer As Boolean = False

    Public _VoltageStep As Double = 1

    Public _BackUpTimeAmperesCurveEarth As TimeAmparesCurve

    Public _HVTimeAmperesCurveEarth As TimeAmparesCurve

    Public BackUpKA As Double = 80

    Public useInDescriminationCheck As Boolean = True

    Public GeneratorImpedance As Double = 10

    Public GeneratorImpedanceZeroSequence As Double = 6

    Public GeneratorImpedanceSubTr As Double = 0

    Public TxZeroSeq As Double = 6

    Public useMeterTails As Boolean = False

    Public meterTailsCable1Code As String = "XLPE90/M/Al"

    Public meterTailsCable2Code As String = "XLPE90/M/Al"

    Public meterTailsLength1 As Double = 20

    Public meterTailsLength2 As Double = 10

    Public meterTailsMethod1 As String = "Στο έδαφος"

    Public meterTailsMethod2 As String = "Επιφανιακά"

    Public meterTailsS1 As Double = 16

    Public meterTailsS2 As Double = 16

    ''' <summary>
    ''' In the defaults, each second resistance is half of the first: 0.01875 is half of 0.0375, and
    ''' 0.03281250 is half of 0.0656250. Each single-phase resistance is 1.75 times its three-phase
    ''' counterpart, for example 0.0375 × 1.75 = 0.065625. All reactances start at zero.
    ''' </summary>
    Public meterTailsR1 As Double = 0.0375
    Public meterTailsX1 As Double = 0
    Public meterTailsR2 As Double = 0.01875
    Public meterTailsX2 As Double = 0
    Public meterTailsR1_1Ph As Double = 0.0656250
    Public meterTailsX1_1Ph As Double = 0
    Public meterTailsR2_1Ph As Double = 0.03281250
    Public meterTailsX2_1Ph As Double = 0

    Public usemeterTails2 As Boolean = False

    Public AirGround As Integer = 0

    Public VoltsPhase As Double = 230

    Public useBondingConductor As Boolean = True

    ''' <summary>
    ''' Unlike every other field in the class, this one carries the NonSerialized attribute.
    ''' </summary>
    <NonSerialized()>
    Public FaultContributionAtOrigin As Double

    Public IpLimited As Double

    Public IpnLimited As Double

    Public IpLimitedCalced As Double

    Public IpnLimitedCalced As Double

    Public IpNonLimited As Double

    Public IpnNonLimited As Double

    Public isFaultLimited As Boolean = False

    Public useEarthingConductor As Boolean = False


    Public VoltDropSetting As Integer = 0

    Public Frequency As Integer = 50

    ''' <summary>
    ''' Hidden wrapper over TxDamageStd that records the old value for undo only when the value
    ''' actually changes.
    ''' </summary>
    <Browsable(False)>
    Public Property TxDamageStdProp As Integer
        Get
            Return TxDamageStd
        End Get
        Set(ByVal value As Integer)
            If value <> TxDamageStd Then
                Me._add_property_undo_action("TxDamageStdProp", TxDamageStd)
                TxDamageStd = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same undo-on-change wrapper, over TxDamageDry.
    ''' </summary>
    <Browsable(False)>
    Public Property TxDamageDryProp As Integer
        Get
            Return TxDamageDry
        End Get
        Set(ByVal value As Integer)
            If value <> TxDamageDry Then
                Me._add_property_undo_action("TxDamageDryProp", TxDamageDry)
                TxDamageDry = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same undo-on-change wrapper, for the Boolean TxDamagePrimStar.
    ''' </summary>
    <Browsable(False)>
    Public Property TxDamagePrimStarProp As Boolean
        Get
            Return TxDamagePrimStar
        End Get
        Set(ByVal value As Boolean)
            If value <> TxDamagePrimStar Then
                Me._add_property_undo_action("TxDamagePrimStarProp", TxDamagePrimStar)
                TxDamagePrimStar = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same undo-on-change wrapper, over TxDamageFreq.
    ''' </summary>
    <Browsable(False)>
    Public Property TxDamageFreqProp As Integer
        Get
            Return TxDamageFreq
        End Get
        Set(ByVal value As Integer)
            If value <> TxDamageFreq Then
                Me._add_property_undo_action("TxDamageFreqProp", TxDamageFreq)
                TxDamageFreq = value
            End If
        End Set
    End Property

    Public CumulativeInrush As Boolean

    Public CumulativeInrushKinds As db.EnumInrushKinds = db.EnumInrushKinds.All

    Public CumulativeInrushDecay As Boolean = True

    Public TxDamage As Boolean

    ''' <summary>
    ''' Backing fields for the four TxDamage wrapper properties above. Direct writes skip undo.
    ''' </summary>
    Public TxDamageStd As Integer

    Public TxDamageDry As Integer

    Public TxDamagePrimStar As Boolean

    Public TxDamageFreq As Integer

    Public EartinhConductorAdiabatic As Double

    Public EartinhConductortotalS As Double

    Public _SplitLoadForParallelSources As Boolean

    ''' <summary>
    ''' The parallel-source lists declared with New start empty for every instance.
    ''' </summary>
    Public _ParallelSources As New List(Of supply)

    Public _ParallelSourcesSave As New List(Of supply)

    Public _ParallelNonIndenticalSourcesSave As New List(Of supply)

    Public _ParallelNonIndenticalSources As New List(Of supply)

    ''' <summary>
    ''' These two lists are not created here, so they stay Nothing until assigned. Callers must
    ''' check before enumerating them.
    ''' </summary>
    Public _RunningParallelSources As List(Of supply)

    Public _RunningParallelSourcesNonIdentical As List(Of supply)

    Public FreqXMultiplier As Double = 1

    Public DiscriminationHVIsOk As Boolean

    Public DiscriminationHVMessage As String

    Public _ArcCalcMV As ArcCalc

    Public MVIsc As Double

    Public _PartNo As String

    Public _BoqDesc As String

    Public SupplyConnection As EnumSupplyConnection

    Private _EASetup As EarthResistanceSetup
    ''' <summary>
    ''' Returns 0 for a zero or negative multiplier. Otherwise it computes the rated current and
    ''' multiplies it. With HV False it uses SecondaryAmps with TransformerKVA, the three-phase
    ''' voltage from get3phVFrom1phV and type. With HV True it uses PrimaryAmps, which also takes
    ''' PrimaryVoltage. Example: if SecondaryAmps gave 721.7 and the multiplier were 12, the result
    ''' would be 8660.4.
    ''' </summary>
    Public Function InrushCurrentAt(HV As Boolean, multiplier As Double) As Double

        ' Guard placed before any helper is called, so non-positive multipliers never reach
        ' SecondaryAmps or PrimaryAmps.
        If multiplier <= 0 Then Return 0.0

        If Not HV Then

            ' Math.Round with two digits uses the default to-even rule at midpoints, so a raw
            ' 10.125 becomes 10.12.
            Return Math.Round(SecondaryAmps(Me.TransformerKVA, Me.get3phVFrom1phV(), Me.type) * multiplier, 2)

        Else

            Return Math.Round(PrimaryAmps(Me.TransformerKVA, PrimaryVoltage, Me.get3phVFrom1phV(), Me.type) * multiplier, 2)
        End If


    End Function

    ''' <summary>
    ''' Unlike the Prop wrappers, there is no equality check. Each set adds an undo item built with
    ''' NameOf, so a rename of the property keeps the recorded name in step.
    ''' </summary>
    Public Property BateryIscProperty As BateryIsc
        Get
            Return _BateryIsc
        End Get
        Set(ByVal value As BateryIsc)
            _add_undo_item(New ProperyUndoAction(Me, NameOf(BateryIscProperty), _BateryIsc))
            _BateryIsc = value

        End Set
    End Property


    ''' <summary>
    ''' Warning tables are created empty per instance. AllWarnings maps a tree node to a Hashtable,
    ''' and warning_elements and Warning_commendation are kept as parallel plain lists.
    ''' </summary>
    Public DiscriminationWarnings As Hashtable = New Hashtable

    Public CalculationWarnings As Hashtable = New Hashtable

    Public VoltageDropWarnings As Hashtable = New Hashtable

    Public LoadWarnings As Hashtable = New Hashtable

    Public InActiveWarnings As Hashtable = New Hashtable

    Public TestResultsWarnings As Hashtable = New Hashtable

    Public CriticalWarnings As Hashtable = New Hashtable

    Public count_warnings_critical As Integer

    Public count_total_warnings As Integer

    Public warnings_count As Integer

    Public warning_elements As List(Of TreeNode) = New List(Of TreeNode)

    Public Warning_commendation As List(Of String) = New List(Of String)

    Public AllWarnings As Generic.Dictionary(Of TreeNode, Hashtable) = New Generic.Dictionary(Of TreeNode, Hashtable)

    Public MultiThreadDbs As List(Of db) = New List(Of db)

    Public MultiThreadSWBs As List(Of db) = New List(Of db)

    Public TotalDbs As Integer = 0

    Public TotalFCs As Integer = 0

    Public TotalDbsNoCable As Integer = 0

    ''' <summary>
    ''' Lookup dictionaries from string keys to tree nodes, created empty for each supply.
    ''' </summary>
    Public NodeKeys As Generic.Dictionary(Of String, TreeNode) = New Generic.Dictionary(Of String, TreeNode)

    Public RVT_Keys As Generic.Dictionary(Of String, TreeNode) = New Generic.Dictionary(Of String, TreeNode)

    Public Rvt_FamelyInstIds As Generic.Dictionary(Of String, TreeNode) = New Generic.Dictionary(Of String, TreeNode)

    ''' <summary>
    ''' Holds one integer per db instance, keyed by the object itself.
    ''' </summary>
    Public DBFCLimits As Generic.Dictionary(Of db, Integer) = New Generic.Dictionary(Of db, Integer)

    Public PowerFactors As List(Of element) = New List(Of element)

    Public TxRequlationPerc As Double

    Public OpSeqFault As Double

    Public OpSeqFaultHV As Double

    Public SelMarks As SelectivityMarks

    Public UpstreamVoltageStepForSelectivity As Double = 1

    Public Reg411_3_1_2 As Boolean

    Public MotorsContributing As List(Of element) = New List(Of element)
    Public UPSs_Tx_Rect As List(Of db) = New List(Of db)


    ''' <summary>
    ''' Builds a new node whose state is copied by _mirror from the supplied instance.
    ''' </summary>
    Public Sub New(ByVal _cp As supply, ByVal e As Integer)
        Me._mirror(_cp)
    End Sub

    ''' <summary>
    ''' Setting the current value does nothing: the empty branch skips both undo and notification.
    ''' </summary>
    Public Property UsingSpecialDeviceOne As Boolean
        Get
            Return Me._using_special_device_one
        End Get
        Set(ByVal value As Boolean)
            If (value = Me._using_special_device_one) Then

            Else
                ' The old value is captured for undo before the field changes. The field is then
                ' updated before the handler runs, so HandleSpecialDeviceOne sees the new state.
                Me._add_undo_item(New ElectricalOMCommon.Tree.ProperyUndoAction(Me, "UsingSpecialDeviceOne", Me._using_special_device_one))
                Me._using_special_device_one = value
                ' The handler runs only when events are not suppressed and both Tag and Tag.Source
                ' exist. Otherwise only the field and undo change.
                If (Not Me._no_events()) AndAlso Not Me.Tag Is Nothing AndAlso Tag.Source IsNot Nothing Then

                    Tag.Source.HandleSpecialDeviceOne()
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as UsingSpecialDeviceOne, calling HandleSpecialDeviceTwo after the field is
    ''' stored.
    ''' </summary>
    Public Property UsingSpecialDeviceTwo As Boolean
        Get
            Return Me._using_special_device_two
        End Get
        Set(ByVal value As Boolean)
            If (value = Me._using_special_device_two) Then

            Else
                Me._add_undo_item(New ElectricalOMCommon.Tree.ProperyUndoAction(Me, "UsingSpecialDeviceTwo", Me._using_special_device_two))
                Me._using_special_device_two = value
                If (Not Me._no_events()) AndAlso Not Me.Tag Is Nothing AndAlso Tag.Source IsNot Nothing Then

                    Tag.Source.HandleSpecialDeviceTwo()
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern, calling HandleSpecialDeviceThree.
    ''' </summary>
    Public Property UsingSpecialDeviceThree As Boolean
        Get
            Return Me._using_special_device_three
        End Get
        Set(ByVal value As Boolean)
            If (value = Me._using_special_device_three) Then

            Else
                Me._add_undo_item(New ElectricalOMCommon.Tree.ProperyUndoAction(Me, "UsingSpecialDeviceThree", Me._using_special_device_three))
                Me._using_special_device_three = value
                If (Not Me._no_events()) AndAlso Not Me.Tag Is Nothing AndAlso Tag.Source IsNot Nothing Then

                    Tag.Source.HandleSpecialDeviceThree()
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern, calling HandleSpecialDeviceFour.
    ''' </summary>
    Public Property UsingSpecialDeviceFour As Boolean
        Get
            Return Me._using_special_device_four
        End Get
        Set(ByVal value As Boolean)
            If (value = Me._using_special_device_four) Then

            Else
                Me._add_undo_item(New ElectricalOMCommon.Tree.ProperyUndoAction(Me, "UsingSpecialDeviceFour", Me._using_special_device_four))
                Me._using_special_device_four = value
                If (Not Me._no_events()) AndAlso Not Me.Tag Is Nothing AndAlso Tag.Source IsNot Nothing Then

                    Tag.Source.HandleSpecialDeviceFour()
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike the hidden wrappers, this one is shown in the property grid under "Label options". It
    ''' has no backing field: the value lives on the label of
    ''' Tag.Internal.ActiveFigureForLabelHeight.
    ''' </summary>
    <CategoryAttribute("Label options"),
           DescriptionAttribute("Description label's size in schematic"),
           DefaultValueAttribute(""),
           BrowsableAttribute(True),
           DisplayNameAttribute("Label size")>
    Public Property LabelHeight As Double
        Get

            ' Returns 0 when Tag, Tag.Internal or the label is Nothing, so a node without a drawn
            ' figure reports a zero height.
            If Not Me.Tag Is Nothing AndAlso Me.Tag.Internal IsNot Nothing AndAlso Me.Tag.Internal.ActiveFigureForLabelHeight._label_one IsNot Nothing Then

                Return Me.Tag.Internal.ActiveFigureForLabelHeight._label_one.Height
            End If
            Return 0
        End Get
        Set(ByVal value As Double)

            ' The setter acts only when the same chain exists and the height differs, so assigning
            ' the current height opens no undo group.
            If Not Me.Tag Is Nothing AndAlso Me.Tag.Internal IsNot Nothing AndAlso Me.Tag.Internal.ActiveFigureForLabelHeight._label_one IsNot Nothing AndAlso (Me.Tag.Internal.ActiveFigureForLabelHeight._label_one.Height <> value) Then

                ' The main object is late-bound through Object. If it is Nothing, the height is
                ' left unchanged and no undo is recorded.
                Dim main As Object = Functions._ActiveMain()
                If (Not main Is Nothing) Then
                    Dim num As Integer = 0
                    ' The begin and end undo calls share num, pairing them so that the
                    ' ProperyUndoAction recorded between them belongs to one undo step.
                    CType(Me.TreeView, Tree.TreeView)._RaiseNeedsBeginUndo("LabelHeight", False, num)
                    ' The old height is read before assignment so that undo can put it back.
                    Me._add_undo_item(New ElectricalOMCommon.Tree.ProperyUndoAction(Me, "LabelHeight", Me.Tag.Internal.ActiveFigureForLabelHeight._label_one.Height))
                    Me.Tag.Internal.ActiveFigureForLabelHeight._label_one.Height = value
                    ' Update runs after the new height is set, then _apply_label_one re-applies
                    ' the current label text.
                    Me.Tag.Internal.ActiveFigureForLabelHeight._label_one.Update()
                    Me.Tag.Internal.ActiveFigureForLabelHeight._apply_label_one(Me.Tag.Internal.ActiveFigureForLabelHeight.label_text, False)
                    CType(Me.TreeView, Tree.TreeView)._RaiseNeedsEndUndo(num)
                    ' Runs after the undo group is closed: marks the document through is_save and
                    ' redraws the schematic so the new label size shows.
                    main.is_save()
                    main.RedrawSchematic()
                End If
            End If
        End Set
    End Property

End Class
