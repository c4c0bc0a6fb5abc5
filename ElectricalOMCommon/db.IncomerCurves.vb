' Holds the incomer, transformer and busbar-section members of the partial db class. Incomer
' members build time-current curves for the short-circuit device and for earth-fault protection,
' picking a curve source from the _useIncomerSC and _useIncomerEarth flags and the device family,
' and build text descriptions of the same devices. Transformer members derive effective phase
' voltage, winding resistance and reactance, and split-phase fault current from the stored
' _Transformer fields, with IsSplitPhase walking up the parent chain. Many setters follow one
' order: skip an unchanged value, push an undo action holding the old value, store it, then call
' Tag handlers only when the node is attached and _no_events() is false.
Imports ElectricalOMCommon.Electrical2OMeditionFunctions.LucyB
Imports DevExpress.Pdf.Native.BouncyCastle.Utilities.Encoders
Imports System.ComponentModel
Imports DevExpress.DataAccess.Sql.New
Imports DevExpress.Utils.Tooltip
Imports RibbonMultipleSelection

Partial Public Class db
    Inherits element

    ''' <summary>
    ''' The undo action captures the old value because the getter is read before the backing field
    ''' is overwritten; earth protection is then recomputed through Tag.Source.IncomerEarthHandler.
    ''' </summary>
    Public Property IncomerRCDAdjustableSec As Double
        Get
            Return _IncomerRCDAdjustableSec
        End Get
        Set(value As Double)
            If value = _IncomerRCDAdjustableSec Then Exit Property
            _add_property_undo_action("IncomerRCDAdjustableSec", IncomerRCDAdjustableSec)
            _IncomerRCDAdjustableSec = value
            If (Not Tag Is Nothing AndAlso Not TreeView Is Nothing) And Not _no_events() Then Tag.Source.IncomerEarthHandler()
        End Set
    End Property
    ''' <summary>
    ''' Supplies the third constructor argument of the incomer short-circuit and arc curves. When DC
    ''' is false the getter returns 1.0 whatever was stored, so a stored value only takes effect on
    ''' DC boards; the setter keeps no undo and raises no events.
    ''' </summary>
    Public Overridable Property DC_Ikm_Incomer As Double
        Get
            If DC Then Return _DC_Ikm_Incomer
            Return 1.0
        End Get
        Set(value As Double)
            _DC_Ikm_Incomer = value
        End Set
    End Property
    Sub ResetIncomersTimeAmperesCurve()
        ' The parallel count comes from getParallelProtectionWithDeratingIncomer, so a single
        ' device or a non-fuse passes 1 to the curve.
        IncomersTimeAmperesCurve = New TimeAmparesCurve(DeviceInIncomerSC, _DeviceSettingsIncomer, DC_Ikm_Incomer, getParallelProtectionWithDeratingIncomer(), False, 1, Me, False, False, False)
    End Sub
    ''' <summary>
    ''' Chooses the cached earth-fault curve source in priority order. An RCBO SC device comes
    ''' first, built with Nothing for settings, then an SC device whose IDn_RCD under the current
    ''' settings is positive, then a separate RCD device when _useIncomerEarth is set. When none
    ''' applies, the cache is set to Nothing, so no earlier earth curve survives a change of device.
    ''' </summary>
    Sub ResetIncomersTimeAmperesCurveEarth()
        If _useIncomerSC AndAlso DeviceInIncomerSC.DeviceFamelyType = DeviceType.EnumDeviceInType.RCBO Then
            IncomersTimeAmperesCurveEarth = New TimeAmparesCurve(DeviceInIncomerSC, Nothing, 1, 1, True, 1, Me, False, False, False)
        ElseIf _useIncomerSC AndAlso DeviceInIncomerSC.IDn_RCD(_DeviceSettingsIncomer) > 0.0 Then
            IncomersTimeAmperesCurveEarth = New TimeAmparesCurve(DeviceInIncomerSC, _DeviceSettingsIncomer, 1, 1, True, 1, Me, False, False, False)
        ElseIf _useIncomerSC AndAlso DeviceInIncomerSC.DeviceFamelyType = DeviceType.EnumDeviceInType.Relay AndAlso DeviceInIncomerSC.DeviceFamelyParent.DigitalRelay AndAlso DeviceInIncomerSC.IDn_RCD(_DeviceSettingsIncomer) > 0.0 Then
            IncomersTimeAmperesCurveEarth = New TimeAmparesCurve(DeviceInIncomerSC, _DeviceSettingsIncomer, 1, 1, True, 1, Me, False, False, False)
        ElseIf _useIncomerEarth Then
            ' Adjustable RCDs use the dedicated builder with step 1. Fixed RCDs are built from the
            ' RCD device with no settings.
            If DeviceInIncomerRCD.RCD_Adjustable Then
                IncomersTimeAmperesCurveEarth = TimeAmparesCurve.getRCDAjustable(Me, True, 1)
            Else
                IncomersTimeAmperesCurveEarth = New TimeAmparesCurve(DeviceInIncomerRCD, Nothing, 1, 1, True, 1, Me, False, False, False)
            End If
        Else
            IncomersTimeAmperesCurveEarth = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Follows ResetIncomersTimeAmperesCurveEarth branch for branch, but returns a fresh curve with
    ''' vstep as the sixth constructor argument instead of 1. It leaves the cached
    ''' IncomersTimeAmperesCurveEarth untouched and returns Nothing where the reset sub would clear
    ''' the cache.
    ''' </summary>
    Function getIncomersTimeAmperesCurveEarthWithVoltageStep(vstep As Double) As TimeAmparesCurve
        If _useIncomerSC AndAlso DeviceInIncomerSC.DeviceFamelyType = DeviceType.EnumDeviceInType.RCBO Then
            Return New TimeAmparesCurve(DeviceInIncomerSC, Nothing, 1, 1, True, vstep, Me, False, False, False)
        ElseIf _useIncomerSC AndAlso DeviceInIncomerSC.IDn_RCD(_DeviceSettingsIncomer) > 0.0 Then
            Return New TimeAmparesCurve(DeviceInIncomerSC, _DeviceSettingsIncomer, 1, 1, True, vstep, Me, False, False, False)
        ElseIf _useIncomerSC AndAlso DeviceInIncomerSC.DeviceFamelyType = DeviceType.EnumDeviceInType.Relay AndAlso DeviceInIncomerSC.DeviceFamelyParent.DigitalRelay AndAlso DeviceInIncomerSC.IDn_RCD(_DeviceSettingsIncomer) > 0.0 Then
            Return New TimeAmparesCurve(DeviceInIncomerSC, _DeviceSettingsIncomer, 1, 1, True, vstep, Me, False, False, False)
        ElseIf _useIncomerEarth Then
            If DeviceInIncomerRCD.RCD_Adjustable Then
                Return TimeAmparesCurve.getRCDAjustable(Me, True, vstep)
            Else
                Return New TimeAmparesCurve(DeviceInIncomerRCD, Nothing, 1, 1, True, vstep, Me, False, False, False)
            End If
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' A device family with HasARMS gets a new curve with the eighth constructor argument set to
    ''' True. Any other device reuses the cached IncomersTimeAmperesCurve as it stands.
    ''' </summary>
    Public ReadOnly Property IncomersTimeAmperesCurveForArc() As TimeAmparesCurve
        Get
            If DeviceInIncomerSC.DeviceFamelyParent.HasARMS Then
                Return New TimeAmparesCurve(DeviceInIncomerSC, _DeviceSettingsIncomer, DC_Ikm_Incomer, getParallelProtectionWithDeratingIncomer(), False, 1, Me, True, False, False)
            Else
                Return IncomersTimeAmperesCurve
            End If
        End Get
    End Property
    ''' <summary>
    ''' ParallelProtectionIncomer is read through the property, so a non-fuse device is always
    ''' described with a count of 1. The result is an empty string when the SC device is not in use.
    ''' </summary>
    Public Function IncomerDescriptionSC(Optional OneLine As Boolean = False, Optional ForBillOfQuantities As Boolean = False) As String
        'description
        If _useIncomerSC = True Then

            Return DeviceInIncomerSC.getShortDescription(_DeviceSettingsIncomer, CPDPolesIncomer, ParallelProtectionIncomer, _AFDD_Incomer, _BiDir_Incomer, _rcbo_type_incomer, OneLine, ForBillOfQuantities, True, Nothing, HideKA, Me, True)
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Defaults to one-line output, unlike IncomerDescriptionSC. An adjustable RCD passes the
    ''' incomer's rated current, trip time and IDn into the description, while a fixed RCD passes
    ''' zeros for those three.
    ''' </summary>
    Function IncomerDescriptionEARTH(Optional oneline As Boolean = True) As String
        If _useIncomerEarth = True Then

            If DeviceInIncomerRCD.RCD_Adjustable Then
                Return DeviceInIncomerRCD.getShortDescriptionRCD(_BiDir_Incomer, incomer_rcd_classification_type, IncomerInn_RCD, IncomerRCDAdjustableSec, IncomerIDn_RCD, oneline, True, True, Me)
            Else
                Return DeviceInIncomerRCD.getShortDescriptionRCD(_BiDir_Incomer, incomer_rcd_classification_type, 0, 0, 0, oneline, True, True, Me)
            End If
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Custom text takes precedence, prefixed by ISOLID and the separator when both flags are set
    ''' and ISOLID is non-empty. Otherwise the rating text is Isolator plus _isolating_switch_ampare
    ''' and A. Example: one_line True, no ID and 63 gives "Isolator 63A".
    ''' </summary>
    Public ReadOnly Property IncomerDescriptionIsolator(Optional one_line As Boolean = False) As String
        Get
            Dim separator As String = If(one_line, " ", vbCrLf)
            If IsolCustomUse AndAlso IsolIDUse Then
                Return If(ISOLID IsNot Nothing AndAlso ISOLID.Length > 0, ISOLID & separator, "") & IsolCustom
            ElseIf IsolCustomUse Then
                Return IsolCustom
            ElseIf IsolIDUse AndAlso ISOLID IsNot Nothing AndAlso ISOLID.Length > 0 Then
                ' With an ID and no custom text, a line break always follows the ID even in
                ' one-line mode; only the gap before the ampere rating follows one_line.
                Return ISOLID & vbCrLf & "Isolator" & separator & _isolating_switch_ampare & "A"
            Else
                Return "Isolator" & separator & _isolating_switch_ampare & "A"
            End If
        End Get
    End Property
    ''' <summary>
    ''' Replace is case-sensitive, so only capital M is removed: "1.2M" becomes "1.2", while a
    ''' lowercase m stays.
    ''' </summary>
    Function AHKMOhms17() As String
        Return AHKMOhms.Replace("M", "")
    End Function


    ''' <summary>
    ''' Only fuses in parallel get a derated multiple. Example: 3 fuses with derating 0.9 give 2.7,
    ''' while 1 fuse, a non-fuse or no device gives 1. The backing fields are read directly, so
    ''' unlike ParallelProtectionIncomer this does not depend on _useIncomerSC.
    ''' </summary>
    Public Function getParallelProtectionWithDeratingIncomer() As Double

        If DeviceInIncomerSC IsNot Nothing AndAlso DeviceInIncomerSC.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse AndAlso _ParallelProtectionIncomer > 1 Then

            Return _ParallelProtectionIncomer * _ParallelProtectionDeratingIncomer

        End If
        Return 1

    End Function
    ''' <summary>
    ''' Holds the section that busbar trunking sections copy their conductor data from. The setter
    ''' records undo with no equality check, so every assignment adds an undo item. When
    ''' _bts_undo_bts is set, it is flagged as needing a fix and given the same section, which keeps
    ''' the two references in step.
    ''' </summary>
    Public Property FixSections As db
        Get
            Return _bts_undo_section
        End Get
        Set(value As db)
            _add_undo_item(New Tree.ProperyUndoAction(Me, "FixSections", FixSections))
            _bts_undo_section = value ' if we have to undo this operator it has to be in the bottom of proper undo instruction number
            If Not _bts_undo_bts Is Nothing Then
                _bts_undo_bts._bts_needs_fix = True
                _bts_undo_bts._bts_undo_section = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Handles children first, then copies conductor data from s onto p. The copy is skipped when p
    ''' is s itself, when p is not a trunking section, or when s hides its conductor. Resistances
    ''' scale by length: if s is 10 long with R1 0.5 and p is 4 long, p.R1 becomes 4 * 0.5 / 10 =
    ''' 0.2. A zero s.length makes R1 and R2 infinite or NaN.
    ''' </summary>
    Public Sub fix_bts_sections(p As db, s As db)

        For Each n As Tree.TreeNode In p.Nodes
            ' Recursion only descends through children that are themselves trunking sections, so a
            ' non-section child ends its branch.
            If TypeOf n Is db AndAlso DirectCast(n, db).BusBarTrunkingSection Then fix_bts_sections(n, s)
        Next
        If Not p Is s AndAlso p.BusBarTrunkingSection AndAlso Not s.HideConductor Then
            p.FilterElement = s.FilterElement
            p.cable_core = s.cable_core
            p.cable_element = s.cable_element
            p.s1 = s.s1
            p.s1_index = s.s1_index
            p.s2 = s.s2
            p.s2_index = s.s2_index
            p.total_s2 = s.total_s2
            p.it = s.it
            p.R1 = p.length * s.R1 / s.length
            p.R2 = p.length * s.R2 / s.length

            p.BusbarMethod = s.BusbarMethod
            p.ParallelCables = s.ParallelCables
            p._CableShortDiscription = s._CableShortDiscription
            p._CableSymbolization = s._CableSymbolization
            p.BusbarId = s.BusbarId
            p.UserDefinedIt = s.UserDefinedIt
            p.UserDefinedItValue = s.UserDefinedItValue
            p.CPC_Installation = s.CPC_Installation

        End If



    End Sub
    Public Overloads Property ParallelProtectionIncomer() As Integer
        Get
            ' The stored count is only exposed for an active fuse SC device; otherwise the getter
            ' reports 1. The field itself is kept, so switching back to a fuse brings the count
            ' back.
            If useIncomerSC AndAlso Not DeviceInIncomerSC Is Nothing AndAlso DeviceInIncomerSC.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse Then Return _ParallelProtectionIncomer
            Return 1
        End Get
        Set(value As Integer)
            If value = _ParallelProtectionIncomer Then Exit Property

            _add_undo_item(New Tree.ProperyUndoAction(Me, "ParallelProtectionIncomer", _ParallelProtectionIncomer))
            _ParallelProtectionIncomer = value
            If Not Tag Is Nothing AndAlso Not TreeView Is Nothing And Not _no_events() Then
                ' While StopRaiseCPDIncomer is set, the handler is deferred:
                ' RaiseCPDRequiredIncomer records that a CPD recalculation is pending, and
                ' IncomerSCHandler is not called.
                If StopRaiseCPDIncomer Then
                    RaiseCPDRequiredIncomer = True
                    Exit Property
                End If
                Tag.Source.IncomerSCHandler()
            End If

        End Set
    End Property
    ''' <summary>
    ''' The getter returns the stored derating only for a fuse whose stored parallel count is above
    ''' 1, and 1.0 otherwise. The setter stores the value with no undo and no events.
    ''' </summary>
    Public Property ParallelProtectionDeratingIncomer() As Double
        Get
            If Not DeviceInIncomerSC Is Nothing AndAlso DeviceInIncomerSC.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse AndAlso _ParallelProtectionIncomer > 1 Then Return _ParallelProtectionDeratingIncomer
            Return 1.0
        End Get

        Set(value As Double)

            _ParallelProtectionDeratingIncomer = value
        End Set
    End Property

    ''' <summary>
    ''' Busbar trunking sections never report a CPD, whatever the base value. The setter still
    ''' writes the base value, which shows again once the section flag is cleared.
    ''' </summary>
    Public Overrides Property useCPD() As Boolean
        Get
            Return Not BusBarTrunkingSection AndAlso MyBase.useCPD
        End Get
        Set(value As Boolean)
            MyBase.useCPD = value
        End Set
    End Property
    ''' <summary>
    ''' Calls Tag.ExtensionsHandler on every assignment, including an unchanged value, and records
    ''' no undo.
    ''' </summary>
    Public Property isSplitDB As Boolean
        Get
            Return _isSplitDB
        End Get
        Set(value As Boolean)
            _isSplitDB = value
            If Not Tag Is Nothing And Not _no_events() Then Tag.ExtensionsHandler()
        End Set
    End Property
    Public Function IsJunctionBox() As Boolean
        Return kind = "100"
    End Function
    ''' <summary>
    ''' Returns -1 as the no-value marker unless this node is a motor connection whose result
    ''' element exists and has a VSD clearing time.
    ''' </summary>
    Public Overrides Function VSDClearingTimeInEffect() As Double
        If Not IsMotorConnection() Then Return -1
        Dim MOTORelement = TryCast(MotorConnectionResults("Element"), element)
        If MOTORelement Is Nothing OrElse Not MOTORelement.HasVSDClearingTime() Then Return -1
        Return MOTORelement.VSDClearingTime
    End Function
    ''' <summary>
    ''' True when the parent db is a tails board fed directly from a supply whose
    ''' systima_paroxis_index is 1. When the grandparent is a LucyBlock db, the same question moves
    ''' up to the parent db, so chains of such blocks are climbed until a supply or a non-LucyBlock
    ''' is reached.
    ''' </summary>
    Public Function IsParentMainTTtails() As Boolean
        If TypeOf ActualParent Is db Then

            If TypeOf ActualParent.Parent Is supply Then
                Dim dbs As db = ActualParent, supply As supply = ActualParent.Parent
                If dbs._IsTails AndAlso supply.systima_paroxis_index = 1 Then Return True
            ElseIf TypeOf ActualParent.Parent Is db AndAlso CType(ActualParent.Parent, db).LucyBlock Then
                Return CType(ActualParent, db).IsParentMainTTtails()
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' Applies only under a parent db that is a LucyBlock and also a junction box or transfer
    ''' switch; in every other case the result is False.
    ''' </summary>
    Public Function condition_for_lucyblock() As Boolean
        If TypeOf ActualParent Is db Then
            If CType(ActualParent, db).LucyBlock AndAlso (CType(ActualParent, db).IsJunctionBox OrElse CType(ActualParent, db).IsTransferSwitch) Then Return IsParentMainTTtails()
        End If
        Return False
    End Function

    ''' <summary>
    ''' Clamps the stored power factor at 1: values above 1 read as 1, while zero or negative values
    ''' pass through unchanged.
    ''' </summary>
    Public ReadOnly Property TransformerCosf As Double
        Get

            If _TransformerCosf <= 1 Then Return _TransformerCosf
            Return 1

        End Get
    End Property
    ''' <summary>
    ''' Fixed at False, which selects the factor 1 in TxVoltsPhaseEffective.
    ''' </summary>
    Public ReadOnly Property _TxUseActV As Boolean
        Get
            Return False
        End Get
    End Property
    ''' <summary>
    ''' When the flag is on, the voltage is scaled by 1 plus tap percent, minus the total
    ''' voltage-drop percent if the source drop is included. Example: 400 with tap 2.5 and drop 1
    ''' gives 400 * 1.015 = 406. With the flag off the factor is 1. The result is rounded to 2
    ''' places.
    ''' </summary>
    Public Function TxVoltsPhaseEffective() As Double
        Return Math.Round(_TransformerVoltsPhase * If(Not _TxUseActV, 1, 1 + _TxTap / 100 - If(Not _TransformerVDIncludeSource, 0, VD_TOTAL_REPORT / 100)), 2)
    End Function
    ''' <summary>
    ''' Uses the transformer's own connection when details are entered. Otherwise it inherits
    ''' SupplyConnection from a db or supply parent, and it returns 0 when there is neither.
    ''' </summary>
    Public Function _TransformerConnectionEffective() As Integer
        If _TransformerDetails Then Return _TransformerConnection
        If ActualParent IsNot Nothing AndAlso TypeOf ActualParent Is db Then Return CType(ActualParent, db).SupplyConnection
        If ActualParent IsNot Nothing AndAlso TypeOf ActualParent Is supply Then Return CType(ActualParent, supply).SupplyConnection
        Return 0
    End Function
    ''' <summary>
    ''' SplitPhaseFaultLN multiplies this by 1000 before dividing the voltage by it, so the value is
    ''' handled as kA.
    ''' </summary>
    Public ReadOnly Property TransformerFault As Double
        Get
            Return _TransformerIpf

        End Get

    End Property
    ''' <summary>
    ''' Besides refreshing the description and downstream receiver blocks, a True value makes
    ''' IsSplitPhase return False for a transformer.
    ''' </summary>
    Public Property TransformerCTE() As Boolean
        Get
            Return _TransformerCTE
        End Get
        Set(value As Boolean)
            If _TransformerCTE = value Then Exit Property
            _add_undo_item(New Tree.ProperyUndoAction(Me, "TransformerCTE", TransformerCTE))
            _TransformerCTE = value
            If Not Tag Is Nothing AndAlso Not TreeView Is Nothing AndAlso Not _no_events() Then

                Tag.GeneralDescription()
                element.UpdateDownReceiverBlockByNode(Me, True)

            End If

        End Set
    End Property
    ''' <summary>
    ''' On a transformer, a change redraws the symbol. On other nodes, the phase is reset through
    ''' ChangeOfPhaseHandler(None) and the cable symbolization is recomputed; the Tag refresh is
    ''' deferred through RaiseCableSymbolizatioRequired while DisableCableSymbolizationRaise is set.
    ''' </summary>
    Public Property TransformerSplitPhase() As Boolean
        Get
            Return _TxSP
        End Get
        Set(value As Boolean)
            If _TxSP = value Then Exit Property
            _add_undo_item(New Tree.ProperyUndoAction(Me, "TransformerSplitPhase", TransformerSplitPhase))
            _TxSP = value
            If Not Tag Is Nothing AndAlso Not TreeView Is Nothing AndAlso Not _no_events() Then
                Tag.GeneralDescription()
                If IsTransformer Then Tag.TransformerSymbol()
                element.UpdateDownReceiverBlockByNode(Me, True)
                If Not IsTransformer Then
                    Tag.ChangeOfPhaseHandler(Elements.Phase.None)
                    setCableSymbolization(Me, False, 0, 0, it)
                    If DisableCableSymbolizationRaise Then
                        RaiseCableSymbolizatioRequired = True
                    Else
                        Tag.CableSymbolization()
                    End If
                End If
            End If
        End Set

    End Property
    ''' <summary>
    ''' Requires _TxSP, type 1 and an AC node at every level. A transformer decides for itself and
    ''' is excluded when it is DC, an inverter or CTE. Any other node needs _PhPh equal to 1 and
    ''' takes the answer from its db or supply parent, so the flag must be set along the whole chain
    ''' from the transformer.
    ''' </summary>
    Public Overrides Function IsSplitPhase() As Boolean
        If Not _TxSP OrElse type <> 1 OrElse DC Then Return False
        If IsTransformer Then Return Not (_TransformerDC OrElse _TransformerInverter OrElse _TransformerCTE)
        If _PhPh <> 1 OrElse Parent Is Nothing Then Return False
        If TypeOf Parent Is db Then Return DirectCast(Parent, db).IsSplitPhase()
        If TypeOf Parent Is supply Then Return DirectCast(Parent, supply).IsSplitPhase()
        Return False
    End Function
    ''' <summary>
    ''' Separates a split-phase board fed downstream from the transformer that creates the split.
    ''' </summary>
    Public Function IsSplitPhase3W() As Boolean
        Return Not IsTransformer AndAlso IsSplitPhase()
    End Function
    ''' <summary>
    ''' Transformers report their effective voltage, while downstream boards use their own
    ''' VoltsPhase.
    ''' </summary>
    Public Function SplitPhaseVoltsLL() As Double
        If IsTransformer Then Return TxVoltsPhaseEffective()
        Return VoltsPhase
    End Function
    Public Function SplitPhaseVoltsForSchedules() As String
        Dim vll = SplitPhaseVoltsLL()
        ' Formats full and half line voltage: 240 gives "240/120".
        Return Math.Round(vll, 2) & "/" & Math.Round(vll / 2, 2)
    End Function

    ''' <summary>
    ''' Derives the transformer resistance and reactance from percent impedance, kVA and cosf. Both
    ''' outputs are zeroed first, and False is returned when details are off or any of kVA, Z% or
    ''' cosf is zero or less. Example: 5 %, 240 V, 50 kVA gives zTx = 0.05 * 57600 / 50000 = 0.0576
    ''' ohm. The ratio is X/R, so r = zTx * cosf: with cosf 1, r = 0.0576 ohm and x = 0.
    ''' </summary>
    Public Function SplitTxRX(ByRef r As Double, ByRef x As Double) As Boolean
        r = 0 : x = 0
        If Not _TransformerDetails OrElse _TransformerKVA <= 0 OrElse _TransformerZ_per <= 0 OrElse _TransformerCosf <= 0 Then Return False
        Dim vn = _TransformerVoltsPhase
        Dim zTx = _TransformerZ_per / 100 * vn * vn / (_TransformerKVA * 1000)
        Dim ratio = Math.Tan(Math.Acos(TransformerCosf))
        r = zTx / Math.Sqrt(1 + ratio * ratio)
        x = Math.Sqrt(Math.Max(0, zTx * zTx - r * r))
        Return True
    End Function
    ''' <summary>
    ''' Adds the transformer's own resistance and reactance to the given values, weighting r0 by 0.5
    ''' and x0 by about 0.2, then divides by 4. If SplitTxRX fails, r0 and x0 take the inputs: r
    ''' 0.04 and x 0.03 give r = (0.04 + 0.02) / 4 = 0.015 and x = (0.03 + 0.006) / 4 = 0.009.
    ''' </summary>
    Public Sub SplitHalfWinding(ByRef r As Double, ByRef x As Double)
        Dim r0 As Double, x0 As Double
        ' Both colon-joined assignments belong to the single-line If, so the fallback only happens
        ' when SplitTxRX returns False.
        If Not SplitTxRX(r0, x0) Then r0 = r : x0 = x
        r = (r + 0.5 * r0) / 4
        x = (x + 0.19999999999999996 * x0) / 4
    End Sub
    ''' <summary>
    ''' Returns 0 for anything that is not a split-phase transformer, and for zero impedance. The
    ''' impedance comes from SplitZr or SplitZx when either is set, otherwise from TransformerFault.
    ''' Example: 240 and 10 kA give zphase 0.024, with cosf 1 r = 0.024 and x = 0. If SplitTxRX
    ''' fails, r becomes 0.009, so the result is 240 / 2 / 0.009 / 1000, about 13.3.
    ''' </summary>
    Function SplitPhaseFaultLN() As Double
        If Not IsSplitPhase() OrElse Not IsTransformer Then Return 0
        Dim r As Double, x As Double, zs As Double
        If SplitZr > 0 OrElse SplitZx > 0 Then
            r = SplitZr : x = SplitZx
        Else
            If TransformerFault <= 0 Then Return 0
            Dim zphase = TxVoltsPhaseEffective() / (TransformerFault * 1000)
            r = TransformerCosf * zphase
            x = Math.Sqrt(Math.Max(0, zphase * zphase - r * r))
        End If
        SplitHalfWinding(r, x)
        zs = Math.Sqrt(r * r + x * x)
        If zs <= 0 Then Return 0
        Return SplitPhaseVoltsLL() / 2 / zs / 1000
    End Function


    Public Property TransformerIsolated() As Boolean
        Get
            Return _TransformerIsolated
        End Get
        Set(value As Boolean)
            If _TransformerIsolated = value Then Exit Property
            _add_undo_item(New Tree.ProperyUndoAction(Me, "TransformerIsolated", TransformerIsolated))
            _TransformerIsolated = value
            If Not Tag Is Nothing AndAlso Not TreeView Is Nothing AndAlso Not _no_events() Then
                ' For a type 1 transformer that is phase to phase, MakeSamePhPh(False) runs before
                ' the description and symbol refresh.
                If type = 1 AndAlso IsTransformer AndAlso IsPhPh() Then
                    MakeSamePhPh(False)
                End If
                Tag.GeneralDescription()
                Tag.TransformerSymbol()
                element.UpdateDownReceiverBlockByNode(Me, True)
            End If
        End Set
    End Property
    Public Property TransformerVoltsPhase() As Double
        Get
            Return _TransformerVoltsPhase
        End Get
        Set(value As Double)
            If _TransformerVoltsPhase = value Then Exit Property
            _add_undo_item(New Tree.ProperyUndoAction(Me, "TransformerVoltsPhase", TransformerVoltsPhase))
            _TransformerVoltsPhase = value
            ' A new phase voltage changes TxVoltsPhaseEffective and the split-phase figures, so
            ' downstream receiver blocks are refreshed.
            If Not Tag Is Nothing AndAlso Not TreeView Is Nothing AndAlso Not _no_events() Then
                Tag.GeneralDescription()
                element.UpdateDownReceiverBlockByNode(Me, True)

            End If
        End Set
    End Property

    Public Property TxTap() As Double
        Get
            Return _TxTap
        End Get
        Set(value As Double)
            If _TxTap = value Then Exit Property
            ' The undo action stores the backing field directly instead of reading through the
            ' getter.
            _add_undo_item(New Tree.ProperyUndoAction(Me, "TxTap", _TxTap))
            _TxTap = value
            If Not Tag Is Nothing AndAlso Not TreeView Is Nothing AndAlso Not _no_events() Then
                Tag.GeneralDescription()
                element.UpdateDownReceiverBlockByNode(Me, True)
            End If
        End Set
    End Property
    Public Property MotorStarterOverload() As Double
        Get
            Return _MotorStarterOverload
        End Get
        Set(value As Double)
            If _MotorStarterOverload = value Then Exit Property
            _add_undo_item(New Tree.ProperyUndoAction(Me, "MotorStarterOverload", _MotorStarterOverload))
            _MotorStarterOverload = value
            If Not Tag Is Nothing AndAlso Not TreeView Is Nothing AndAlso Not _no_events() Then Tag.GeneralDescription()
        End Set
    End Property
    ''' <summary>
    ''' Records undo but calls no Tag handler, unlike MotorStarterOverload.
    ''' </summary>
    Public Property MotorStarterOverloadClass() As OverloadRelayCurve.EnumOverloadClass
        Get
            Return _MotorStarterOverloadClass
        End Get
        Set(value As OverloadRelayCurve.EnumOverloadClass)
            If _MotorStarterOverloadClass = value Then Exit Property
            _add_undo_item(New Tree.ProperyUndoAction(Me, "MotorStarterOverloadClass", _MotorStarterOverloadClass))
            _MotorStarterOverloadClass = value
        End Set
    End Property
    ''' <summary>
    ''' Refreshes the description on change but records no undo.
    ''' </summary>
    Public Property TransferSwitchLoad() As Double
        Get
            Return _TransferSwitchLoad
        End Get
        Set(value As Double)
            If _TransferSwitchLoad = value Then Exit Property
            _TransferSwitchLoad = value
            If Not Tag Is Nothing AndAlso Not TreeView Is Nothing AndAlso Not _no_events() Then Tag.GeneralDescription()
        End Set
    End Property

    ''' <summary>
    ''' Harmonics_L1_Prop through Harmonics_L3_Prop wrap the Harmonics fields so that edits go onto
    ''' the undo list. None of them calls a Tag handler.
    ''' </summary>
    Public Property Harmonics_L1_Prop() As Double
        Get
            Return Harmonics_L1
        End Get
        Set(value As Double)
            If Harmonics_L1 = value Then Exit Property
            _add_undo_item(New Tree.ProperyUndoAction(Me, "Harmonics_L1_Prop", Harmonics_L1))
            Harmonics_L1 = value
        End Set
    End Property

    Public Property Harmonics_L2_Prop() As Double
        Get
            Return Harmonics_L2
        End Get
        Set(value As Double)
            If Harmonics_L2 = value Then Exit Property
            _add_undo_item(New Tree.ProperyUndoAction(Me, "Harmonics_L2_Prop", Harmonics_L2))
            Harmonics_L2 = value
        End Set
    End Property

    Public Property Harmonics_L3_Prop() As Double
        Get
            Return Harmonics_L3
        End Get
        Set(value As Double)
            If Harmonics_L3 = value Then Exit Property
            _add_undo_item(New Tree.ProperyUndoAction(Me, "Harmonics_L3_Prop", Harmonics_L3))
            Harmonics_L3 = value
        End Set
    End Property

    ''' <summary>
    ''' True only when the global SwitchBoardWaysASDB option is on, kind is "0" and the transformer
    ''' is not DC.
    ''' </summary>
    Public Function SwitchboardDBWayStyle() As Boolean
        Return GlobalData.SwitchBoardWaysASDB AndAlso kind = "0" AndAlso Not _TransformerDC
    End Function
    Public Overrides ReadOnly Property isCoupledNode() As Boolean
        Get
            ' Only a switchboard of kind "0" that is neither a trunking section nor a trunking
            ' system, and that has an ExtendedTag, asks the tag whether it is coupled.
            If isSwitchboard AndAlso kind = "0" AndAlso Not BusBarTrunkingSection AndAlso Not BusBarTrunkingSystem AndAlso ExtendedTag IsNot Nothing Then Return ExtendedTag.IsCoupled
            Return False
        End Get
    End Property
    Public Overrides ReadOnly Property isFedThroughCoupler As Boolean
        Get
            ' isCoupledNode guarantees ExtendedTag is set before ActiveSupplyIndex is read; -1
            ' there marks the node as fed through the coupler.
            Return isCoupledNode AndAlso ExtendedTag.ActiveSupplyIndex = -1
        End Get
    End Property
    ''' <summary>
    ''' A tie end counts as fed through the tie when it is its own active switchboard. Any exception
    ''' raised while reading the tag is caught and reported as False.
    ''' </summary>
    Public Overrides ReadOnly Property isFedThroughTie As Boolean
        Get
            If Not isSwitchboard OrElse ExtendedTag Is Nothing Then Return False
            Try
                Return ExtendedTag._is_tie_end AndAlso ExtendedTag.ActiveSwitchboard Is ExtendedTag
            Catch
                Return False
            End Try
        End Get
    End Property
    ''' <summary>
    ''' Requires a supply grandparent and compares the SwitchBoardNext and SwitchBoardPrevious
    ''' properties, where isCoupledNodeForFaultContrib calls the _get_next and _get_previous
    ''' functions instead.
    ''' </summary>
    Public Function isCoupledNodeForParallelSourceCheck() As Boolean
        If ExtendedTag IsNot Nothing AndAlso TypeOf Parent Is db AndAlso TypeOf Parent.Parent Is supply Then
            Return isSwitchboard AndAlso ExtendedTag.IsCoupled AndAlso CType(Parent, db).isSwitchboard AndAlso Parent.ExtendedTag IsNot Nothing AndAlso Parent.ExtendedTag.IsCoupled AndAlso (ExtendedTag.SwitchBoardNext Is Parent.ExtendedTag OrElse ExtendedTag.SwitchBoardPrevious Is Parent.ExtendedTag)
        End If
        Return False
    End Function
    ''' <summary>
    ''' Needs only a db parent: both nodes must be coupled switchboards that are direct neighbours.
    ''' </summary>
    Public Function isCoupledNodeForFaultContrib() As Boolean
        If ExtendedTag IsNot Nothing AndAlso TypeOf Parent Is db Then
            Return isSwitchboard AndAlso ExtendedTag.IsCoupled AndAlso CType(Parent, db).isSwitchboard AndAlso Parent.ExtendedTag IsNot Nothing AndAlso Parent.ExtendedTag.IsCoupled AndAlso (ExtendedTag._get_next_switchboard Is Parent.ExtendedTag OrElse ExtendedTag._get_previous_switchboard Is Parent.ExtendedTag)
        End If
        Return False
    End Function


    Public Function SpareLoadMultiplier() As Double
        ' Turns the percentage into a factor: 15 gives 1.15, and 0 gives 1.
        Return 1 + SpareLoadPercentage / 100
    End Function
    Public Function getBusbarR1(l As Double, phase As Integer) As Object
    End Function

    Public Function getBusbarR2(l As Double) As Object
    End Function
End Class
