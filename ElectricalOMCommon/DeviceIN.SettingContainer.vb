' Reconciles a list of setting containers with the DeviceIn they belong to. MatchRelayStages trims
' or pads the overcurrent and earth-fault stages of a digital relay so they fit the family's curve
' numbers. It either reports each change into a text list (preview) or edits the list in place
' (apply). Fix rebuilds a list from the device's own containers, carrying over the selection and
' value of the matching existing container with help from SameLabelAt and NearestValueIndex. Each
' container holds its DeviceSetting list, a selected index into it, a back reference to its
' DeviceIn, and control links that are indexes into DeviceIn.Settings.
Imports System
Imports System.Collections.Generic
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Xml.Serialization

Partial Class DeviceIn

    Partial Public Class DeviceSettingContainer
        ''' <summary>
        ''' Matches the digital-relay stages of <paramref name="current"/> to DeviceFamely.DigitalRelayCurveNum (EF: DigitalRelayEFCurveNum).
        ''' <para>Off stages above the relay curve number are removed, unless they lie below a stage that has a relay curve set.
        ''' Stages that have a relay curve set are never removed.  Missing stages are added as off from the device settings.</para>
        ''' </summary>
        ''' <returns>The number of stages removed or added for both the OC and EF stages</returns>
        Public Shared Function MatchRelayStages(current As List(Of DeviceSettingContainer), where As String, apply As Boolean, what As List(Of String)) As Integer
            ' With apply False the list is only read and each decision is written to what as text
            ' prefixed with where; with apply True the list is changed in place and nothing is
            ' written to what. An empty or Nothing list changes nothing and returns 0.
            If (current Is Nothing OrElse current.Count = 0) Then Return 0
            ' The device is taken from the first container whose selected setting is a relay
            ' setting with a DeviceIn; if none has one, the method stops below with 0.
            Dim din As DeviceIn = Nothing
            For Each item In current
                Dim ds = TryCast(item.Selected, DeviceSettingRelay)
                If (ds IsNot Nothing AndAlso ds.DeviceIn IsNot Nothing) Then
                    din = ds.DeviceIn
                    Exit For
                End If
            Next
            ' Only digital relay families are handled, and vip300 logic is left alone, so every
            ' other device returns 0 with no change and no messages.
            If (din Is Nothing OrElse din.DeviceFamelyParent Is Nothing OrElse Not din.DeviceFamelyParent.DigitalRelay OrElse din.MLogic = DeviceType.MlogicType.vip300) Then Return 0
            If (din.Settings Is Nothing) Then Return 0
            Dim drp As DeviceFamely = din.DeviceFamelyParent
            Dim MissingStagesNum As Integer = 0
            ' The two helpers are used as a pair: deviceCT guards the cast that deviceEFCT does,
            ' so deviceEFCT is only called after deviceCT is true.
            Dim deviceCT = Function(c As DeviceSettingContainer) TypeOf c.Selected Is DeviceSettingRelay
            Dim deviceEFCT = Function(c As DeviceSettingContainer) CType(c.Selected, DeviceSettingRelay).EFSetting

            'see if the device has the stage number to match the CurveSetting Number
            'otherwise can add or remove settings
            For Each ef In {False, True}
                Dim CurveNum As Integer = If(ef, drp.DigitalRelayEFCurveNum, drp.DigitalRelayCurveNum)
                Dim deviceCTCurve As String = If(ef, "earth fault", "overcurrent")
                ' devices is a snapshot taken before any removal, so removals in this pass do not
                ' change it or the stage set built from it further down.
                Dim devices = current.Where(Function(c) CType(c.Selected, DeviceSettingRelay).EFSetting = ef).ToList()
                'highest stage that has a relay curve set
                Dim devicesx As IEnumerable(Of DeviceSettingContainer) = devices.Where(Function(x) CType(x.Selected, DeviceSettingRelay).relayCurve <> DeviceFamely.EnumRelayType.None)
                ' minON is the highest stage number that has a curve set, or 0 when none is set.
                ' Example: stages 1 to 5 with only stage 4 set give minON = 4.
                Dim minON As Integer = devicesx.Select(Function(x) x.relay_curve_no).DefaultIfEmpty(0).Max()
                'these stages that have no relay curve set can be removed
                'relaycurve no > drp.DigitalRelayCurveNum (or drp.DigitalRelayEFCurveNum) can be removed (as off = not considered)
                For Each item In devices.Where(Function(c) c.relay_curve_no > CurveNum).ToList()
                    If (CType(item.Selected, DeviceSettingRelay).relayCurve <> DeviceFamely.EnumRelayType.None) Then
                        If (Not apply) Then
                            what.Add(where & ": " & deviceCTCurve & " stage " & item.relay_curve_no & " kept, it is set (the relay has " & CurveNum & ")")
                        End If
                    ElseIf (item.relay_curve_no < minON) Then
                        If (Not apply) Then
                            what.Add(where & ": " & deviceCTCurve & " stage " & item.relay_curve_no & " kept, off before a set stage (the relay has " & CurveNum & ")")
                        End If
                    Else
                        ' The count grows in preview as well as in apply, so a preview returns the
                        ' number of changes an apply would make.
                        MissingStagesNum = MissingStagesNum + 1
                        If (apply) Then
                            ' Removing from current while looping is possible because the loop
                            ' runs over a ToList copy.
                            current.Remove(item)
                        Else
                            what.Add(where & ": " & deviceCTCurve & " stage " & item.relay_curve_no & " removed (off; the relay has " & CurveNum & ")")
                        End If
                    End If

                Next
                If (ef AndAlso CurveNum = 0) Then
                    'no EF on device
                    If (Not current.Any(Function(c) deviceCT(c) AndAlso deviceEFCT(c))) Then
                        For Each item In current.Where(Function(c) deviceCT(c) AndAlso deviceEFCT(c)).ToList()
                            If (apply) Then
                                current.Remove(item)
                            End If
                        Next
                    End If
                End If
                'these relay curves numbers that has no settings can be added (turned off)
                Dim currentStagesList As New HashSet(Of Integer)(devices.Select(Function(c) c.relay_curve_no))
                For i As Integer = 1 To CurveNum
                    If (Not currentStagesList.Contains(i)) Then
                        'current stage is missing
                        If (ef AndAlso i = 1 AndAlso devices.Count > 0) Then
                            'EF1 is not added when EF stages exist, an off stage 1 would switch off the stages after it
                            If (Not apply) Then
                                what.Add(where & ": earth fault stage 1 not added (off, it would switch off the stages after it)")
                            End If
                        Else
                            'see if the device has a setting container for the current stage and deviceCTCurve type
                            Dim toAdd As DeviceIn.DeviceSettingContainer = din.Settings.FirstOrDefault(Function(dc) Not CType(dc.Selected, DeviceSettingRelay).relayCurve = DeviceFamely.EnumRelayType.None AndAlso dc.relay_curve_no = i AndAlso ((Not ef AndAlso (TypeOf dc.Selected Is DeviceIn.DeviceSetting) AndAlso dc.Selected.SettingType = DeviceSetting.SettingTypes.LC) OrElse ((ef AndAlso (TypeOf dc.Selected Is DeviceIn.DeviceSetting) AndAlso dc.Selected.SettingType = DeviceSetting.SettingTypes.IC)) AndAlso dc.relayCT = ef))
                            If (toAdd IsNot Nothing) Then
                                'add relay curve stage no to turn it off as it is off, not just add it and allow values
                                MissingStagesNum = MissingStagesNum + 1
                                If (Not apply) Then
                                    what.Add(where & ": " & deviceCTCurve & " stage " & i & " added (off)")
                                Else
                                    If (ef) Then
                                        ' Before an EF stage is added on apply, the list must hold
                                        ' an EF stage 1 with a curve set. If it does not, the
                                        ' device's set EF stage 1 is cloned in.
                                        If (Not current.Any(Function(c) deviceCT(c) AndAlso deviceEFCT(c) AndAlso c.relay_curve_no = 1 AndAlso Not CType(c.Selected, DeviceSettingRelay).relayCurve = DeviceFamely.EnumRelayType.None)) Then
                                            'there is no EF stage 1 in the current settings, add one from the device settings
                                            Dim ic = din.Settings.FirstOrDefault(Function(c) deviceCT(c) AndAlso deviceEFCT(c) AndAlso c.relay_curve_no = 1 AndAlso Not CType(c.Selected, DeviceSettingRelay).relayCurve = DeviceFamely.EnumRelayType.None)
                                            Dim ict = current.FirstOrDefault(Function(c) deviceCT(c) AndAlso deviceEFCT(c) AndAlso c.relay_curve_no = 1 AndAlso CType(c.Selected, DeviceSettingRelay).relayCurve = DeviceFamely.EnumRelayType.None)
                                            If (ic IsNot Nothing) Then
                                                ' The clone replaces an off EF stage 1 already in
                                                ' the list, keeping that stage's rating, CT primary
                                                ' and secondary and details. Without one, the clone
                                                ' is appended.
                                                Dim ii As DeviceIn.DeviceSettingContainer = ic.Clone(din, Nothing)
                                                If (ict IsNot Nothing) Then
                                                    Dim icdd As DeviceSettingRelay = CType(ict.Selected, DeviceSettingRelay)
                                                    Dim icdd2 As DeviceSettingRelay = CType(ii.Selected, DeviceSettingRelay)
                                                    icdd2.RelayRating = icdd.RelayRating
                                                    icdd2.relayCTPrimary = icdd.relayCTPrimary
                                                    icdd2.relayCTSecondary = icdd.relayCTSecondary
                                                    icdd2.Details = icdd.Details
                                                    current(current.IndexOf(ict)) = ii
                                                Else
                                                    current.Add(ii)
                                                    ' When the missing stage is stage 1 itself, the set
                                                    ' clone just added is that stage, so no off copy is
                                                    ' inserted and no extra count is made. For a higher
                                                    ' stage the extra EF stage 1 is counted, which only
                                                    ' happens on apply.
                                                    If (i = 1) Then Continue For
                                                    MissingStagesNum = MissingStagesNum + 1
                                                End If
                                            End If
                                        End If
                                    End If
                                    Dim toAdd2 = toAdd.Clone(din, Nothing)
                                    Dim toAdd2dd As DeviceSettingRelay = CType(toAdd2.Selected, DeviceSettingRelay)
                                    ' The added stage is a clone of the device template with its
                                    ' curve set to None, so it enters the list switched off rather
                                    ' than with the template's active curve.
                                    toAdd2dd.relayCurve = DeviceFamely.EnumRelayType.None
                                    ' Details are taken from the first off relay stage in the list
                                    ' that has its own details, whether OC or EF; when there is
                                    ' none, the clone keeps the template's details.
                                    Dim oldDets = current.Where(Function(c) deviceCT(c) AndAlso CType(c.Selected, DeviceSettingRelay).relayCurve = DeviceFamely.EnumRelayType.None).Select(Function(c) CType(c.Selected, DeviceSettingRelay)).FirstOrDefault(Function(r) r.HasOwnDetails)
                                    If (oldDets IsNot Nothing) Then
                                        toAdd2dd.Details = oldDets.Details
                                    End If
                                    ' add after the last existing stage of the same type
                                    Dim lastIndex As Integer = current.FindLastIndex(Function(c) deviceCT(c) AndAlso deviceEFCT(c) = ef)
                                    ' The new stage goes right after the last stage with the same
                                    ' EF flag, or at the end when there is none, so stages of one
                                    ' kind stay grouped.
                                    current.Insert(If(lastIndex >= 0, lastIndex + 1, current.Count), toAdd2)
                                End If
                            End If
                        End If
                    End If
                Next
            Next
            ' Removals and additions for both kinds are added together into one count.
            Return MissingStagesNum
        End Function
        ''' <summary>
        ''' Builds a new list with one container per container in din.Settings, in the device's
        ''' order. Each one is paired with the first unused container in current that has the same
        ''' selected setting type. Containers in current with no pair are left out of the result.
        ''' Current must not be empty, since the device is read from its first element.
        ''' </summary>
        Public Shared Function Fix(current As List(Of DeviceSettingContainer)) As List(Of DeviceSettingContainer)
            Dim din As DeviceIn = current(0).DeviceIn
            Dim dnew As New List(Of DeviceSettingContainer)
            Dim ic As New List(Of DeviceSettingContainer)
            ' - copy device settings containers to dnew
            '  - copy tcc values into dnew conainer values (if applicable)
            For Each dev In din.Settings
                Dim exists As Boolean = False

                For Each dc In current
                    ' ic records both members of each pair, so a device container takes at most
                    ' one current container and a current container feeds at most one device
                    ' container.
                    If (dc.Selected IsNot Nothing AndAlso dev.Selected IsNot Nothing AndAlso dc.Selected.SettingType = dev.Selected.SettingType AndAlso Not ic.Contains(dev) AndAlso Not ic.Contains(dc)) Then
                        exists = True
                        ic.Add(dev)
                        ic.Add(dc)
                        'assign tcc to dnew container dev setting
                        Dim dnewdev As DeviceSettingContainer = dev.Clone(din, dc)

                        ' The old index is kept so it can be restored if the copied index is out
                        ' of range for the device's settings or selects nothing.
                        Dim __SelectedIndex As Integer = dnewdev._SelectedIndex
                        dnewdev._SelectedIndex = dc._SelectedIndex
                        If (dnewdev._SelectedIndex < 0 OrElse dnewdev._SelectedIndex >= dnewdev.Settings.Count OrElse dnewdev.Selected Is Nothing) Then
                            dnewdev._SelectedIndex = __SelectedIndex
                        End If
                        dnewdev.Selected.SelectedSettingIndex = dc.Selected.SelectedSettingIndex
                        ' The copied setting index is clamped to the last value, so a device with
                        ' fewer values than the old setting selects its highest one.
                        If (dnewdev.Selected.SettingValues.Count <= dnewdev.Selected.SelectedSettingIndex) Then
                            dnewdev.Selected.SelectedSettingIndex = dnewdev.Selected.SettingValues.Count - 1
                        End If
                        dnewdev.version = din.version
                        dnewdev.OverwriteIr = dc.OverwriteIr
                        dnewdev.OverwriteIrValue = dc.OverwriteIrValue

                        dnew.Add(dnewdev)
                        If (dc.Selected.SettingType = DeviceSetting.SettingTypes.LC) Then
                            ' For LC the current rating is compared before and after the copy,
                            ' with dnew already holding the new container. On a mismatch, the
                            ' highest index whose Rating × value matches the old rating to 2
                            ' decimals is chosen. Example: Rating 100 and old Ir 80 select the
                            ' value 0.8.
                            Dim ic_value As Double = din.getIr(current, False, False)
                            If (din.getIr(current, False, False) <> din.getIr(dnew, False, False)) Then
                                For i As Integer = dnewdev.Selected.SettingValues.Count - 1 To 0 Step -1
                                    If (Math.Round(din.Rating * dnewdev.Selected.GetValue(i), 2) = Math.Round(ic_value, 2)) Then
                                        dnewdev.Selected.SelectedSettingIndex = i
                                        Exit For
                                    End If
                                Next
                            End If
                        ElseIf (dc.Selected.SettingType = DeviceSetting.SettingTypes.IC AndAlso dc.Selected.GetLabel(-1, Nothing).ToString.ToLower = "off") Then
                            'the current IC is off: select the off setting of the device if it has one
                            Dim off_in_dev As Boolean = False
                            Dim off_in_dev_index As Integer = 0
                            ' off_in_dev_index ends at the first label that contains "off" in any
                            ' case, and is only used when such a label is found.
                            For Each l In dnewdev.Selected.SettingLabels
                                If (l.ToLower.Contains("off")) Then
                                    off_in_dev = True
                                    Exit For
                                Else
                                    off_in_dev_index += 1
                                End If
                            Next
                            If (off_in_dev) Then
                                'if there is an off setting in the tcc, select it
                                dnewdev.Selected.SelectedSettingIndex = off_in_dev_index
                            Else
                                'else find the setting with the same value as the current IC
                                Dim ic_value As Double = dc.Selected.GetValue(-1)
                                ' The search runs from the top, so when several values round to
                                ' the same figure, the highest index wins.
                                For i As Integer = dnewdev.Selected.SettingValues.Count - 1 To 0 Step -1
                                    If (Math.Round(dnewdev.Selected.GetValue(i), 2) = Math.Round(ic_value, 2)) Then
                                        dnewdev.Selected.SelectedSettingIndex = i
                                        Exit For
                                    End If
                                Next
                            End If

                        ElseIf (dnewdev.Selected.SettingValues.Count <> dc.Selected.SettingValues.Count OrElse
                                    dnewdev.Selected.GetValue(-1) <> dc.Selected.GetValue(-1)) Then
                            'find the nearest setting
                            Dim valueCt = dc.Selected.GetValue(-1)
                            ' The match order is: exact value first, then a 2-decimal rounded
                            ' match from the top, then, only if the label at the copied index
                            ' differs from the old label, the nearest usable value. When that is
                            ' found too, the copied index stays.
                            Dim exact = dnewdev.Selected.SettingValues.FindIndex(Function(v) v = valueCt)
                            If (exact >= 0) Then
                                dnewdev.Selected.SelectedSettingIndex = exact
                            Else
                                ' same rounding-tolerant match used elsewhere
                                Dim rounded = -1
                                For i As Integer = dnewdev.Selected.SettingValues.Count - 1 To 0 Step -1
                                    If (Math.Round(dnewdev.Selected.GetValue(i), 2) = Math.Round(valueCt, 2)) Then
                                        rounded = i
                                        Exit For
                                    End If
                                Next
                                If (rounded >= 0) Then
                                    dnewdev.Selected.SelectedSettingIndex = rounded
                                ElseIf (Not SameLabelAt(dnewdev.Selected, dnewdev.Selected.SelectedSettingIndex, dc.Selected.GetLabel(-1, Nothing))) Then
                                    ' pick the nearest value only when the label at the kept index differs
                                    Dim nearest = NearestValueIndex(dnewdev.Selected, valueCt)
                                    If (nearest >= 0) Then
                                        dnewdev.Selected.SelectedSettingIndex = nearest
                                    End If
                                End If
                            End If

                        End If
                    End If
                Next
                If (Not exists) Then
                    ' A device container with no counterpart in current is cloned without a
                    ' source, so it keeps the device's own defaults.
                    dnew.Add(dev.Clone(din, Nothing))
                End If
            Next
            Return dnew
        End Function
        ''' <summary>
        ''' True when setting <paramref name="index"/> of <paramref name="s"/> shows the label
        ''' <paramref name="label"/>; used to detect that a stale selected-index display points
        ''' at the wrong value.
        ''' </summary>
        Private Shared Function SameLabelAt(s As DeviceSetting, index As Integer, label As String) As Boolean
            ' An index outside the values list or a Nothing label counts as no match, so
            ' NearestValueIndex is then tried by Fix.
            If (index < 0 OrElse index >= s.SettingValues.Count OrElse label Is Nothing) Then Return False
            ' Labels are compared ignoring case, so "Off" and "OFF" match.
            Return String.Equals(s.GetLabel(index, Nothing), label, StringComparison.OrdinalIgnoreCase)
        End Function
        ''' <summary>
        ''' Index of the setting whose value is nearest (|Δ|) to <paramref name="v"/>,
        ''' ignoring the negative and "off" sentinel entries; -1 if none.
        ''' </summary>
        Private Shared Function NearestValueIndex(s As DeviceSetting, v As Double) As Integer
            Dim best As Integer = -1
            Dim bestDelta As Double = Double.MaxValue
            ' Negative values and entries whose label contains "off" are skipped. Ties keep the
            ' lower index, because only a strictly smaller delta replaces the best. Example:
            ' values 1, 2, 3 and v = 2.5 give deltas 1.5, 0.5, 0.5, so index 1 wins.
            For i As Integer = 0 To s.SettingValues.Count - 1
                Dim sv = s.GetValue(i)
                If (sv < 0) Then Continue For
                Dim l = s.GetLabel(i, Nothing)
                If (Not l Is Nothing AndAlso l.ToLower.Contains("off")) Then Continue For
                Dim d = Math.Abs(sv - v)
                If (d < bestDelta) Then
                    bestDelta = d
                    best = i
                End If
            Next
            Return best
        End Function

        Public ReadOnly Property DeviceIn As DeviceIn
            Get
                Return _din
            End Get
        End Property

        Public ReadOnly Property Name As String
            Get
                Return _name
            End Get
        End Property
        Public ReadOnly Property relay_curve_no As Integer
            Get
                Return _relay_curve_no
            End Get
        End Property
        Public ReadOnly Property relayCT As Boolean
            Get
                Return _relayCT
            End Get
        End Property

        Public ReadOnly Property Settings As List(Of DeviceSetting)
            Get
                Return _s
            End Get
        End Property
        Public Function IsCharacteristic() As Boolean
            ' A container counts as a characteristic only when its selected setting is a long-time
            ' delay that drives other containers.
            Return Selected.SettingType = DeviceSetting.SettingTypes.LT AndAlso ControlingSettings.Count > 0
        End Function
        Public Function SettingsEnabled() As Boolean
            ' Returns False only when this container is controlled and its controlling container
            ' drives others. Any exception in the lookup, such as an index outside
            ' DeviceIn.Settings, is caught, and True is returned.
            Try
                If (ControledBy = -1) Then Return True
                If (Not DeviceIn Is Nothing AndAlso DeviceIn.Settings(ControledBy).ControlingSettings.Count > 0) Then Return False
            Catch ex As Exception

            End Try
            Return True
        End Function
        Public ReadOnly Property ControlingSettings As List(Of Integer)
            Get
                ' The list is created on first read if it is Nothing, so callers never get Nothing
                ' from this property.
                InitControlSettings()
                Return _controling
            End Get
        End Property
        Public Sub InitControlSettings()
            If (_controling Is Nothing) Then _controling = New List(Of Integer)
        End Sub
        ''' <summary>
        ''' Pushes this container's selected value index to the selected setting of every container
        ''' whose index in DeviceIn.Settings is listed in ControlingSettings. Nothing is done
        ''' without a device or its settings.
        ''' </summary>
        Public Sub SetControling()
            If (Not DeviceIn Is Nothing AndAlso Not DeviceIn.Settings Is Nothing) Then
                For Each iless In ControlingSettings
                    DeviceIn.Settings(iless).Selected.SelectedSettingIndex = Selected.SelectedSettingIndex
                Next
            End If
        End Sub
        Public Sub Add(d As DeviceSetting)
            ' The back reference is set before adding, so each setting in the list points to the
            ' container that holds it.
            d.Container = Me
            _s.Add(d)
        End Sub
        Public version As Integer
        Private _SelectedIndex As Integer
        Public Property SelectedIndex As Integer
            Get
                Return _SelectedIndex
            End Get
            Set(value As Integer)
                _SelectedIndex = value
            End Set
        End Property
        Public ReadOnly Property Selected As DeviceSetting
            Get
                ' Reading Selected with an index outside Settings raises the List indexer's
                ' out-of-range exception. Fix checks the range before it reads Selected.
                Return Settings(_SelectedIndex)
            End Get
        End Property

        Private _OverwriteIr As Boolean
        Public Property OverwriteIr As Boolean
            Get
                Return _OverwriteIr
            End Get
            Set(value As Boolean)
                _OverwriteIr = value
            End Set
        End Property
        Private _OverwriteIrValue As Double
        Public Property OverwriteIrValue As Double
            Get
                Return _OverwriteIrValue
            End Get
            Set(value As Double)
                _OverwriteIrValue = value
            End Set
        End Property

        ''' <summary>
        ''' The device back reference is skipped by binary serialization, so it has to be set again
        ''' after deserializing.
        ''' </summary>
        <System.NonSerialized> Friend _din As DeviceIn
        Private _name As String
        Private _relay_curve_no As Integer
        Private _relayCT As Boolean
        Private _ZSI As Boolean
        Private _s As List(Of DeviceSetting)
        Private _controling As New List(Of Integer)
        ''' <summary>
        ''' -1 means no other container controls this one; any other value is an index into
        ''' DeviceIn.Settings.
        ''' </summary>
        Public ControledBy As Integer = -1
        Public Property ZSI() As Boolean
            Get
                Return _ZSI
            End Get
            Set(value As Boolean)
                _ZSI = value
            End Set
        End Property
        ''' <summary>
        ''' Resolves the type-specific report label of the selected setting: LT-delay (LT), ST-delay (ST),
        ''' LT-current (LC), ST-current (SC), instantanious-current (IC) and instantanious-arms for maintenance mode (IARMS).
        ''' </summary>
        Public ReadOnly Property SettingReportLabel As String
            Get
                Dim _ds As DeviceSetting = Selected
                If (Not _ds Is Nothing) Then
                    If (_ds.SettingType = DeviceSetting.SettingTypes.LT) Then
                        Return "Long time delay"
                    ElseIf (_ds.SettingType = DeviceSetting.SettingTypes.ST) Then
                        Return "Short time delay"
                    ElseIf (_ds.SettingType = DeviceSetting.SettingTypes.LC) Then
                        Return "Long time current"
                    ElseIf (_ds.SettingType = DeviceSetting.SettingTypes.SC) Then
                        ' SC is reported as instantaneous current when the container is named ii
                        ' in any case, or when the device is a Micrologic 2. Otherwise it is short
                        ' time current.
                        If ((_ds.Container.Name IsNot Nothing AndAlso _ds.Container.Name.ToLower = "ii") OrElse (_ds.DeviceIn IsNot Nothing AndAlso _ds.DeviceIn.IsMicrologic2())) Then
                            Return "Instantaneous current"
                        End If
                        Return "Short time current"
                    ElseIf (_ds.SettingType = DeviceSetting.SettingTypes.IC) Then
                        Return "Instantaneous pick up"
                    ElseIf (_ds.SettingType = DeviceSetting.SettingTypes.IARMS) Then
                        Return "Arc Flash meintenance mode short cicuit release"
                    ElseIf (_ds.SettingType = DeviceSetting.SettingTypes.Rating) Then
                        Return "Rating setting"
                    ElseIf (_ds.SettingType = DeviceSetting.SettingTypes.GC) Then
                        Return "Ground fault current"
                    ElseIf (_ds.SettingType = DeviceSetting.SettingTypes.GT) Then
                        Return "Ground fault delay"
                    ElseIf (_ds.SettingType = DeviceSetting.SettingTypes.S2C) Then
                        Return "Second short time current"
                    ElseIf (_ds.SettingType = DeviceSetting.SettingTypes.S2T) Then
                        Return "Second short time delay"
                    End If
                End If
                ' An empty string is returned when nothing is selected or the type has no label
                ' here.
                Return ""
            End Get
        End Property
        Public Sub SetName(name As String)
            _name = name
        End Sub

        ''' <param name="name">"ii, iI2, t1, t2, tg, iOp, ist, lst..., etc..L - long time, S - short time, G - ground fault</param>
        Public Sub New(ss As List(Of DeviceSetting), name As String, din As DeviceIn, Optional relay_curve_no_ As Integer = 0, Optional relay_ct As Boolean = False)
            _name = name
            _s = ss
            _din = din
            _SelectedIndex = 0
            _relay_curve_no = relay_curve_no_
            _relayCT = relay_ct
            ' Every setting passed in gets this container as its Container, the same link that Add
            ' sets later.
            For Each s In ss
                s.Container = Me
            Next
        End Sub
    End Class
End Class
