' Builds the cable and protection text shown on schematics, grids and BOQ output, and derives the
' time-current curves (phase, earth, arc and motor overload) used for selectivity. The label
' getters read stored fields such as _CableShortDiscription and _CableSymbolization. The matching
' setters record undo and, when the node is attached to a tree and events are on, either defer
' regeneration through a flag or trigger it through Tag or RaiseCPD. Motor overload handling
' climbs the tree through junction-box dbs to find a starter db. It builds the overload band from
' that, cuts it at the first entry of getProtectionPositions, and checks it against the second
' entry. Protection curves at a voltage step other than 1 are rebuilt and cached per position in
' _protectionCurvesAtVolts.
Imports ElectricalOM.Data
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports CustomVDFObjects
Imports ElectricalOMCommon.Data.FinalCircuits
Partial Public Class element
    Inherits Tree.TreeNode
    Implements System.Runtime.Serialization.ISerializable
    ''' <summary>
    ''' Assembles a multi-line label from a prefix (L/N, Ring), the cable makeup or cable ID, the
    ''' length text and the installation method. CableDisplayShceme chooses whether the ID, the
    ''' makeup, or both in some order are shown.
    ''' </summary>
    Public Overridable ReadOnly Property CableLabelForSchematic As String  'for control circuits
        Get
            ' Fixed at False here, so the first branch at the s2 choice depends only on the ELV
            ' and Class2 DC tests.
            Dim HideCircleDescriptionInGEM As Boolean = False
            CableLabelForSchematic = ""
            ' A hidden cable description or hidden conductor gives an empty label before any text
            ' is built.
            If HideCableDescription OrElse HideConductor Then Return ""
            If TypeOf Me Is db Then
                If CType(Me, db).HideConductor Then Return ""
                If CType(Me, db).IsTails = True Then

                End If
            End If

            Dim s_desc As String = ""
            ' Ring circuits get a "Ring " prefix that comes after the L/N prefix in the makeup
            ' variants.
            If TypeElement IsNot Nothing AndAlso TypeElement.RingCircuit Then s_desc = "Ring "
            ' The "L/N " prefix is cleared for a changed neutral, a circuit without neutral, DC,
            ' or armour used as neutral, so any one of these removes it.
            Dim s_ln As String = "L/N "
            If UseChangedNeutral Then
                s_ln = ""
            End If
            If NoNeutal() Then s_ln = ""
            If DC OrElse HasArmourN Then
                s_ln = ""
            End If
            Dim s_down_desc As String = ""
            If ShowLength Then
                ' Lengths above 10 are rounded to one decimal, others to two. For example 12.347
                ' gives 12.3 and 8.347 gives 8.35; exactly 10 takes the two-decimal path.
                s_down_desc = " L:" & LengthText((If(length > 10, Math.Round(length, 1), Math.Round(length, 2))).ToString(), False) & LengthAllowanceSettingText()
            End If
            Dim s_up_desc As String = ""
            If _ShowMeth Then
                Dim Method As String = getMethodDescriptionSmall(True)
                If Method <> "" Then
                    ' The method goes on its own line, except for DC, where it is appended
                    ' directly to the preceding text.
                    s_up_desc = If(DC, "", vbCrLf) & Method
                End If
            End If
            ' In CableID mode the label is only the ID, the length and the method; the makeup
            ' branch below is skipped entirely.
            If CableDisplayShceme = EnumCableDisplayShceme.CableID Then
                CableLabelForSchematic = _CableID & s_down_desc & s_up_desc
            Else
                ' Works on a local copy, so the run-temperature marking below never alters the
                ' stored short description.
                Dim s As String = _CableShortDiscription
                ' For cables run at a lower temperature, any existing "(t)" is removed and "[t]"
                ' is inserted after "90" or, failing that, after "XLPE". With t = 70, "…90…"
                ' becomes "…90[70]…". The getter of CableShortDiscription uses round brackets
                ' instead.
                If _IsRunTo70 AndAlso AllowRun70() Then
                    Dim run_t As String = getRunLowTemp(CType(cables(cable), Hashtable), _StandardForCable)
                    s = s.Replace("(" & run_t & ")", "")
                    If s.Contains("90") Then
                        s = s.Replace("90", "90[" & run_t & "]")
                    Else
                        s = s.Replace("XLPE", "XLPE[" & run_t & "]")
                    End If
                End If
                ' Under NEC_USA with the NEC US standard, the separate insulation text is appended
                ' when one is set.
                If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC_USA AndAlso Ins_Nec IsNot Nothing AndAlso _StandardForCable = "NEC US" Then
                    'only for NEC US and if insulation is differnt
                    s &= " " & Ins_Nec
                End If
                Dim s2 As String
                ' Without a CPC line (low voltage not using ELV CPC, or Class2 DC), the label is
                ' size, "mm² ", the description, then the length on its own line. The length loses
                ' its leading space here, and "Nx" is prefixed for parallel cables.
                If HideCircleDescriptionInGEM OrElse (Not UseELVCPC AndAlso VoltsEarth <= MinVoltsForEarth()) OrElse (Class2 AndAlso DC) Then
                    If ShowLength Then
                        s_down_desc = "L:" & LengthText((If(length > 10, Math.Round(length, 1), Math.Round(length, 2))).ToString(), False) & LengthAllowanceSettingText()
                    End If
                    If ParallelCables > 1 Then
                        s2 = ParallelCables & "x" & s1 & "mm² " & s & vbCrLf & s_down_desc
                    Else
                        s2 = s1 & "mm² " & s & vbCrLf & s_down_desc
                    End If
                ElseIf _CableSymbolization.Contains("+") Then
                    s2 = s_ln & s_desc & _CableSymbolization.Replace(" E", "").Replace(" +", s_down_desc & vbCrLf & s & vbCrLf & "CPC ").Replace("(", "").Replace(")", "").Replace("m²and", "m² +").Replace("  ", " ")
                ElseIf _CableSymbolization.Contains("E ") Then
                    s2 = s_ln & s_desc & _CableSymbolization.Replace("E ", s_down_desc & vbCrLf & s & vbCrLf & "CPC ").Replace("(", "").Replace(")", "").Replace("  ", " ")
                Else
                    s2 = s_ln & s_desc & _CableSymbolization & s_down_desc & vbCrLf & s
                End If
                ' With routes enabled for power cables, s2 is replaced entirely by the length, "
                ' (", the route sections and the closing bracket. The ")" is added only with
                ' ShowLength, matching the " (" in the prefix. The prefix length is passed to
                ' getSectionsText.
                If EnableRoutes AndAlso Not RoutesForControl Then
                    Dim s_down_desc_mod As String
                    If ShowLength Then
                        s_down_desc_mod = LengthText((If(length > 10, Math.Round(length, 1), Math.Round(length, 2))).ToString(), False) & LengthAllowanceSettingText() & " ("
                    Else
                        s_down_desc_mod = ""
                    End If
                    ' A parallel count wraps the sections as "Nx(…)"; ParallelCables already
                    ' returns 1 when parallel cables are off.
                    s2 = s_down_desc_mod & If(useParallelCables, ParallelCables & "x(", "") & CableRoute.getSectionsText(Routes, s_down_desc_mod.Length, LengthInFeetOnly()) & If(useParallelCables, ")", "") & If(ShowLength, ")", "")

                ElseIf EnableRoutes AndAlso RoutesForControl Then
                    Dim s_down_desc_mod As String
                    If ShowLength Then
                        s_down_desc_mod = LengthText((If(length > 10, Math.Round(length, 1), Math.Round(length, 2))).ToString(), False) & LengthAllowanceSettingText() & " ("
                    Else
                        s_down_desc_mod = ""
                    End If
                    s2 = _CableSymbolization & vbCrLf & s_down_desc_mod & CableRoute.getSectionsText(Routes, s_down_desc_mod.Length, LengthInFeetOnly()) & If(ShowLength, ")", "")

                End If
                ' Only the order of cable ID and makeup differs between schemes; unknown schemes
                ' fall back to makeup only.
                Select Case CableDisplayShceme
                    Case EnumCableDisplayShceme.MakeupOnly_ShortSize

                        CableLabelForSchematic = s2 & s_up_desc
                    Case EnumCableDisplayShceme.MankupAndCableID
                        CableLabelForSchematic = s2 & vbCrLf & CableID & s_up_desc
                    Case EnumCableDisplayShceme.CableIDAndMankup
                        CableLabelForSchematic = CableID & vbCrLf & s2 & s_up_desc
                    Case Else
                        CableLabelForSchematic = s2 & s_up_desc
                End Select
            End If
        End Get
    End Property

    ''' <summary>
    ''' Rebuilds the stored short description from the cable and appends flags in a fixed order:
    ''' LSF, LSZH, FR, Flexible. An LSZH flexible cable ends in ",LSZH,Flexible". It writes the
    ''' field directly, so no undo is recorded and no symbolization refresh is raised.
    ''' </summary>
    Public Sub RefreshCableShortDescription()
        _CableShortDiscription = getCableShortDescription(cable)
        If IsLSF Then
            _CableShortDiscription &= ",LSF"
        End If
        If IsLSZH Then
            _CableShortDiscription &= ",LSZH"
        End If
        If IsFP Then
            _CableShortDiscription &= ",FR"
        End If
        If IsFlexible Then
            _CableShortDiscription &= ",Flexible"
        End If
    End Sub
    Public Property CableShortDiscription As String
        Get
            ' A hidden conductor always reads as "-", whatever is stored.
            If HideConductor Then Return "-"
            Dim s As String = ""
            If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC_USA AndAlso Ins_Nec IsNot Nothing AndAlso _StandardForCable = "NEC US" Then
                'only for NEC US and if insulation is differnt
                s = " " & Ins_Nec
            End If
            ' Run-temperature marking is applied on every read and is never stored, so the stored
            ' text stays unmarked.
            If IsRunTo70 AndAlso AllowRun70() Then
                Dim run_t As String = getRunLowTemp(CType(cables(cable), Hashtable), _StandardForCable)
                If _CableShortDiscription.Contains("90") Then
                    ' The existing "(t)" is removed before "90(t)" is inserted, so text already
                    ' carrying the mark is not marked twice.
                    Return _CableShortDiscription.Replace("(" & run_t & ")", "").Replace("90", "90" & "(" & run_t & ")") & s
                Else
                    ' Without "90", "XLPE(t)" already present is returned as is; otherwise "(t)"
                    ' is added after "XLPE".
                    If _CableShortDiscription.Contains("XLPE(" & run_t & ")") Then
                        Return _CableShortDiscription & s
                    Else
                        Return _CableShortDiscription.Replace("XLPE", "XLPE" & "(" & run_t & ")") & s
                    End If

                End If
            Else
                Return _CableShortDiscription & s

            End If
        End Get
        Set(ByVal value As String)

            ' Only a real change records undo (old value first) and raises events. Events need a
            ' Tag, a TreeView, events not suppressed and cable makeup in use.
            If value <> _CableShortDiscription Then
                Dim p0 As element = Me
                _add_property_undo_action("CableShortDiscription", _CableShortDiscription)
                _CableShortDiscription = value
                If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() AndAlso _UseCableMakeUp Then
                    ' When raising is disabled, the new value is kept and only the
                    ' RaiseCableSymbolizatioRequired flag is set, so regeneration can be run
                    ' later.
                    If DisableCableSymbolizationRaise Then
                        RaiseCableSymbolizatioRequired = True
                        Exit Property
                    End If
                    ' For a db with more than one parallel source, device and cable properties are
                    ' matched across the sources before the symbolization is regenerated.
                    If TypeOf Me Is db AndAlso CType(Me, db).AllowParallelSources AndAlso CType(Me, db).ParallelSourcesCount > 1 Then
                        CType(p0, db).MatchDeviceAndCablePropertiesForParallel()
                    End If
                    Tag.CableSymbolization()

                End If
            End If

        End Set
    End Property
    ''' <summary>
    ''' Returns the raw symbolization on one line, or with each " + " turned into a line break, and
    ''' "-" when the conductor is hidden. Unlike CableShortDiscription, its setter records no undo.
    ''' </summary>
    Public Overloads Property CableSymbolization(Optional oneline As Boolean = False) As String
        Get
            If HideConductor Then Return "-"
            Dim s As String
            If oneline Then
                s = _CableSymbolization
            Else
                s = _CableSymbolization.Replace(" + ", vbCrLf)

            End If
            Return s
        End Get
        Set(ByVal value As String)
            If value <> _CableSymbolization Then

                _CableSymbolization = value
                If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() AndAlso _UseCableMakeUp Then
                    If DisableCableSymbolizationRaise Then
                        RaiseCableSymbolizatioRequired = True
                        Exit Property
                    End If
                    Tag.CableSymbolization()
                End If
            End If

        End Set
    End Property

    ''' <summary>
    ''' Returns an empty string without an RCD. An adjustable RCD passes its rating, time setting
    ''' and IΔn to getShortDescriptionRCD; a fixed one passes Nothing for these three.
    ''' </summary>
    Public Function getUseRCDDescription(Optional oneline As Boolean = True, Optional IncludeIDn As Boolean = True) As String
        If use_rcd Then
            If DeviceInRCD.RCD_Adjustable Then
                Return DeviceInRCD.getShortDescriptionRCD(BiDir, rcd_classification_type, Inn_RCD, RCDAdjustableSec, _IDn_RCD, oneline, IncludeIDn, False, Me)
            Else
                Return DeviceInRCD.getShortDescriptionRCD(BiDir, rcd_classification_type, Nothing, Nothing, Nothing, oneline, IncludeIDn, False, Me)
            End If
        End If

        Return ""
    End Function

    Public Function getUseGEMCReaderDescription(Optional oneline As Boolean = True, Optional IncludeIDn As Boolean = True) As String
        ' Text is returned only when a reader exists and is set to show on schematics.
        If GEMCReader IsNot Nothing Then
            If GEMCReader.ShowOnSchematics Then
                Return GEMCReader.LabelOnSchematics
            End If
        End If
    End Function
    ''' <summary>
    ''' BOQ text is protection_description(True, True) followed by the RCD text. " + " joins them
    ''' only when a CPD is also used, so an RCD-only element has no leading separator.
    ''' </summary>
    Public Function getProtectionDescriptionAllForBOQ() As String
        Dim s As String = ""
        If use_rcd Then
            If useCPD Then
                s &= " + " & getUseRCDDescription(True, True)
            Else
                s &= getUseRCDDescription(True, True)
            End If
        End If
        Return protection_description(True, True) & s
    End Function
    ''' <summary>
    ''' Result order is protection description, manufacturer details, RCD text. OneLine picks " + "
    ''' or a line break as the RCD separator, and a leading space or a line break before the
    ''' manufacturer text.
    ''' </summary>
    Public Function getProtectionDescriptionAll(Optional OneLine As Boolean = True, Optional include_manufacturer_details As Boolean = False) As String
        'manufactor details in case of multipule protection
        Dim s As String = ""
        If use_rcd Then
            If OneLine Then
                If useCPD Then
                    s &= " + " & getUseRCDDescription(True, True)
                Else
                    s &= getUseRCDDescription(True, True)
                End If
            Else
                If useCPD Then
                    s &= vbCrLf & getUseRCDDescription(True, True)
                Else
                    s &= getUseRCDDescription(True, True)
                End If
            End If
        End If
        Dim IN_SC As String
        If useCPD Then
            ' Manufacturer details are added only when a CPD is used and the caller asks for them.
            If include_manufacturer_details Then
                If OneLine Then
                    IN_SC = " " & DeviceInSC.DescriptionWithManufacturer
                Else
                    IN_SC = vbCrLf & DeviceInSC.DescriptionWithManufacturer
                End If
                ' Makes the pole count in the device text follow the element. A "(3P)" device set
                ' to 4 poles loses "(3P)" and ends with " 4P", and the reverse applies for 3
                ' poles.
                If IN_SC.Contains("(3P)") AndAlso _CPDPoles = 4 Then
                    IN_SC = IN_SC.Replace("(3P)", "") & " 4P"
                ElseIf IN_SC.Contains("(4P)") AndAlso _CPDPoles = 3 Then
                    IN_SC = IN_SC.Replace("(4P)", "") & " 3P"
                End If
            Else
                IN_SC = ""
            End If
        Else
            IN_SC = ""
        End If
        Return protection_description(True, False) & IN_SC & s

    End Function
    ''' <summary>
    ''' Grid text is empty without a CPD; otherwise it is the protection description and the
    ''' manufacturer details on the next line.
    ''' </summary>
    Public Function getProtectionDescriptionForGrid() As String
        If useCPD Then
            Return protection_description(True, False) & vbCrLf & DeviceInSC.DescriptionWithManufacturer
        Else
            Return ""
        End If
    End Function
    Public Sub ResetTimeAmperesCurve()
        ' Rebuilds the phase curve at voltage step 1 with the DC fault current and the derated
        ' fuse parallel multiplier; all arc and flag arguments are False.
        TimeAmperesCurve = New TimeAmparesCurve(DeviceInSC, _DeviceSettings, DC_Ikm, getParallelProtectionWithDerating(), False, 1, Me, False, False, False)
    End Sub

    Public Sub ResetTimeAmperesCurveEarth()
        ' Earth-curve source in priority order: an RCBO, then a short-circuit device with IΔn > 0
        ' under current settings, then the separate RCD device. With none of these the curve is
        ' Nothing.
        If useCPD AndAlso DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.RCBO Then
            TimeAmperesCurveEarth = New TimeAmparesCurve(DeviceInSC, Nothing, 1, 1, True, 1, Me, Arc_Flash:=False)
        ElseIf useCPD AndAlso DeviceInSC.IDn_RCD(_DeviceSettings) > 0 Then
            'bi sources
            TimeAmperesCurveEarth = New TimeAmparesCurve(DeviceInSC, _DeviceSettings, 1, 1, True, 1, Me, Arc_Flash:=False)
        ElseIf useCPD AndAlso DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.Relay AndAlso DeviceInSC.DeviceFamelyParent.DigitalRelay AndAlso DeviceInSC.IDn_RCD(_DeviceSettings) > 0 Then
            'must add protection for earth
            TimeAmperesCurveEarth = New TimeAmparesCurve(DeviceInSC, _DeviceSettings, 1, 1, True, 1, Me, Arc_Flash:=False)
        ElseIf use_rcd Then
            ' An adjustable RCD gets its curve from getRCDAjustable at step 1; a fixed RCD is
            ' built without settings.
            If DeviceInRCD.RCD_Adjustable Then
                TimeAmperesCurveEarth = TimeAmparesCurve.getRCDAjustable(Me, False, 1)
            Else
                TimeAmperesCurveEarth = New TimeAmparesCurve(DeviceInRCD, Nothing, 1, 1, True, 1, Me, Arc_Flash:=False)

            End If
        Else
            'no earth curve - raipe clearance effect on total selectivity
            TimeAmperesCurveEarth = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Same source choice as ResetTimeAmperesCurveEarth, without the relay case, but at the given
    ''' voltage step. It returns a new curve instead of storing it.
    ''' </summary>
    Public Function getTimeAmperesCurveEarthWithVoltageStep(ByVal vstep As Double)
        If useCPD AndAlso DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.RCBO Then
            Return (New TimeAmparesCurve(DeviceInSC, Nothing, 1, 1, True, vstep, Me, Arc_Flash:=False))
        ElseIf useCPD AndAlso DeviceInSC.IDn_RCD(_DeviceSettings) > 0 Then
            'bi sources
            Return (New TimeAmparesCurve(DeviceInSC, _DeviceSettings, 1, 1, True, vstep, Me, Arc_Flash:=False))
        ElseIf use_rcd Then
            If DeviceInRCD.RCD_Adjustable Then
                Return (TimeAmparesCurve.getRCDAjustable(Me, False, vstep))

            Else
                Return (New TimeAmparesCurve(DeviceInRCD, Nothing, 1, 1, True, vstep, Me, Arc_Flash:=False))
            End If
        Else
            'no earth curve - raipe clearance effect on total selectivity
            Return (Nothing)
        End If
    End Function
    Public ReadOnly Property TimeAmperesCurveForArc As TimeAmparesCurve
        Get
            ' With ARMS on the device family, a new curve is built with the arc-flash argument
            ' True. Otherwise the stored phase curve is returned as is.
            If DeviceInSC.DeviceFamelyParent.HasARMS Then
                Return New TimeAmparesCurve(DeviceInSC, _DeviceSettings, DC_Ikm, getParallelProtectionWithDerating(), False, 1, Me, True, False, False)
            End If
            Return TimeAmperesCurve
        End Get
    End Property

    Public Property ParallelCables As Integer
        Get
            ' Reports 1 while parallel cables are off, but keeps the stored count, so switching
            ' them back on restores it.
            If Not useParallelCables Then
                Return 1
            End If
            Return _ParallelCables
        End Get
        Set(ByVal value As Integer)
            _ParallelCables = value
        End Set
    End Property
    Public Function getParallelProtectionWithDerating() As Double
        ' Gives the effective multiplier only for fuses with more than one in parallel. Two fuses
        ' with derating 0.9 give 1.8; every other case gives 1.
        If DeviceInSC IsNot Nothing AndAlso DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse AndAlso _ParallelProtection > 1 Then
            Return (_ParallelProtection * _ParallelProtectionDerating)
        Else
            Return 1
        End If
    End Function

    Public Overridable ReadOnly Property ParallelProtectionForSelectivityCheck As Integer
        Get
            ' Selectivity counts parallel fuses only while the CPD is in use; any other case gives
            ' 1.
            If useCPD AndAlso DeviceInSC IsNot Nothing AndAlso DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse Then
                Return _ParallelProtection
            Else
                Return 1
            End If
        End Get
    End Property
    Public Property ParallelProtection As Integer
        Get
            ' Unlike ParallelProtectionForSelectivityCheck, a fuse's stored count is also reported
            ' when the CPD is off. With a CPD that is not a fuse the count is 1.
            If useCPD AndAlso DeviceInSC IsNot Nothing AndAlso DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse Then
                Return _ParallelProtection
            Else
                If useCPD Then
                    Return 1
                Else
                    If DeviceInSC IsNot Nothing AndAlso DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse Then
                        Return _ParallelProtection
                    Else
                        Return 1
                    End If
                End If
            End If
        End Get
        Set(ByVal value As Integer)
            If value <> _ParallelProtection Then
                ' Undo stores the effective value from the getter, which may be 1 rather than the
                ' raw field.
                Me._add_undo_item(New Tree.ProperyUndoAction(Me, "ParallelProtection", Me.ParallelProtection))
                _ParallelProtection = value
                If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then
                    ' When CPD raising is stopped, only RaiseCPDRequired is set so the update can
                    ' run later.
                    If StopRaiseCPD Then
                        RaiseCPDRequired = True
                        Exit Property
                    End If
                    RaiseCPD()
                End If
            End If
        End Set
    End Property
    Public Property ParallelProtectionDerating As Double
        Get
            ' Stored derating is reported for a fuse with more than one in parallel. With a CPD in
            ' any other case it is 1; without a CPD it is reported for any fuse, whatever the
            ' count.
            If DeviceInSC IsNot Nothing AndAlso DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse AndAlso _ParallelProtection > 1 Then
                Return _ParallelProtectionDerating
            Else
                If useCPD Then
                    Return 1
                Else
                    If DeviceInSC IsNot Nothing AndAlso DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse Then
                        Return _ParallelProtectionDerating
                    Else
                        Return 1
                    End If
                End If
            End If
        End Get
        Set(ByVal value As Double)
            _ParallelProtectionDerating = value
        End Set
    End Property
    Public Property MotorEfficiency As Double
        Get
            ' Non-motor loads report 1 so efficiency does not scale their current.
            If TypeElement IsNot Nothing AndAlso TypeElement.IsMotor Then
                Return _MotorEfficiency
            Else
                Return 1
            End If
        End Get
        Set(ByVal value As Double)
            _MotorEfficiency = value
        End Set
    End Property
    Public Property ParallelNeutral As Integer
        Get
            ' Reports 1 unless both a changed neutral and a parallel neutral are in use; the
            ' stored count is kept.
            If Not UseChangedNeutral OrElse Not UseParallelNeutral Then
                Return 1
            End If
            Return _ParallelNeutral
        End Get
        Set(ByVal value As Integer)
            _ParallelNeutral = value
        End Set
    End Property
    Public Property UseMotorStarter As Boolean
        Get
            Dim z1 As Double = 0
            ' A starter db upstream forces True regardless of the local flag; the overload read
            ' into z1 is discarded.
            If IsParentMotorStarter(z1) Then
                Return True
            Else
                Return _UseMotorStarter

            End If
        End Get
        Set(ByVal value As Boolean)
            _UseMotorStarter = value
        End Set
    End Property
    ''' <summary>
    ''' check if parent db is motor starter.
    ''' If setOverload>=0 then update the parent db else return the overload.
    ''' </summary>
    ''' <param name="refStarterOverload"></param>
    ''' <param name="setOverload">optional. if >=0.. updating overload of parent motor starter</param>
    ''' <returns></returns>
    Public Function IsParentMotorStarter(ByRef refStarterOverload As Double, Optional setOverload As Double = -1) As Boolean
        ' Climbs through Parent. Non-DB nodes are skipped, junction-box dbs are passed through,
        ' and the first db that is neither starter nor junction box ends the search with False.
        Dim ancestor As Tree.TreeNode = Parent
        While ancestor IsNot Nothing
            If (ancestor.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB) Then
                If CType(ancestor, db).IsMotorStarter Then
                    ' Writes a non-negative setOverload before reading, so refStarterOverload
                    ' returns the new value.
                    If setOverload >= 0 Then CType(ancestor, db).MotorStarterOverload = setOverload
                    refStarterOverload = CType(ancestor, db).MotorStarterOverload
                    Return True
                ElseIf Not CType(ancestor, db).IsJunctionBox() Then
                    Exit While
                End If
            End If
            ancestor = ancestor.Parent
        End While
        Return False
    End Function
    Public Sub CleanUpsteamMotorResults()
        ' Clears cached motor results on every db ancestor up to the root; junction boxes and
        ' other boards do not stop the walk.
        Dim ancestor As Tree.TreeNode = Parent
        While ancestor IsNot Nothing
            If ancestor IsNot Nothing AndAlso (ancestor.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB) Then
                CType(ancestor, db).MotorConnectionResults = Nothing
            End If
            ancestor = ancestor.Parent
        End While
    End Sub
    Public Function getMotorStarterRatingForCableSizing() As Double
        Dim fact As Double = 1
        ' A delta connection divides by √3. With Ib = 30 A the result is 30 / 1.732 = 17.32 A.
        If IsMotorDeltaConnection() Then
            fact = 1 / Math.Sqrt(3)
        End If

        ' With OmitIn the design current is used directly.
        If OmitIn Then
            Return Ib * fact
        Else
            'protection local
            If fact <> 1 AndAlso MotorStarterRating < Ib Then
                Return Ib * fact
            Else
                Return MotorStarterRating * fact
            End If
        End If
    End Function
    Public Property MotorStarterRating As Double
        Get
            Dim ParentMotorStarterRating As Double

            ' Priority: the parent starter's overload setting, then the local starter rating when
            ' a local starter is used, then Inn.
            If IsParentMotorStarter(ParentMotorStarterRating) Then
                Return ParentMotorStarterRating
            Else
                If _UseMotorStarter Then
                    Return _MotorStarterRating
                Else
                    Return Inn ' hidden device
                End If

            End If
        End Get
        Set(ByVal value As Double)
            ' The setter writes only the local field with undo. A parent starter's value keeps
            ' overriding the getter; SetMotorOverload writes to the right place.
            If _MotorStarterRating <> value Then
                _add_undo_item(New Tree.ProperyUndoAction(Me, "MotorStarterRating", _MotorStarterRating))
                _MotorStarterRating = value
            End If
        End Set
    End Property
    Public Property MotorOverloadClass As OverloadRelayCurve.EnumOverloadClass
        Get
            ' Same priority as MotorStarterRating: the starter db's class, then the local class
            ' with a local starter, else NA.
            Dim starterBoard As db = ParentMotorStarter()
            If starterBoard IsNot Nothing Then
                Return starterBoard.MotorStarterOverloadClass
            End If
            If _UseMotorStarter Then
                Return _MotorOverloadClass
            End If
            Return OverloadRelayCurve.EnumOverloadClass.NA
        End Get
        Set(ByVal value As OverloadRelayCurve.EnumOverloadClass)
            If _MotorOverloadClass <> value Then
                _add_undo_item(New Tree.ProperyUndoAction(Me, "MotorOverloadClass", _MotorOverloadClass))
                _MotorOverloadClass = value
            End If
        End Set
    End Property

    ''' <summary> Set the motor overload relay settings. When a parent starter db
    ''' exists, the relay belongs to the starter so the settings are written to it;
    ''' otherwise they are written to this element itself. setting = starter current in Amps. </summary>
    Public Sub SetMotorOverload(setting As Double, cls As OverloadRelayCurve.EnumOverloadClass, Optional relayId As String = Nothing)
        ' Writing through the setters records undo for the local values. A Nothing relayId leaves
        ' the existing relay id unchanged.
        Dim starterBoard As db = ParentMotorStarter()
        If starterBoard IsNot Nothing Then
            starterBoard.MotorStarterOverload = setting
            starterBoard.MotorStarterOverloadClass = cls
            If relayId IsNot Nothing Then starterBoard.MotorStarterOverloadRelayId = relayId
        Else
            MotorStarterRating = setting
            MotorOverloadClass = cls
            If relayId IsNot Nothing Then MotorOverloadRelayId = relayId
        End If
    End Sub

    ''' <summary> Overload relay present: a motor final circuit that uses a motor starter.
    ''' </summary>
    Public Function HasMotorOverload() As Boolean
        ' Only a final circuit whose type is a motor and which uses a starter (local or upstream)
        ' counts.
        Return TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC AndAlso
            TypeElement IsNot Nothing AndAlso TypeElement.IsMotor AndAlso UseMotorStarter
    End Function

    ''' <summary> The db acting as the motor's starter/overload parent. Unlike
    ''' IsParentMotorStarter this does not write setOverload to anything.
    ''' </summary>
    Public Function ParentMotorStarter() As db
        ' Same climb as IsParentMotorStarter, returning the starter db itself or Nothing.
        Dim ancestor As Tree.TreeNode = Parent
        While ancestor IsNot Nothing
            If ancestor.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                If CType(ancestor, db).IsMotorStarter Then Return CType(ancestor, db)
                If Not CType(ancestor, db).IsJunctionBox() Then Exit While
            End If
            ancestor = ancestor.Parent
        End While
        Return Nothing
    End Function

    ''' <summary> Overload band (min/max release time) for this motor at a setting,
    ''' or Nothing when there is no overload relay. Waypoints are absolute amps
    ''' (= setting current x sqrt(3) for a star-delta connection).
    ''' With default arguments the result is cached by (current, class, relay, cutBy).
    ''' </summary>
    Public Function getMotorOverloadCurve(Optional cls As OverloadRelayCurve.EnumOverloadClass? = Nothing, Optional setting As Double? = Nothing,
        Optional relay As String = Nothing) As TimeAmparesCurve
        ' Without an overload relay there is no curve at all.
        If Not HasMotorOverload() Then Return Nothing
        ' Ir is the setting, or MotorStarterRating, scaled for delta. A setting of 10 A in delta
        ' gives 17.32 A.
        Dim Ir As Double = MotorOverloadIr(setting)
        Dim ocls As OverloadRelayCurve.EnumOverloadClass = If(cls, MotorOverloadClass)
        Dim orel As String = If(relay, MotorOverloadRelayId)
        ' With class NA and no relay id there is nothing to build. A Nothing relay id also
        ' compares equal to "" here.
        If ocls = OverloadRelayCurve.EnumOverloadClass.NA AndAlso orel = "" Then Return Nothing
        Dim positions As List(Of ValueTuple(Of element, Boolean)) = getProtectionPositions()
        ' The band is cut at the nearest protection position, which is the element's own CPD when
        ' it uses one.
        Dim cutBy As TimeAmparesCurve = If(positions.Count > 0, getProtectionCurve(positions(0)), Nothing)
        ' Only calls with all defaults are cached, since overrides give a curve that differs from
        ' the element's own.
        Dim cacheable As Boolean = Not cls.HasValue AndAlso Not setting.HasValue AndAlso relay Is Nothing
        ' Cache hits need the same Ir, class and relay, and the very same cutBy object. A rebuilt
        ' upstream curve therefore forces a rebuild here.
        If cacheable AndAlso MotorOverloadCurve IsNot Nothing AndAlso _motorOverloadCurveIr = Ir AndAlso
            _motorOverloadCurveClass = ocls AndAlso _motorOverloadCurveRelay = orel AndAlso
            _motorOverloadCurveCutBy Is cutBy Then Return MotorOverloadCurve
        Dim c As TimeAmparesCurve = OverloadRelayCurve.CutAtTakeover(OverloadRelayCurve.Create(Ir, ocls, orel), cutBy)
        If cacheable Then
            MotorOverloadCurve = c
            _motorOverloadCurveIr = Ir
            _motorOverloadCurveClass = ocls
            _motorOverloadCurveRelay = orel
            _motorOverloadCurveCutBy = cutBy
        End If
        Return c
    End Function

    ''' <summary> Same as getMotorOverloadCurve but ignores any takeover cut, used
    ''' for drawing the full band. </summary>
    Public Function getMotorOverloadBand(Optional cls As OverloadRelayCurve.EnumOverloadClass? = Nothing, Optional setting As Double? = Nothing,
        Optional relay As String = Nothing) As TimeAmparesCurve
        ' Builds the uncut band for drawing; it is never cached.
        If Not HasMotorOverload() Then Return Nothing
        Dim ocls As OverloadRelayCurve.EnumOverloadClass = If(cls, MotorOverloadClass)
        Dim orel As String = If(relay, MotorOverloadRelayId)
        Return OverloadRelayCurve.Create(MotorOverloadIr(setting), ocls, orel)
    End Function

    ''' <summary> Absolute amps of the overload for a given setting (starter current x sqrt(3) if delta) </summary>
    Friend Function MotorOverloadIr(setting As Double?) As Double
        ' A delta connection multiplies the setting by √3 to give line amps. The opposite factor
        ' is used for cable sizing in getMotorStarterRatingForCableSizing.
        Dim setCurrent As Double = If(setting, MotorStarterRating)
        Return setCurrent * If(IsMotorDeltaConnection(), Math.Sqrt(3), 1)
    End Function

    ''' <summary> Protections upstream of this element that cut any overload
    ''' release, ordered from downstream to upstream; Item2 = True marks the additional
    ''' incomer short circuit over an intermediate db </summary>
    Public Function getProtectionPositions() As List(Of ValueTuple(Of element, Boolean))
        ' Order is the element itself (when it uses a CPD), then for each db ancestor its incomer
        ' SC before its CPD. Under db A with both, a fused circuit gives
        ' [(self,False),(A,True),(A,False)]. The walk stops at the first non-DB ancestor.
        Dim res As New List(Of ValueTuple(Of element, Boolean))
        ' the element itself (its own short circuit device, e.g. the motor fuse)
        If useCPD Then res.Add(New ValueTuple(Of element, Boolean)(Me, False))
        Dim ancestor As Tree.TreeNode = Parent
        While ancestor IsNot Nothing AndAlso ancestor.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB
            Dim mostParrent As db = CType(ancestor, db)
            If mostParrent.useIncomerSC Then res.Add(New ValueTuple(Of element, Boolean)(mostParrent, True))
            If mostParrent.useCPD Then res.Add(New ValueTuple(Of element, Boolean)(mostParrent, False))
            ancestor = ancestor.Parent
        End While
        Return res
    End Function

    ''' <summary> Time-current characteristic of a protection position, indifferent
    ''' to whether it acts as an incomer (additional short circuit device over an
    ''' intermediate db) or as a normal short circuit device. </summary>
    Public Function getProtectionCurve(position As ValueTuple(Of element, Boolean)) As TimeAmparesCurve
        Dim e As element = position.Item1
        ' The element itself uses its fault-level voltage step, other positions use getVoltStep; a
        ' non-positive step is treated as 1.
        Dim v As Double = If(e Is Me, VoltageStepForFaultLevel, getVoltStep(e))
        If v <= 0 Then v = 1
        Dim d As DeviceIn
        Dim settings As List(Of DeviceIn.DeviceSettingContainer)
        Dim ikm As Double
        Dim parall As Double
        Dim own As TimeAmparesCurve
        ' At step 1 the position's own stored curve is returned, built on first use. A missing
        ' device gives Nothing.
        If v = 1 Then
            If position.Item2 Then
                Dim d0 As db = CType(e, db)
                If d0.DeviceInIncomerSC Is Nothing Then Return Nothing
                If d0.IncomersTimeAmperesCurve Is Nothing Then d0.ResetIncomersTimeAmperesCurve()
                Return d0.IncomersTimeAmperesCurve
            Else
                If e.DeviceInSC Is Nothing Then Return Nothing
                If e.TimeAmperesCurve Is Nothing Then e.ResetTimeAmperesCurve()
                Return e.TimeAmperesCurve
            End If
        End If
        ' Incomer positions read the db's incomer device, settings, fault current and parallel
        ' multiplier; normal positions read the element's own fields.
        If position.Item2 Then
            Dim d1 As db = CType(e, db)
            If d1.DeviceInIncomerSC Is Nothing Then Return Nothing
            d = d1.DeviceInIncomerSC
            settings = d1.DeviceSettingsIncomer
            ikm = d1.DC_Ikm_Incomer
            parall = d1.ParallelProtectionIncomer * d1.ParallelProtectionDeratingIncomer
            own = d1.IncomersTimeAmperesCurve
        Else
            If e.DeviceInSC Is Nothing Then Return Nothing
            d = e.DeviceInSC
            settings = e.DeviceSettings
            ikm = e.DC_Ikm
            parall = e.ParallelProtection * e.ParallelProtectionDerating
            own = e.TimeAmperesCurve
        End If
        Dim key = New ValueTuple(Of element, Boolean)(e, position.Item2)
        Dim old As ProtectionCurveAtVolts = Nothing
        ' A cached curve is reused only when the own curve, the device and the settings list are
        ' the same objects and volts, Ikm and parallel are equal.
        If own IsNot Nothing AndAlso _protectionCurvesAtVolts IsNot Nothing AndAlso _protectionCurvesAtVolts.TryGetValue(key, old) AndAlso
            old.Own Is own AndAlso old.Device Is d AndAlso old.Settings Is settings AndAlso old.Volts = v AndAlso
            old.Ikm = ikm AndAlso old.Parallel = parall Then Return old.Curve
        ' Built with no element argument and the fourth flag True, at the reduced voltage step v.
        Dim curve As New TimeAmparesCurve(d, (settings), ikm, parall, False, v, Nothing, False, True, False)
        ' Positions without an own curve are rebuilt on every call, because the cache key check
        ' needs the own curve to compare.
        If own IsNot Nothing Then
            'only cache curves of positions that have an own curve
            If _protectionCurvesAtVolts Is Nothing Then _protectionCurvesAtVolts = New Dictionary(Of (element, Boolean), ProtectionCurveAtVolts)
            _protectionCurvesAtVolts(key) = New ProtectionCurveAtVolts With {.Own = own,
                .Device = d, .Settings = settings, .Volts = v, .Ikm = ikm, .Parallel = parall, .Curve = curve}
        End If
        Return curve
    End Function

    ''' <summary> Checks that this overload band stays clear of the next protection
    ''' curve upstream; at receives the current found by the check. True when there
    ''' is no band or no upstream protection. </summary>
    Public Function MotorOverloadUpstreamClear(band As TimeAmparesCurve, ByRef at As Double) As Boolean
        ' at is reset to 0 so a True result from the early exits leaves no stale value.
        at = 0
        If band Is Nothing Then Return True
        Dim protectionPositions As List(Of ValueTuple(Of element, Boolean)) = getProtectionPositions()
        ' Needs at least two positions: the first cuts the band, and the second is the upstream
        ' curve the band must stay clear of.
        If protectionPositions.Count < 2 Then Return True
        Return OverloadRelayCurve.UpstreamClear(band, getProtectionCurve(protectionPositions(1)), at)
    End Function
    Public Overridable Property useCPD As Boolean
        Get
            Return _useCPD
        End Get
        Set(ByVal value As Boolean)
            ' Only a real change records undo and raises; raising follows the same deferral
            ' through StopRaiseCPD as ParallelProtection.
            If value <> _useCPD Then
                Me._add_undo_item(New Tree.ProperyUndoAction(Me, "useCPD", Me.useCPD))
                _useCPD = value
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
    Public Function IsStreetLightComponent() As Boolean
        ' A db reads its own street-light flag. Any other element reads only its direct parent db,
        ' and a non-DB parent gives False.
        If TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
            Return CType(Me, db).StreetLight
        End If
        Dim p1 As Tree.TreeNode = Parent
        If p1 IsNot Nothing AndAlso p1.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
            Return CType(p1, db).StreetLight
        Else
            Return False
        End If
    End Function
    Public Function IsStreetLightComponentHighWay() As Boolean
        If TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
            ' For a db the circuit type is read from the element's own property; for other
            ' elements it is read from the parent db.
            Return CType(Me, db).StreetLight AndAlso StreetLigtingCircuitType = EnumStreetLigtingCircuitType.HighWay
        End If
        Dim p1 As Tree.TreeNode = Parent
        If p1 IsNot Nothing AndAlso p1.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
            Return CType(p1, db).StreetLight AndAlso CType(p1, db).StreetLigtingCircuitType = EnumStreetLigtingCircuitType.HighWay
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' The base element has no final circuit type for disconnection time and returns Nothing;
    ''' derived types can override this.
    ''' </summary>
    Public Overridable Function JB_AsFinalLoadForMaxDisconnectionTime() As FinalCircuitType
        Return Nothing
    End Function


End Class
