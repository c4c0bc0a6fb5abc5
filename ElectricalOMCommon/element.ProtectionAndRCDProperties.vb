' Holds the cable-display, protective-device, RCD and related calculation properties of a tree
' element. Most setters follow one order: skip if the value is unchanged, record the old value as
' an undo entry, store the new value, and then, only when the node has a Tag, sits in a TreeView
' and events are not suppressed, ask the Tag or node to refresh (cable symbolization, CPD or RCD
' handling, description). When the DisableCableSymbolizationRaise or StopRaiseCPD flags are set,
' that refresh is replaced by setting RaiseCableSymbolizatioRequired or RaiseCPDRequired. The
' protective device and RCD are not stored as objects; they are looked up again from PDSCID and
' RCDId on every access.
Imports ElectricalOMCommon
Imports System.Runtime.Serialization
Imports DeviceIn
Imports ElectricalOMCommon.Data
Imports ElectricalOMCommon.Tree

Namespace Global.ElectricalOMCommon
Partial Public Class element
    Inherits Tree.TreeNode
    Implements ISerializable


    ''' <summary>
    ''' Unlike most setters here, this one records no undo entry and raises no refresh.
    ''' </summary>
    Public Property PostChangeOfPhaseContactDevicesAvailable As Boolean
        Get
            Return _post_change_of_phase_contact_devices_available
        End Get
        Set(value As Boolean)
            _post_change_of_phase_contact_devices_available = value
        End Set
    End Property
    ''' <summary>
    ''' An undo entry is added only when the value actually changes, so assigning the same value
    ''' again leaves the undo history untouched.
    ''' </summary>
    Property Lfire As Double
        Get
            Return _Lfire
        End Get
        Set(value As Double)
            If value <> _Lfire Then
                _add_property_undo_action("Lfire", _Lfire)
                _Lfire = value
            End If
        End Set
    End Property
    Property VDFireLimit As Double
        Get
            Return _VDFireLimit
        End Get
        Set(value As Double)
            If value <> _VDFireLimit Then
                _add_property_undo_action("VDFireLimit", _VDFireLimit)
                _VDFireLimit = value
            End If
        End Set
    End Property
#Region "Electrical data"

    ''' <summary>
    ''' On a real change, the setter records undo and stores the flag before any refresh, so the
    ''' flag is kept even when the refresh is deferred or skipped because the node is detached or
    ''' events are suppressed.
    ''' </summary>
    Overridable Property ShowMethod As Boolean
        Get
            Return _ShowMeth
        End Get
        Set(ByVal value As Boolean)
            If _ShowMeth <> value Then
                _add_property_undo_action("ShowMethod", _ShowMeth)
                _ShowMeth = value
                If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then
                    ' Deferral exits before CableSymbolization and leaves
                    ' RaiseCableSymbolizatioRequired set for whatever code later lifts the
                    ' suppression.
                    If DisableCableSymbolizationRaise Then
                        RaiseCableSymbolizatioRequired = True
                        Exit Property
                    End If
                    ' For a db feeding more than one parallel source, device and cable properties
                    ' are matched across the parallels first, and only then is the cable
                    ' symbolization redrawn.
                    If TypeOf Me Is db Then
                        If CType(Me, db).AllowParallelSources Then
                            If CType(Me, db).ParallelSourcesCount > 1 Then
                                CType(Me, db).MatchDeviceAndCablePropertiesForParallel()
                            End If
                        End If
                    End If
                    Tag.CableSymbolization()
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Follows the same change, undo, deferral and parallel-matching order as ShowMethod.
    ''' </summary>
    Overridable Property ShowLength As Boolean
        Get
            Return _ShowLength
        End Get
        Set(ByVal value As Boolean)
            If _ShowLength <> value Then
                _add_property_undo_action("ShowLength", _ShowLength)
                _ShowLength = value
                If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then
                    If DisableCableSymbolizationRaise Then
                        RaiseCableSymbolizatioRequired = True
                        Exit Property
                    End If
                    If TypeOf Me Is db Then
                        If CType(Me, db).AllowParallelSources Then
                            If CType(Me, db).ParallelSourcesCount > 1 Then
                                CType(Me, db).MatchDeviceAndCablePropertiesForParallel()
                            End If
                        End If
                    End If
                    Tag.CableSymbolization()
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Property-grid entry for ShowLength; it wraps the change in one named undo step and then
    ''' saves and redraws through the main form.
    ''' </summary>
    <System.ComponentModel.Browsable(True), _
    System.ComponentModel.Category("Cable"), _
    System.ComponentModel.TypeConverter(GetType(YesNoConverter)), _
    System.ComponentModel.DefaultValue(""), _
    System.ComponentModel.Description("Show Cable's length"), _
    System.ComponentModel.DisplayName("Show Length")> _
Overridable Property ShowLengthProp As Boolean
        Get
            Return _ShowLength
        End Get
        Set(value As Boolean)
            If _ShowLength <> value Then
                Dim ownerTree As Tree.TreeView = CType(TreeView, Tree.TreeView)
                ' undoLock is filled by the begin call and must be handed back unchanged to the
                ' end call.
                Dim undoLock As Integer
                ' Begin and end bracket the change as one undo step named "Show Length". The undo lock
                ' from begin must be passed to end.
                If ownerTree IsNot Nothing Then ownerTree._RaiseNeedsBeginUndo("Show Length", False, undoLock)
                ' mainForm is typed Object, so is_save and RedrawSchematic are late-bound calls
                ' resolved at run time.
                Dim mainForm As Object = ___main
                ' When there is no main form, ShowLength is not assigned, although the undo
                ' bracket is still opened and closed.
                If mainForm IsNot Nothing Then
                    ShowLength = value
                    mainForm.is_save()
                    mainForm.RedrawSchematic()
                End If
                If ownerTree IsNot Nothing Then ownerTree._RaiseNeedsEndUndo(undoLock)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Property-grid entry for ShowMethod, built the same way as ShowLengthProp.
    ''' </summary>
    <System.ComponentModel.Browsable(True), _
    System.ComponentModel.Category("Cable"), _
    System.ComponentModel.TypeConverter(GetType(YesNoConverter)), _
    System.ComponentModel.DefaultValue(""), _
    System.ComponentModel.Description("Show Cable's installation method"), _
    System.ComponentModel.DisplayName("Show Method")> _
Overridable Property ShowMethodProp As Boolean
        Get
            Return _ShowMeth
        End Get
        Set(value As Boolean)
            If _ShowMeth <> value Then
                Dim ownerTree As Tree.TreeView = CType(TreeView, Tree.TreeView)
                Dim undoLock As Integer
                If ownerTree IsNot Nothing Then ownerTree._RaiseNeedsBeginUndo("Show Method", False, undoLock)
                Dim mainForm As Object = ___main
                If mainForm IsNot Nothing Then
                    ShowMethod = value
                    mainForm.is_save()
                    mainForm.RedrawSchematic()
                End If
                If ownerTree IsNot Nothing Then ownerTree._RaiseNeedsEndUndo(undoLock)
            End If
        End Set
    End Property
#End Region
    ''' <summary>
    ''' Records no undo entry, and the value is stored before any check, so only the redraw depends
    ''' on the conditions below.
    ''' </summary>
    Overridable Property length As Double
        Get
            Return _length
        End Get
        Set(ByVal value As Double)
            Dim previousLength As Double = _length
            _length = value
            If previousLength = value Then Exit Property
            ' The cable label is only redrawn for a length change when the length is actually
            ' displayed.
            If Not ShowLength Then Exit Property
            If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then
                If DisableCableSymbolizationRaise Then
                    RaiseCableSymbolizatioRequired = True
                    Exit Property
                End If
                If TypeOf Me Is db Then
                    If CType(Me, db).AllowParallelSources Then
                        If CType(Me, db).ParallelSourcesCount > 1 Then
                            CType(Me, db).MatchDeviceAndCablePropertiesForParallel()
                        End If
                    End If
                End If
                Tag.CableSymbolization()
            End If
        End Set
    End Property



    ''' <summary>
    ''' Compares current results with the snapshot from SetOldResults, but only for quantities whose
    ''' display flags are set. Both sides are rounded to two decimals, so Ib 10.004 against an old
    ''' 10.001 gives 10.00 and 10.00 and no refresh, while 10.006 rounds to 10.01 and returns True.
    ''' </summary>
    Public Function NeedDescriptionRefresh() As Boolean
        If _ShowWatts OrElse _ShowIb OrElse _ShowKVA OrElse _ShowLEV OrElse _ShowDIb Then
            If Math.Round(Ib, 2) <> Math.Round(Ib_old, 2) Then Return True
        End If
        If _ShowZs OrElse _ShowZs80 Then
            If Math.Round(ZsOnEarthFault, 2) <> Math.Round(Zs_old, 2) Then Return True
        End If
        If _ShowPFC Then
            If Math.Round(LimitedFaults_IscMax, 2) <> Math.Round(PFC_old, 2) Then Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Stores the baseline that NeedDescriptionRefresh compares against; any change after this call
    ''' is measured from these three values.
    ''' </summary>
    Public Sub SetOldResults()
        Ib_old = Ib
        Zs_old = ZsOnEarthFault
        PFC_old = LimitedFaults_IscMax
    End Sub
    ''' <summary>
    ''' Results go into the fields Iz and it_allowable; no value is returned explicitly. Example: it
    ''' 40, Cg 0.8, Ca 0.94 gives 30.08, rounded to 30.1; with itTerm 35 the conductor limit is
    ''' 30.1. eff_ib 20 on a continuous load becomes 25. Innn 32 exceeds both, so, unless disabled,
    ''' next-size-up replaces 32 with the rating returned for 32. With ParallelCables 2, Iz is that
    ''' value divided by 2.
    ''' </summary>
    Public Overridable Function CalcIzNEC(eff_ib As Double, Innn As Double) As Double
        Dim CurrentBasedOnIt As Double = Math.Round(it * Cg * Ca, 1)
        Dim CurrentBasedOnItTerm As Double = itTerm
        Dim CurrentBasedOnItProd As Double = Math.Min(CurrentBasedOnIt, CurrentBasedOnItTerm)
        ' A continuous load is scaled by 1.25 before being compared with the device rating, for
        ' example 20 A becomes 25 A.
        If NECContLoad Then eff_ib *= 1.25
        Dim izzz As Double = Math.Max(eff_ib, Innn)
        ' Next-size-up is considered only for non-motor circuits that are not socket-outlet
        ' circuits with more than one point (num above 1).
        If Not Me.TypeElement.IsMotor AndAlso (Me.TypeElement.DiversityCategory <> FinalCircuits.FinalCircuitType.EnumDiversityCategories.SocketOutlets OrElse Me.num <= 1) Then
            If Innn > eff_ib AndAlso Innn > CurrentBasedOnItProd Then
                If GlobalData.NEC_Disable_NextSizeUp = False Then
                    'Next size up
                    izzz = USA_Functions.getPrevRatingForNextSizeUpRule(Innn)
                End If
            End If
        End If
        ' it_allowable is the smaller of the derated ampacity and the terminal rating, unless
        ' UserDefinedIt forces the raw it with no derating.
        If CurrentBasedOnIt < CurrentBasedOnItTerm Then
            it_allowable = CurrentBasedOnIt
        Else
            it_allowable = itTerm
        End If
        If UserDefinedIt Then
            it_allowable = it
        End If
        ' Iz is per conductor set, so the requirement is split evenly over ParallelCables, and it
        ' is forced to zero when the conductor is hidden.
        Iz = Math.Round(izzz / ParallelCables, 2)
        If HideConductor Then Iz = 0
    End Function
    ''' <summary>
    ''' Plain field access, with no undo and no refresh; InnForUndo is the undo-recording route.
    ''' </summary>
    Public Property Inn As Double
        Get
            Return _Inn
        End Get
        Set(value As Double)
            _Inn = value
        End Set
    End Property
    Property InnForSelectivity As Double
        Get
            ' A stored value of zero or less means no separate selectivity rating, and the
            ' ordinary rating Inn is used instead.
            If _InnForSelectivity > 0 Then Return _InnForSelectivity
            Return Inn
        End Get
        Set(value As Double)
            _InnForSelectivity = value
        End Set
    End Property
    ''' <summary>
    ''' Has no equality check, so every assignment adds an undo entry and clears both cached
    ''' time-current curves, even if the rating is unchanged.
    ''' </summary>
    Public Property InnForUndo As Double
        Get
            Return Inn
        End Get
        Set(value As Double)
            _add_undo_item(New ProperyUndoAction(Me, "InnForUndo", Inn))
            Inn = value
            TimeAmperesCurve = Nothing
            TimeAmperesCurveEarth = Nothing
        End Set
    End Property
    ReadOnly Property Inn_VELROTEC As String
        Get
            ' Adjustable devices are shown as rating and Ir joined by a slash, for example
            ' "100/80", with Ir taken from the element's current DeviceSettings. Other devices
            ' fall back to Inn converted to text.
            If DeviceInSC IsNot Nothing AndAlso DeviceInSC.HasSettings Then
                Return DeviceInSC.Rating & "/" & DeviceInSC.getIr(Me.DeviceSettings, False, False)
            End If
            Return Inn
        End Get
    End Property
    ''' <summary>
    ''' Builds rating, compliance, breaking capacity in kA and the device family type. The curve
    ''' type suffix is added only for HPMCB, RCBO and NoneSpecific families. Any exception while
    ''' reading the device ends in the empty string below.
    ''' </summary>
    Public Function protection_description_for_mobileEOM() As String
        If _useCPD Then
            Try
                Return (DeviceInSC.Rating & "A ") &
                        DeviceInSC.DeviceFamelyParent.Compliance & " " &
                        protection_KA & "kA " &
                        DeviceInSC.DeviceFamelyType.ToString & If(DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.HPMCB OrElse DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.RCBO OrElse DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.NoneSpecific, " Type " & DeviceInSC.DeviceFamelyParent.MCBCurveType, "")
            Catch ex As Exception
            End Try
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Delegates entirely to the device's short description, passing the element's settings, poles,
    ''' parallel, AFDD, bidirectional and RCBO flags. It returns an empty string when no CPD is
    ''' used.
    ''' </summary>
    Public Function protection_description(Optional ByVal OneLine As Boolean = False, Optional ByVal ForBillOfQuantities As Boolean = False) As String
        If _useCPD Then
            Return DeviceInSC.getShortDescription(DeviceSettings, CPDPoles, ParallelProtection, _AFDD, _BiDir, _rcbo_type, OneLine, ForBillOfQuantities, True, Nothing, HideKA, Nothing, False)
        End If
        Return ""
    End Function

    ''' <summary>
    ''' The new value is always stored, but an undo entry and RCD handling happen only when an RCD
    ''' is in use and its device is adjustable, so for a fixed RCD the change is neither undoable
    ''' nor propagated. DeviceInRCD is only read when use_rcd is True.
    ''' </summary>
    Public Property Inn_RCD As Double
        Get
            Return _Inn_RCD
        End Get
        Set(ByVal value As Double)
            If value <> _Inn_RCD Then
                Dim oldValue As Double = _Inn_RCD
                _Inn_RCD = value
                If use_rcd AndAlso DeviceInRCD.RCD_Adjustable Then
                    _add_undo_item(New ProperyUndoAction(Me, "Inn_RCD", oldValue))
                    If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then
                        RaiseRCD()
                    End If
                End If
            End If
        End Set
    End Property
    Public Property IDn_RCD As Double
        Get
            ' With an adjustable RCD, a stored 0 is replaced by 30 and written back into the field
            ' on read. A fixed RCD reports the device's own value and ignores the field. Without
            ' an RCD, the raw field is returned.
            If use_rcd Then
                Dim rcd_in As DeviceIn = DeviceInRCD
                If rcd_in.RCD_Adjustable Then
                    If _IDn_RCD = 0 Then
                        _IDn_RCD = 30
                    End If
                    Return _IDn_RCD
                Else
                    Return rcd_in.IDn_RCD(Nothing)
                End If
            Else
                Return _IDn_RCD
            End If
        End Get
        Set(ByVal value As Double)
            ' Values are only accepted for adjustable RCD devices; for fixed ones the assignment
            ' is ignored without an undo entry.
            If value <> _IDn_RCD Then
                If DeviceInRCD.RCD_Adjustable Then
                    _add_undo_item(New ProperyUndoAction(Me, "IDn_RCD", _IDn_RCD))
                    _IDn_RCD = value
                    If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then
                        RaiseRCD()
                    End If
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Toggling the RCD also changes how IDn_RCD and Inn_RCD behave, because both check use_rcd.
    ''' </summary>
    Public Property use_rcd As Boolean
        Get
            Return _use_rcd
        End Get
        Set(ByVal value As Boolean)
            If _use_rcd <> value Then
                _add_undo_item(New ProperyUndoAction(Me, "use_rcd", use_rcd))
                _use_rcd = value
                If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then
                    RaiseRCD()
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Change detection compares references, so undo is recorded only for a different meter
    ''' instance. The Tag's handler, however, runs on every assignment while attached, even when the
    ''' same meter is assigned again.
    ''' </summary>
    Public Overridable Property GEMCReader As CyriRo.GEMCMaster.GEMCMeter
        Get
            Return _GEMCReader
        End Get
        Set(ByVal value As CyriRo.GEMCMaster.GEMCMeter)
            If _GEMCReader IsNot value Then
                _add_undo_item(New ProperyUndoAction(Me, "GEMCReader", GEMCReader))
                _GEMCReader = value
            End If

            If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then
                Tag.GEMCReaderHandler()
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same pattern as use_rcd: undo on change, then RCD handling when attached.
    ''' </summary>
    Public Property rcd_load_end As Boolean
        Get
            Return _rcd_load_end
        End Get
        Set(ByVal value As Boolean)
            If _rcd_load_end <> value Then
                _add_undo_item(New ProperyUndoAction(Me, "rcd_load_end", _rcd_load_end))
                _rcd_load_end = value
                If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then
                    RaiseRCD()
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Undo-tracked flag; changing it triggers no refresh.
    ''' </summary>
    Public Property gemcreader_load_end As Boolean
        Get
            Return _gemcreader_load_end
        End Get
        Set(ByVal value As Boolean)
            If _gemcreader_load_end <> value Then
                _add_undo_item(New ProperyUndoAction(Me, "gemcreader_load_end", _gemcreader_load_end))
                _gemcreader_load_end = value
                If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' True only when an RCD is used, an 18th-edition setting is active and the RCD family's
    ''' compliance text is exactly "7288"; any other text, or no RCD, gives False.
    ''' </summary>
    Public Function RCD_BackUpForTT() As Boolean
        If use_rcd Then
            If GlobalData.IsAny18thEdition Then
                Dim CompYEAR = DeviceInRCD.DeviceFamelyParent.Compliance
                If CompYEAR = "7288" Then
                    Return True
                End If
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Stored user choice, undo-tracked, with no refresh; RCD_Backup_use decides when it applies.
    ''' </summary>
    Public Overridable Property RCD_Backup As Boolean
        Get
            Return _RCD_Backup
        End Get
        Set(value As Boolean)
            If _RCD_Backup <> value Then
                _add_undo_item(New ProperyUndoAction(Me, "RCD_Backup", _RCD_Backup))
                _RCD_Backup = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Has no equality check, so every assignment, including the same object, records undo and
    ''' refreshes the general description when attached.
    ''' </summary>
    Public Overridable Property SPDSettings As SPDSettings
        Get
            Return _SPDSettings
        End Get
        Set(ByVal value As SPDSettings)
            _add_undo_item(New ProperyUndoAction(Me, "SPDSettings", SPDSettings))
            _SPDSettings = value
            If Tag IsNot Nothing AndAlso TreeView IsNot Nothing AndAlso Not _no_events() Then
                Tag.GeneralDescription()
            End If
        End Set
    End Property
    ''' <summary>
    ''' Undo-tracked flag with no refresh.
    ''' </summary>
    Public Property AFDDNotRequired As Boolean
        Get
            Return _AFDDNotRequired
        End Get
        Set(value As Boolean)
            If value <> _AFDDNotRequired Then
                _add_undo_item(New ProperyUndoAction(Me, "AFDDNotRequired", _AFDDNotRequired))
                _AFDDNotRequired = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Changing AFDD re-runs CPD handling, or marks it as required while StopRaiseCPD is set.
    ''' </summary>
    Public Property AFDD As Boolean
        Get
            Return _AFDD
        End Get
        Set(value As Boolean)
            If value <> _AFDD Then
                _add_undo_item(New ProperyUndoAction(Me, "AFDD", AFDD))
                _AFDD = value
                If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then
                    If StopRaiseCPD Then
                        RaiseCPDRequired = True
                        Exit Property
                    End If
                    RaiseCPD()
                End If
            End If
        End Set
    End Property
    Public Property cpd_load_end As Boolean
        Get
            ' A stored True reads as True only when _kind is not "1000"; for kind "1000" the
            ' getter always returns False, and a stored False always reads as False.
            Return If(_cpd_load_end, _kind <> "1000", _cpd_load_end)
        End Get
        Set(ByVal value As Boolean)
            ' The setter compares with the raw field, while the undo entry stores the getter's
            ' value.
            If value <> _cpd_load_end Then
                _add_undo_item(New ProperyUndoAction(Me, "cpd_load_end", cpd_load_end))
                _cpd_load_end = value
                If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then
                    If StopRaiseCPD Then
                        RaiseCPDRequired = True
                        Exit Property
                    End If
                    RaiseCPD()
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same CPD refresh and deferral path as AFDD.
    ''' </summary>
    Public Property BiDir As Boolean
        Get
            Return _BiDir
        End Get
        Set(ByVal value As Boolean)
            If value <> _BiDir Then
                _add_undo_item(New ProperyUndoAction(Me, "BiDir", BiDir))
                _BiDir = value
                If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then
                    If StopRaiseCPD Then
                        RaiseCPDRequired = True
                        Exit Property
                    End If
                    RaiseCPD()
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' For a final circuit with reg_411_3_1_2 set, the empty branch skips the TT rule and the
    ''' stored RCD_Backup is returned. Otherwise, on TT (earthing_system 1, or
    ''' EffectiveTTForIncomerReport) the answer comes only from RCD_BackUpForTT and the stored flag
    ''' is ignored. For example, a non-final circuit with earthing_system 1 and no RCD returns
    ''' False.
    ''' </summary>
    Public Function RCD_Backup_use(earthing_system As Integer, reg_411_3_1_2 As Boolean) As Boolean
        If Me.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC AndAlso reg_411_3_1_2 Then
        Else
            If EffectiveTTForIncomerReport OrElse earthing_system = 1 Then
                Return RCD_BackUpForTT()
            End If
        End If
        Return RCD_Backup
    End Function
    ''' <summary>
    ''' A db parent gives Ief divided by 1000, so 6000 becomes 6. A supply parent's imax2 is
    ''' returned unscaled. Any other parent, or none, reaches the end without a Return and yields 0.
    ''' </summary>
    Public Function IefkAMax() As Double
        If ActualParent IsNot Nothing AndAlso TypeOf ActualParent Is db Then
            Return CType(ActualParent, db).Ief / 1000
        ElseIf ActualParent IsNot Nothing AndAlso TypeOf ActualParent Is supply Then
            Return CType(ActualParent, supply).imax2
        End If
    End Function

    ''' <summary>
    ''' Undo-recording wrapper over RDF; a change records the old value before assigning.
    ''' </summary>
    Public Property RDFForUndo As Double
        Get
            Return RDF
        End Get
        Set(ByVal value As Double)
            If value <> RDF Then
                _add_undo_item(New ProperyUndoAction(Me, "RDFForUndo", RDF))
                RDF = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Undo-recording wrapper over Cuv.
    ''' </summary>
    Public Property CuvProperty As Boolean
        Get
            Return Cuv
        End Get
        Set(ByVal value As Boolean)
            If value <> Cuv Then
                _add_undo_item(New ProperyUndoAction(Me, "CuvProperty", Cuv))
                Cuv = value
            End If
        End Set
    End Property

    Public Property CgSimultaneous() As Boolean
        Get
            ' While parallel cables are used and Cg is not fixed, the getter reports True whatever
            ' is stored; the setter still compares and stores the raw field.
            If Me.useParallelCables AndAlso Not Me.CgFixed Then Return True
            Return _CgSimultaneous
        End Get
        Set(ByVal value As Boolean)
            If _CgSimultaneous <> value Then
                _add_undo_item(New ProperyUndoAction(Me, "CgSimultaneous", _CgSimultaneous))
                _CgSimultaneous = value
            End If
        End Set
    End Property


    ''' <summary>
    ''' Undo-recording wrapper over t.
    ''' </summary>
    Public Property tProp As Double
        Get
            Return t
        End Get
        Set(ByVal value As Double)
            If value <> t Then
                _add_undo_item(New ProperyUndoAction(Me, "tProp", t))
                t = value
            End If
        End Set
    End Property

    Public Function getKCPC() As Double
        ' The multiplier applies only when it is above 1. For example, k 115 with k_cpc_m 1.2
        ' gives 138; a multiplier of 1, 0 or less leaves k unchanged.
        If k_cpc_m > 1 Then Return Math.Round(k_cpc_m * k, 2)
        Return k
    End Function

    ''' <summary>
    ''' The general description is refreshed only when diversified Ib is shown, because only then
    ''' does dfSaved appear in it.
    ''' </summary>
    Public Property dfSaved As Double
        Get
            Return _dfSaved
        End Get

        Set(ByVal value As Double)
            If _dfSaved <> value Then
                _add_undo_item(New ProperyUndoAction(Me, "dfSaved", _dfSaved))
                _dfSaved = value
                If _ShowDIb Then
                    If Tag IsNot Nothing AndAlso TreeView IsNot Nothing AndAlso Not _no_events() Then
                        Tag.GeneralDescription()
                    End If
                End If
            End If
        End Set
    End Property
    Public Function GapCPCEffective()
        ' The installation text is matched case-insensitively on "separ" or its Greek counterpart,
        ' so any wording containing either counts, and GapCPC must also be set.
        Return GapCPC AndAlso (CPC_Installation.ToLower.Contains("separ") OrElse CPC_Installation.ToLower.Contains("χωρισ"))
    End Function
    ''' <summary>
    ''' When the steel armour is taken into account and no gap CPC applies, X2 is replaced by 0.4
    ''' per thousand of length, so 50 gives 0.02; otherwise X2 is returned.
    ''' </summary>
    Public Function EffectiveX2(get_swa_effect As Boolean) As Double
        Dim value As Double = X2
        If ConsiderSWAEffectOnCPC(get_swa_effect) AndAlso Not GapCPCEffective() Then value = 0.4 * length / 1000
        Return value
    End Function
    Public Function ConsiderSWAEffectOnCPC(get_swa_effect As Boolean) As Boolean
        ' The armour material is read from the Cables table row for this cable, and busbars never
        ' qualify.
        If Not IsBusbar AndAlso get_swa_effect AndAlso Cables(cable)("armour_en") = "Steel" Then
            If CPC_Installation.ToLower.Contains("separ") OrElse CPC_Installation.ToLower.Contains("χωρισ") Then
                If GapCPC = False Then
                    ' With OmitSWA set, only the two exact "separate conductor" labels exclude the
                    ' armour effect; other texts containing "separ" still return True.
                    If OmitSWA = True Then
                        Return Not (CPC_Installation = "Separate conductor" OrElse CPC_Installation = "Χωριστά από το καλώδιο")
                    End If
                    Return True
                End If
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' Same armour and separate-CPC test as ConsiderSWAEffectOnCPC, but without the request flag,
    ''' GapCPC or OmitSWA, so it reports whether the option applies at all.
    ''' </summary>
    Public Function CanConsiderSWAEffectOnCPC() As Boolean
        If Not IsBusbar AndAlso Cables(cable)("armour_en") = "Steel" Then
            If CPC_Installation.ToLower.Contains("separ") OrElse CPC_Installation.ToLower.Contains("χωρισ") Then
                Return True
            End If
        End If
        Return False
    End Function
    ReadOnly Property ring As Integer
        Get
            ' Returns 4 only for type 1 elements whose TypeElement is a ring circuit; every other
            ' case, including a missing TypeElement, gives 1.
            If type = 1 AndAlso TypeElement IsNot Nothing AndAlso TypeElement.RingCircuit Then Return 4    'RING 
            Return 1
        End Get
    End Property
    ''' <summary>
    ''' Per-phase apparent power is W plus the VAx part; each phase is computed separately.
    ''' </summary>
    Public Function getRENEW_L1_VA() As Double
        Return RENEW_L1_W + RENEW_L1_VAx
    End Function
    Public Function getRENEW_L2_VA() As Double
        Return RENEW_L2_W + RENEW_L2_VAx
    End Function
    Public Function getRENEW_L3_VA() As Double
        Return RENEW_L3_W + RENEW_L3_VAx
    End Function

    ''' <summary>
    ''' Per-phase current is VA divided by the phase voltage, for example 2300 VA at 230 V gives 10
    ''' A; a zero VoltsPhase gives Infinity or NaN, since these are Double divisions.
    ''' </summary>
    Public Function getRENEW_L1_A() As Double
        Return getRENEW_L1_VA() / VoltsPhase
    End Function
    Public Function getRENEW_L2_A() As Double
        Return getRENEW_L2_VA() / VoltsPhase
    End Function
    Public Function getRENEW_L3_A() As Double
        Return getRENEW_L3_VA() / VoltsPhase
    End Function
    ''' <summary>
    ''' The parent values use only the W part, with no VAx term added.
    ''' </summary>
    Public Function getParentRENEW_L1_A() As Double
        Return ParentRENEW_L1_W / VoltsPhase
    End Function
    Public Function getParentRENEW_L2_A() As Double
        Return ParentRENEW_L2_W / VoltsPhase
    End Function
    Public Function getParentRENEW_L3_A() As Double
        Return ParentRENEW_L3_W / VoltsPhase
    End Function
    Public Property DeviceSettings() As List(Of DeviceIn.DeviceSettingContainer)
        Get
            Return _DeviceSettings
        End Get
        Set(ByVal value As List(Of DeviceIn.DeviceSettingContainer))
            ' Reassigning the same list instance exits with no undo entry and no refresh.
            If value Is _DeviceSettings Then Exit Property
            Dim _TripsCPD As Boolean = False
            ' CPD handling is triggered only when both lists are non-empty, their first selections
            ' have the same runtime type and the computed Ir differs. If both selections name
            ' devices with different keys, the change counts as a device swap and does not trigger
            ' it. For example, the same breaker going from Ir 80 to 100 triggers it.
            If _DeviceSettings IsNot Nothing AndAlso value IsNot Nothing Then
                If _DeviceSettings.Count > 0 AndAlso value.Count > 0 Then
                    If _DeviceSettings(0).Selected.GetType() Is value(0).Selected.GetType() Then
                        Dim oldIr As Double = DeviceInSC.getIr(_DeviceSettings, False, False)
                        Dim newIr As Double = DeviceInSC.getIr(value, False, False)
                        If oldIr <> newIr Then _TripsCPD = True
                        If _TripsCPD AndAlso value(0).Selected.DeviceIn IsNot Nothing AndAlso _DeviceSettings(0).Selected.DeviceIn IsNot Nothing Then
                            If _DeviceSettings(0).Selected.DeviceIn.Key <> value(0).Selected.DeviceIn.Key Then
                                _TripsCPD = False
                            End If
                        End If
                    End If
                End If
            End If
            ' Undo is recorded and the list stored for every new instance, including Nothing or an
            ' empty list; only the refresh depends on the checks above.
            _add_undo_item(New ProperyUndoAction(Me, "DeviceSettings", _DeviceSettings))
            _DeviceSettings = value
            If _DeviceSettings IsNot Nothing AndAlso _DeviceSettings.Count > 0 Then
                If _TripsCPD Then
                    If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then
                        If StopRaiseCPD Then
                            RaiseCPDRequired = True
                            Exit Property
                        End If
                        RaiseCPD()
                    End If
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Events are suppressed during deserialization and during pre-make-close operations, in
    ''' addition to the base class conditions; every attached-refresh check in this file goes
    ''' through this method.
    ''' </summary>
    Public Overrides Function _no_events() As Boolean
        If _deserializing Then Return True
        Return MyBase._no_events() OrElse _pre_make_close_op
    End Function
    ''' <summary>
    ''' Changing the protective device id re-runs CPD handling, because DeviceInSC is resolved from
    ''' this id.
    ''' </summary>
    Public Property PDSCID As String
        Get
            Return _PDSCId
        End Get
        Set(ByVal value As String)
            If value <> _PDSCId Then
                _add_undo_item(New ProperyUndoAction(Me, "PDSCID", PDSCID))
                _PDSCId = value
                If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then
                    If StopRaiseCPD Then
                        RaiseCPDRequired = True
                        Exit Property
                    End If
                    RaiseCPD()
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Changing the RCD id re-runs RCD handling, because DeviceInRCD is resolved from this id.
    ''' </summary>
    Public Property RCDId As String
        Get
            Return _RCDId
        End Get
        Set(ByVal value As String)
            If value <> _RCDId Then
                _add_undo_item(New ProperyUndoAction(Me, "RCDId", RCDId))
                _RCDId = value

                If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then
                    RaiseRCD()
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Not cached: each access calls getDeviceIn with the current PDSCID, so it follows id changes
    ''' immediately.
    ''' </summary>
    Public ReadOnly Property DeviceInSC As DeviceIn
        Get
            Return getDeviceIn(PDSCID, False)
        End Get
    End Property
    Public ReadOnly Property DeviceInRCD As DeviceIn
        Get
            Return getDeviceIn(Me.RCDId, False)
        End Get
    End Property
    ''' <summary>
    ''' Undo-recording wrapper over timer_for_maxZs.
    ''' </summary>
    Public Property timer_for_maxZs_Prop As Integer
        Get
            Return timer_for_maxZs
        End Get
        Set(value As Integer)
            If value <> timer_for_maxZs Then
                _add_undo_item(New ProperyUndoAction(Me, "timer_for_maxZs_Prop", timer_for_maxZs))
                timer_for_maxZs = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Reads the raw _IDn_RCD field, not the IDn_RCD getter, so a stored 0 prints as 0 rather than
    ''' the default 30. The simple form gives, for example, "t: 0.3s IΔn: 300mA"; the full form
    ''' starts with a separator and puts each item on its own line unless oneline is set.
    ''' </summary>
    Public Function getRCDAdjustableSettingsString(Optional ByVal oneline As Boolean = True, Optional ByVal simple As Boolean = False) As String
        If use_rcd AndAlso DeviceInRCD.RCD_Adjustable Then
            If simple Then
                Return "t: " & _RCDAdjustableSec & "s IΔn: " & _IDn_RCD & "mA"
            Else
                Dim newline As String = If(oneline, " ", vbCrLf)
                Return newline & "Earth Fault/Leakage:" & newline & _
                       "Time delay = " & _RCDAdjustableSec & "s" & newline & _
                       "IΔn = " & _IDn_RCD & "mA"
            End If
        End If
        Return ""
    End Function
    Public Function Z2_from_source() As Double
        ' Magnitude of the source impedance, rounded to four places; for example, R 0.3 and X 0.4
        ' give 0.5.
        Return Math.Round(Math.Sqrt(R2_from_source * R2_from_source + X2_from_source * X2_from_source), 4)
    End Function
    Public Overridable Property touchVolts() As Double
        Get
            ' DC always reads 120 and a db parent set to TV_25 reads 25; only otherwise is the
            ' stored value used, although the setter always stores.
            If DC Then Return 120
            If TypeOf Parent Is db AndAlso CType(Parent, db).PremisesSettings.TouchVoltageSetting = PremisesSettings.EnumTouchVoltage.TV_25 Then Return 25
            Return _touchVolts
        End Get
        Set(ByVal value As Double)
            _touchVolts = value
        End Set
    End Property
    Public Overridable Function NoNeutal() As Boolean
        ' True for phase-phase elements, or for three-phase (type 3) elements whose setting is
        ' anything other than TPN, meaning no neutral is carried.
        If IsPhPh() OrElse (type = 3 AndAlso TypeElement IsNot Nothing AndAlso TypeElement.ThreePhaseSetting <> Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TPN) Then Return True
        Return False
    End Function
    ''' <summary>
    ''' Any element without a neutral counts as delta, as does one with a Delta supply connection.
    ''' </summary>
    Public Overridable Function IsDeltaConnection() As Boolean
        Return NoNeutal() OrElse SupplyConnection = supply.EnumSupplyConnection.Delta
    End Function
    ''' <summary>
    ''' Stricter than IsDeltaConnection: both no neutral and a Delta supply connection are required.
    ''' </summary>
    Public Overridable Function IsDeltaConnectionNoNeutral() As Boolean
        Return NoNeutal() AndAlso SupplyConnection = supply.EnumSupplyConnection.Delta
    End Function
    Public Overridable Function IsMotorDeltaConnection() As Boolean
        ' Matches only type 3 motors with the "Star Delta" type and MotorStarDeltaPosition 0.
        Return type = 3 AndAlso TypeElement.IsMotor AndAlso MotorStarDeltaPosition = 0 AndAlso MotorType = "Star Delta"
    End Function
End Class
End Namespace
