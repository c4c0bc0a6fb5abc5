' Builds the text labels shown for a protective device (breaker, fuse, relay, RCD) and exposes its
' ratings, breaking capacities and curve data. getShortDescription and getShortDescriptionRCD
' assemble labels from the rating, pole count, breaking capacity, RCD sensitivity and per-element
' name overrides. Nearly every property reads through DeviceFamelyParent, so the family chain must
' be loaded before any of them is used; InitDevice loads that chain in order.
' getBreakingCapacities picks Icu/Ics for a voltage and can write values from its point tables
' back into the cached fields. IsGeneric, MaxCurrent and MinCurrent work out their value on first
' read and keep it in a field.
Imports ElectricalOMCommon
Namespace Global.ElectricalOMCommon
Partial Public Class DeviceIn









    ''' <summary>
    ''' Returns a label for the device. If an arc-flash result is given, the label holds only the
    ''' arc data. Otherwise it combines an optional element name or custom prefix with the type,
    ''' poles, rating, kA and RCD data. The MCB, RCBO and HPMCB path returns early with its own
    ''' layout. Every other type falls through to the shared rating, kA, HV/DC and adjustability
    ''' steps.
    ''' </summary>
    Public Function getShortDescription(DeviceSettings As List(Of DeviceSettingContainer),
                                        poles As Integer, parallel As Integer, AFDD As Boolean, BiDirect As Boolean, rcbo_type As String,
                                        Optional OneLine As Boolean = False, Optional ForBillOfQuantities As Boolean = False, Optional IncludeRating As Boolean = True, Optional arc_flash_calc As ArcCalc = Nothing,
                                        Optional HideKA As Boolean = False, Optional element As element = Nothing, Optional IsIncomer As Boolean = False) As String
        ' The 3-pole flag is checked second, so if both P5 and P3 are set the pole count ends up
        ' as 3.
        If P5 Then
            poles = 5
        End If
        If P3 Then
            poles = 3
        End If


        Dim retVal As String = ""
        If arc_flash_calc IsNot Nothing Then
            ' The arc-flash label replaces the whole device description; none of the rating text
            ' below is added in this case.
            retVal = arc_flash_calc.EquipmentID & vbLf & "Arc fault: " & arc_flash_calc._schematic_ia & " kA" & vbLf &
                    "Arc Energy: " & arc_flash_calc._schematic_e & " cal/" & ChrW(13217) & vbLf &
                    "Arc dist.: " & arc_flash_calc._schematic_arc_dist & " mm" & vbLf &
                    "Work dist.: " & arc_flash_calc.DistancePerson & " mm"
        Else



            Dim rr As String = Rating
            ' Fuses with a motor rating show both values. For example, MotorR 32 and Rating 20
            ' give "32M20".
            If DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse AndAlso MotorR > 0 Then
                rr = MotorR & "M" & Rating
            End If

            If element IsNot Nothing Then
                Dim PD_elname As String = Nothing
                Dim PD_custom As String = Nothing
                Dim PD_total As String = ""
                ' Incomers read the PDIn* fields and outgoing devices read the PD* fields. A name
                ' counts only when non-empty, but custom text only needs to be non-Nothing.
                If IsIncomer AndAlso element.PDInIDUse AndAlso element.PDInID IsNot Nothing AndAlso element.PDInID.Length > 0 Then
                    PD_elname = element.PDInID
                ElseIf Not IsIncomer AndAlso element.PDIDUse AndAlso element.PDID IsNot Nothing AndAlso element.PDID.Length > 0 Then
                    PD_elname = element.PDID
                End If
                PD_total = PD_elname
                If IsIncomer AndAlso element.PDInCustomUse AndAlso element.PDInCustom IsNot Nothing Then
                    PD_custom = element.PDInCustom
                    ' The name and the custom text are joined with a line break only when a name
                    ' exists, so custom text on its own has no leading break.
                    PD_total = $"{PD_total}{If(Not String.IsNullOrEmpty(PD_elname), vbCrLf, "")}{element.PDInCustom}"
                ElseIf Not IsIncomer AndAlso element.PDCustomUse AndAlso element.PDCustom IsNot Nothing Then
                    PD_custom = element.PDCustom
                    PD_total = $"{PD_total}{If(Not String.IsNullOrEmpty(PD_elname), vbCrLf, "")}{element.PDCustom}"
                End If
                ' When the element's hide flag is set, only the override text is returned and the
                ' device description is dropped. Otherwise the override becomes the first line of
                ' the label.
                If PD_custom IsNot Nothing Then
                    If IsIncomer Then
                        If element.PDInHide Then
                            Return PD_total
                        Else
                            retVal = PD_total & vbCrLf
                        End If
                    Else
                        If element.PDHide Then
                            Return PD_total
                        Else
                            retVal = PD_total & vbCrLf
                        End If
                    End If
                ElseIf PD_elname IsNot Nothing Then
                    If IsIncomer Then
                        If element.PDInHide Then
                            Return PD_elname
                        Else
                            retVal = PD_elname & vbCrLf
                        End If
                    Else
                        If element.PDHide Then
                            Return PD_elname
                        Else
                            retVal = PD_elname & vbCrLf
                        End If
                    End If
                End If
                ' With the hide flag set and no name or custom text, the label is empty.
                If IsIncomer Then
                    If element.PDInHide Then
                        Return ""
                    End If
                Else
                    If element.PDHide Then
                        Return ""
                    End If
                End If
            End If


            ' A GFCI-type device is labelled with the GFCI text instead of its family enum name.
            ' This is appended after any element prefix.
            If RCD_Type = DeviceType.GFCI Then
                retVal &= DeviceType.GFCI
            Else
                retVal &= DeviceFamelyType.ToString
            End If
            ' Relays never show kA or a pole count. Clearing these here affects both the
            ' descr_type_2 text and the later kA step.
            If DeviceFamelyType = DeviceType.EnumDeviceInType.Relay Then
                HideKA = True
                poles = 0
            End If
            If DeviceFamelyType = DeviceType.EnumDeviceInType.MCB OrElse
               DeviceFamelyType = DeviceType.EnumDeviceInType.RCBO OrElse
               DeviceFamelyType = DeviceType.EnumDeviceInType.HPMCB Then
                ' The arc-fault prefix applies only to MCB, RCBO and HPMCB. It is set by either
                ' the device's own Afd flag or the caller's AFDD argument, giving for example
                ' "AFDD\MCB".
                If Afd OrElse AFDD Then
                    retVal = "AFDD\" & retVal
                End If
            End If


            ' Parallel fuses are shown with a multiplier. For example, 2 gives "2xFuse".
            If DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse AndAlso parallel > 1 Then
                retVal = parallel & "x" & retVal
            End If

            ' This matches only when retVal is exactly the relay text, that is, when no element
            ' prefix was added above.
            If retVal = DeviceType.Relay Then
                retVal = retVal & " "
            End If

            Dim descr_type_2 As String = ""


            ' descr_type_2 is used only by the non-MCB path below. For example, 3 poles on an MCCB
            ' with settings and rr "250" give "3P 250A".
            If poles > 0 Then
                descr_type_2 = poles & "P" & " "
            End If

            If HasSettings AndAlso DeviceFamelyType <> DeviceType.EnumDeviceInType.Relay Then
                descr_type_2 = descr_type_2 & rr & "A"
            End If

            If DeviceFamelyType = DeviceType.EnumDeviceInType.MCB OrElse
           DeviceFamelyType = DeviceType.EnumDeviceInType.HPMCB OrElse
           DeviceFamelyType = DeviceType.EnumDeviceInType.RCBO Then
                ' For example, curve "C", 3 poles and rr "32" give "MCB C 3P/32A" on one line, or
                ' put "32A" on a second line otherwise.
                retVal &= " " & MCBCurveType & " " & poles & "P" & If(OneLine, "/", vbCrLf) & rr & "A"
                If IsHV Then
                    ' The HV or DC prefix is added before the kA and RCD parts, so it sits at the
                    ' very front, ahead of any element prefix.
                    retVal = "HV " & retVal
                ElseIf IsDC Then
                    retVal = "DC " & retVal
                End If
                If Not HideKA Then
                    ' The 415 V rating is preferred; the 240 V value is used whenever Icu415 is
                    ' not positive.
                    retVal &= "/" & If(Icu415 > 0, Icu415, Icu240) & "kA"
                End If
                ' The RCD class text is worked out from RCD_Type. Names containing "general" or
                ' "instant" become "(Inst)", others are wrapped in brackets, and GFCI devices show
                ' only the mA value.
                If IDn_RCD(DeviceSettings) > 0 Then
                    Dim cls As String = RCD_Type
                    If cls <> DeviceType.GFCI Then
                        If cls.ToLower.Contains("general") OrElse cls.ToLower.Contains("instant") Then
                            cls = "(Inst)"
                        Else
                            cls = "(" & RCD_Type & ")"
                        End If
                    End If
                    If cls = DeviceType.GFCI Then
                        retVal &= "/" & IDn_RCD(DeviceSettings) & "mA"
                    Else
                        ' For example, a 30 mA RCBO of type "S" with rcbo_type "A" adds "/30mA"
                        ' followed by "Class A (S)".
                        retVal &= "/" & IDn_RCD(DeviceSettings) & "mA" & If(OneLine, "/", vbCrLf) & "Class " & rcbo_type & " " & cls
                    End If
                End If
                If BiDirect OrElse _BiDir Then
                    retVal &= " (Bi-Dir)"
                End If
                Return retVal
            Else
                ' Passing Nothing means only the family RCD_IDn can make this positive, so only
                ' RCBO, RCCB and RCD families skip the poles/rating text and the line separator.
                If IDn_RCD(Nothing) > 0 Then
                Else
                    If poles > 0 Or HasSettings Then
                        retVal &= " " & descr_type_2
                    End If
                    If OneLine Then
                        retVal &= " "
                    Else
                        retVal &= vbCrLf
                    End If
                End If

            End If

            ' With settings, the rating is the Ir from getIr. It is left out entirely for bills of
            ' quantities and printed without "Ir=" for relays. Devices without settings show the
            ' plain rating, including the motor form.
            If IncludeRating Then
                If HasSettings AndAlso Not DeviceSettings Is Nothing AndAlso DeviceSettings.Count > 0 Then
                    If Not ForBillOfQuantities Then
                        If DeviceFamelyType = DeviceType.EnumDeviceInType.Relay Then
                            retVal &= getIr(DeviceSettings, False, False) & "A"
                        Else
                            retVal &= "Ir=" & getIr(DeviceSettings, False, False) & "A"
                        End If
                    End If
                Else
                    retVal &= rr & "A"
                End If
            End If
            ' Unlike the MCB path, nothing is appended when neither Icu415 nor Icu240 is positive.
            If Not HideKA Then
                If Icu415 > 0 Then
                    retVal &= "/" & Icu415 & "kA"
                ElseIf Icu240 > 0 Then
                    retVal &= "/" & Icu240 & "kA"
                End If
            End If
            If IsHV Then
                retVal = "HV " & retVal
            ElseIf IsDC Then
                retVal = "DC " & retVal
            End If
            ' An MCCB is labelled Adjustable as soon as any setting offers more than one
            ' selectable value.
            If DeviceType.IsMCCB(DeviceFamelyType) AndAlso DeviceSettings IsNot Nothing AndAlso DeviceSettings.Count > 0 Then
                Dim hasAdjust As Boolean = False
                For Each ds As DeviceSettingContainer In DeviceSettings
                    If ds.Selected.SettingValues.Count > 1 Then
                        hasAdjust = True
                        Exit For
                    End If
                Next
                If hasAdjust Then
                    If OneLine Then
                        retVal &= " Adjustable"
                    Else
                        retVal &= vbCrLf & "Adjustable"
                    End If
                End If
            End If
            If BiDirect OrElse _BiDir Then
                retVal &= " (Bi-Dir)"
            End If
        End If
        Return retVal
    End Function

    ''' <summary>
    ''' Uses the device's own Settings, not a caller's list. A digital relay family with any
    ''' settings is always adjustable. A device for which HasSettings is false, which includes every
    ''' MCB, is never adjustable.
    ''' </summary>
    Public Function IsAdjustable() As Boolean
        If HasSettings AndAlso Not Settings Is Nothing Then
            For Each setng As DeviceSettingContainer In Settings
                If setng.Selected.SettingValues.Count > 1 OrElse DeviceFamelyParent.DigitalRelay Then
                    Return True
                End If
            Next
        End If
        Return False
    End Function
    ''' <summary>
    ''' Returns the earth-fault label for the device. A non-empty element override (EFIn* fields for
    ''' incomers, EF* fields otherwise) is returned in place of the generated text.
    ''' </summary>
    Public Function getShortDescriptionRCD(bidirect As Boolean, rcd_classification_type As String,
                                           adjustable_in As Double, adjustable_t As Double, adjustable_ma As Double,
                                           Optional OneLine As Boolean = False, Optional IncludeIDn As Boolean = True,
                                           Optional IsIncomer As Boolean = False,
                                           Optional element As element = Nothing) As String
        If element IsNot Nothing Then
            Dim name_pre_post As String = ""
            If IsIncomer AndAlso element.EFInIDUse AndAlso element.EFInID IsNot Nothing AndAlso element.EFInID.Length > 0 Then
                name_pre_post = element.EFInID
            ElseIf Not IsIncomer AndAlso element.EFIDUse AndAlso element.EFID IsNot Nothing AndAlso element.EFID.Length > 0 Then
                name_pre_post = element.EFID
            End If
            If IsIncomer AndAlso element.EFInCustomUse Then
                ' The custom text is appended whenever the Use flag is set, even if it is empty.
                ' Only a non-empty result replaces the description.
                name_pre_post = $"{name_pre_post}{If(name_pre_post.Length > 0, vbCrLf, "")}{element.EFInCustom}"
            ElseIf Not IsIncomer AndAlso element.EFCustomUse Then
                name_pre_post = $"{name_pre_post}{If(name_pre_post.Length > 0, vbCrLf, "")}{element.EFCustom}"
            End If
            If name_pre_post.Length > 0 Then Return name_pre_post
        End If

        Dim need_rcd_hypen As Boolean = True

        Dim Descr As String = DeviceFamelyType.ToString
        ' ELR, GFCI and GFR show their own label. GFCI and GFR also drop the classification and
        ' the type line that need_rcd_hypen would otherwise add.
        If RCD_Type = DeviceType.ELR Then
            Descr = DeviceType.ELR
        ElseIf RCD_Type = DeviceType.GFCI Then
            Descr = DeviceType.GFCI
            rcd_classification_type = ""
            need_rcd_hypen = False
        ElseIf RCD_Type = DeviceType.GFR Then
            Descr = DeviceType.GFR
            rcd_classification_type = ""
            need_rcd_hypen = False
        End If

        Dim descr_2 As String = ""
        If BiDir OrElse bidirect Then
            descr_2 = " (Bi-Dir)"
        End If

        ' Only the family's fixed sensitivity is read here, because IDn_RCD is given Nothing.
        ' Settings-based MCCB earth-fault values do not appear in this label.
        Dim rcd_ma As Double = IDn_RCD(Nothing)
        Dim rcd_in As Double = Rating

        ' For adjustable ELR, GFCI and GFR devices, only the caller's mA and time values are
        ' shown, and the method returns early. Other adjustable RCDs take the caller's mA and
        ' current in place of the fixed values.
        If RCD_Adjustable Then
            If RCD_Type = DeviceType.ELR Then
                Return DeviceType.ELR & If(OneLine, " ", vbCrLf) & adjustable_ma & "mA" & If(OneLine, " ", vbCrLf) & adjustable_t & "s" & descr_2
            ElseIf RCD_Type = DeviceType.GFCI Then
                Return DeviceType.GFCI & If(OneLine, " ", vbCrLf) & adjustable_ma & "mA" & If(OneLine, " ", vbCrLf) & adjustable_t & "s" & descr_2
            ElseIf RCD_Type = DeviceType.GFR Then
                Return DeviceType.GFR & If(OneLine, " ", vbCrLf) & adjustable_ma & "mA" & If(OneLine, " ", vbCrLf) & adjustable_t & "s" & descr_2
            Else
                rcd_ma = adjustable_ma
                rcd_in = adjustable_in
            End If
        End If
        If IncludeIDn Then
            Descr = Descr & " " & rcd_ma & "mA"
        End If

        ' For example, an RCCB of type "A" at 30 mA and 40 A with classification "AC" on one line
        ' gives "RCCB 30mA A AC 40A".
        If need_rcd_hypen Then
            If OneLine Then
                Descr = Descr & " "
            Else
                Descr = Descr & vbCrLf
            End If
            Descr = Descr & RCD_Type
        End If

        If RCD_Adjustable Then
            Descr = Descr & " " & adjustable_t & "s"
        End If

        If OneLine Then
            Descr = Descr & " " & rcd_classification_type & " " & rcd_in & "A"
        Else
            Descr = Descr & vbCrLf & rcd_classification_type & " " & rcd_in & "A"
        End If

        Descr = Descr & descr_2

        Return Descr
    End Function

    ''' <summary>
    ''' Loads the device, then its family, type and manufacturer. Each key is read from the object
    ''' loaded just before it, so the order cannot change.
    ''' </summary>
    Public Shared Sub InitDevice(key As String)
        Dim d As DeviceIn = ProjectData.DeserializeDeviceIn(key, True)
        Dim f As DeviceFamely = ProjectData.DeserializeDeviceFamely(d.DeviceFamelyKey, True)
        Dim t As DeviceType = ProjectData.DeserializeDeviceType(f.DeviceTypeKey, True)
        ProjectData.DeserializeDeviceManufacture(t.ManufactureKey, True)
    End Sub

    Public ReadOnly Property Key As String
        Get
            Return Id
        End Get
    End Property
    ''' <summary>
    ''' Relays whose stored rating is 1 take their rating from the first selected setting:
    ''' RelayRating for digital relays, Ir otherwise. All other devices return the rating as text,
    ''' with the motor form for motor-rated fuses.
    ''' </summary>
    ReadOnly Property RatingForReport(settings As List(Of DeviceSettingContainer)) As String
        Get
            If Not settings Is Nothing AndAlso settings.Count > 0 AndAlso DeviceFamelyType = DeviceType.EnumDeviceInType.Relay AndAlso Rating = 1 Then
                If DeviceFamelyParent.DigitalRelay Then
                    Return CType(settings(0).Selected, DeviceSettingRelay).RelayRating
                Else
                    Return CType(settings(0).Selected, DeviceSettingRelay).Ir
                End If
            Else
                If DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse AndAlso MotorR > 0 Then
                    Return MotorR & "M" & Rating
                Else
                    Return Rating
                End If

            End If
        End Get
    End Property

    Public ReadOnly Property Rating As Double
        Get
            Return _Rating
        End Get
    End Property

    ReadOnly Property RatingWithMotor As String
        Get
            If MotorR > 0 AndAlso DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse Then
                Return MotorR & "M" & Rating
            Else
                Return Rating
            End If
        End Get
    End Property


    ''' <summary>
    ''' Numeric counterpart of RatingForReport. For relays rated 1, the list s must not be Nothing
    ''' because its Count is read. A digital relay with no settings falls back to Rating, or to 100
    ''' while an auto import is running.
    ''' </summary>
    Public Function getEffectiveRating(s As List(Of DeviceSettingContainer)) As Double
        If DeviceFamelyType = DeviceType.EnumDeviceInType.Relay AndAlso Rating = 1.0 Then
            If DeviceFamelyParent.DigitalRelay Then
                If Not s.Count = 0 Then
                    Return CType(s(0).Selected, DeviceSettingRelay).RelayRating
                Else
                    If Not GlobalData._flag_under_auto_import Then
                        Return Rating
                    Else
                        Return 100
                    End If

                End If
            Else
                If Not s.Count = 0 Then
                    Return CType(s(0).Selected, DeviceSettingRelay).Ir
                Else
                    Return Rating
                End If

            End If


        Else
            Return Rating
        End If
    End Function




    ''' <summary>
    ''' These Icu/Ics values are read-only to callers, but getBreakingCapacities can overwrite their
    ''' backing fields from the breaking-capacity point tables.
    ''' </summary>
    Public ReadOnly Property Icu240 As Double
        Get
            Return _Icu240
        End Get
    End Property
    Public ReadOnly Property Ics240 As Double
        Get
            Return _Ics240
        End Get
    End Property
    Public ReadOnly Property Icu415 As Double
        Get
            Return _Icu415
        End Get
    End Property
    Public ReadOnly Property Ics415 As Double
        Get
            Return _Ics415
        End Get
    End Property

    Public ReadOnly Property Icu240DC As Double
        Get
            Return _Icu240DC
        End Get
    End Property
    Public ReadOnly Property Ics240DC As Double
        Get
            Return _Ics240DC
        End Get
    End Property
    Public ReadOnly Property Icu415DC As Double
        Get
            Return _Icu415DC
        End Get
    End Property
    Public ReadOnly Property Ics415DC As Double
        Get
            Return _Ics415DC
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return _Description
        End Get
    End Property


    ''' <summary>
    ''' Joins the manufacturer name and the description with " | ", for example "Name |
    ''' Description".
    ''' </summary>
    ReadOnly Property DescriptionWithManufacturer As String
        Get
            Return DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name & " | " & Description
        End Get
    End Property


    ''' <summary>
    ''' Per-voltage AC breaking-capacity table, searched in order by getBreakingCapacities when the
    ''' fixed ratings are unset or the voltage exceeds 415.
    ''' </summary>
    Public ReadOnly Property BreakingCapacityPoints As List(Of BreakingCapacityPoint)
        Get
            Return _BreakingCapacityPoints
        End Get
    End Property

    Public ReadOnly Property BreakingCapacityPointsDC As List(Of BreakingCapacityPoint)
        Get
            Return _BreakingCapacityPointsDC
        End Get
    End Property

    Public ReadOnly Property Id As String
        Get
            Return _Id
        End Get
    End Property

    ''' <summary>
    ''' Returns the stored RCD curve when it has points. Otherwise, for an MCCB earth-fault device
    ''' with a positive settings-based sensitivity, it returns a curve computed from the settings.
    ''' In every other case it returns Nothing, not a Boolean.
    ''' </summary>
    Public ReadOnly Property HasRCDCurve(_settings As List(Of DeviceSettingContainer)) As List(Of CurvePoint)
        Get
            If Not _CurveRCDMaxPoints Is Nothing AndAlso _CurveRCDMaxPoints.Count > 0 Then
                Return _CurveRCDMaxPoints
            ElseIf Not _settings Is Nothing AndAlso
                MCCBEarthFault AndAlso IDn_RCD(_settings) > 0 Then
                Return TimeAmparesCurve.getCurvePointsRCDMCCB(Me, _settings, False, 1.0)
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property HasOvercurrentCurve As Boolean
        Get
            If _CurveMaxPoints IsNot Nothing AndAlso _CurveMaxPoints.Count > 0 Then
                Return True
            Else
                Return False
            End If

        End Get
    End Property
    ''' <summary>
    ''' A positive family RCD_IDn is returned only for RCBO, RCCB and RCD types; other types then
    ''' get 0 without the MCCB earth-fault check. Otherwise the earth-fault sensitivity from
    ''' settings is rounded to two decimals, so 29.996 becomes 30.
    ''' </summary>
    Public ReadOnly Property IDn_RCD(_settings As List(Of DeviceSettingContainer)) As Double
        Get
            If DeviceFamelyParent.RCD_IDn > 0.0 Then
                Select Case DeviceFamelyType
                    Case DeviceType.EnumDeviceInType.RCBO, DeviceType.EnumDeviceInType.RCCB, DeviceType.EnumDeviceInType.RCD
                        Return DeviceFamelyParent.RCD_IDn
                End Select
                Return 0.0
            ElseIf Not _settings Is Nothing AndAlso HasSettings AndAlso MCCBEarthFault Then
                Dim in_ma As Double = MCCBEathFaultIDN(_settings)
                If in_ma > 0.0 Then
                    Return Math.Round(in_ma, 2)
                Else
                    Return 0.0
                End If
            Else
                Return 0.0
            End If


        End Get
    End Property
    Public ReadOnly Property MCBCurveType As String
        Get
            Return DeviceFamelyParent.MCBCurveType
        End Get
    End Property

    Public ReadOnly Property RCD_Adjustable As Boolean
        Get
            Return DeviceFamelyParent.RCDAdjustable
        End Get
    End Property

    Public ReadOnly Property RCD_Type As String
        Get
            Return DeviceFamelyParent.RCDType
        End Get
    End Property

    Public ReadOnly Property IsFuse3036 As Boolean
        Get
            Return DeviceFamelyParent.IsFuse3036
        End Get
    End Property

    ''' <summary>
    ''' _IsGeneric caches the answer: 0 means not yet known, 1 generic, -1 not generic. The
    ''' manufacturer name is looked up once, and later changes to it are not seen.
    ''' </summary>
    Public ReadOnly Property IsGeneric As Boolean
        Get
            If (_IsGeneric = 0) Then
                Select Case DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name
                    Case "Generic", GenericASNZSManufacturer
                        _IsGeneric = 1
                    Case Else
                        _IsGeneric = -1
                End Select
            End If

            If (_IsGeneric = 1) Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' Generic devices are never eligible for cascading, whatever their type.
    ''' </summary>
    Public ReadOnly Property CanHaveCascading As Boolean
        Get
            Return Not IsGeneric AndAlso (DeviceType.IsMCCB(DeviceFamelyType) OrElse
                                          DeviceFamelyType = DeviceType.EnumDeviceInType.MCB OrElse
                                          DeviceFamelyType = DeviceType.EnumDeviceInType.RCBO OrElse
                                          DeviceFamelyType = DeviceType.EnumDeviceInType.ACB OrElse
                                          DeviceFamelyType = DeviceType.EnumDeviceInType.HPMCB)
        End Get
    End Property

    Public ReadOnly Property DeviceFamelyType As DeviceType.EnumDeviceInType
        Get
            Return DeviceFamelyParent.DeviceType.Type
        End Get
    End Property
    ''' <summary>
    ''' Settings count only for MCCB, ACB and relay types. An MCB or fuse with a non-empty Settings
    ''' list still reports false, which also hides its settings text in getShortDescription.
    ''' </summary>
    Public ReadOnly Property HasSettings As Boolean
        Get
            If Not Settings Is Nothing AndAlso Settings.Count > 0 AndAlso
                (DeviceType.IsMCCB(DeviceFamelyType) OrElse DeviceFamelyType = DeviceType.EnumDeviceInType.ACB OrElse DeviceFamelyType = DeviceType.EnumDeviceInType.Relay) Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' The returned symbol is chosen from the device type, and for MCCBs also from the tripping
    ''' type. HPMCB and any unlisted type use the MCB symbol.
    ''' </summary>
    Public Overloads Property SymbolName As String
        Get
            If DeviceFamelyParent.DeviceType.Type = DeviceType.EnumDeviceInType.Fuse Then
                Return DefaultSymbols.GetDefaultSymbolName(DefaultSymbols.DefaulSymbolType.Fuse)
            ElseIf DeviceFamelyParent.DeviceType.Type = DeviceType.EnumDeviceInType.RCD Then
                Return DefaultSymbols.GetDefaultSymbolName(DefaultSymbols.DefaulSymbolType.RCD)
            ElseIf DeviceFamelyParent.DeviceType.Type = DeviceType.EnumDeviceInType.RCCB Then
                Return DefaultSymbols.GetDefaultSymbolName(DefaultSymbols.DefaulSymbolType.RCCB)
            ElseIf DeviceFamelyParent.DeviceType.Type = DeviceType.EnumDeviceInType.RCBO Then
                Return DefaultSymbols.GetDefaultSymbolName(DefaultSymbols.DefaulSymbolType.RCBO)
            ElseIf DeviceFamelyParent.DeviceType.Type = DeviceType.EnumDeviceInType.MCB Or
                DeviceFamelyParent.DeviceType.Type = DeviceType.EnumDeviceInType.HPMCB Then
                Return DefaultSymbols.GetDefaultSymbolName(DefaultSymbols.DefaulSymbolType.MCB)
            ElseIf DeviceType.IsMCCB(DeviceFamelyParent.DeviceType.Type) Then
                If DeviceFamelyParent.TrippingType = DeviceFamely.EnumTrippingType.Electronic Then
                    Return DefaultSymbols.GetDefaultSymbolName(DefaultSymbols.DefaulSymbolType.MCCBELECTRONIC)
                Else
                    Return DefaultSymbols.GetDefaultSymbolName(DefaultSymbols.DefaulSymbolType.MCCB)
                End If

            ElseIf DeviceFamelyParent.DeviceType.Type = DeviceType.EnumDeviceInType.ACB Then
                Return DefaultSymbols.GetDefaultSymbolName(DefaultSymbols.DefaulSymbolType.ACB)
            ElseIf DeviceFamelyParent.DeviceType.Type = DeviceType.EnumDeviceInType.Relay Then
                Return DefaultSymbols.GetDefaultSymbolName(DefaultSymbols.DefaulSymbolType.RELAY)
            Else
                Return DefaultSymbols.GetDefaultSymbolName(DefaultSymbols.DefaulSymbolType.MCB)
            End If

        End Get
        Set(ByVal value As String)
            _SymbolName = value
        End Set
    End Property

    Public Property TrUseLabelsFromOneToFinalValue() As Boolean
        Get
            Return _TrUseLabelsFromOneToFinalValue
        End Get
        Set(ByVal value As Boolean)
            _TrUseLabelsFromOneToFinalValue = value
        End Set
    End Property

    Public Property TrippingFactorMax() As Double
        Get
            Return _TrippingFactorMax
        End Get
        Set(value As Double)
            _TrippingFactorMax = value
        End Set
    End Property

    Public Property TrippingFactorMin() As Double
        Get
            Return _TrippingFactorMin
        End Get
        Set(value As Double)
            _TrippingFactorMin = value
        End Set
    End Property

    Public Property TrLableListIndex() As Integer
        Get
            Return _TrLableListIndex
        End Get
        Set(value As Integer)
            _TrLableListIndex = value
        End Set
    End Property

    Public Property TrSlope() As Double
        Get
            Return _TrSlope
        End Get
        Set(value As Double)
            _TrSlope = value
        End Set
    End Property


    ''' <summary>
    ''' Computed on first read from the larger x of the first and last max-curve points, then
    ''' cached. For example, end points at 1.05 and 10000 give 10000. With fewer than two points the
    ''' stored value is returned uncached, and CurveMaxPoints must not be Nothing.
    ''' </summary>
    Public ReadOnly Property MaxCurrent As Double
        Get
            If _MaxCurrent > 0 Then
                Return _MaxCurrent

            Else
                If CurveMaxPoints.Count > 1 Then
                    _MaxCurrent = Math.Max(CurveMaxPoints(0).x, CurveMaxPoints(CurveMaxPoints.Count - 1).x)
                End If
                Return _MaxCurrent
            End If

        End Get
    End Property
    ''' <summary>
    ''' Takes the smaller end-point x of the min curve, or of the max curve when the min curve has
    ''' fewer than two points. It is cached in the same way as MaxCurrent.
    ''' </summary>
    Public ReadOnly Property MinCurrent As Double
        Get

            If _MinCurrent > 0 Then
                Return _MinCurrent

            Else
                If CurveMinPoints.Count > 1 Then
                    _MinCurrent = Math.Min(CurveMinPoints(0).x, CurveMinPoints(CurveMinPoints.Count - 1).x)
                ElseIf CurveMaxPoints.Count > 1 Then
                    _MinCurrent = Math.Min(CurveMaxPoints(0).x, CurveMaxPoints(CurveMaxPoints.Count - 1).x)
                End If
                Return _MinCurrent
            End If

        End Get
    End Property
    Public ReadOnly Property HasCurrentLimitingCurve As Boolean
        Get
            Return _CurrentLimitingPoints IsNot Nothing AndAlso _CurrentLimitingPoints.Count > 0
        End Get
    End Property
    ''' <summary>
    ''' Returns {Icu, Ics} for the given voltage. It starts from the 240 V ratings, switches to 415
    ''' V above 240 V, and sets the DC values from the AC ones when the DC value is not positive.
    ''' When Ics is negative or the voltage is above 415, it searches the point table for the first
    ''' point at or above the voltage, or uses the only point if there is one.
    ''' </summary>
    Function getBreakingCapacities(voltage As Double, DC As Boolean) As List(Of Double)
        Dim _Icu As Double = Icu240
        Dim _Ics As Double = Ics240

        Dim _Icu_dc As Double = Icu240DC
        Dim _Ics_dc As Double = Ics240DC

        If voltage > 240 Then
            _Icu = Icu415
            _Ics = Ics415
            _Icu_dc = Icu415DC
            _Ics_dc = Ics415DC
            ' For DC above 240 V without a 415 V DC rating, the 240 V DC values are used before
            ' falling back to the AC values.
            If DC AndAlso _Icu_dc <= 0 Then
                _Icu_dc = Icu240DC
                _Ics_dc = Ics240DC
            End If

        End If

        If _Icu_dc <= 0 Then
            _Icu_dc = _Icu
            _Ics_dc = _Ics
        End If

        ' Reached when both the DC and the chosen AC rating are not positive; the 240 V AC rating
        ' is then the last fallback.
        If DC AndAlso _Icu_dc <= 0 Then
            _Icu_dc = Icu240
            _Ics_dc = Ics240
        End If


        If DC Then
            ' A negative Ics, the -1 unset state, forces a table search. Any voltage above 415
            ' also searches the table, even when fixed ratings exist.
            If _Ics_dc < 0 Or voltage > 415 Then
                If Not BreakingCapacityPointsDC Is Nothing AndAlso BreakingCapacityPointsDC.Count > 0 Then
                    For Each c As DeviceIn.BreakingCapacityPoint In BreakingCapacityPointsDC
                        ' The first matching point wins, so the table must be in ascending voltage
                        ' order for the nearest higher point to be chosen. A single-point table
                        ' always matches, whatever the voltage.
                        If voltage <= c.Volts Or BreakingCapacityPointsDC.Count = 1 Then
                            ' Points in the 240 V and 415 V bands are written back into the cached
                            ' DC fields. The 440–690 V bands only set the returned values.
                            If c.Volts <= 240 Then
                                _Icu_dc = c.Icu
                                _Ics_dc = c.Ics
                                _Icu240DC = _Icu_dc
                                _Ics240DC = _Ics_dc
                                Exit For
                            ElseIf c.Volts <= 415 Then
                                _Icu_dc = c.Icu
                                _Ics_dc = c.Ics
                                _Icu415DC = _Icu_dc
                                _Ics415DC = _Ics_dc
                                Exit For
                            ElseIf c.Volts <= 440 Then
                                _Icu_dc = c.Icu
                                _Ics_dc = c.Ics
                                Exit For
                            ElseIf c.Volts <= 500 Then
                                _Icu_dc = c.Icu
                                _Ics_dc = c.Ics
                                Exit For
                            ElseIf c.Volts <= 525 Then
                                _Icu_dc = c.Icu
                                _Ics_dc = c.Ics
                                Exit For
                            ElseIf c.Volts <= 690 Then
                                _Icu_dc = c.Icu
                                _Ics_dc = c.Ics
                                Exit For
                            Else
                                ' Above 690 V the point also fills any cached DC field still at
                                ' -1, so later reads of the fixed ratings get a value.
                                _Icu_dc = c.Icu
                                _Ics_dc = c.Ics

                                If _Icu240DC = -1 Then
                                    _Icu240DC = _Icu_dc
                                End If
                                If _Ics240DC = -1 Then
                                    _Ics240DC = _Ics_dc
                                End If
                                If _Icu415DC = -1 Then
                                    _Icu415DC = _Icu_dc
                                End If
                                If _Ics415DC = -1 Then
                                    _Ics415DC = _Ics_dc
                                End If
                                Exit For
                            End If
                        End If

                    Next
                End If
            End If


            Return New List(Of Double) From {_Icu_dc, _Ics_dc}
        Else
            ' Same search as the DC branch, applied to the AC table and AC fields. For example,
            ' 690 V with points at 415 and 690 skips the 415 point and returns the 690 point's
            ' Icu/Ics without caching them.
            If _Ics < 0 Or voltage > 415 Then
                If Not BreakingCapacityPoints Is Nothing AndAlso BreakingCapacityPoints.Count > 0 Then
                    For Each c As DeviceIn.BreakingCapacityPoint In BreakingCapacityPoints
                        If voltage <= c.Volts Or BreakingCapacityPoints.Count = 1 Then
                            If c.Volts <= 240 Then
                                _Icu = c.Icu
                                _Ics = c.Ics
                                _Icu240 = _Icu
                                _Ics240 = _Ics
                                Exit For
                            ElseIf c.Volts <= 415 Then
                                _Icu = c.Icu
                                _Ics = c.Ics
                                _Icu415 = _Icu
                                _Ics415 = _Ics
                                Exit For
                            ElseIf c.Volts <= 440 Then
                                _Icu = c.Icu
                                _Ics = c.Ics
                                Exit For
                            ElseIf c.Volts <= 500 Then
                                _Icu = c.Icu
                                _Ics = c.Ics
                                Exit For
                            ElseIf c.Volts <= 525 Then
                                _Icu = c.Icu
                                _Ics = c.Ics
                                Exit For
                            ElseIf c.Volts <= 690 Then
                                _Icu = c.Icu
                                _Ics = c.Ics
                                Exit For
                            Else
                                _Icu = c.Icu
                                _Ics = c.Ics

                                If _Icu240 = -1 Then
                                    _Icu240 = _Icu
                                End If
                                If _Ics240 = -1 Then
                                    _Ics240 = _Ics
                                End If
                                If _Icu415 = -1 Then
                                    _Icu415 = _Icu
                                End If
                                If _Ics415 = -1 Then
                                    _Ics415 = _Ics
                                End If
                                Exit For
                            End If
                        End If

                    Next
                End If
            End If
            Return New List(Of Double) From {_Icu, _Ics}
        End If
    End Function


    Public ReadOnly Property LetThroughPoints As List(Of CurvePoint)
        Get
            Return _LetThroughPoints
        End Get
    End Property

    Public ReadOnly Property CurrentLimitingPoints As List(Of CurvePoint)
        Get
            Return _CurrentLimitingPoints
        End Get
    End Property

    ''' <summary>
    ''' Tripping-curve points read by MaxCurrent and MinCurrent; only the first and last x values
    ''' are used there.
    ''' </summary>
    ReadOnly Property CurveMaxPoints As List(Of CurvePoint)
        Get
            Return _CurveMaxPoints
        End Get
    End Property

    Public ReadOnly Property CurveMinPoints As List(Of CurvePoint)
        Get
            Return _CurveMinPoints
        End Get
    End Property


End Class


End Namespace
