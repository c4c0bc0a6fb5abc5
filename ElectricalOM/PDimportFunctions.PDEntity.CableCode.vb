' Translates one imported cable entity, read from its XML element c.x, into the fields of an
' element object. It picks a cable code and flags from the cable type id and resolves that code to
' a key in the shared cables table. From there it derives length with design allowance, conductor
' sizes, CPC installation, grouping, ambient temperature, depth, resistivity and spacing indexes,
' and the grouping factor. DicCableIDCode is built on the first call and reused, and
' DicCableIDArray keeps one size list per cable code across calls. SetInstallactionMethodDetails
' and SetProtectiveDeviceDetails run midway, and the later temperature, depth and spacing steps
' read eom.install_method after them.
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports ElectricalOMCommon
Partial Module PDimportFunctions
    Partial Class PDEntity


        ''' <summary>
        ''' Works by mutating eom's fields in place and returns nothing. For an entity that is not a
        ''' cable, only the one-time lookup build below runs and eom is left untouched.
        ''' </summary>
        Public Shared Sub setEOMCableCode(c As PDEntity, ByRef eom As element)
            ' Built once from Electrical2OMeditionFunctions.cables, mapping each row's "code" text
            ' to its integer key so later calls can find a cable by code without scanning. If two
            ' rows share a code, Add throws on the second.
            If DicCableIDCode Is Nothing Then
                DicCableIDCode = New Dictionary(Of String, Integer)
                For Each k As Integer In Electrical2OMeditionFunctions.cables.Keys
                    DicCableIDCode.Add(Electrical2OMeditionFunctions.cables(k)("code"), k)
                Next
            End If

            ' Every step below depends on c being a cable; any other entity type falls straight
            ' through to End Sub.
            If c.EntityType = PDEntiryType.cable Then
                ' Each PDMarkAuto call gets True only when its auto-size flag reads true. The CPC
                ' call tests for a missing _cpc element first, so a cable without one passes False
                ' instead of throwing.
                PDMarkAuto(PDAutoCableElements, eom, PDIsTrue(c.x.Element("IsSizeAuto")))
                PDMarkAuto(PDAutoCPCElements, eom, c.x.Element("_cpc") IsNot Nothing AndAlso PDIsTrue(c.x.Element("_cpc").Element("AutoSize")))

                ' The type id is compared as text, and most branches accept either a short id or a
                ' long id. If the CableTypeId element is absent, Element returns Nothing and
                ' .Value throws here.
                Dim ct As String = c.x.Element("CableTypeId").Value
                ' Set only when no branch below matches. In that case the id is printed to the
                ' console and cable_code keeps whatever value eom already had.
                Dim msgera As Boolean = False
                'cable code
                If ct = "0" OrElse ct = "406664341" Then
                    ' Several ids share one cable code and differ only in the IsFlexible, _IsLSF
                    ' or IsRunTo70 flags. These branches only ever set a flag to True and never
                    ' reset one, so a flag already True on eom stays True.
                    eom.cable_code = "PVC70/S/Cu"
                ElseIf ct = "76" OrElse ct = "406664639" Then
                    eom.cable_code = "PVC70/S/Cu"
                    eom.IsFlexible = True
                ElseIf ct = "1" OrElse ct = "406664749" Then
                    eom.cable_code = "PVC70/M/Cu"
                ElseIf ct = "78" OrElse ct = "406664859" Then
                    eom.cable_code = "PVC70/M/Cu"
                    eom.IsFlexible = True

                ElseIf ct = "2" OrElse ct = "406664969" Then
                    eom.cable_code = "AWAPVC70/S/Cu"

                ElseIf ct = "3" OrElse ct = "406665078" Then
                    eom.cable_code = "SWAPVC70/M/Cu"
                ElseIf ct = "51" OrElse ct = "406665188" Then
                    eom.cable_code = "TWINPVC70/M/Cu"

                ElseIf ct = "18" OrElse ct = "406665298" Then
                    eom.cable_code = "XLPE90NA/S/Cu"
                ElseIf ct = "26" OrElse ct = "406665405" Then
                    eom.cable_code = "XLPE90NA/S/Cu"
                    eom._IsLSF = True
                ElseIf ct = "80" OrElse ct = "406664354" Then
                    eom.cable_code = "XLPE90NA/S/Cu"
                    eom.IsFlexible = True
                ElseIf ct = "59" OrElse ct = "406664464" Then
                    eom.cable_code = "XLPE90NA/S/Cu"
                    eom.IsRunTo70 = True

                ElseIf ct = "77" OrElse ct = "406664558" Then
                    eom.cable_code = "XLPE90NA/S/Cu"
                    eom.IsRunTo70 = True
                    eom.IsFlexible = True

                ElseIf ct = "19" OrElse ct = "406664561" Then
                    eom.cable_code = "XLPE90NA/M/Cu"

                ElseIf ct = "27" OrElse ct = "406664574" Then
                    eom.cable_code = "XLPE90NA/M/Cu"
                    eom._IsLSF = True

                ElseIf ct = "81" OrElse ct = "406664587" Then
                    eom.cable_code = "XLPE90NA/M/Cu"
                    eom.IsFlexible = True
                ElseIf ct = "60" OrElse ct = "406664590" Then
                    eom.cable_code = "XLPE90NA/M/Cu"
                    eom.IsRunTo70 = True
                ElseIf ct = "79" OrElse ct = "406664600" Then
                    eom.cable_code = "XLPE90NA/M/Cu"
                    eom.IsRunTo70 = True
                    eom.IsFlexible = True
                ElseIf ct = "52" OrElse ct = "406664613" Then
                    eom.cable_code = "TWINXLPE90/M/Cu"
                    eom._IsLSF = True

                ElseIf ct = "434477076" Then
                    eom.cable_code = "TWINXLPE90/M/Cu"
                    eom.IsRunTo70 = True
                    eom._IsLSF = True

                ElseIf ct = "434543256" Then
                    eom.cable_code = "TWINXLPE90/M/Cu"
                    eom.IsRunTo70 = True
                    eom._IsLSF = True

                ElseIf ct = "4" OrElse ct = "406664626" Then
                    eom.cable_code = "AWAXLPE90/S/Cu"

                ElseIf ct = "24" OrElse ct = "406664642" Then
                    eom.cable_code = "AWAXLPE90/S/Cu"
                    eom._IsLSF = True
                ElseIf ct = "61" OrElse ct = "406664655" Then
                    eom.cable_code = "AWAXLPE90/S/Cu"
                    eom.IsRunTo70 = True
                ElseIf ct = "5" OrElse ct = "406664668" Then
                    eom.cable_code = "XLPE90/M/Cu"
                ElseIf ct = "25" OrElse ct = "406664671" Then
                    eom.cable_code = "XLPE90/M/Cu"
                    eom._IsLSF = True
                ElseIf ct = "62" OrElse ct = "406664684" Then
                    eom.cable_code = "XLPE90/M/Cu"
                    eom.IsRunTo70 = True

                ElseIf ct = "30" OrElse ct = "406665007" Then
                    eom.cable_code = "PirelliFP100/S/Cu"
                ElseIf ct = "31" OrElse ct = "406665010" Then
                    eom.cable_code = "PirelliFP200/M/Cu"
                ElseIf ct = "32" OrElse ct = "406665023" Then
                    eom.cable_code = "PirelliFP400/M/Cu"
                ElseIf ct = "33" OrElse ct = "406664998" Then
                    eom.cable_code = "PirelliLSXScreened/M/Cu"
                ElseIf ct = "89" OrElse ct = "406665272" Then
                    eom.cable_code = "PirelliFP600S/M/Cu"
                ElseIf ct = "406665049" Then
                    eom.cable_code = "Rubber85/S/Cu"
                ElseIf ct = "406665052" Then
                    eom.cable_code = "Rubber85/M/Cu"
                ElseIf ct = "406665201" Then
                    eom.cable_code = "AWAPVC70/S/Al"
                ElseIf ct = "406665159" Then
                    eom.cable_code = "AWAXLPE90/S/Al"
                    eom.IsRunTo70 = True
                ElseIf ct = "406664927" Then
                    eom.cable_code = "DrakaFTP120/M/Cu"

                Else
                    msgera = True
                End If
                ' An unmatched id is only written to the console. Processing carries on, and the
                ' code lookup below decides whether the rest of the cable is handled.
                If msgera Then Console.WriteLine(ct)

                eom._StandardForCable = "BS"
                ' Keeps the chosen code as its own field; it is the key later used for the
                ' DicCableIDArray cache.
                eom.CableActualCode = eom.cable_code
                ' When cable_code is not a code in the cables table, for example when the type id
                ' was unrecognised and cable_code was never set, the rest of this cable is skipped.
                If eom.cable_code Is Nothing OrElse Not DicCableIDCode.ContainsKey(eom.cable_code) Then Exit Sub
                ' eom.cable becomes the integer key into Electrical2OMeditionFunctions.cables. The
                ' core, element, armour and table_A lookups and the short description all read
                ' that row.
                eom.cable = DicCableIDCode(eom.cable_code)

                eom.cable_element_temp_factor = 0.004
                eom._CableID = c.EOMPrefix

                ' cable_core is set to 1 only when the row's core column is "M"; for any other
                ' value it keeps its prior value.
                If Electrical2OMeditionFunctions.cables(eom.cable)("core") = "M" Then
                    eom.cable_core = 1
                End If
                ' cpc_el defaults to 1. When the row's element column is "Al", it switches to 2
                ' and FilterElement is set to 1.
                eom.cpc_el = 1

                If Electrical2OMeditionFunctions.cables(eom.cable)("element") = "Al" Then
                    eom.FilterElement = 1
                    eom.cpc_el = 2
                End If

                ' Both nested elements are checked before .Value is read. "Undefined" leaves
                ' _CableClass unchanged; any other value has the text "Class" removed, so
                ' "ClassB2" becomes "B2".
                If c.x.Element("EuroClassification") IsNot Nothing AndAlso c.x.Element("EuroClassification").Element("EuroClass") IsNot Nothing Then
                    Dim ue2 As String = c.x.Element("EuroClassification").Element("EuroClass").Value
                    If ue2 <> "Undefined" Then
                        eom._CableClass = ue2.Replace("Class", "")
                    End If
                End If

                ' Base length, which an allowance may then enlarge. With a Length of 50 and an
                ' override of 10, a "Meters" type gives 60 and any other type gives 50 × 1.1 = 55.
                ' When the override flag is not "true", the global allowance applies instead. No
                ' allowance applies at all when the ShouldOverrideDesignAllowance element is
                ' absent.
                eom._length = CDbl(c.x.Element("Length").Value)
                If c.x.Element("ShouldOverrideDesignAllowance") IsNot Nothing Then
                    If c.x.Element("ShouldOverrideDesignAllowance").Value = "true" Then
                        ' The text is converted to Double implicitly, so a non-numeric value
                        ' throws. An allowance of 0 or less, or a missing type element, leaves the
                        ' length unchanged, and the global allowance is not used either.
                        Dim allowance As Double = c.x.Element("OverrideDesignAllowance").Value
                        If allowance > 0 AndAlso c.x.Element("OverrideDesignAllowanceType") IsNot Nothing Then
                            If c.x.Element("OverrideDesignAllowanceType").Value = "Meters" Then
                                eom._length += allowance
                            Else
                                eom._length *= 1 + allowance / 100
                            End If
                        End If
                    ElseIf PDDesignAllowGlobal Then
                        If PDDesignAllowGlobal_type = "Meters" Then
                            eom._length += PDDesignAllowGlobal_value
                        Else
                            eom._length *= 1 + PDDesignAllowGlobal_value / 100
                        End If
                    End If
                End If

                ' SizeId is converted implicitly. s2_index is set only when a _cpc element exists;
                ' otherwise it keeps its prior value.
                eom.s1_index = c.x.Element("SizeId").Value
                If c.x.Element("_cpc") IsNot Nothing Then eom.s2_index = c.x.Element("_cpc").Element("SizeId").Value

                'find table associated with cable:'
                Dim table As Hashtable = load_data_tables.getTableOfCable(Electrical2OMeditionFunctions.cables(eom.cable)("table_A"))
                ' The cache is created on first use and filled once per cable code. For a new
                ' code, the first ArrayList value met while enumerating the Hashtable is stored.
                ' Hashtable enumeration follows hash order, not insertion order. If the table
                ' holds no ArrayList, nothing is stored for that code.
                If DicCableIDArray Is Nothing Then DicCableIDArray = New Dictionary(Of String, ArrayList)
                If Not DicCableIDArray.ContainsKey(eom.CableActualCode) Then
                    For Each key In table.Keys
                        If TypeOf table.Item(key) Is ArrayList Then 'assume by default first item is array for sizes'
                            DicCableIDArray.Add(eom.CableActualCode, table.Item(key))
                            Exit For
                        End If
                    Next
                End If


                'check for parallel cables 
                eom.useParallelCables = CBool(c.x.Element("IsInParallel").Value)
                ' The IsInParallel element must exist, because CBool reads its Value.
                ' ParallelCables is read only when that flag is true.
                If eom.useParallelCables Then eom.ParallelCables = CInt(c.x.Element("_noInParallel").Value)

                ' Negative size indexes are clamped to 0 because they are used as positions in the
                ' key lists below.
                If eom.s1_index < 0 Then eom.s1_index = 0
                If eom.s2_index < 0 Then eom.s2_index = 0


                ' Both sizes are taken by position from the "PVC" entry: an index of 0 gives the
                ' first key, 3 gives the fourth, and so on.
                eom.s1 = getCPCSeparateRX2(False).Item("PVC").Keys(eom.s1_index)
                eom.s2 = getCPCSeparateRX2(False).Item("PVC").Keys(eom.s2_index)

                ' Any armour_en value other than "No" counts as armoured. Only armoured cables can
                ' reach the armour-based CPC configurations below.
                Dim issteelwire As Boolean = False
                If Electrical2OMeditionFunctions.cables(eom.cable)("armour_en") <> "No" Then
                    issteelwire = True
                End If
                Dim cpcStr As String = ""
                ' If _cpc or CPCType is missing, the exception is swallowed and cpcStr stays
                ' empty, so the trunking check later does nothing.
                Try
                    cpcStr = c.x.Element("_cpc").Element("CPCType").Value
                Catch ex As Exception

                End Try
                ' A code containing "twin", in any letter case, always gives an integral
                ' conductor, whatever the _cpc configuration says.
                If eom.cable_code.ToLower.Contains("twin") Then

                    eom.CPC_Installation = "Integral conductor"


                Else
                    eom.CPC_Installation = "Separate conductor"

                    ' An unarmoured cable with an armour configuration, or an unknown
                    ' configuration or a missing _cpc, keeps "Separate conductor" from the line above.
                    Dim earthingConfig As String = If(c.x.Element("_cpc") Is Nothing, "", c.x.Element("_cpc").Element("Configuration").Value)
                    ' With "SeparateConductorOnly", an EarthType of "Integral" gives an integral
                    ' conductor and any other value gives a separate one.
                    If earthingConfig = "SeparateConductorOnly" Then 'separate CPC
                        If c.x.Element("_cpc").Element("EarthType").Value = "Integral" Then
                            eom.CPC_Installation = "Integral conductor"
                        Else
                            eom.CPC_Installation = "Separate conductor"
                        End If
                    ElseIf issteelwire AndAlso earthingConfig = "ArmourOrSeparateConductor" Then
                        'one of both, use integral'
                        If c.x.Element("_cpc").Element("EarthType") IsNot Nothing AndAlso c.x.Element("_cpc").Element("EarthType").Value = "Integral" Then
                            eom.CPC_Installation = "Integral conductor"
                        Else
                            eom.CPC_Installation = "Cable armour and separate conductor"
                        End If
                    ElseIf issteelwire AndAlso earthingConfig = "ArmourAndSeparate" Then 'seperate CPC and armour'
                        If c.x.Element("_cpc").Element("EarthType").Value = "Integral" Then
                            eom.CPC_Installation = "Cable armour and integral conductor"
                        Else
                            eom.CPC_Installation = "Cable armour and separate conductor"
                        End If
                    ElseIf issteelwire AndAlso earthingConfig = "ArmourOnly" Then 'armour only'
                        eom.CPC_Installation = "Cable armour"
                    End If
                End If


                ' This check runs after every branch above, so a CPC type containing "trunking"
                ' overrides CPC_Installation even for twin cables, and it also sets
                ' InstallationSetting.
                If cpcStr IsNot Nothing AndAlso cpcStr.Length > 0 AndAlso cpcStr.ToLower.Contains("trunking") Then
                    eom.CPC_Installation = "Metallic Trunking and Separate Conductor"
                    eom.InstallationSetting = "Metallic Trunking"
                End If

                ' The description comes from the cables row chosen above, so it must follow the
                ' eom.cable assignment.
                eom._CableShortDiscription = Electrical2OMeditionFunctions.getCableShortDescription(eom.cable)


                ' The temperature, depth and spacing steps below test eom.install_method and run
                ' after this call.
                SetInstallactionMethodDetails(c, eom)


                ' Sets the cable's own protective device, passing False, 0 and False.
                SetProtectiveDeviceDetails(c, eom, False, 0, False)

                ' also set protective device of source'
                If eom.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.switchboard AndAlso eom.kind = "0" AndAlso CType(eom, db).isSwitchboard Then
                    'add protective device of source - for switchboards only'
                    Dim dsw As db = CType(eom, db)
                    ' This is reached only when the node type is switchboard, kind is "0" and
                    ' isSwitchboard is true. The CType cast sits last in the AndAlso chain, so it
                    ' is evaluated only after the first two tests pass. The source's device is
                    ' then read from the first destination link, with the second argument True.
                    If dsw.useIncomerSC OrElse dsw.useIncomerEarth Then
                        SetProtectiveDeviceDetails(c.DestinationLinks(0), eom, True, 0, False)
                    End If

                End If
                If c.x.Element("IsSimultaneousOverload") IsNot Nothing Then
                    ' The element's text is assigned through an implicit conversion.
                    eom._CgSimultaneous = c.x.Element("IsSimultaneousOverload").Value
                End If
                ' UseCgForParallel is only ever switched on here, never off. It needs both
                ' parallel cables and SpacedMoreThanTwo to be true, and once True it skips this
                ' step.
                If Not eom.UseCgForParallel AndAlso c.x.Element("SpacedMoreThanTwo") IsNot Nothing Then
                    eom.UseCgForParallel = eom.useParallelCables AndAlso CBool(c.x.Element("SpacedMoreThanTwo").Value)
                End If

                If c.x.Element("Grouping") IsNot Nothing Then
                    'set the flags from string if Grouping
                    Dim _CgArrText As String = c.x.Element("Grouping").Value
                    ' The four known arrangements map to CgArrIndex 0 to 3 with a readable text.
                    ' Any other value leaves both the index and the text unchanged.
                    If _CgArrText = "HorizontalTouching" Then
                        eom.CgArrIndex = 0
                        eom.CgArrText = "Horizontal Touching"
                    ElseIf _CgArrText = "HorizontalSpaced" Then
                        eom.CgArrIndex = 1
                        eom.CgArrText = "Horizontal Spaced"
                    ElseIf _CgArrText = "VerticalTouching" Then
                        eom.CgArrIndex = 2
                        eom.CgArrText = "Vertical Touching"
                    ElseIf _CgArrText = "VerticalSpaced" Then
                        eom.CgArrIndex = 3
                        eom.CgArrText = "Vertical Spaced"
                    End If
                    If c.x.Element("NoOfTrays") IsNot Nothing Then
                        Dim trays As Integer = c.x.Element("NoOfTrays").Value
                        ' The tray count is rounded up to 1, 2, 3 or 6: for example, 0 gives 1 and
                        ' both 4 and 5 give 6.
                        If trays <= 1 Then
                            eom.CgTrays = 1
                        ElseIf trays <= 2 Then
                            eom.CgTrays = 2
                        ElseIf trays <= 3 Then
                            eom.CgTrays = 3
                        Else
                            eom.CgTrays = 6
                        End If
                    End If
                End If
                ' get ambient temp'

                Dim sa As String
                ' Install methods 21 to 24 read GroundTemperature; every other method reads
                ' AirTemperature.
                If eom.install_method >= 21 AndAlso eom.install_method <= 24 Then
                    sa = c.x.Element("GroundTemperature").Value
                Else
                    sa = c.x.Element("AirTemperature").Value
                End If

                Dim iAmpTempIndex As Integer = -1
                ' sa is text compared numerically through implicit conversion. It is rounded up to
                ' the next multiple of 5 between 10 and 90, and the index equals (step − 10) / 5.
                ' For example, 27 becomes 30 with index 4, 5 becomes 10 with index 0, and 95
                ' becomes 90 with index 16. Non-numeric text throws.
                If sa <= 10 Then
                    sa = 10
                    iAmpTempIndex = 0
                ElseIf sa <= 15 Then
                    sa = 15
                    iAmpTempIndex = 1
                ElseIf sa <= 20 Then
                    sa = 20
                    iAmpTempIndex = 2
                ElseIf sa <= 25 Then
                    sa = 25
                    iAmpTempIndex = 3
                ElseIf sa <= 30 Then
                    sa = 30
                    iAmpTempIndex = 4
                ElseIf sa <= 35 Then
                    sa = 35
                    iAmpTempIndex = 5
                ElseIf sa <= 40 Then
                    sa = 40
                    iAmpTempIndex = 6
                ElseIf sa <= 45 Then
                    sa = 45
                    iAmpTempIndex = 7
                ElseIf sa <= 50 Then
                    sa = 50
                    iAmpTempIndex = 8
                ElseIf sa <= 55 Then
                    sa = 55
                    iAmpTempIndex = 9
                ElseIf sa <= 60 Then
                    sa = 60
                    iAmpTempIndex = 10
                ElseIf sa <= 65 Then
                    sa = 65
                    iAmpTempIndex = 11
                ElseIf sa <= 70 Then
                    sa = 70
                    iAmpTempIndex = 12
                ElseIf sa <= 75 Then
                    sa = 75
                    iAmpTempIndex = 13
                ElseIf sa <= 80 Then
                    sa = 80
                    iAmpTempIndex = 14
                ElseIf sa <= 85 Then
                    sa = 85
                    iAmpTempIndex = 15
                Else
                    sa = 90
                    iAmpTempIndex = 16
                End If
                eom.AmpientTemp = sa
                eom.Ca_index = iAmpTempIndex

                ' get Cc1 index start here'
                Dim DepthOfLay As Double
                ' Each If picks one index for methods 21 and 22 and another for all other methods.
                ' For example, a depth of 0.65 gives 2 for 21 or 22 and 1 otherwise. Unparsable
                ' text, or a depth above 3.0, leaves Cc1_index unchanged.
                If Double.TryParse(c.x.Element("DepthOfLay").Value, DepthOfLay) Then
                    If DepthOfLay <= 0.5 Then
                        eom.Cc1_index = If(eom.install_method = 21 OrElse eom.install_method = 22, 0, 0)
                    ElseIf DepthOfLay <= 0.6 Then
                        eom.Cc1_index = If(eom.install_method = 21 OrElse eom.install_method = 22, 1, 1)
                    ElseIf DepthOfLay <= 0.7 Then
                        eom.Cc1_index = If(eom.install_method = 21 OrElse eom.install_method = 22, 2, 1)
                    ElseIf DepthOfLay <= 0.8 Then
                        eom.Cc1_index = If(eom.install_method = 21 OrElse eom.install_method = 22, 2, 2)
                    ElseIf DepthOfLay <= 1.0 Then
                        eom.Cc1_index = If(eom.install_method = 21 OrElse eom.install_method = 22, 3, 2)
                    ElseIf DepthOfLay <= 1.25 Then
                        eom.Cc1_index = If(eom.install_method = 21 OrElse eom.install_method = 22, 4, 3)
                    ElseIf DepthOfLay <= 1.5 Then
                        eom.Cc1_index = If(eom.install_method = 21 OrElse eom.install_method = 22, 5, 4)
                    ElseIf DepthOfLay <= 1.75 Then
                        eom.Cc1_index = If(eom.install_method = 21 OrElse eom.install_method = 22, 6, 5)
                    ElseIf DepthOfLay <= 2.0 Then
                        eom.Cc1_index = If(eom.install_method = 21 OrElse eom.install_method = 22, 7, 6)
                    ElseIf DepthOfLay <= 2.5 Then
                        eom.Cc1_index = If(eom.install_method = 21 OrElse eom.install_method = 22, 8, 7)
                    ElseIf DepthOfLay <= 3.0 Then
                        eom.Cc1_index = If(eom.install_method = 21 OrElse eom.install_method = 22, 9, 8)
                    End If
                End If
                ' get Cc2 index here'
                Dim ThermalResistivity As Double
                ' As with depth, methods 21 and 22 use one index column and other methods another.
                ' For example, 0.85 gives 1 for 21 or 22 and 2 otherwise. Values above 3.0, or
                ' unparsable text, leave Cc2_index unchanged.
                If Double.TryParse(c.x.Element("ThermalResistivity").Value, ThermalResistivity) Then
                    If ThermalResistivity <= 0.5 Then 'changed to <= 0.5 instead of < 0.5 ( 0.5 is a selectable item) as in our software we don't need this value'
                        eom.Cc2_index = If(eom.install_method = 21 OrElse eom.install_method = 22, 0, 0)
                    ElseIf ThermalResistivity <= 0.8 Then
                        eom.Cc2_index = If(eom.install_method = 21 OrElse eom.install_method = 22, 0, 1)
                    ElseIf ThermalResistivity <= 0.9 Then
                        eom.Cc2_index = If(eom.install_method = 21 OrElse eom.install_method = 22, 1, 2)
                    ElseIf ThermalResistivity <= 1.0 Then
                        eom.Cc2_index = If(eom.install_method = 21 OrElse eom.install_method = 22, 2, 2)
                    ElseIf ThermalResistivity <= 1.2 Then
                        eom.Cc2_index = If(eom.install_method = 21 OrElse eom.install_method = 22, 3, 3)
                    ElseIf ThermalResistivity <= 1.5 Then
                        eom.Cc2_index = If(eom.install_method = 21 OrElse eom.install_method = 22, 4, 4)
                    ElseIf ThermalResistivity <= 2 Then
                        eom.Cc2_index = If(eom.install_method = 21 OrElse eom.install_method = 22, 5, 5)
                    ElseIf ThermalResistivity <= 2.5 Then
                        eom.Cc2_index = If(eom.install_method = 21 OrElse eom.install_method = 22, 6, 6)
                    ElseIf ThermalResistivity <= 3.0 Then
                        eom.Cc2_index = If(eom.install_method = 21 OrElse eom.install_method = 22, 6, 7)
                    End If
                End If

                ' Underground Spacing start here'
                Dim spacing As Double
                ' The spacing is snapped to a set value rather than an index. For example, 0.2
                ' becomes 0.3 for methods 21 or 22 and 0.25 otherwise. A spacing of exactly 1
                ' gives −1 only for methods 23 and 24. Any other value above 0.6 leaves
                ' UndergroundSpacing unchanged.
                If Double.TryParse(c.x.Element("Spacing").Value, spacing) Then
                    If (spacing = 1) AndAlso (eom.install_method = 23 OrElse eom.install_method = 24) Then
                        eom.UndergroundSpacing = -1
                    ElseIf spacing <= 0 Then
                        eom.UndergroundSpacing = If(eom.install_method = 21 OrElse eom.install_method = 22, 0, 0)
                    ElseIf spacing <= 0.15 Then
                        eom.UndergroundSpacing = If(eom.install_method = 21 OrElse eom.install_method = 22, 0.15, 0.125)
                    ElseIf spacing <= 0.25 Then
                        eom.UndergroundSpacing = If(eom.install_method = 21 OrElse eom.install_method = 22, 0.3, 0.25)
                    ElseIf spacing <= 0.3 Then
                        eom.UndergroundSpacing = If(eom.install_method = 21 OrElse eom.install_method = 22, 0.3, 0.25)
                    ElseIf spacing <= 0.45 Then
                        eom.UndergroundSpacing = If(eom.install_method = 21 OrElse eom.install_method = 22, 0.45, 0.5)
                    ElseIf spacing <= 0.6 Then
                        eom.UndergroundSpacing = If(eom.install_method = 21 OrElse eom.install_method = 22, 0.6, 0.5)
                    End If
                End If
                'end of spacing index'

                'set Cg here'
                If c.x.Element("IsInParallel") IsNot Nothing AndAlso c.x.Element("IsInGroup") IsNot Nothing Then
                    ' Grouping applies when either flag is "true" and DeratingForXCables parses as
                    ' an integer above 1. Counts from 2 to 10 give index count − 2; larger counts
                    ' round up to the next even number, with index 9 to 12, capped at index 13
                    ' with a count of 20. For example, 7 gives index 5, and 13 gives index 10 with
                    ' a count of 14. The rounded count is what reaches SetCgFAfterExternalImport.
                    If c.x.Element("IsInParallel").Value = "true" OrElse c.x.Element("IsInGroup").Value = "true" Then
                        If c.x.Element("DeratingForXCables") IsNot Nothing Then
                            Dim derateText As String = c.x.Element("DeratingForXCables").Value
                            Dim cablesCount As Integer = 0
                            If Integer.TryParse(derateText, cablesCount) Then
                                If cablesCount > 1 Then
                                    If cablesCount <= 10 Then
                                        eom.Cg_index = cablesCount - 2
                                        If eom.Cg_index < 0 Then eom.Cg_index = 0
                                    ElseIf cablesCount <= 12 Then
                                        eom.Cg_index = 9 : cablesCount = 12
                                    ElseIf cablesCount <= 14 Then
                                        eom.Cg_index = 10 : cablesCount = 14
                                    ElseIf cablesCount <= 16 Then
                                        eom.Cg_index = 11 : cablesCount = 16
                                    ElseIf cablesCount <= 18 Then
                                        eom.Cg_index = 12 : cablesCount = 18
                                    Else
                                        eom.Cg_index = 13 : cablesCount = 20
                                    End If
                                    eom.SetCgFAfterExternalImport(cablesCount)
                                End If
                            End If
                        End If
                    End If
                End If
                ' Parallel-cable grouping replaces any grouping value set above, fixing Cg at 1
                ' with index 14. The override step below still runs after it.
                If eom.UseCgForParallel Then
                    'parallel cables exists, so set to 1'
                    eom.Cg = 1
                    eom.Cg_index = 14
                End If
                ' checking if cg is overridden set it'
                If c.x.Element("DeratingOverrides") IsNot Nothing AndAlso c.x.Element("DeratingOverrides").Element("ShouldOverrideCg") IsNot Nothing Then
                    ' An explicit override is applied last, so it wins over both the grouping and
                    ' parallel values, and it uses the same index 14. If OverrideCg is missing or
                    ' non-numeric, the exception is swallowed and the earlier Cg and index stay.
                    If c.x.Element("DeratingOverrides").Element("ShouldOverrideCg").Value = "true" Then
                        Try
                            eom.Cg = CDbl(c.x.Element("DeratingOverrides").Element("OverrideCg").Value)
                            eom.Cg_index = 14
                        Catch ex As Exception

                        End Try
                    End If
                End If
            End If


        End Sub

    End Class
End Module
