' Supplies an element's display flags, cable display scheme, schedule and report strings, RCD
' details and motor fault contribution to the UK forms schedules and editors. The display-option
' setters share one pattern: compare with the stored value, push an undo item holding the old
' value, store the new one, then regenerate the tree node's description and redraw it unless
' events or description changes are suppressed. The report getters read protective-device, cable
' and parent data and fall back to "N/A" or neutral values when a feature is absent.
' SetContributionFromMotors writes fault-current totals up the parent chain, and
' FaultContributionFromMotors reads them back.
Imports System.ComponentModel
Imports System.Runtime.Serialization
Imports ElectricalOMCommon.Data
Imports ElectricalOMCommon.Data.FinalCircuits.Cables.Cable
Imports ElectricalOMCommon.Errors
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon.Validation

Partial Public Class element
    Inherits Tree.TreeNode
    Implements ISerializable

    <Browsable(True)>
    <TypeConverter(GetType(YesNoConverter))>
    <Category("Display options")>
    <DefaultValue("")>
    <Description("Set if the load end voltage will be displayed with the description")>
    <DisplayName("6.Show Load Volts")>
    Public Property ShowLoadEndVolts As Boolean
        Get
            Return _ShowLEV
        End Get
        Set(value As Boolean)
            ' The equality check keeps undo history free of no-op entries. The undo action stores
            ' the old value under the name "ShowLEV" so that undo can restore it.
            If value <> _ShowLEV Then
                _add_undo_item(New ProperyUndoAction(Me, "ShowLEV", _ShowLEV))
                _ShowLEV = value
                ' The description is regenerated only when the node is attached to a tree and has
                ' a Tag. Redraw(True) then refreshes the document with the new text.
                If Not _disableGeneralDiscrChange AndAlso Tag IsNot Nothing AndAlso TreeView IsNot Nothing Then
                    If Not _no_events() Then
                        Tag.GeneralDescription()
                        Tag.Document.Redraw(True)
                    End If
                End If
                ' For FC nodes, the final circuit editor checkbox and the node text are synced
                ' with the new value. Any exception from the late-bound form calls is caught and
                ' ignored, so the stored value and undo entry stay in place.
                Try
                    Dim mainForm As Object = ___main
                    If mainForm IsNot Nothing AndAlso TreeNodeType = EnumTreeNodeType.FC Then
                        mainForm.FinalCircuitEditor1.DescriptionShowLoadEndVolts = value
                        Dim _scb = mainForm.getTreeShowOptions
                        SetNodeText(Me, True, _scb, False)
                    End If
                Catch ex As Exception

                End Try
            End If
        End Set
    End Property

    ''' <summary>
    ''' Shares the _ShowDIb field with ShowDutyIb and ShowNECDutyIb. This variant only regenerates
    ''' the description, with no redraw and no editor sync.
    ''' </summary>
    Public Property ShowDIb As Boolean
        Get
            Return _ShowDIb
        End Get
        Set(value As Boolean)
            If value <> _ShowDIb Then
                _add_undo_item(New ProperyUndoAction(Me, "ShowDIb", _ShowDIb))
                _ShowDIb = value
                If Not _disableGeneralDiscrChange AndAlso Tag IsNot Nothing AndAlso TreeView IsNot Nothing Then
                    If Not _no_events() Then
                        Tag.GeneralDescription()
                    End If
                End If
            End If
        End Set
    End Property

    <Browsable(True)>
    <TypeConverter(GetType(YesNoConverter))>
    <Category("Display options")>
    <DefaultValue("")>
    <Description("Set if the Duty Current (Ib x Diversity factor) will be displayed with the description")>
    <DisplayName("7.Show Duty Current")>
    Public Overridable Property ShowDutyIb As Boolean
        Get
            Return _ShowDIb
        End Get
        Set(value As Boolean)
            ' Uses the same _ShowDIb field and "ShowDIb" undo name as ShowDIb. Setting either
            ' property therefore changes what the other returns.
            If value <> _ShowDIb Then
                _add_undo_item(New ProperyUndoAction(Me, "ShowDIb", _ShowDIb))
                _ShowDIb = value
                If Not _disableGeneralDiscrChange AndAlso Tag IsNot Nothing AndAlso TreeView IsNot Nothing Then
                    If Not _no_events() Then
                        Tag.GeneralDescription()
                        Tag.Document.Redraw(True)
                    End If
                End If
                Try
                    Dim mainForm As Object = ___main
                    If mainForm IsNot Nothing AndAlso TreeNodeType = EnumTreeNodeType.FC Then
                        mainForm.FinalCircuitEditor1.DescriptionShowDutyIb = value
                        Dim _scb = mainForm.getTreeShowOptions
                        SetNodeText(Me, True, _scb, False)
                    End If
                Catch ex As Exception

                End Try
            End If
        End Set
    End Property

    ''' <summary>
    ''' Another view of _ShowDIb. It is labelled for the full-load × demand-factor duty current and
    ''' updates the same DescriptionShowDutyIb editor field as ShowDutyIb.
    ''' </summary>
    <Browsable(True)>
    <TypeConverter(GetType(YesNoConverter))>
    <Category("Display options")>
    <DefaultValue("")>
    <Description("Set if the Duty Current (Full Load x Demand factor) will be displayed with the description")>
    <DisplayName("7.Show Duty Current")>
    Public Overridable Property ShowNECDutyIb As Boolean
        Get
            Return _ShowDIb
        End Get
        Set(value As Boolean)
            If value <> _ShowDIb Then
                _add_undo_item(New ProperyUndoAction(Me, "ShowDIb", _ShowDIb))
                _ShowDIb = value
                If Not _disableGeneralDiscrChange AndAlso Tag IsNot Nothing AndAlso TreeView IsNot Nothing Then
                    If Not _no_events() Then
                        Tag.GeneralDescription()
                        Tag.Document.Redraw(True)
                    End If
                End If
                Try
                    Dim mainForm As Object = ___main
                    If mainForm IsNot Nothing AndAlso TreeNodeType = EnumTreeNodeType.FC Then
                        mainForm.FinalCircuitEditor1.DescriptionShowDutyIb = value

                        Dim _scb = mainForm.getTreeShowOptions
                        SetNodeText(Me, True, _scb, False)
                    End If
                Catch ex As Exception

                End Try
            End If
        End Set
    End Property



    Public Property CableDisplayShceme As EnumCableDisplayShceme
        Get
            Return _CableDisplayShceme
        End Get
        Set(value As EnumCableDisplayShceme)
            ' Each real change records an undo item. Cable symbolization runs only when the node
            ' is in a tree with a Tag and events are enabled.
            If value <> _CableDisplayShceme Then
                _add_undo_item(New ProperyUndoAction(Me, "CableDisplayShceme", _CableDisplayShceme))
                _CableDisplayShceme = value
                If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then
                    ' While symbolization raising is disabled, the request is only flagged in
                    ' RaiseCableSymbolizatioRequired and the property exits early. Whoever
                    ' re-enables raising must act on that flag.
                    If DisableCableSymbolizationRaise Then
                        RaiseCableSymbolizatioRequired = True
                        Exit Property
                    End If
                    ' A db with parallel sources allowed and more than one source gets its device
                    ' and cable properties matched before the symbols are rebuilt, so
                    ' symbolization sees consistent parallel data.
                    If TypeOf Me Is db Then
                        Dim fi As db = Me
                        If fi.AllowParallelSources = True AndAlso fi.ParallelSourcesCount > 1 Then
                            fi.MatchDeviceAndCablePropertiesForParallel()
                        End If
                    End If
                    Tag.CableSymbolization()
                End If
            End If
        End Set
    End Property

    <Browsable(True)>
    <Category("Cable")>
    <DefaultValue("")>
    <Description("Cable's Display scheme")>
    <DisplayName("Display scheme")>
    <TypeConverter(GetType(EnumDescConverter))>
    Public Property CableDisplayShcemeForPropertyGrid As EnumCableDisplayShceme
        Get
            Return _CableDisplayShceme
        End Get
        Set(value As EnumCableDisplayShceme)
            ' Property-grid entry point. It wraps the change in one undo group, delegates to
            ' CableDisplayShceme, and then pushes the value into whichever editor matches the node
            ' kind.
            Dim changed As Boolean = False
            Dim tv As Tree.TreeView = TreeView
            Dim _count2 As Integer
            ' _count2 is filled by the begin call and handed back to _RaiseNeedsEndUndo at the end
            ' so the group is closed.
            If tv IsNot Nothing Then tv._RaiseNeedsBeginUndo("Cable Display Shceme", False, _count2)
            Dim mainForm As Object = ___main
            If mainForm IsNot Nothing Then
                If _CableDisplayShceme <> value Then
                    changed = True
                End If
                CableDisplayShceme = value
                Try
                    If TypeOf Me Is db Then
                        ' flag_load is saved, set to 0 while SelectedIndex is assigned, and
                        ' restored afterwards. SelectedIndex takes the enum value directly, so the
                        ' combobox items must follow the enum order.
                        Dim loadDBeditor As Integer = mainForm.DBCircuitEditor1.flag_load
                        mainForm.DBCircuitEditor1.flag_load = 0
                        mainForm.DBCircuitEditor1.ComboboxCableScheme.SelectedIndex = CableDisplayShceme
                        mainForm.DBCircuitEditor1.flag_load = loadDBeditor
                    Else
                        Dim loadFCeditor As Integer = mainForm.FinalCircuitEditor1.flag_load
                        mainForm.FinalCircuitEditor1.flag_load = 0
                        mainForm.FinalCircuitEditor1.ComboboxCableScheme.SelectedIndex = CableDisplayShceme
                        mainForm.FinalCircuitEditor1.flag_load = loadFCeditor
                    End If
                Catch ex As Exception

                End Try
                mainForm.RedrawSchematic()
                ' Node text and the save state are updated only when the value actually differed.
                ' The schematic is redrawn in every case where the main form exists.
                If changed Then
                    _set_node_text(Me, False)
                    mainForm.is_save()
                End If
            End If
            If tv IsNot Nothing Then tv._RaiseNeedsEndUndo(_count2)
        End Set
    End Property

    ''' <summary>
    ''' True only when the schedule parent is a db that both merges with downstream and allows that
    ''' merge in UK forms schedules. Any other parent type yields False.
    ''' </summary>
    Public Function IsMergedWithParentInUKFroms() As Boolean
        If TypeOf ParentForSchedules() Is db Then
            Dim parentSwitch As db = ParentForSchedules()
            If parentSwitch.MergeWithDownstream AndAlso parentSwitch.AllowMergeWithDownstreamInUKFormsSchedules() Then
                Return True
            End If
        End If
        Return False
    End Function

    Public Overridable Function getDescriptionForUKForms() As String
        ' With the plan prefix excluded, the element's own _Description is returned as entered
        ' when it is non-empty. An empty description, or the option being off, falls back to
        ' DescriptionForUkForms().
        If GlobalData.ExcludePlanPrefixUKForms Then
            If _Description.Length = 0 Then
                Return DescriptionForUkForms()
            Else
                Return _Description
            End If
        End If
        Return DescriptionForUkForms()
    End Function

    Public Overridable Function getPointsForUKForms() As Integer
        Return num
    End Function
    Public Overridable Function getMaxTimeForUKForms() As Double
        Return t
    End Function

    ''' <summary>
    ''' All six conditions must hold: _kind "1000", no SPD, and a db parent that is a junction box,
    ''' is excluded from VELROTEC and does not hide its conductor.
    ''' </summary>
    Public Overridable Function IsSpaceLoadOnJunctionBoxExcludedFromUKFormsSchedules() As Boolean
        Return _kind = "1000" AndAlso
            SPD = False AndAlso
        TypeOf Parent Is db AndAlso
            CType(Parent, db).IsJunctionBox() AndAlso
            CType(Parent, db).ExcludeFromVELROTEC AndAlso
            CType(Parent, db).HideConductor = False
    End Function
    ''' <summary>
    ''' Such an excluded load is represented by its parent in UK forms. Every other element
    ''' represents itself.
    ''' </summary>
    Public Overridable Function GetEffectiveElementForUKFroms() As element
        If IsSpaceLoadOnJunctionBoxExcludedFromUKFormsSchedules() Then
            Return DirectCast(Parent, element)
        Else
            Return Me
        End If
    End Function

    ''' <summary>
    ''' Hide protection device (kA display)
    ''' </summary>
    Public Overridable Property HideKA As Boolean
        Get
            Return _HideKA
        End Get
        Set(value As Boolean)
            If value <> _HideKA Then
                _add_undo_item(New ProperyUndoAction(Me, "HideKA", _HideKA))
                _HideKA = value
                If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then
                    If useCPD Then RaiseCPD()
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Shared, so it can recurse on the parent db. Elements outside a db get a factor of 1.
    ''' </summary>
    Public Shared Function getParentDF_ForSchedules(element As element) As Double
        'return the diversity factor that applies to this element for schedules
        If TypeOf element.Parent Is db Then
            Dim res = 1.0
            Dim parentDb As db = element.Parent
            ' Single-phase loads take the factor of the phase picked by colour: Sienna gives
            ' DF_L1, Black gives DF_L2 and any other colour gives DF_L3. Other loads take the
            ' smallest of the three, e.g. 0.8, 0.9 and 1.0 give 0.8.
            If element.type = enumElementType.single_phase_mcb_load Then
                If element.Color = Color.Sienna Then
                    res = parentDb.DF_L1
                ElseIf element.Color = Color.Black Then
                    res = parentDb.DF_L2
                Else
                    res = parentDb.DF_L3
                End If
            Else
                res = Math.Min(parentDb.DF_L1, Math.Min(parentDb.DF_L2, parentDb.DF_L3))
            End If
            'apply df of parent
            If parentDb.IsSplitBoardBoardSectionForEXCEL_Reports() Then
                res *= getParentDF_ForSchedules(parentDb)
            End If
            Return res
        End If
        Return 1.0
    End Function

    Public Function getSupplyFromForReport() As String
        ' Subtracting 0.1 before Ceiling keeps whole and near-whole ways on the same number.
        ' next_way 3.0 gives 2.9 and then 3, 3.05 gives 3, and 3.2 gives 3.1 and then 4.
        Dim wayText = " (Way " & Math.Ceiling(next_way - 0.1) & ")"
        Dim element As element = Me

        Dim supplyText As String = ""
        ' A db parent gives its description plus the way text, and any other parent gives its node
        ' text. An element with no schedule parent gets an empty string.
        If TypeOf element.ParentForSchedules() Is db Then
            supplyText = CType(element.ParentForSchedules(), db).Description & wayText
        ElseIf element.ParentForSchedules() IsNot Nothing Then
            supplyText = element.ParentForSchedules().Text
        End If

        ' A supply parent always reports its node text. A busbar trunking section parent gets its
        ' description prepended again, followed by ": ".
        If element.ParentForSchedules() IsNot Nothing AndAlso TypeOf element.ParentForSchedules() Is supply Then
            supplyText = element.ParentForSchedules().Text
        ElseIf TypeOf element.ParentForSchedules() Is db AndAlso CType(element.ParentForSchedules(), db).BusBarTrunkingSystem AndAlso TypeOf element.ParentForSchedules() Is db AndAlso CType(element.ParentForSchedules(), db).BusBarTrunkingSection Then
            supplyText = CType(element.ParentForSchedules(), db).Description & ": " & supplyText
        End If
        Return supplyText
    End Function
    Public Function getCPDDescriptionAnalytical() As String
        'Return digest description for analytical CPD 
        Dim element As element = Me
        ' Builds a digest of the fault-level and service breaking capacities, followed by
        ' manufacturer, device type and family names.
        Dim kas = element.protection_KA & "kA / " & element.protectionService_KA & "kA"
        Dim descr = element.DeviceInSC.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name & ", " & element.DeviceInSC.DeviceFamelyParent.DeviceType.Name & " " & element.DeviceInSC.DeviceFamelyParent.Name
        If element.ParallelProtection > 1 Then
            descr &= " -  Parallel assembly: " & element.ParallelProtection & "x / de-rating factor: " & element.ParallelProtectionDerating
        End If
        ' Without its own CPD, and unless the schedule parent is a supply, the text is marked as
        ' coming from the supply. The lang value "_en" selects the English suffix and any other
        ' value the localized one.
        If Not element.useCPD AndAlso Not TypeOf element.ParentForSchedules() Is supply Then
            If lang = "_en" Then
                descr = descr & " (from supply)"
            Else
                descr = descr & " (από παροχή)"
            End If
        End If
        If element.reinforced_KA > 0 Then descr = descr & " (Reinforced Breaking Capacity = " & element.reinforced_KA & "kA)"
        Dim inlt = element.getInnEffective(element.Inn, element, element.VoltageStepForFaultLevel, Nothing)
        Dim ir As String
        Dim overload = If(TypeOf element Is db, (CType(element, db)).OverloadRunReportText(), "")
        ' A db with overload-run text returns early with that text, prefixed by the upstream
        ' device's short text when one exists, so the rating part below is skipped.
        If overload <> "" Then
            If element.UpsteamDeviceExistsForInn Then
                Return "Upstream: " & db.ShortDeviceText(element.DeviceInSC, element.DeviceSettings) & vbNewLine & overload
            Else
                Return overload
            End If
        End If

        ' Adjustable devices report the rating together with the Ir setting rounded to 2 decimals.
        ' A db with OverloadAtEndPoint, or a device without settings, uses the effective In
        ' instead.
        If element.DeviceInSC.HasSettings Then
            If TypeOf element Is db AndAlso CType(element, db).OverloadAtEndPoint Then
                ir = inlt
            Else
                If lang = "_en" Then
                    ir = element.DeviceInSC.RatingForReport(element.DeviceSettings) & " (Set to " & myRound(element.DeviceInSC.getIr(element.DeviceSettings, False, False), 2) & "Α)"
                Else
                    ir = element.DeviceInSC.RatingForReport(element.DeviceSettings) & " (Ρύθμιση " & myRound(element.DeviceInSC.getIr(element.DeviceSettings, False, False), 2) & "Α)"
                End If
            End If
        Else
            ir = inlt
        End If
        ' Parallel devices show the split first, e.g. 3 devices with an effective In of 96 give
        ' "3x32 = " followed by the rating.
        If element.ParallelProtection > 1 Then
            ir = element.ParallelProtection & "x" & Math.Round(inlt / element.ParallelProtection) & " = " & ir
        End If
        ' A db with end-point overload that uses the incomer SC appends only the rating and a
        ' regulation reference in place of the " | Rating(A)" part.
        If TypeOf element Is db AndAlso CType(element, db).OverloadAtEndPoint AndAlso CType(element, db).useIncomerSC Then
            descr = descr & " " & element.DeviceInSC.RatingForReport(element.DeviceSettings)
            descr = descr & ASNZS_References.RegRef("A | *Reg 433.2.2 for overload protection is applied")
        Else
            descr = descr & " | Rating(A): " & ir
        End If
        Return descr
    End Function

    ''' <summary>
    ''' Base defaults: every element may appear in UK forms and is keyed by its Name. Subclasses can
    ''' override either.
    ''' </summary>
    Public Overridable Function AllowInUKForms() As Boolean
        Return True
    End Function

    Public Overridable Function UKFormsKey() As String
        Return Name
    End Function

    Public Function IsRCDCircuit() As Boolean
        Dim element As element = Me
        ' A circuit counts as RCD when it has a separate RCD, or when its CPD reports a residual
        ' trip current above 0 for the current settings, which covers the RCBO case.
        Return element IsNot Nothing AndAlso (element.use_rcd OrElse (element.useCPD AndAlso element.DeviceInSC.IDn_RCD(element.DeviceSettings) > 0))
    End Function

    Public Function RCDTypeForUKForms() As String
        If IsRCDCircuit() Then
            ' A separate RCD gives its classification type and an RCBO gives rcbo_type. Non-RCD
            ' circuits get "N/A".
            If use_rcd Then
                Return rcd_classification_type
            Else
                Return rcbo_type
            End If
        End If
        Return "N/A"
    End Function

    Public Function RCDRatingForUKForms() As String
        If IsRCDCircuit() Then
            If use_rcd Then
                'corrected for rcd_adj
                If DeviceInRCD.RCD_Adjustable Then
                    Return Inn_RCD
                Else
                    Return DeviceInRCD.Rating
                End If
            Else
                'rcbo
                Return DeviceInSC.Rating
            End If
        End If
        Return "N/A"
    End Function

    ''' <summary>
    ''' Compliance text comes from the device family of the RCD, or of the CPD for an RCBO.
    ''' </summary>
    Public Function RCDBSENForUKForms() As String
        If IsRCDCircuit() Then
            If use_rcd Then
                Return DeviceInRCD.DeviceFamelyParent.ComplianceForVELROTEC
            Else
                Return DeviceInSC.DeviceFamelyParent.ComplianceForVELROTEC
            End If
        End If
        Return "N/A"
    End Function

    Public Function RCD_mAForUKForms() As Double
        ' Returns the residual current of the RCD or RCBO. For non-RCD circuits it returns
        ' maForUKForms rather than "N/A", since the result is numeric.
        If IsRCDCircuit() Then
            If use_rcd Then
                Return IDn_RCD
            Else
                Return DeviceInSC.IDn_RCD(DeviceSettings)
            End If
        End If
        Return maForUKForms

    End Function

    '''<summary>
    ''' Use only for ASCII
    ''' </summary>
    Public Function RCD_TypeForUKForms() As String
        If IsRCDCircuit() Then
            If use_rcd Then
                Return rcd_classification_type
            Else
                Return rcbo_type
            End If
        End If
        Return "N/A"
    End Function

    '''<summary>
    ''' Use only for ASCII
    ''' </summary>
    Public Function RCD_AmpsForUKForms() As String
        If IsRCDCircuit() Then
            If use_rcd Then
                Return Inn_RCD
            Else
                Return DeviceInSC.Rating
            End If
        End If
        Return "N/A"
    End Function

    Public Function RCD_BSENForUKForms() As String
        If IsRCDCircuit() Then
            If use_rcd Then
                Return DeviceInRCD.DeviceFamelyParent.ComplianceForVELROTEC
            Else
                Return DeviceInSC.DeviceFamelyParent.ComplianceForVELROTEC
            End If
        End If
        Return "N/A"
    End Function

    Public Overridable Function getDeviceSettingsString(Optional oneline As Boolean = False, Optional withlabel As Boolean = True) As String
        ' Starts as "N/A" and is replaced by the CPD settings text only when the CPD has settings
        ' and DeviceSettings is set.
        Dim str = "N/A"
        If useCPD AndAlso DeviceInSC.HasSettings Then
            Dim settings = DeviceSettings
            If settings IsNot Nothing Then
                str = DeviceIn.getSettingsString(settings, oneline, withlabel, True, True)
            End If
        End If
        ' Adjustable RCD settings are appended after " | " on one line or after a newline
        ' otherwise. The result can therefore read "N/A | EF …" when the CPD has no settings.
        If use_rcd AndAlso DeviceInRCD.RCD_Adjustable Then
            Dim sep = " | "
            If oneline = False Then sep = vbNewLine
            str &= sep & "EF " & getRCDAdjustableSettingsString(True, True)
        End If
        Return str
    End Function

    ''' <summary>
    ''' The db and include_phase arguments are not read. The result is always the element's
    ''' WaysPosition.
    ''' </summary>
    Public Shared Function getElementWayNoForSchedules(element As element, Optional db As db = Nothing, Optional include_phase As Boolean = False) As String
        'get the ways position for schedules
        Return element.WaysPosition
    End Function

    ''' <summary>
    ''' Contribution from motors to faults is accumulated in parent switches windings.
    ''' This method returns value that includes contribution from parallel sources
    ''' To be used for graph display and dbfaultcurrent
    ''' </summary>
    Public Function FaultContributionFromMotors() As Double
        ' The accumulated motor and parallel-source totals are returned only when the tree's _net
        ' is Nothing. Otherwise the result is 0.
        If TreeView IsNot Nothing AndAlso CType(TreeView, TreeViewEx)._net Is Nothing Then
            Return _FaultContributionFromMotors + _FaultContributionFromParallelSources
        Else
            Return 0
        End If
    End Function


    Public ReadOnly Property IsRenewableSource As Boolean
        Get
            ' True only when a circuit type is assigned and its diversity category is
            ' RenewableSource.
            Return TypeElement IsNot Nothing AndAlso TypeElement.DiversityCategory = Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.RenewableSource
        End Get
    End Property

    ''' <summary>
    ''' Returns true if node can contribute to fault current (motor or solar source)
    ''' </summary>
    Public ReadOnly Property ContributesToFault As Boolean
        Get
            ' All of the following are required: type 3, motor contribution enabled, a circuit
            ' type, and a motor, renewable or BESS load.
            Return type = 3 AndAlso _UseMotorContribution AndAlso TypeElement IsNot Nothing AndAlso (TypeElement.IsMotor OrElse IsRenewableSource OrElse IsBESS)
        End Get
    End Property

    ''' <summary>
    ''' Contributes via inverter (current limited) to the fault current
    ''' </summary>
    Public ReadOnly Property ContributesThroughInverter As Boolean
        Get
            ' Renewable and BESS sources count as inverter-fed unless the circuit type is also
            ' marked as a motor.
            Return (IsRenewableSource OrElse IsBESS) AndAlso Not TypeElement.IsMotor
        End Get
    End Property

    Public Sub SetContributionFromMotors()
        ' Runs only for fault-contributing nodes when _net is Nothing, matching the condition
        ' under which FaultContributionFromMotors reports these totals.
        If ContributesToFault AndAlso _net Is Nothing Then
            'calculation based on BS 7671 code assessment

            'get effective current to multiply with the starting current
            Dim _ir = If(IsBESS, Math.Max(Ib, BESSRatingAmps()), Ib)
            'the motors can be started concurrently with the other loads connected for up to permanent trip current
            Dim _loadsStartingCurrentDIversity As Double = 1

            ' E.g. Ib 10 A with a starting multiplier of 6 gives 60 A.
            Dim res = _ir * MotorStartingCurrentM * _loadsStartingCurrentDIversity

            ' The node's own total is overwritten, but each ancestor db is added to with +=.
            ' Ancestor totals therefore keep growing on repeated calls unless they are reset
            ' before a new pass.
            _FaultContributionFromMotors = res

            Dim parentDb As db = Parent
            While parentDb IsNot Nothing
                parentDb._FaultContributionFromMotors += res
                parentDb = TryCast(parentDb.Parent, db)
                ' The walk stops below a transformer, rectifier or unknown-net db. That db and
                ' everything above it receive nothing.
                If parentDb IsNot Nothing AndAlso (parentDb.IsTransformer OrElse parentDb.IsRectifier OrElse parentDb.UnknownNet) Then
                    parentDb = Nothing
                End If
            End While
        End If
    End Sub

    Public Function UsingFrCable() As Boolean
        'Return if fr cable
        Dim def As Hashtable = getCable(CableActualCode)
        If def IsNot Nothing Then
            If def.ContainsKey("FP") OrElse IsBusbar Then
                Return True
            ElseIf def.ContainsKey("flexible_cable") OrElse def.ContainsKey("hide_fr_lsf") Then
                Return False
            Else
                Return _IsFP
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Return if there is at least one setting with arms enabled
    ''' </summary>
    Public Function ARMSEnabled() As Boolean
        ' True as soon as any settings entry has ARMS enabled. The family must support ARMS and
        ' the device must have settings.
        If DeviceInSC.DeviceFamelyParent.HasARMS AndAlso DeviceSettings IsNot Nothing AndAlso DeviceInSC.HasSettings Then
            For Each ds In DeviceSettings
                If ds.ARMS_Enabled Then Return True
            Next
        End If
        Return False
    End Function


    Public Function getCPCItemised() As String
        Dim str = ""
        ' Matching is case-insensitive via ToLower, and each found keyword adds a token in a fixed
        ' order: armour, conduit, trunking, integral, separate. cable_core 0 selects "AWA" and any
        ' other value "SWA".
        If CPC_Installation.ToLower.Contains("armour") Then
            If cable_core = 0 Then
                str = "AWA"
            Else
                str = "SWA"
            End If
        End If
        If CPC_Installation.ToLower.Contains("conduit") Then
            Dim s = "Cond."
            If str.Length = 0 Then
                str = s
            Else
                str &= " " & s
            End If
        End If
        If CPC_Installation.ToLower.Contains("trunk") Then
            Dim s = "Trunk."
            If str.Length = 0 Then
                str = s
            Else
                str &= " " & s
            End If
        End If
        If CPC_Installation.ToLower.Contains("integral") Then
            ' The integral token uses total_s2 with ParallelCPCCores, while the separate token
            ' uses s2 with ParallelCPC. For example, "armour integral" with cable_core 0, total_s2
            ' 2.5 and 2 parallel cores gives "AWA 2xC:2.5".
            Dim s = "C:" & total_s2
            If UseParallelCPC AndAlso ParallelCPCCores > 1 Then s = ParallelCPCCores & "x" & s
            If str.Length = 0 Then
                str = s
            Else
                str &= " " & s
            End If
        End If
        If CPC_Installation.ToLower.Contains("separate") Then
            Dim s = "S:" & s2
            If UseParallelCPC AndAlso ParallelCPC > 1 Then s = ParallelCPC & "x" & s
            If str.Length = 0 Then
                str = s
            Else
                str &= " " & s
            End If
        End If
        ' When no keyword matches, the text falls back to total_s2 rounded to 2 decimals.
        If str = "" Then str = Math.Round(total_s2, 2)
        Return str
    End Function

    Public Overridable Function getVoltsString() As String
        ' Single-phase loads show only the phase voltage. TP three-phase types show both, e.g. 400
        ' and 230 give "400/230V", and other types show only the three-phase voltage.
        If type = enumElementType.single_phase_mcb_load Then
            Return VoltsPhase & "V"
        Else
            If TypeElement IsNot Nothing AndAlso TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TP Then
                Return VoltsThreePhase & "/" & VoltsPhase & "V"
            Else
                Return VoltsThreePhase & "V"
            End If
        End If
    End Function

End Class
