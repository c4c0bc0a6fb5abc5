' Adds one circuit element's cable lengths to a bill of quantities. Totals go into a shared
' Hashtable keyed by a descriptive title, with a matching row in mc.DataGridCables. Phase
' conductors are entered either once per phase pass or as one multicore entry. Separate parallel
' neutrals and separately installed protective conductors get entries of their own. A new key
' stores Quantity, Cost, Index, cleanDesc and EquipmentType, while a repeated key only adds to
' Quantity, so calling this for many elements with the same Hashtable and grid sums identical
' cables into one line.
Imports DevExpress.XtraReports.Parameters
Imports ElectricalOM.ElectricalOMCommon
Imports ElectricalOM.ElectricalOMCommon.Customers
Imports ElectricalOM.ElectricalOMCommon.Data
Imports ElectricalOM.ElectricalOMCommon.Data.FinalCircuits
Imports ElectricalOM.ElectricalOMCommon.db
Imports DevExpress.XtraCharts
Imports DevExpress.XtraSpreadsheet.API.Native.Implementation
Imports ElectricalOM.ElectricalOMCommon.Tree
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UserDesigner.Native
Imports System.Drawing.Printing

Partial Module CustomReportInitializer

    ''' <summary>
    ''' Spare type elements and elements with HideConductor set add nothing; an element without a
    ''' TypeElement is treated as not spare.
    ''' </summary>
    Private Sub AddCablePerColor(ByVal element As element, ByVal HashTable As Hashtable, ByVal mc As MaterialCost, Optional ByVal GroupEquipType As Boolean = False)

        If element.TypeElement Is Nothing OrElse element.TypeElement.IsSpare = False Then
            If Not element.HideConductor Then
                'Βρες σώμα καλωδίου 1ης φάσης 
                Dim tt = element.type
                ' FormuledipyhoForStarDeltaMotors is set only for a motor with a TypeElement, type
                ' 3, IsMotor true, MotorType exactly "Star Delta" and MotorStarDeltaPosition 0; it
                ' is passed to the conduit count and doubles the multicore length below.
                Dim FormuledipyhoForStarDeltaMotors As Boolean = False
                If element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Motor AndAlso element.TypeElement IsNot Nothing Then
                    If tt = 3 And element.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.OnePhaseInput Then tt = 2
                    If element.type = 3 And element.TypeElement.IsMotor = True And element.MotorType = "Star Delta" And element.MotorStarDeltaPosition = 0 Then FormuledipyhoForStarDeltaMotors = True
                End If

                Dim Numbers As List(Of Integer)
                Dim parallelNeutrals As Integer = 0
                ' The cable catalogue entry is read once here for cpc_default, but is looked up
                ' again inside both calls below for the vfd_cable and mining_cable_4c keys, which
                ' are merged into a single flag.
                Dim cableData As Hashtable = Electrical2OMeditionFunctions.cables(element.cable)
                Dim cpcDefault As Boolean = False
                ' The key may be absent, so cpcDefault stays False unless the entry exists and
                ' compares equal to True.
                If cableData.ContainsKey("cpc_default") AndAlso cableData("cpc_default") = True Then
                    cpcDefault = True
                End If

                If element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Panel Then
                    ' For panels the three-phase setting is Unknown and PhaseType is passed. For
                    ' other circuits the setting comes from TypeElement (Unknown without one) and 0
                    ' is passed instead.
                    ' CInt throws if the text before the first "/" of install_method_code is not
                    ' numeric.
                    Numbers = Electrical2OMeditionFunctions.getNumberOfCablesForConduit(element.useParallelCables, element.ParallelCables, element.UseChangedNeutral, 1, element.CPC_Installation, element.type, element.cable_core, element.CableActualCode, Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.Unknown, element.Name, CInt(element.install_method_code.Split("/")(0)), FormuledipyhoForStarDeltaMotors, CType(element, db).PhaseType, cpcDefault, element.EC, 1, CBool(Electrical2OMeditionFunctions.cables(element.cable).ContainsKey("vfd_cable") OrElse Electrical2OMeditionFunctions.cables(element.cable).ContainsKey("mining_cable_4c")), If(element._ductsConfig <> 0, element._ducts, 0))
                    ' Separate neutral runs are counted only when UseChangedNeutral is set;
                    ' otherwise parallelNeutrals stays 0 and no [N] entry is written.
                    If element.UseChangedNeutral Then
                        parallelNeutrals = element.ParallelNeutral
                    End If
                Else
                    Numbers = Electrical2OMeditionFunctions.getNumberOfCablesForConduit(element.useParallelCables, element.ParallelCables, element.UseChangedNeutral, 1, element.CPC_Installation, element.type, element.cable_core, element.CableActualCode, If(element.TypeElement Is Nothing, Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.Unknown, element.TypeElement.ThreePhaseSetting), element.Name, CInt(element.install_method_code.Split("/")(0)), FormuledipyhoForStarDeltaMotors, 0, cpcDefault, element.EC, 1, CBool(Electrical2OMeditionFunctions.cables(element.cable).ContainsKey("vfd_cable") OrElse Electrical2OMeditionFunctions.cables(element.cable).ContainsKey("mining_cable_4c")), If(element._ductsConfig <> 0, element._ducts, 0))
                    If element.UseChangedNeutral Then
                        parallelNeutrals = element.ParallelNeutral
                    End If
                End If

                ' Numbers(0) is the core count printed in the title; Numbers(1) is only used in
                ' the cable_core 0 length, which the branch at the next cable_core check
                ' recomputes.
                Dim numCablesPerGroup As Integer = Numbers(0)
                Dim numNeutralsPerGroup As Integer = Numbers(1)
                ' The parallel factor comes from element.ParallelCables directly, not from the
                ' conduit count result.
                Dim numPrimaryPerGroup As Integer = element.ParallelCables

                Dim desc As String = ""
                Dim len As Integer = 0
                Dim FR As String = ""

                Dim LSF As String = ""
                Dim LSZH As String = ""
                If element.IsFP Then
                    FR = " FR"
                End If
                If element.IsLSF Then
                    LSF = " LSF"
                End If
                If element.IsLSZH Then
                    LSZH = " LSZH"
                End If
                ' Example: IsFP and IsLSZH set, 4 cores, s1 of 16 gives the short description
                ' followed by " FR LSZH [Cores: 4] 16mm²"; the flags are appended in the fixed
                ' order FR, LSF, LSZH.
                desc = Electrical2OMeditionFunctions.getCableShortDescription(element.cable) & FR & LSF & LSZH & " [Cores: " & numCablesPerGroup & "] " & element.s1 & "mm²"
                ' len is an Integer, so a fractional length times the parallel count is rounded on
                ' assignment. Example: length 50 with 2 parallel cables gives 100, or 200 for the
                ' star-delta case.
                If element.cable_core = 0 Then
                    len = element.length * numPrimaryPerGroup * numNeutralsPerGroup
                ElseIf FormuledipyhoForStarDeltaMotors = True Then
                    len = element.length * numPrimaryPerGroup * 2
                Else
                    len = element.length * numPrimaryPerGroup
                End If

                ' diffDescr holds the title before the equipment tag is prepended and is stored as
                ' cleanDesc; it stays Nothing when GroupEquipType is False.
                Dim diffDescr As String = Nothing

                If element.cable_core = 0 Then
                    len = element.length * numPrimaryPerGroup

                    ' With separate parallel neutrals the extra pass is dropped. Example: type 3
                    ' loops pp 1 to 4 normally, but only 1 to 3 when parallelNeutrals is above 0,
                    ' because the neutral is written separately with its own section sN.
                    Dim ProccedToNeutral As Integer = 1
                    If parallelNeutrals > 0 Then ProccedToNeutral = 0

                    For pp = 1 To element.type + ProccedToNeutral

                        Dim currentElementTitle As String = Nothing
                        Dim currentThreadTitle As String = Nothing
                        ' getCablePhasePrefix may return Nothing for a pass, in which case that
                        ' pass adds nothing.
                        currentElementTitle = getCablePhasePrefix(pp, element)

                        If currentElementTitle IsNot Nothing Then

                            currentThreadTitle = currentElementTitle & " " & desc

                            'Eξαιρεθείσα από ελέγχους
                            If element.ExcludeFromChecks = True Then
                                ' The existing-circuit title is built from desc alone, so it does
                                ' not carry the phase prefix that the line above added.
                                currentThreadTitle = "[Existing] " & desc
                            End If

                            If GroupEquipType Then
                                diffDescr = currentThreadTitle
                                If element._EqTag IsNot Nothing Then
                                    currentThreadTitle = element._EqTag & currentThreadTitle
                                End If
                            End If

                            ' Each pass adds the full len, so a title shared by several passes
                            ' accumulates one len per pass.
                            If HashTable.ContainsKey(currentThreadTitle) Then
                                HashTable(currentThreadTitle)("Quantity") += len
                            Else
                                HashTable.Add(currentThreadTitle, New Hashtable)
                                HashTable(currentThreadTitle).Add("Quantity", len)
                                HashTable(currentThreadTitle).Add("Cost", 0)
                                ' Index is read before Rows.Add, so it equals the position of the
                                ' row added just after; swapping the two lines would shift every
                                ' index by one.
                                HashTable(currentThreadTitle).Add("Index", mc.DataGridCables.Rows.Count)
                                HashTable(currentThreadTitle).Add("cleanDesc", diffDescr)

                                HashTable(currentThreadTitle).Add("EquipmentType", element._EqTag)
                                mc.DataGridCables.Rows.Add(currentThreadTitle, 0.0)
                            End If
                            ' _boq_sort runs for both new and existing entries, with the phase
                            ' section s1.
                            _boq_sort(HashTable(currentThreadTitle), 0, element.s1)
                        End If

                    Next

                Else

                    'Εξαιρεθείσα από ελέγχους
                    If element.ExcludeFromChecks = True Then
                        ' Markers stack from the inside out: "[Existing] " is prepended first,
                        ' then the equipment tag, giving keys such as tag & "[Existing] " &
                        ' description.
                        desc = "[Existing] " & desc
                    End If
                    If GroupEquipType Then
                        diffDescr = desc
                        If element._EqTag IsNot Nothing Then
                            desc = element._EqTag & desc
                        End If
                    End If
                    If HashTable.ContainsKey(desc) Then
                        HashTable(desc)("Quantity") += len
                    Else
                        HashTable.Add(desc, New Hashtable)
                        HashTable(desc).Add("Quantity", len)
                        HashTable(desc).Add("Cost", 0)
                        HashTable(desc).Add("Index", mc.DataGridCables.Rows.Count)
                        HashTable(desc).Add("cleanDesc", diffDescr)
                        HashTable(desc).Add("EquipmentType", element._EqTag)

                        mc.DataGridCables.Rows.Add(desc, 0.0)
                    End If
                    _boq_sort(HashTable(desc), 0, element.s1)
                End If

                If parallelNeutrals > 0 Then
                    ' lenN is a Double, unlike the Integer lengths used for the phase and CPC
                    ' entries. It is the run length times the number of separate neutrals, each
                    ' described as a single core of section sN.
                    Dim lenN As Double = element.length * parallelNeutrals
                    Dim neutralDesc As String = ""
                    neutralDesc = Electrical2OMeditionFunctions.getCableShortDescription(element.cable) & FR & LSF & LSZH & " [Cores: " & 1 & "] " & element.sN & "mm²"
                    ' The "[N] " prefix keeps neutral totals apart from phase totals of the same
                    ' cable and section.
                    neutralDesc = "[N] " & neutralDesc

                    'Εξαιρεθείσα από ελέγχους
                    If element.ExcludeFromChecks = True Then
                        neutralDesc = "[Existing] " & neutralDesc
                    End If
                    If GroupEquipType Then
                        diffDescr = neutralDesc
                        If element._EqTag IsNot Nothing Then
                            neutralDesc = element._EqTag & neutralDesc
                        End If
                    End If
                    If HashTable.ContainsKey(neutralDesc) Then
                        HashTable(neutralDesc)("Quantity") += lenN
                    Else
                        HashTable.Add(neutralDesc, New Hashtable)
                        HashTable(neutralDesc).Add("Quantity", lenN)
                        HashTable(neutralDesc).Add("Cost", 0)
                        HashTable(neutralDesc).Add("Index", mc.DataGridCables.Rows.Count)
                        HashTable(neutralDesc).Add("cleanDesc", diffDescr)

                        HashTable(neutralDesc).Add("EquipmentType", element._EqTag)
                        mc.DataGridCables.Rows.Add(neutralDesc, 0.0)
                    End If
                    _boq_sort(HashTable(neutralDesc), 0, element.sN)
                End If


                ' The protective conductor counts as separately installed when the installation
                ' text contains the Greek or English word for separate, in either capitalisation.
                If element.CPC_Installation.Contains("Χωριστά") Or element.CPC_Installation.Contains("χωριστά") Or element.CPC_Installation.Contains("separate") Or element.CPC_Installation.Contains("χωριστά") Or element.CPC_Installation.Contains("Separate") Then
                    Dim desc3 As String = ""
                    Dim lenCPC As Integer = 0

                    Dim PermitElv As Boolean = False
                    ' The CPC cable code comes from getCableCodeForSeparateCoreCPC rather than
                    ' element.cable. It is described as one core of section s2.
                    desc3 = Electrical2OMeditionFunctions.getCableShortDescription(Electrical2OMeditionFunctions.getCableCodeForSeparateCoreCPC(element, PermitElv)) & FR & LSF & LSZH & " [Cores: " & 1 & "] " & element.s2 & "mm²"
                    desc3 = "[E] " & desc3
                    ' Example: length 30 with ParallelCPC 2 gives 60; a ParallelCPC of 0 adds an
                    ' entry with zero quantity.
                    lenCPC = element.length * element.ParallelCPC


                    'Eξαιρεθείσα από ελέγχους
                    If element.ExcludeFromChecks = True Then
                        desc3 = "[Existing] " & desc3
                    End If
                    ' The CPC entry is recorded only for elements that are not _Class2, and only
                    ' when UseELVCPC is set or VoltsEarth exceeds MinVoltsForEarth(). Otherwise
                    ' the computed title and length are discarded.
                    If Not element._Class2 AndAlso (element.UseELVCPC = True OrElse element.VoltsEarth > element.MinVoltsForEarth()) Then


                        If GroupEquipType Then
                            diffDescr = desc3
                            If element._EqTag IsNot Nothing Then
                                desc3 = element._EqTag & desc3
                            End If
                        End If
                        If HashTable.ContainsKey(desc3) Then
                            HashTable(desc3)("Quantity") += lenCPC
                        Else
                            HashTable.Add(desc3, New Hashtable)
                            HashTable(desc3).Add("Quantity", lenCPC)
                            HashTable(desc3).Add("Cost", 0)
                            HashTable(desc3).Add("Index", mc.DataGridCables.Rows.Count)
                            HashTable(desc3).Add("cleanDesc", diffDescr)

                            HashTable(desc3).Add("EquipmentType", element._EqTag)
                            mc.DataGridCables.Rows.Add(desc3, 0.0)
                        End If
                        ' The sort call receives the CPC section s2, matching the section printed
                        ' in the title.
                        _boq_sort(HashTable(desc3), 0, element.s2)

                    End If
                End If

            End If
        End If

    End Sub

End Module
