' Turns protective-device text and board data, read from XML elements under each PDEntity, into
' catalogue codes, way numbers and destination maps. getEomCodeFromPDdevice matches a device's
' family, protection and type text against the catalogue loaded by _PotectiveDeviceSelector,
' narrowing by device type, curve or sensitivity, breaking capacity and rating, and records each
' result in OLdDeviceMap. The board members count ways and sections, turn a CU way number into a
' section index and an offset within that section, and list a board's outgoing ways sorted by way
' and phase. CreateDestinationMaps fills three dictionaries once, pairing the children of
' _circuitPdc with DestinationLinks by position. getAllBusbars walks busbar trees through tap-offs
' and tee joins.
Imports ElectricalOMCommon.Common
Imports ElectricalOMCommon.DeviceType
Imports MiviTro.Geometry
Imports CyriRo.GEMulticubePowerDesignCablesReaders

Partial Module PDimportFunctions
    Partial Public Class PDEntity
        Public Shared Function getEomCodeFromPDdevice(ByVal manuf As String, ByVal famely As String, ByVal protection As String, ByVal Pdtype As String, ByVal pdratring As String, ByVal KA As String) As String
            If manuf.ToLower.Contains("bs devices") OrElse manuf.ToLower.Contains("generic") Then
                ' Built before lowercasing, so the kA markings tested below are case sensitive:
                ' "16kA" matches but "16KA" does not, and the default set for that family then
                ' stays.
                Dim PDstring = famely & " " & protection & " " & Pdtype
                ' These family rules replace the caller's KA. A fuse family containing none of the
                ' three numbers keeps the KA passed in. For example, family "MCB" with "60947"
                ' anywhere in the combined text gives "15".
                If famely.ToLower.Contains("fuse") Then
                    If famely.ToLower.Replace(" ", "").Contains("88") Then
                        KA = "80"
                    ElseIf famely.ToLower.Replace(" ", "").Contains("1361") Then
                        KA = "33"
                    ElseIf famely.ToLower.Replace(" ", "").Contains("3036") Then
                        KA = "4"
                    End If
                ElseIf famely.ToLower.Contains("mcb") OrElse famely.ToLower.Contains("miniature") Then
                    KA = "10"
                    If PDstring.Contains("60947") Then
                        KA = "15"
                    End If
                ElseIf famely.ToLower.Contains("rcbo") Then
                    KA = "10"
                ElseIf famely.ToLower.Contains("mccb") OrElse famely.ToLower.Contains("moulded") Then
                    KA = "25"
                    If PDstring.Contains("16kA") Then
                        KA = "16"
                    ElseIf PDstring.Contains("36kA") Then
                        KA = "36"
                    ElseIf PDstring.Contains("50kA") Then
                        KA = "50"
                    ElseIf PDstring.Contains("70kA") Then
                        KA = "70"
                    End If
                ElseIf famely.ToLower.Contains("acb") OrElse famely.ToLower.Contains("air") Then
                    ' Family text containing "air" also lands here, unless an earlier branch has
                    ' already caught it.
                    KA = "50"
                    If PDstring.Contains("100kA") Then
                        KA = "100"
                    ElseIf PDstring.Contains("70kA") Then
                        KA = "70"
                    End If
                End If
                ' None of the five values is contained in another, so text with "300ma" never also
                ' matches "30ma".
                Dim rcdsensetivity = {"10ma", "30ma", "100ma", "300ma", "500ma"}

                ' Init runs on every lookup before manufactureIndex(0) is read. Only the entries
                ' of that first index are searched, whatever the manufacturer.
                ElectricalOMCommon.Electrical2OMeditionPDFunctions._PotectiveDeviceSelector.Init()
                ' From here PDstring is lowercase, so the device-type tests use lowercase
                ' keywords. Catalogue N values are compared either as written ("Type B", "BS88")
                ' or, for sensitivities, after ToLower.
                PDstring = PDstring.ToLower
                For Each Pdf In ElectricalOMCommon.Electrical2OMeditionPDFunctions._PotectiveDeviceSelector.manufactureIndex(0).Elements
                    Dim bGood As Boolean = False
                    ' T is converted to the device-type enum. Each top-level entry is accepted
                    ' through bGood only when the text holds the keyword for its type.
                    Dim enDeviceT As ElectricalOMCommon.DeviceType.EnumDeviceInType = CType(Pdf.Attribute("T").Value, ElectricalOMCommon.DeviceType.EnumDeviceInType)
                    If enDeviceT = ElectricalOMCommon.DeviceType.EnumDeviceInType.MCB Then
                        If PDstring.Contains("mcb") OrElse PDstring.Contains("miniature circuit breaker") Then
                            bGood = True
                            ' An MCB match jumps past the fuse and other-type tests. An MCB entry
                            ' whose text lacks the keyword falls into the Else chain, where no
                            ' test can match it, so it stays rejected.
                            GoTo goodPd
                        End If
                    End If
                    If enDeviceT = ElectricalOMCommon.DeviceType.EnumDeviceInType.fuse AndAlso PDstring.Contains("fuse") Then
                        bGood = True
                        ' A numeric rating above 100, e.g. "125", forces KA to "80", so the
                        ' breaking-capacity match below looks for that value. An empty or
                        ' non-numeric rating leaves KA as set above.
                        If pdratring IsNot Nothing AndAlso pdratring.Length > 0 AndAlso IsNumeric(pdratring) AndAlso CInt(pdratring) > 100 Then
                            KA = "80"
                            famely = "BS88"
                        End If
                    Else
                        ' IsMCCB groups enum values, so any type it accepts matches text
                        ' containing "mccb" or the full name.
                        If ElectricalOMCommon.DeviceType.IsMCCB(enDeviceT) Then
                            If PDstring.Contains("mccb") OrElse PDstring.Contains("moulded case circuit breaker") Then
                                bGood = True
                                GoTo goodPd
                            End If
                        End If
                        If enDeviceT = ElectricalOMCommon.DeviceType.EnumDeviceInType.RCBO AndAlso PDstring.Contains("rcbo") Then
                            bGood = True
                        ElseIf enDeviceT = ElectricalOMCommon.DeviceType.EnumDeviceInType.rccb AndAlso PDstring.Contains("rccb") Then
                            bGood = True
                        ElseIf enDeviceT = ElectricalOMCommon.DeviceType.EnumDeviceInType.rcd AndAlso PDstring.Contains("rcd") Then
                            bGood = True
                        ElseIf enDeviceT = ElectricalOMCommon.DeviceType.EnumDeviceInType.ACB AndAlso (PDstring.Contains("acb") Or PDstring.Contains("air circuit breaker")) Then
                            bGood = True
                        End If
                    End If
goodPd:
                    If bGood Then
                        ' Each child m of an accepted entry is tried in document order. The first
                        ' child that passes family, sub-family and rating returns at once, and
                        ' later entries are never visited.
                        For Each m In Pdf.Elements
                            Dim bFamely As Boolean = False
                            If enDeviceT = ElectricalOMCommon.DeviceType.EnumDeviceInType.MCB Or enDeviceT = ElectricalOMCommon.DeviceType.EnumDeviceInType.rcbo Then
                                ' Removing spaces makes "Type C", "type c" and "MCB C" collapse to
                                ' "typec" or "mcbc". The first curve, in the order B, C, D, 1 to
                                ' 4, found in both the text and N wins. Text that names no curve
                                ' leaves bFamely False, so every MCB and RCBO child is skipped.
                                Dim nameNoS = PDstring.Replace(" ", "").ToLower
                                If nameNoS.Contains("typeb") OrElse nameNoS.Contains("mcbb") Then
                                    If m.Attribute("N").Value.Contains("Type B") Then
                                        bFamely = True
                                        GoTo g0
                                    End If
                                End If
                                If nameNoS.Contains("typec") OrElse nameNoS.Contains("mcbc") Then
                                    If m.Attribute("N").Value.Contains("Type C") Then
                                        bFamely = True
                                        GoTo g0
                                    End If
                                End If
                                If nameNoS.Contains("typed") OrElse nameNoS.Contains("mcbd") Then
                                    If m.Attribute("N").Value.Contains("Type D") Then
                                        bFamely = True
                                        GoTo g0
                                    End If
                                End If
                                If nameNoS.Contains("type1") OrElse nameNoS.Contains("mcb1") Then
                                    If m.Attribute("N").Value.Contains("Type 1") Then
                                        bFamely = True
                                        GoTo g0
                                    End If
                                End If
                                If nameNoS.Contains("type2") OrElse nameNoS.Contains("mcb2") Then
                                    If m.Attribute("N").Value.Contains("Type 2") Then
                                        bFamely = True
                                        GoTo g0
                                    End If
                                End If
                                If nameNoS.Contains("type3") OrElse nameNoS.Contains("mcb3") Then
                                    If m.Attribute("N").Value.Contains("Type 3") Then
                                        bFamely = True
                                        GoTo g0
                                    End If
                                End If
                                If nameNoS.Contains("type4") OrElse nameNoS.Contains("mcb4") Then
                                    If m.Attribute("N").Value.Contains("Type 4") Then
                                        bFamely = True
                                    End If
                                End If
g0:
                                ' An RCBO also needs a sensitivity match. The first of the five
                                ' values found in the text must also appear, case-insensitively,
                                ' in N.
                                If bFamely AndAlso enDeviceT = ElectricalOMCommon.DeviceType.EnumDeviceInType.rcbo Then
                                    bFamely = False
                                    For Each s In rcdsensetivity
                                        If PDstring.Contains(s) Then
                                            If m.Attribute("N").Value.ToLower.Contains(s) Then
                                                bFamely = True
                                                Exit For
                                            End If
                                        End If
                                    Next
                                    ' When the text names no sensitivity at all, "30ma" is
                                    ' appended to PDstring and the match is retried. The append
                                    ' lasts for the rest of the call, so later children and the
                                    ' OLdDeviceMap key also carry it. It happens at most once,
                                    ' because the text then contains a sensitivity.
                                    If Not bFamely AndAlso Not Array.Exists(rcdsensetivity, Function(sv) PDstring.Contains(sv)) Then
                                        PDstring &= "30ma"
                                        For Each s In rcdsensetivity
                                            If PDstring.Contains(s) Then
                                                If m.Attribute("N").Value.ToLower.Contains(s) Then
                                                    bFamely = True
                                                    Exit For
                                                End If
                                            End If
                                        Next
                                    End If
                                End If
                            ElseIf enDeviceT = ElectricalOMCommon.DeviceType.EnumDeviceInType.rccb Or enDeviceT = ElectricalOMCommon.DeviceType.EnumDeviceInType.rcd Then
                                ' RCCBs and RCDs use the same sensitivity rule as RCBOs, but
                                ' without a curve type. For example, "rccb 100ma" accepts a child
                                ' whose N contains "100mA".
                                For Each s In rcdsensetivity
                                    If PDstring.Contains(s) Then
                                        If m.Attribute("N").Value.ToLower.Contains(s) Then
                                            bFamely = True
                                            Exit For
                                        End If
                                    End If
                                Next
                                If Not bFamely AndAlso Not Array.Exists(rcdsensetivity, Function(sv) PDstring.Contains(sv)) Then
                                    PDstring &= "30ma"
                                    For Each s In rcdsensetivity
                                        If PDstring.Contains(s) Then
                                            If m.Attribute("N").Value.ToLower.Contains(s) Then
                                                bFamely = True
                                                Exit For
                                            End If
                                        End If
                                    Next
                                End If
                            ElseIf enDeviceT = ElectricalOMCommon.DeviceType.EnumDeviceInType.fuse Then
                                Dim nameNoS = PDstring.Replace(" ", "").ToLower
                                ' The final Else accepts the child as well, so every fuse child
                                ' passes this step. The number tests only decide which branch sets
                                ' the flag.
                                If nameNoS.Contains("88") AndAlso m.Attribute("N").Value.Contains("BS88") Then
                                    bFamely = True
                                ElseIf nameNoS.Contains("3036") AndAlso m.Attribute("N").Value.Contains("BS3036") Then
                                    bFamely = True
                                ElseIf nameNoS.Contains("1361") AndAlso m.Attribute("N").Value.Contains("BS1361") Then
                                    bFamely = True
                                Else : bFamely = True
                                End If
                            Else
                                ' MCCB, ACB and any other type pass the family step
                                ' unconditionally.
                                bFamely = True
                            End If
                            Dim sSubFamely As Boolean = False
                            Dim equiped As Boolean = False
                            If bFamely Then
                                ' RCD and RCCB children choose their sub-family from
                                ' trip-behaviour text rather than breaking capacity. "Adjustable"
                                ' also sets equiped, which makes the rating loop below take the
                                ' first child without comparing R.
                                If enDeviceT = ElectricalOMCommon.DeviceType.EnumDeviceInType.rcd Or enDeviceT = ElectricalOMCommon.DeviceType.EnumDeviceInType.rccb Then
                                    If PDstring.Contains("instantaneous") AndAlso m.Attribute("N").Value.Contains("Instant") Then
                                        sSubFamely = True
                                    ElseIf PDstring.Contains("time delayed") AndAlso m.Attribute("N").Value.Contains("Delay S") Then
                                        sSubFamely = True
                                    ElseIf PDstring.Contains("adjustable") AndAlso m.Attribute("N").Value.Contains("Adjustable") Then
                                        sSubFamely = True
                                        equiped = True
                                    End If
                                Else
                                    ' Other types need a child whose KA_415 or KA_240 equals KA
                                    ' exactly as text, so "10" does not match "10.0". A child
                                    ' without these attributes is skipped.
                                    For Each L In m.Elements
                                        If L.Attribute("KA_415") IsNot Nothing AndAlso L.Attribute("KA_415").Value = KA Then
                                            sSubFamely = True
                                            Exit For
                                        ElseIf L.Attribute("KA_240") IsNot Nothing AndAlso L.Attribute("KA_240").Value = KA Then
                                            sSubFamely = True
                                            Exit For
                                        End If
                                    Next
                                End If
                            End If
                            If bFamely Then
                                If sSubFamely Then
                                    For Each L In m.Elements
                                        If L.Attribute("R").Value = pdratring Or equiped Then
                                            Dim curve = CStr(L.Attribute("I"))
                                            ' The first curve found for a given lowered device
                                            ' text is the one kept. A later lookup of the same
                                            ' text returns its own result but never replaces the
                                            ' stored entry.
                                            If Not Electrical2OMeditionImport.OLdDeviceMap.ContainsKey(PDstring) Then
                                                Electrical2OMeditionImport.OLdDeviceMap.Add(PDstring, curve)
                                            End If
                                            Return curve
                                        End If
                                    Next
                                End If
                            End If
                        Next
                    End If
                Next
            End If
            ' Reached for other manufacturers and whenever no catalogue child passes every step.
            Return Nothing
        End Function


        ''' <summary>
        ''' Works depth-first. It adds busbar to busbars, follows each tap-off or tee-join
        ''' destination to the busbars it feeds, and recurses into them, so busbars ends up in
        ''' pre-order. An argument that is not a busbar adds nothing.
        ''' </summary>
        Public Shared Sub getAllBusbars(ByVal busbar As PDEntity, ByRef busbars As List(Of PDEntity))
            If busbar.EntityType = PDEntiryType.busbar Then
                busbars.Add(busbar)
                For Each L In busbar.DestinationLinks
                    If L.EntityType = PDEntiryType.tapoff OrElse L.EntityType = PDEntiryType.bTjoin Then
                        ' For a tee join, bt becomes its first destination of any type. Every
                        ' later busbar destination of that join gets bt as
                        ' BusbarEffectiveParentDuetoTeeJoin before its own recursion. The first
                        ' destination itself is not assigned, and tap-offs never set bt.
                        Dim bt As PDEntity = Nothing
                        For Each L2 In L.DestinationLinks
                            If L2.EntityType = PDEntiryType.busbar Then
                                If bt IsNot Nothing Then
                                    L2.BusbarEffectiveParentDuetoTeeJoin = bt
                                End If
                                getAllBusbars(L2, busbars)
                            End If
                            If L.EntityType = PDEntiryType.bTjoin Then
                                If bt Is Nothing Then
                                    bt = L2
                                End If
                            End If
                        Next
                    End If
                Next
            End If
        End Sub
        ''' <summary>
        ''' Ways for a db or cu. A PrimaryInternalBoard counts its destination links, giving 1 when
        ''' it has none, while other boards read _maxLoads. Every other entity type returns 0.
        ''' </summary>
        Public ReadOnly Property DBWays As Integer
            Get
                Dim ways As Integer
                If Me.EntityType = PDEntiryType.db Or EntityType = PDEntiryType.cu Then
                    If Me.x.Name.ToString = "PrimaryInternalBoard" Then
                        If Me.DestinationLinks.Count = 0 Then
                            ways = 1
                        Else
                            ways = Me.DestinationLinks.Count
                        End If
                    Else
                        ' Converted implicitly to Integer, so text that is not numeric throws.
                        ways = Me.x.Element("_maxLoads").Value
                    End If
                End If
                Return ways
            End Get
        End Property

        ''' <summary>
        ''' Number of child elements under _sections for a cu, and 0 for any other type.
        ''' </summary>
        Public ReadOnly Property CUSections As Integer
            Get
                Dim numOfSections As Integer
                If Me.EntityType = PDEntiryType.cu Then
                    numOfSections = Me.x.Element("_sections").Elements.Count
                End If
                Return numOfSections
            End Get
        End Property

        ''' <summary>
        ''' Sum of every section's NoOfWays for a cu, e.g. sections of 6 and 4 ways give 10. Any
        ''' other type gives 0.
        ''' </summary>
        Public ReadOnly Property CUTotalWays As Integer
            Get
                Dim numOfWays As Integer
                If Me.EntityType = PDEntiryType.cu Then
                    numOfWays = 0
                    For Each L In Me.x.Element("_sections").Elements
                        numOfWays += L.Element("NoOfWays").Value
                    Next
                End If
                Return numOfWays
            End Get
        End Property

        ''' <summary>
        ''' Returns the zero-based index of the section whose ways run from WayNoStart to WayNoStart
        ''' + NoOfWays - 1 and include w. With sections starting at 1 (6 ways) and 7 (4 ways), w = 8
        ''' gives 1. w = 11 is in no section and returns the section count, 2.
        ''' </summary>
        Function getSectionWayFromWay(ByVal w As Integer)
            Dim AccusectionNo = 0
            For Each L In Me.x.Element("_sections").Elements
                Dim secNoOfWays As Integer = L.Element("NoOfWays").Value
                Dim wayS As Integer = L.Element("WayNoStart").Value
                If w >= wayS AndAlso w < wayS + secNoOfWays Then
                    Return AccusectionNo
                Else
                    AccusectionNo += 1
                End If
            Next
            Return AccusectionNo
        End Function


        ''' <summary>
        ''' Returns the zero-based offset of w inside its section. With the second section starting
        ''' at 7, w = 8 gives 1 and w = 7 gives 0. A way in no section returns Nothing, which
        ''' converts to 0 as an Integer, the same value as a section's first way.
        ''' </summary>
        Function GetEOMExtensionWayFromCUWay(ByVal w As Integer)
            For Each L In Me.x.Element("_sections").Elements
                Dim secNoOfWays As Integer = L.Element("NoOfWays").Value
                Dim wayS As Integer = L.Element("WayNoStart").Value
                If w >= wayS AndAlso w < wayS + secNoOfWays Then
                    Return w - wayS
                End If
            Next
            Return Nothing
        End Function
        ''' <summary>
        ''' Builds the three destination maps once, and later calls skip the work because
        ''' DestinationWaysMap is no longer Nothing. The n-th child of _circuitPdc is paired with
        ''' the n-th destination link, so both must be in the same order. Children beyond the link
        ''' count are ignored, and a board with no links gets empty maps.
        ''' </summary>
        Public Function CreateDestinationMaps() As Integer
            If Me.DestinationWaysMap Is Nothing Then
                Me.DestinationPhaseMap = New Dictionary(Of PDEntity, PDPhase)
                Me.DestinationWaysMap = New Dictionary(Of PDEntity, Integer)
                Me.DestinationProtectionSettingsMap = New Dictionary(Of PDEntity, XElement)
                Dim WayNo As Integer = 0


                If Me.DestinationLinks.Count > 0 Then
                    For Each xx In Me.x.Element("_circuitPdc").Elements()
                        If WayNo < DestinationLinks.Count Then
                            Me.DestinationProtectionSettingsMap.Add(Me.DestinationLinks.Item(WayNo), xx.Element("Value"))
                            ' WayNo here only counts pairs. The way number stored comes from
                            ' Key/WayNo and is converted to Integer on Add. A link listed twice in
                            ' DestinationLinks throws on Add.
                            Me.DestinationWaysMap.Add(Me.DestinationLinks.Item(WayNo), xx.Element("Key").Element("WayNo").Value)
                            ' Phase text ABC, A, B and C maps to L1L2L3, L1, L2 and L3. Any other
                            ' text throws after the protection and way entries for that link have
                            ' already been added.
                            If xx.Element("Key").Element("Phase").Element("m_Phase").Value = "ABC" Then
                                Me.DestinationPhaseMap.Add(Me.DestinationLinks.Item(WayNo), PDPhase.L1L2L3)
                            ElseIf xx.Element("Key").Element("Phase").Element("m_Phase").Value = "A" Then
                                Me.DestinationPhaseMap.Add(Me.DestinationLinks.Item(WayNo), PDPhase.L1)
                            ElseIf xx.Element("Key").Element("Phase").Element("m_Phase").Value = "B" Then
                                Me.DestinationPhaseMap.Add(Me.DestinationLinks.Item(WayNo), PDPhase.L2)
                            ElseIf xx.Element("Key").Element("Phase").Element("m_Phase").Value = "C" Then
                                Me.DestinationPhaseMap.Add(Me.DestinationLinks.Item(WayNo), PDPhase.L3)
                            Else
                                Throw New Exception("db way phase not found")
                            End If
                            WayNo += 1
                        End If
                    Next
                End If

            End If
        End Function
        ''' <summary>
        ''' Returns one single-entry dictionary per way, keyed by the destination's Id and sorted by
        ''' way, then by phase.
        ''' </summary>
        Function GetDBWays(ByVal pdentities As Dictionary(Of String, PDEntity)) As List(Of Dictionary(Of String, WayInfo))
            Dim ways As New List(Of Dictionary(Of String, WayInfo))

            If Me.EntityType = PDEntiryType.db Or EntityType = PDEntiryType.cu Then
                For Each L In Me.DestinationLinks
                    ' Boards list only cables and entities flagged IsMotorStarterWithCable, taking
                    ' the way number from their BoardWay element. All other destinations are left
                    ' out.
                    If L.EntityType = PDEntiryType.cable OrElse L.IsMotorStarterWithCable Then
                        Dim RedDic As New Dictionary(Of String, WayInfo)

                        RedDic.Add(L.Id, New WayInfo(CType(L.x.Element("BoardWay").Value, Integer), L.Phase))
                        ways.Add(RedDic)
                    End If
                Next
            Else
                ' Other entities number their ways 1, 2, 3 and so on in destination order.
                Dim wayno = 0
                Dim tmpL = CType(Me.DestinationLinks, List(Of PDEntity))
                ' A busbar not fed directly by an swb or ats numbers the destinations of its first
                ' destination instead of its own. Source(0) is read only when the busbar has
                ' destinations.
                If Me.EntityType = PDEntiryType.busbar AndAlso Me.DestinationLinks.Count > 0 AndAlso Me.Source(0).EntityType <> PDEntiryType.swb AndAlso Me.Source(0).EntityType <> PDEntiryType.ats Then
                    tmpL = Me.DestinationLinks(0).DestinationLinks
                End If
                For Each L In tmpL
                    wayno += 1
                    Dim RedDic As New Dictionary(Of String, WayInfo)

                    RedDic.Add(L.Id, New WayInfo(wayno, L.Phase))
                    ways.Add(RedDic)
                Next
            End If
            ' Sorts by way. Within one way, None comes before any phase, L1 comes before the rest,
            ' and L2 comes before L3, so way 3 on L2 and way 3 on L1 sort as L1 then L2. L1L2L3
            ' compares equal to L2 and to L3, and List.Sort is not stable, so such ties may come
            ' out in any order.
            ways.Sort(Function(Xx, Y)
                          Dim i As Integer
                          Dim r1 As WayInfo = Xx.Item(Xx.Keys(0))
                          Dim r2 As WayInfo = Y.Item(Y.Keys(0))
                          If r1.Way < r2.Way Then
                              i = -1
                          ElseIf r1.Way > r2.Way Then
                              i = 1
                          ElseIf r2.Phase = r1.Phase Then
                              i = 0
                          ElseIf r1.Phase <> PDPhase.None AndAlso r2.Phase <> PDPhase.None Then
                              If r1.Phase = PDPhase.L1 Then
                                  i = -1
                              ElseIf r2.Phase = PDPhase.L1 Then
                                  i = 1
                              ElseIf r1.Phase = PDPhase.L2 And r2.Phase = PDPhase.L1 Then
                                  i = 1
                              ElseIf r1.Phase = PDPhase.L2 And r2.Phase = PDPhase.L3 Then
                                  i = -1
                              ElseIf r1.Phase = PDPhase.L3 And r2.Phase = PDPhase.L2 Then
                                  i = 1
                              Else : i = 0
                              End If

                          ElseIf r1.Phase <> PDPhase.None AndAlso r2.Phase = PDPhase.None Then
                              i = 1
                          ElseIf r1.Phase = PDPhase.None AndAlso r2.Phase <> PDPhase.None Then
                              i = -1
                          End If
                          Return i
                      End Function)
            Return ways
        End Function
        ''' <summary>
        ''' With non-standard numbering (NonStandard "true" in any case) this returns
        ''' NonStandardText as stored. Otherwise it joins Prefix and IdNo with a hyphen, e.g. "DB"
        ''' and "3" give "DB-3". Unlike NonStandardIdText, it does not check for missing elements.
        ''' </summary>
        Public ReadOnly Property EOMPrefix As String
            Get
                Dim idel = Me.x.Element("IdNo").Element("ComponentNumbering")
                If idel.Element("NonStandard").Value.ToLower = "true" Then
                    Return idel.Element("NonStandardText").Value
                Else
                    Return idel.Element("Prefix").Value & "-" & idel.Element("IdNo").Value
                End If
            End Get
        End Property

        ''' <summary>
        ''' Returns the PDC element of the board a source feeds, but only when the source's own _pdc
        ''' has no OvercurrentPd and the board's PDC has one; otherwise it returns Nothing. With no
        ''' cable given, the source's first destination is used. If that entity is a cable, its
        ''' first destination is taken as the board; otherwise the entity itself is.
        ''' </summary>
        Public Shared Function SupplyFedBoardPdc(ByVal supply As PDEntity, ByVal cable As PDEntity) As System.Xml.Linq.XElement
            If supply Is Nothing OrElse supply.EntityType <> PDEntiryType.source OrElse supply.x Is Nothing Then
                Return Nothing
            End If
            Dim xnow = supply.x.Element("_pdc")
            If xnow IsNot Nothing AndAlso xnow.Element("OvercurrentPd") IsNot Nothing Then
                Return Nothing
            End If
            If cable Is Nothing Then
                If supply.DestinationLinks Is Nothing OrElse supply.DestinationLinks.Count = 0 Then
                    Return Nothing
                End If
                cable = supply.DestinationLinks(0)
            End If
            Dim peTest As PDEntity = cable
            If cable.EntityType = PDEntiryType.cable Then

                If cable.DestinationLinks Is Nothing OrElse cable.DestinationLinks.Count = 0 Then
                    Return Nothing
                End If
                peTest = cable.DestinationLinks(0)

            End If

            If peTest Is Nothing OrElse peTest.x Is Nothing OrElse peTest.x.Element("PDC") Is Nothing OrElse peTest.x.Element("PDC").Element("OvercurrentPd") Is Nothing Then
                Return Nothing
            End If

            Return peTest.x.Element("PDC")
        End Function

        ''' <summary>
        ''' Returns the trimmed NonStandardText only when NonStandard is "true" in any case.
        ''' Standard numbering, or any missing element along the path, gives an empty string.
        ''' </summary>
        Public Shared Function NonStandardIdText(ByVal xe As XElement) As String
            If xe Is Nothing OrElse xe.Element("IdNo") Is Nothing Then
                Return ""
            End If
            Dim idel = xe.Element("IdNo").Element("ComponentNumbering")
            If idel Is Nothing OrElse idel.Element("NonStandard") Is Nothing OrElse idel.Element("NonStandard").Value.ToLower <> "true" Then
                Return ""
            End If
            If idel.Element("NonStandardText") Is Nothing Then
                Return ""
            End If
            Return idel.Element("NonStandardText").Value.Trim
        End Function

        ''' <summary>
        ''' Text of ItemName/EntityText, or an empty string when there is no ItemName.
        ''' </summary>
        Public ReadOnly Property EOMDescription As String
            Get
                If Me.x.Element("ItemName") IsNot Nothing Then
                    Return Me.x.Element("ItemName").Element("EntityText").Value
                Else
                    Return ""
                End If
            End Get
        End Property
        Public Property FCCable As PDEntity
        Public Property MotorMotorStarter As PDEntity
        ''' <summary>
        ''' When True, GetDBWays lists this entity as a board way even though it is not a cable.
        ''' </summary>
        Public Property IsMotorStarterWithCable As Boolean
        Public Property MotorStarterWithCableMotorStarterX As XElement
        Public Property MotorStarterOverLoad As Double
        Public Property MotorStarterExcludeCable As Boolean

        ''' <summary>
        ''' Returns 3 for an entity with no phase and 1 for any phase.
        ''' </summary>
        Public ReadOnly Property EOMType As Integer
            Get
                Return If(Me.Phase = PDPhase.None, 3, 1)
            End Get
        End Property

    End Class
End Module
