' Accumulates bill-of-quantities totals into caller-supplied hashtables keyed by a text
' description: one set of tables for cables and one for conduit and trunking. Each table is then
' turned into item rows of a BillOfQuantitiesDataSet. AddCable and AddConduitTrunking are called
' once per element. Each new key gets an inner Hashtable with Quantity, Cost 0, Index, cleanDesc
' and EquipmentType, and a row is appended to the matching MaterialCost grid at the same moment; a
' repeated key only adds to its Quantity. AddCablesData and AddConduitTrunkingData run afterwards.
' They read the tables in the order SortHashtable returns and add each line's Cost × Quantity to
' TotalCost and to a per-category running total. When GroupEquipType is set, keys are prefixed
' with the element's _EqTag, while cleanDesc keeps the text without the tag.
Partial Module CustomReportInitializer

    ''' <summary>
    ''' Hands off to AddCableRoutes when routes are enabled, or to AddCablePerColor when the
    ''' single-core-per-phase option is on. Otherwise it adds up to three entries: the main cable,
    ''' the separate neutral cores and the separate CPC.
    ''' </summary>
    Private Sub AddCable(element As ElectricalOMCommon.element, HashTable As Hashtable, mc As MaterialCost, Optional GroupEquipType As Boolean = False)

        If element.EnableRoutes Then
            AddCableRoutes(element, HashTable, mc, GroupEquipType)
            Exit Sub
        End If

        'MOVED SINGLE CORE BREAKDOWN TO SPECIAL METHOD

        Dim CheckBoxBoQSingleCorePerPhase As Boolean = False
        ' The registry option is read before anything is added, so when it is set the per-colour
        ' path fully replaces the rest of this method.
        CheckBoxBoQSingleCorePerPhase = DB_SelectionForReport.getBoQSelectionsFromRegistry("CheckBoxBoQSingleCorePerPhase", CheckBoxBoQSingleCorePerPhase)

        If CheckBoxBoQSingleCorePerPhase = True Then
            AddCablePerColor(element, HashTable, mc, GroupEquipType)
            Exit Sub
        End If

        ' Spare final circuits add nothing. An element with no TypeElement is treated as not
        ' spare.
        If element.TypeElement Is Nothing OrElse element.TypeElement.IsSpare = False Then

            ' A hidden conductor contributes no cable, neutral or CPC quantity.
            If element.HideConductor = False Then

                Dim numberOfCores As Integer
                Dim loopCount As Integer
                Dim tesaCableCpcNumber As List(Of Integer)
                Dim CableNeutralCores As Integer = 0

                Dim MotorDeltaPosition0 As Boolean = False

                Dim cableType = element.type

                If element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.StandardFinalCircuit AndAlso element.TypeElement IsNot Nothing Then

                    If cableType = 3 And element.TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.ThreeSinglePhaseCircuits Then
                        cableType = 2
                    End If

                    ' This flag is set only for a three-phase star-delta motor at position 0. It
                    ' is passed to getNumberOfCablesForConduit, and for cables whose cable_core is
                    ' not 0 it doubles the run length below.
                    If element.type = 3 And element.TypeElement.IsMotor = True And element.MotorType = "Star Delta" And element.MotorStarDeltaPosition = 0 Then
                        'Use triple cpc from neutral
                        MotorDeltaPosition0 = True
                    End If

                End If


                Dim cableRow As Hashtable = CType(ElectricalOMCommon.Electrical2OMeditionFunctions.cables(element.cable), System.Collections.Hashtable)
                Dim Cpc_PensOnRunCable As Boolean = False


                ' The cable catalogue row marks, through cpc_default, whether the protective
                ' conductor runs inside the cable; the result is passed on as Cpc_PensOnRunCable.
                If cableRow.ContainsKey("cpc_default") AndAlso cableRow("cpc_default") = True Then
                    Cpc_PensOnRunCable = True
                End If

                If element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DistributionBoard Then

                    ' Item 0 of the returned list becomes the core count in the key, and item 1
                    ' becomes a length multiplier. A distribution board passes its own PhaseType
                    ' and UseChangedNeutral through the db cast and no three-phase setting. The
                    ' installation code is cut at the first "/", and the duct count is passed only
                    ' when _ductsConfig is non-zero.
                    tesaCableCpcNumber = ElectricalOMCommon.Electrical2OMeditionFunctions.getNumberOfCablesForConduit(element.useParallelCables, element.ParallelCables, CType(element, ElectricalOMCommon.db).UseChangedNeutral, 1, element.CPC_Installation, element.type, element.cable_core,
                                                                    element.CableActualCode, Nothing,
                                                                    element.name, element.install_method_code.Split("/")(0), MotorDeltaPosition0, CType(element, ElectricalOMCommon.db).PhaseType, Cpc_PensOnRunCable, element.EC, 1,
                                                                    ElectricalOMCommon.Electrical2OMeditionFunctions.cables(element.cable).ContainsKey("vfd_cable") OrElse ElectricalOMCommon.Electrical2OMeditionFunctions.cables(element.cable).ContainsKey("mining_cable_4c"),
                                                                    If(element._ductsConfig <> 0, element._ducts, 0))

                    If CType(element, ElectricalOMCommon.db).UseChangedNeutral Then
                        CableNeutralCores = element.ParallelNeutral
                    End If
                Else
                    ' Final circuits pass their ThreePhaseSetting, or Unknown when there is no
                    ' TypeElement, and 0 as the phase type.
                    tesaCableCpcNumber = ElectricalOMCommon.Electrical2OMeditionFunctions.getNumberOfCablesForConduit(element.useParallelCables, element.ParallelCables, element.UseChangedNeutral, 1, element.CPC_Installation, element.type, element.cable_core,
                                                                    element.CableActualCode, If(element.TypeElement Is Nothing, ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.Unknown, element.TypeElement.ThreePhaseSetting),
                                                                    element.name, element.install_method_code.Split("/")(0), MotorDeltaPosition0, 0, Cpc_PensOnRunCable, element.EC, 1,
                                                                    ElectricalOMCommon.Electrical2OMeditionFunctions.cables(element.cable).ContainsKey("vfd_cable") OrElse ElectricalOMCommon.Electrical2OMeditionFunctions.cables(element.cable).ContainsKey("mining_cable_4c"),
                                                                    If(element._ductsConfig <> 0, element._ducts, 0))
                    If element.UseChangedNeutral = True Then
                        CableNeutralCores = element.ParallelNeutral
                    End If
                End If

                numberOfCores = tesaCableCpcNumber(0)
                loopCount = tesaCableCpcNumber(1)

                Dim CableQty As Integer = element.ParallelCables

                Dim key As String = ""
                Dim CalculatedLength As Integer = 0

                Dim _FP As String = ""
                Dim _LSF As String = ""
                Dim _LSZH As String = ""
                If element.IsFP = True Then _FP = " FR"
                If element.IsLSF = True Then _LSF = " LSF"
                If element.IsLSZH = True Then _LSZH = " LSZH"

                ' Example: with short description "XYZ", IsFP set, 4 cores and s1 of 16, the key
                ' is "XYZ FR [Cores: 4] 16mm²".
                key = ElectricalOMCommon.Electrical2OMeditionFunctions.getCableShortDescription(element.cable) + _FP + _LSF + _LSZH + " [" & "Cores: " & numberOfCores & "] " & element.s1 & "mm²"

                ' Example: length 30 with 2 parallel cables gives 180 when cable_core is 0 and
                ' loopCount is 3. It gives 120 for star-delta position 0, and 60 otherwise.
                ' Assigning the result to an Integer rounds any fractional product.
                If element.cable_core = 0 Then
                    CalculatedLength = element.length * CableQty * loopCount
                ElseIf MotorDeltaPosition0 = True Then
                    CalculatedLength = element.length * CableQty * 2
                Else
                    CalculatedLength = element.length * CableQty
                End If


                ' The "[Existing]" prefix is added before the equipment tag. A grouped key
                ' therefore reads tag, then "[Existing] ", then the description, and cleanDesc
                ' keeps the "[Existing]" prefix.
                If element.ExcludeFromChecks = True Then
                    key = "[Existing] " & key
                End If

                Dim CableHasCpc = element.name.Contains("AES 22")
                Dim cleanDesc As String = Nothing
                If GroupEquipType Then
                    cleanDesc = key
                    If element._EqTag IsNot Nothing Then
                        key = element._EqTag & key
                    End If
                End If
                ' The same description from several elements merges into one line whose Quantity
                ' is the sum of the lengths.
                If HashTable.ContainsKey(key) Then
                    HashTable(key)("Quantity") = HashTable(key)("Quantity") + CalculatedLength
                Else
                    HashTable.Add(key, New Hashtable)
                    HashTable(key).Add("Quantity", CalculatedLength)
                    HashTable(key).Add("Cost", 0)
                    ' Index is the grid's row count before the Add below, so it is the zero-based
                    ' position of the row created for this key.
                    HashTable(key).Add("Index", mc.DataGridCables.Rows.Count)
                    HashTable(key).Add("cleanDesc", cleanDesc)
                    HashTable(key).Add("EquipmentType", element._EqTag)

                    mc.DataGridCables.Rows.Add({key, 0.0})
                End If
                ' This call runs on every visit, not only when the key is new, and passes the
                ' phase conductor size s1.
                _boq_sort(HashTable(key), 0, element.s1, 0)

                Dim KeyCpc As String
                Dim CalculatedLengthCpc As Double


                ' Neutral cores are counted only when a changed neutral is in use. Their length is
                ' length × ParallelNeutral, with no loop or parallel-cable factor, and they are
                ' listed as single-core cable at size sN.
                If CableNeutralCores > 0 Then

                    ' This is a Double, unlike the main cable length, so it is not rounded.
                    CalculatedLengthCpc = element.length * CableNeutralCores

                    KeyCpc = ElectricalOMCommon.Electrical2OMeditionFunctions.getCableShortDescription(element.cable) + _FP + _LSF + _LSZH + " [" & "Cores: " & "1" & "] " & element.sN & "mm²"

                    If element.ExcludeFromChecks = True Then
                        KeyCpc = "[Existing] " & KeyCpc
                    End If

                    If GroupEquipType Then
                        cleanDesc = KeyCpc
                        If element._EqTag IsNot Nothing Then
                            KeyCpc = element._EqTag & KeyCpc
                        End If
                    End If

                    If HashTable.ContainsKey(KeyCpc) Then
                        HashTable(KeyCpc)("Quantity") = HashTable(KeyCpc)("Quantity") + CalculatedLengthCpc
                    Else
                        HashTable.Add(KeyCpc, New Hashtable)
                        HashTable(KeyCpc).Add("Quantity", CalculatedLengthCpc)
                        HashTable(KeyCpc).Add("Cost", 0)
                        HashTable(KeyCpc).Add("Index", mc.DataGridCables.Rows.Count)
                        HashTable(KeyCpc).Add("cleanDesc", cleanDesc)
                        HashTable(KeyCpc).Add("EquipmentType", element._EqTag)
                        mc.DataGridCables.Rows.Add({KeyCpc, 0.0})
                    End If
                    _boq_sort(HashTable(KeyCpc), 0, element.sN, 0)


                End If

                ' A separate CPC is recognised by matching the installation text in Greek or
                ' English, in either letter case.
                If element.CPC_Installation.Contains("Χωριστά") Or
                        element.CPC_Installation.Contains("χωριστά") Or
                        element.CPC_Installation.Contains("separate") Or
                        element.CPC_Installation.Contains("χωριστά") Or
                        element.CPC_Installation.Contains("Separate") Then

                    Dim KeyCpcW As String = ""
                    Dim CalculatedLengthCpcW As Integer = 0


                    ' Example: length 20 with ParallelCPC 2 gives 40 of single-core cable at size
                    ' s2. The cable code comes from getCableCodeForSeparateCoreCPC, not from the
                    ' main cable.
                    KeyCpcW = ElectricalOMCommon.Electrical2OMeditionFunctions.getCableShortDescription(ElectricalOMCommon.Electrical2OMeditionFunctions.getCableCodeForSeparateCoreCPC(element, False)) + _FP + _LSF + _LSZH + " [" & "Cores: " & "1" & "] " & element.s2 & "mm²"
                    CalculatedLengthCpcW = element.length * element.ParallelCPC

                    If element.ExcludeFromChecks = True Then
                        KeyCpcW = "[Existing] " & KeyCpcW
                    End If

                    If GroupEquipType Then
                        cleanDesc = KeyCpcW
                        If element._EqTag IsNot Nothing Then
                            KeyCpcW = element._EqTag & KeyCpcW
                        End If
                    End If

                    ' The key is built in every case, but the quantity is stored only for elements
                    ' that are not Class 2, and only when UseELVCPC is set or VoltsEarth exceeds
                    ' MinVoltsForEarth.
                    If element._Class2 = False AndAlso If(element.UseELVCPC, True, element.VoltsEarth > element.MinVoltsForEarth) Then

                        If HashTable.ContainsKey(KeyCpcW) Then
                            HashTable(KeyCpcW)("Quantity") = HashTable(KeyCpcW)("Quantity") + CalculatedLengthCpcW
                        Else
                            HashTable.Add(KeyCpcW, New Hashtable)
                            HashTable(KeyCpcW).Add("Quantity", CalculatedLengthCpcW)
                            HashTable(KeyCpcW).Add("Cost", 0)
                            HashTable(KeyCpcW).Add("Index", mc.DataGridCables.Rows.Count)
                            HashTable(KeyCpcW).Add("cleanDesc", cleanDesc)
                            HashTable(KeyCpcW).Add("EquipmentType", element._EqTag)
                            mc.DataGridCables.Rows.Add({KeyCpcW, 0.0})
                        End If
                        _boq_sort(HashTable(KeyCpcW), 0, element.s2, 0)
                    End If

                End If

            End If

        End If


    End Sub
    ''' <summary>
    ''' Turns the accumulated cable table into dataset item rows. Parent_key comes from the sorted
    ''' view, and quantity and cost come from the inner tables.
    ''' </summary>
    Private Sub AddCablesData(ByVal customData As BillOfQuantitiesDataSet, HashTable As Hashtable)
        Dim _data As DataView = SortHashtable(HashTable, True)
        For i As Long = 0 To _data.Count - 1
            Dim key As String = _data(i)("key")
            Dim newitemRow As BillOfQuantitiesDataSet.ItemRow = customData.Item.NewRow()
            newitemRow.Parent_key = _data(i)("parent_key")
            newitemRow.Description = key
            newitemRow.Num = HashTable(key)("Quantity")
            ' AddCable never writes PartNo; the value comes from whatever else filled the inner
            ' table.
            newitemRow.PartNo = HashTable(key)("PartNo")
            newitemRow.Price_per_Unit = HashTable(key)("Cost")
            newitemRow.TotalPrice = HashTable(key)("Cost") * HashTable(key)("Quantity")
            customData.Item.Rows.Add(newitemRow)
            ' TotalCost is shared with the conduit and trunking method, so both methods add to the
            ' same grand total.
            TotalCost += newitemRow.TotalPrice

            'CABLES
            TotalCableCost += newitemRow.TotalPrice
        Next
    End Sub
    ''' <summary>
    ''' Builds the key from the InstallationSetting text, in Greek or English. If the text names
    ''' neither trunking nor conduit, or neither metal nor plastic, the key stays "" and nothing is
    ''' added.
    ''' </summary>
    Private Sub AddConduitTrunking(element As ElectricalOMCommon.element, HashTable As Hashtable, mc As MaterialCost, Optional GroupEquipType As Boolean = False)
        If element.TypeElement Is Nothing OrElse element.TypeElement.IsSpare = False Then

            Dim key As String = ""
            ' Only the part of the installation code before the first "/" is used. "22" multiplies
            ' the length by the parallel-cable count.
            Dim _installingSystem = element.install_method_code.Split("/")(0)
            ' With empty installation text no key is built, so the element adds nothing.
            If element.InstallationSetting.Length > 0 Then
                If element.InstallationSetting.Contains("Trunking") Then
                    If element.InstallationSetting.Contains("Μεταλλ") Or element.InstallationSetting.Contains("Metal") Then
                        key = "Trunking Metallic " & element.TrunkingDimension & "mm"
                    ElseIf element.InstallationSetting.Contains("Πλαστικ") Or element.InstallationSetting.Contains("Plastic") Then
                        key = "Trunking Plastic " & element.TrunkingDimension & "mm"
                    End If
                ElseIf element.InstallationSetting.Contains("Σωλήνωση") Or element.InstallationSetting.Contains("Conduit") Then
                    Dim _Size = "Light "
                    ' Only the English word "Heavy" is matched; any other conduit defaults to
                    ' "Light ".
                    If element.InstallationSetting.Contains("Heavy") Then
                        _Size = "Heavy "
                    End If
                    If element.InstallationSetting.Contains("Μεταλλ") Or element.InstallationSetting.Contains("Metal") Then
                        key = "Conduit Metallic " & _Size & element.ConduitDiameter & "mm"
                    ElseIf element.InstallationSetting.Contains("Πλαστικ") Or element.InstallationSetting.Contains("Plastic") Then
                        key = "Conduit Plastic " & _Size & element.ConduitDiameter & "mm"
                    End If
                End If
            Else
                If _installingSystem = "11" Then
                    key = ""
                End If
            End If


            Dim cleanDesc As String = Nothing
            If GroupEquipType Then
                cleanDesc = key
                ' The tag is prefixed only to a non-empty key, so an empty key still means nothing
                ' is added.
                If element._EqTag IsNot Nothing AndAlso key <> "" Then
                    key = element._EqTag & key
                End If
            End If
            If key <> "" Then
                Dim par As Integer = 1
                ' Example: length 25 with system "22" and 3 parallel cables adds 75; any other
                ' system adds 25.
                If _installingSystem = "22" Then par = element.ParallelCables

                ' Unlike AddCable, the tag is already applied here, so a grouped key reads
                ' "[Existing] ", then the tag, then the description, and cleanDesc has no
                ' "[Existing]" prefix.
                If element.ExcludeFromChecks = True Then
                    key = "[Existing] " & key
                End If

                If HashTable.ContainsKey(key) Then
                    HashTable(key)("Quantity") = HashTable(key)("Quantity") + (element.length * par)
                Else
                    HashTable.Add(key, New Hashtable)
                    HashTable(key).Add("Quantity", element.length * par)
                    HashTable(key).Add("Cost", 0)
                    ' Index points into DataGridConduitTrunking, whose new row is added just
                    ' below.
                    HashTable(key).Add("Index", mc.DataGridConduitTrunking.Rows.Count)
                    HashTable(key).Add("cleanDesc", cleanDesc)
                    HashTable(key).Add("EquipmentType", element._EqTag)
                    mc.DataGridConduitTrunking.Rows.Add({key, 0.0})
                End If

                ' Trunking passes category 0 with _boq_trunking_size of the dimension. Conduit
                ' passes category 1 with the diameter itself.
                If element.InstallationSetting.Contains("Trunking") Then
                    _boq_sort(HashTable(key), 0, _boq_trunking_size(element.TrunkingDimension), 0)
                Else
                    _boq_sort(HashTable(key), 1, element.ConduitDiameter, 0)
                End If

            End If


        End If
    End Sub
    ''' <summary>
    ''' Works like AddCablesData but adds each line to TotalConduitTrunkingCost instead of
    ''' TotalCableCost, as well as to the shared TotalCost.
    ''' </summary>
    Private Sub AddConduitTrunkingData(ByVal customData As BillOfQuantitiesDataSet, HashTable As Hashtable)
        Dim _data As DataView = SortHashtable(HashTable, True)
        For i As Long = 0 To _data.Count - 1
            Dim key As String = _data(i)("key")
            Dim newitemRow As BillOfQuantitiesDataSet.ItemRow = customData.Item.NewRow()
            newitemRow.Parent_key = _data(i)("parent_key")
            newitemRow.Description = key
            newitemRow.Num = HashTable(key)("Quantity")
            newitemRow.PartNo = HashTable(key)("PartNo")
            newitemRow.Price_per_Unit = HashTable(key)("Cost")
            newitemRow.TotalPrice = HashTable(key)("Cost") * HashTable(key)("Quantity")
            customData.Item.Rows.Add(newitemRow)
            TotalCost += newitemRow.TotalPrice

            'CONDUIT
            TotalConduitTrunkingCost += newitemRow.TotalPrice

        Next
    End Sub
End Module
